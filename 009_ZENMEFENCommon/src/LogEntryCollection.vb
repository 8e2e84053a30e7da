Imports ZENMEFEN.Base
Imports System.Collections

''' <summary>
''' One log line with optional long text, attributes and nested child entries.
''' </summary>
Public Class LogEntry : Implements IDisposable

    Private _sMessage As String
    Private _sLongMessage As String
    Private _dLogDateTime As DateTime
    Private _dLogDummyDateTime As DateTime
    Private _eIconType As enumIconType
    Private _sLogScope As String
    Private _sHelpLink As String
    Private _bFontBold As Boolean
    Private _sFontColor As String
    Private _oAttributes As Hashtable
    ''' <summary>
    ''' Created with the entry, so ChildLogEntries is never Nothing unless a caller assigns Nothing.
    ''' </summary>
    Private _oChildLogEntries As New LogEntryCollection()

    Public Property HelpLink() As String
        Get
            Return _sHelpLink
        End Get
        Set(ByVal Value As String)
            _sHelpLink = Value
        End Set
    End Property

    Public Property FontBold() As Boolean
        Get
            Return _bFontBold
        End Get
        Set(ByVal Value As Boolean)
            _bFontBold = Value
        End Set
    End Property

    Public Property FontColor() As String
        Get
            Return _sFontColor
        End Get
        Set(ByVal Value As String)
            _sFontColor = Value
        End Set
    End Property

    Public Property ChildLogEntries() As LogEntryCollection
        Get
            Return _oChildLogEntries
        End Get
        Set(ByVal Value As LogEntryCollection)
            _oChildLogEntries = Value
        End Set
    End Property

    ''' <summary>
    ''' Leaves LogDateTime at DateTime.MinValue and Attributes at Nothing.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(ByVal sMessage As String, ByVal iIconType As enumIconType, Optional ByVal sLongMessage As String = "")
        _sMessage = sMessage
        _sLongMessage = sLongMessage
        ' The collection Add methods overwrite this with the time of adding.
        _dLogDateTime = Now
        _eIconType = iIconType
    End Sub

    Public Property Message() As String
        Get
            Return _sMessage
        End Get
        Set(ByVal Value As String)
            _sMessage = Value
        End Set
    End Property

    Public Property LongMessage() As String
        Get
            Return _sLongMessage
        End Get
        Set(ByVal Value As String)
            _sLongMessage = Value
        End Set
    End Property

    Public Property LogDateTime() As DateTime
        Get
            Return _dLogDateTime
        End Get
        Set(ByVal Value As DateTime)
            _dLogDateTime = Value
        End Set
    End Property

    Public Property Attributes() As Hashtable
        Get
            Return _oAttributes
        End Get
        Set(ByVal Value As Hashtable)
            _oAttributes = Value
        End Set
    End Property

    Public Property IconType() As enumIconType
        Get
            Return _eIconType
        End Get
        Set(ByVal Value As enumIconType)
            _eIconType = Value
        End Set
    End Property

    Public Property LogScope() As String
        Get
            Return _sLogScope
        End Get
        Set(ByVal Value As String)
            _sLogScope = Value
        End Set
    End Property

    Private disposed As Boolean = False

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        ' Check to see if Dispose has already been called.
        If Not Me.disposed Then
            ' If disposing equals true, then dispose all managed 
            ' and unmanaged resources.
            If disposing Then
            End If

            ' Release unmanaged resources. If disposing is false, 
            ' only the following code is executed.
        End If
        ' An entry holds nothing to release. Dispose only sets this flag and does not dispose
        ' ChildLogEntries.
        Me.disposed = True
    End Sub

#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean) above.
    Public Overloads Sub Dispose() Implements System.IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

    ''' <summary>
    ''' Logs an information line under this entry.
    ''' </summary>
    Public Sub DescriptionInfo(ByVal sText As String)
        ChildLogEntries.Add(sText, enumIconType.ICON_INFO, "", Nothing, "")
    End Sub

    ''' <summary>
    ''' Logs an error line under this entry.
    ''' </summary>
    Public Sub DescriptionError(ByVal sText As String)
        ChildLogEntries.Add(sText, enumIconType.ICON_ERROR, "", Nothing, "")
    End Sub

End Class

''' <summary>
''' Typed list of LogEntry that disposes its entries when it is disposed.
''' </summary>
Public Class LogEntryCollection
    Inherits CollectionBase
    Implements IDisposable

#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean) below.
    Public Overloads Sub Dispose() Implements System.IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

    Private _bIsDisposed As Boolean

    Default Public ReadOnly Property Item(ByVal index As Integer) As LogEntry
        Get

            ' The appropriate item is retrieved from the List object and
            ' explicitly cast to the LogEntry type, then returned to the 
            ' caller.
            Return CType(List(index), LogEntry)
        End Get
    End Property

    ''' <summary>
    ''' Overwrites the entry's LogDateTime with the current time, so the stored time is when it was
    ''' added, not when it was created. A Nothing entry throws NullReferenceException before it
    ''' reaches the list.
    ''' </summary>
    Public Function Add(ByVal logentry As LogEntry) As Integer
        ' The Add method passes the new LogEntry Object
        ' through to the List class for storage.
        logentry.LogDateTime = Now
        Return List.Add(logentry)
    End Function

    ''' <summary>
    ''' Builds the entry, stores it and returns the entry itself, not its index as the other Add
    ''' does.
    ''' </summary>
    Public Function Add(ByVal sMessage As String, ByVal iIconType As enumIconType, ByVal sLongMessage As String, ByVal oAttributes As Hashtable, ByVal sHelpLink As String) As LogEntry
        ' The Add method passes the new LogEntry Object
        ' through to the List class for storage.

        Dim oLogEntry As New LogEntry(sMessage, iIconType, sLongMessage)
        oLogEntry.HelpLink = sHelpLink
        oLogEntry.Attributes = oAttributes
        oLogEntry.LogDateTime = Now
        List.Add(oLogEntry)
        Return oLogEntry
    End Function

    Public Function IndexOf(ByVal logentry As LogEntry) As Integer
        ' The IndexOf method passes the request through to the
        ' List class.
        Return List.IndexOf(logentry)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal logentry As LogEntry)
        ' The Insert method allows values to be inserted into
        ' the List at a specific location.
        List.Insert(index, logentry)
    End Sub

    Public Sub Remove(ByVal logentry As LogEntry)
        ' To implement this method we simply pass the request on to the 
        ' List object without doing any other processing.
        List.Remove(logentry)
    End Sub

    Public Sub RemoveAt(ByVal index As Integer)
        List.RemoveAt(index)
    End Sub


    Public Function Contains(ByVal logentry As LogEntry) As Boolean
        ' If value is not of type LogEntry, this will return false.
        Return List.Contains(logentry)
    End Function

    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)

        Dim oLogEntry As LogEntry
        ' Check to see if Dispose has already been called.
        If Not _bIsDisposed Then
            ' If disposing equals true, then dispose all managed 
            ' and unmanaged resources.
            If disposing Then
                ' Every item must be a LogEntry or this loop throws InvalidCastException. Only the
                ' typed members of this class keep that true.
                For Each oLogEntry In List
                    oLogEntry.Dispose()
                Next
                ' Cleared after the loop, since changing the list inside For Each would throw. The
                ' collection stays usable afterwards because nothing checks _bIsDisposed.
                List.Clear()
            End If

            ' Release unmanaged resources. If disposing is false, 
            ' only the following code is executed.

        End If
        _bIsDisposed = True
    End Sub

End Class
