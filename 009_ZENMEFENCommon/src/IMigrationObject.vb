''' <summary>
''' Describes one DTS object being migrated, of a kind from enumDTSObjectType, with its source and
''' target names, status and own log. Of the two AddLogEntry overloads, one takes message parts and
''' returns a LogEntry, and the other takes an existing LogEntry and returns an Integer.
''' </summary>
Public Interface IMigrationObject

    ReadOnly Property UniqueID() As String
    Property IsMigrated() As Boolean
    ReadOnly Property ObjectType() As enumDTSObjectType
    ReadOnly Property SourceObjectName() As String
    ReadOnly Property TargetObjectName() As String
    ReadOnly Property Attributes() As Hashtable
    ReadOnly Property LogEntries() As LogEntryCollection
    Property Description() As [String]
    Property MigrationStatus() As enumMigrationStatus

    ' Log File
    Function AddLogEntry(ByVal sMessage As String, ByVal iIconType As enumIconType, ByVal sLongMessage As String, ByVal oAttributes As Hashtable, ByVal sHelpLink As String) As LogEntry
    Function AddLogEntry(ByVal logentry As LogEntry) As Integer

End Interface
