Imports System.Runtime.InteropServices

''' <summary>
''' A drive letter mapped to a network share (mpr.dll WNetAddConnection2), as NetworkHelper.GetRemotePath
''' maps one when the admin share needs other credentials. UnMap removes the mapping again.
''' </summary>
Public Class NetworkDrive

  Private Const RESOURCETYPE_DISK As Integer = 1
  Private Const CONNECT_CMD_SAVECRED As Integer = &H1000

  <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)> _
  Private Structure NETRESOURCE
    Public dwScope As Integer
    Public dwType As Integer
    Public dwDisplayType As Integer
    Public dwUsage As Integer
    Public lpLocalName As String
    Public lpRemoteName As String
    Public lpComment As String
    Public lpProvider As String
  End Structure

  Private Declare Unicode Function WNetAddConnection2 Lib "mpr.dll" Alias "WNetAddConnection2W" ( _
     ByRef lpNetResource As NETRESOURCE, ByVal lpPassword As String, ByVal lpUserName As String, ByVal dwFlags As Integer) As Integer
  Private Declare Unicode Function WNetCancelConnection2 Lib "mpr.dll" Alias "WNetCancelConnection2W" ( _
     ByVal lpName As String, ByVal dwFlags As Integer, ByVal fForce As Boolean) As Integer

  Private m_LocalDrive As String
  Private m_ShareName As String
  Private m_SaveCredentials As Boolean
  Private m_Mapped As Boolean

  ''' <summary>Drive letter such as "E:\" or "E:".</summary>
  Public Property LocalDrive() As String
    Get
      Return m_LocalDrive
    End Get
    Set(ByVal value As String)
      m_LocalDrive = value
    End Set
  End Property

  ''' <summary>Share path such as "\\SRV\D$\Data".</summary>
  Public Property ShareName() As String
    Get
      Return m_ShareName
    End Get
    Set(ByVal value As String)
      m_ShareName = value
    End Set
  End Property

  Public Property SaveCredentials() As Boolean
    Get
      Return m_SaveCredentials
    End Get
    Set(ByVal value As Boolean)
      m_SaveCredentials = value
    End Set
  End Property

  ''' <summary>
  ''' Maps the drive with the current user's credentials.
  ''' </summary>
  Public Sub MapDrive()
    MapDrive(Nothing, Nothing)
  End Sub

  ''' <summary>
  ''' Maps the drive with the given user ("domain\user") and password; throws a Win32Exception on failure.
  ''' </summary>
  Public Sub MapDrive(ByVal sUserName As String, ByVal sPassword As String)
    Dim nr As New NETRESOURCE
    nr.dwType = RESOURCETYPE_DISK
    nr.lpLocalName = DriveName()
    nr.lpRemoteName = m_ShareName
    Dim iFlags As Integer = 0
    If m_SaveCredentials Then iFlags = CONNECT_CMD_SAVECRED
    Dim iRet As Integer = WNetAddConnection2(nr, sPassword, sUserName, iFlags)
    If iRet <> 0 Then Throw New System.ComponentModel.Win32Exception(iRet)
    m_Mapped = True
  End Sub

  ''' <summary>
  ''' Removes the mapping made by MapDrive; does nothing when the drive was not mapped.
  ''' </summary>
  Public Sub UnMap()
    If Not m_Mapped Then Return
    Dim iRet As Integer = WNetCancelConnection2(DriveName(), 0, True)
    If iRet <> 0 Then Throw New System.ComponentModel.Win32Exception(iRet)
    m_Mapped = False
  End Sub

  Private Function DriveName() As String
    If m_LocalDrive Is Nothing Then Return Nothing
    Return m_LocalDrive.TrimEnd("\"c)
  End Function

End Class
