' Enumerates log destinations: a text file or SQL Server.
Option Explicit On

Namespace ZENMEFEN.SSISCommon90
    Public Enum enumLogProvider As Integer
        TEXTFILE = 0
        SQLServer = 1
    End Enum
End Namespace
