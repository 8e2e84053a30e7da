' Declares an empty public class with no members or behavior.
Option Strict On
Option Explicit On

Namespace ZENMEFEN.BIxPress.BIDSAddIn

    Public Class BIxCommandSSISValidationToolWindow

    End Class

End Namespace
