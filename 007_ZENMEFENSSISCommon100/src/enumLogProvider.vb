'constants
Public Enum enumLogProvider
    ''' <summary>
    ''' Implicitly 0, so an unassigned enumLogProvider means TEXTFILE.
    ''' </summary>
    TEXTFILE
    ''' <summary>
    ''' Implicitly 1; inserting a member above renumbers it.
    ''' </summary>
    SQLServer
End Enum
