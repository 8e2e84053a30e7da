Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  The strings 007's own code reads through My.Resources (the template strings of 006's
    '''  ResourceHelper are built by 006).
    '''</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module SSISStrings

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("ZENMEFEN.SSISCommon100.SSISStrings", GetType(SSISStrings).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property strSSISVariableDefaultAllowedChars() As String
            Get
                Return ResourceManager.GetString("strSSISVariableDefaultAllowedChars")
            End Get
        End Property

        Friend ReadOnly Property strSSISVariableDefaultName() As String
            Get
                Return ResourceManager.GetString("strSSISVariableDefaultName")
            End Get
        End Property

        Friend ReadOnly Property strSSISVB() As String
            Get
                Return ResourceManager.GetString("strSSISVB")
            End Get
        End Property

        Friend ReadOnly Property strSSISCSharp() As String
            Get
                Return ResourceManager.GetString("strSSISCSharp")
            End Get
        End Property

        Friend ReadOnly Property strDescScriptTask_97() As String
            Get
                Return ResourceManager.GetString("strDescScriptTask_97")
            End Get
        End Property

        Friend ReadOnly Property strExecuteTSqlTask() As String
            Get
                Return ResourceManager.GetString("strExecuteTSqlTask")
            End Get
        End Property

        Friend ReadOnly Property str_PropertyAdded() As String
            Get
                Return ResourceManager.GetString("str_PropertyAdded")
            End Get
        End Property

        Friend ReadOnly Property str_ExpressionAdded() As String
            Get
                Return ResourceManager.GetString("str_ExpressionAdded")
            End Get
        End Property

        Friend ReadOnly Property cstrTemplateScriptTaskVB() As String
            Get
                Return ResourceManager.GetString("cstrTemplateScriptTaskVB")
            End Get
        End Property

        Friend ReadOnly Property cstrTemplateScriptTaskCSharp() As String
            Get
                Return ResourceManager.GetString("cstrTemplateScriptTaskCSharp")
            End Get
        End Property

    End Module
End Namespace
