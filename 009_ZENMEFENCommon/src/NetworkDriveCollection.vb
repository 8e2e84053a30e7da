Imports System.Collections.ObjectModel

''' <summary>
''' The drives mapped by NetworkHelper.GetRemotePath; the owner unmaps them all when it is done.
''' </summary>
Public Class NetworkDriveCollection
  Inherits Collection(Of NetworkDrive)

  ''' <summary>
  ''' Unmaps every drive, ignoring drives that can no longer be unmapped, and empties the collection.
  ''' </summary>
  Public Sub UnMapAll()
    For Each oDrive As NetworkDrive In Me
      Try
        oDrive.UnMap()
      Catch ex As Exception
      End Try
    Next
    Me.Clear()
  End Sub

End Class
