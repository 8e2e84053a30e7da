''' <summary>
''' Collects cut or copied objects together with the connection they came from, and raises events so
''' listeners can track whether it is empty and what it holds. Each add copies the caller's
''' connection fields into the single SourceConnectionInfo, so only the connection of the latest add
''' is kept. Switching between cut and copy empties the list, while repeating the same action
''' accumulates. Every new instance is also recorded by weak reference in a shared list.
''' </summary>
Public Class ClipboardManager

#Region " DECLARATIONS "

    ''' <summary>
    ''' Shared by all instances and only appended to here; its WeakReference entries do not keep
    ''' managers alive.
    ''' </summary>
    Private Shared m_instances As New ArrayList
    Public SourceConnectionInfo As New ConnectionInfo
    Public TargetConnectionInfo As New ConnectionInfo
    Public SourceObject As Object
    Public TargetObject As Object
    Public Event ClipboardEmpty()
    Public Event ClipboardFilled(ByVal ObjCnt As Integer)
    ''' <summary>
    ''' Raised with ClipboardEmpty and ClipboardFilled, whenever the content changes.
    ''' </summary>
    Public Event ClipboardChanged()
    Private m_ClipBoardObjectArray As New ArrayList
    Private m_Last_Action As enumClipBoardAction


#End Region

#Region " Constructors\Destructors "

    Public Sub New()
        m_instances.Add(New WeakReference(Me))
    End Sub

#End Region

#Region " Public Functions "

    ''' <summary>
    ''' Like a copy, a cut that follows a copy or a Clear empties the list first, while consecutive
    ''' cuts accumulate.
    ''' </summary>
    Public Sub AddObjectToCutList(ByVal obj As Object, ByVal oConnInfo As ConnectionInfo)

        ' Example: copy A, then cut B, then cut C leaves the list as [B, C], with ClipboardFilled
        ' raised first with 1 and then with 2.
        If m_Last_Action <> enumClipBoardAction.CUT Then
            'Clear contents of clipboard, and indicate the clipboard is empty.
            m_ClipBoardObjectArray.Clear()
            RaiseEvent ClipboardEmpty()
        End If

        m_Last_Action = enumClipBoardAction.CUT

        m_ClipBoardObjectArray.Add(obj)
        ' Fields are copied one by one rather than keeping oConnInfo itself, so later changes to
        ' the caller's object don't reach the clipboard; a null oConnInfo throws after obj has
        ' already been added.
        SourceConnectionInfo.DataSource = oConnInfo.DataSource
        SourceConnectionInfo.UserName = oConnInfo.UserName
        SourceConnectionInfo.Password = oConnInfo.Password
        SourceConnectionInfo.UseWindowsAuthentication = oConnInfo.UseWindowsAuthentication
        SourceConnectionInfo.IsFileConnection = oConnInfo.IsFileConnection
        SourceConnectionInfo.SSISFolder = oConnInfo.SSISFolder
        SourceConnectionInfo.SSISStoreFolder = oConnInfo.SSISStoreFolder
        SourceConnectionInfo.DefaultCatalog = oConnInfo.DefaultCatalog

        'Raise ClipboardFilled event
        RaiseEvent ClipboardFilled(m_ClipBoardObjectArray.Count)
        RaiseEvent ClipboardChanged()

    End Sub

    Public Sub AddObjectToCopyList(ByVal obj As Object, ByVal oConnInfo As ConnectionInfo)

        ' Unlike the cut path, this branch also raises ClipboardChanged, so a copy after a cut
        ' raises it twice: once here and once after the add.
        If m_Last_Action <> enumClipBoardAction.COPY Then
            'Clear contents of clipboard, and indicate the clipboard is empty.
            m_ClipBoardObjectArray.Clear()
            RaiseEvent ClipboardEmpty()
            RaiseEvent ClipboardChanged()
        End If

        m_Last_Action = enumClipBoardAction.COPY

        m_ClipBoardObjectArray.Add(obj)
        SourceConnectionInfo.DataSource = oConnInfo.DataSource
        SourceConnectionInfo.UserName = oConnInfo.UserName
        SourceConnectionInfo.Password = oConnInfo.Password
        SourceConnectionInfo.UseWindowsAuthentication = oConnInfo.UseWindowsAuthentication
        SourceConnectionInfo.IsFileConnection = oConnInfo.IsFileConnection
        SourceConnectionInfo.SSISFolder = oConnInfo.SSISFolder
        SourceConnectionInfo.SSISStoreFolder = oConnInfo.SSISStoreFolder
        SourceConnectionInfo.DefaultCatalog = oConnInfo.DefaultCatalog

        'Raise ClipboardFilled event
        RaiseEvent ClipboardFilled(m_ClipBoardObjectArray.Count)
        RaiseEvent ClipboardChanged()

    End Sub

    Public Sub Clear()

        'Clear the content fo the array list
        m_ClipBoardObjectArray.Clear()

        'Set Last_Acrtion to None
        m_Last_Action = enumClipBoardAction.NONE

        'Raise ClipboardEmpty event
        RaiseEvent ClipboardEmpty()
        RaiseEvent ClipboardChanged()
    End Sub

    Public Function IsEmpty() As Boolean

        ' Based only on the object list; SourceConnectionInfo keeps its last values even after
        ' Clear.
        If m_ClipBoardObjectArray.Count > 0 Then
            Return False
        Else
            Return True
        End If

    End Function

    Public ReadOnly Property LastAction() As enumClipBoardAction
        Get
            Return m_Last_Action
        End Get
    End Property

    ''' <summary>
    ''' Returns the live list rather than a copy, so changes made through it raise no events and
    ''' leave LastAction unchanged.
    ''' </summary>
    Public ReadOnly Property ClipBoardObjectArray() As ArrayList
        Get
            Return m_ClipBoardObjectArray
        End Get
    End Property
#End Region

End Class
