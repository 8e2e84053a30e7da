''' <summary>
''' Message texts of the logging database dialog (frmNewDB).
''' </summary>
Public Module Localizer
    Public Const DBMESS_TRACELOGDBNOTCREATED As String = "The trace log database could not be created."
End Module
