Partial Public Module WrapperGlobalDef
    ''' <summary>
    ''' Values are explicit, so members can be added without shifting existing ones. Zero is
    ''' Unknown, the value of an unset field.
    ''' </summary>
    Public Enum enumProcessArgType
        Unknown = 0
        ''' <summary>
        ''' Used by SendNotification
        ''' Sending notification only
        ''' </summary>
        ''' <remarks></remarks>
        Notification = 1
        ''' <summary>
        ''' Used by GenericAudit()
        ''' Sending notification + save to database
        ''' </summary>
        ''' <remarks></remarks>
        Audit = 2
        ''' <summary>
        ''' Used by ValidateObject
        ''' Get data provider used.
        ''' </summary>
        ''' <remarks></remarks>
        Validate = 3
        Deploy = 4
        ''' <summary>
        ''' Used by SendAuditReport
        ''' </summary>
        ''' <remarks></remarks>
        AuditReport = 5
        Snippet = 6
    End Enum
End Module
