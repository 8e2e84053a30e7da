' Checks an email address by matching it, case-insensitively, against a regular expression pattern
' kept in the project's resources.
Option Strict On
Option Explicit On


Imports System.Text.RegularExpressions

Public Module ValidationHelper

    Function IsValidEmail(ByVal myEmail As String) As Boolean
        Dim regPattern As String = My.Resources.REG_EMAIL_PATTERN
        Dim regTest As New Regex(regPattern, RegexOptions.IgnoreCase)
        Dim isValid As Boolean = True

        ' The result comes from this match alone; a Nothing address makes IsMatch throw
        ' ArgumentNullException.
        isValid = regTest.IsMatch(myEmail)

        Return isValid

    End Function


End Module
