''' <summary>
''' A drive with, for a network drive, the share it is mapped to and the machine holding that share.
''' Filled by FileFodersHelper.GetDriveInfoEx.
''' </summary>
Public Class DriveInfoEx
    Public DriveInfo As IO.DriveInfo
    Public SharePath As String
    Public ShareMachine As String
End Class
