Namespace ZENMEFEN.SSISCommon90
    ''' <summary>
    ''' The package manager of the SSIS 2005 engine part, the one 008's SnippetManager works for. This part keeps
    ''' no package work of its own (the engine jobs are done by ZENMEFEN.SSISCommon100); SnippetManager only keeps a reference to one.
    ''' </summary>
    Public Class PackageManager
    End Class
End Namespace
