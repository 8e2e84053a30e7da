Imports System.IO
Imports System.Net

''' <summary>
''' Downloads one file to a local path on the calling thread and reports its progress through
''' events (frmUpdate here and in the UI part). Setting CancelDownload stops it after the current
''' block; a stopped or failed download deletes the part file and raises FileDownloadFailed.
''' </summary>
Public Class WebFileDownloader

    Public Event FileDownloadSizeObtained(ByVal iFileSize As Long)
    Public Event AmountDownloadedChanged(ByVal iNewProgress As Long)
    Public Event FileDownloadComplete()
    Public Event FileDownloadFailed(ByVal ex As Exception)

    Private m_CancelDownload As Boolean

    Public Property CancelDownload() As Boolean
        Get
            Return m_CancelDownload
        End Get
        Set(ByVal Value As Boolean)
            m_CancelDownload = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads sURL block by block into sLocalPath. The handlers run on this thread, so a handler
    ''' that calls DoEvents keeps the window (and its stop button) alive meanwhile.
    ''' </summary>
    Public Sub DownloadFileWithProgress(ByVal sURL As String, ByVal sLocalPath As String)
        Dim oBuffer(8191) As Byte
        Dim iTotal As Long = 0
        Dim iRead As Integer
        m_CancelDownload = False
        Try
            Dim oRequest As WebRequest = WebRequest.Create(sURL)
            Using oResponse As WebResponse = oRequest.GetResponse()
                ' A server that sends no length (-1) gets no size event.
                If oResponse.ContentLength >= 0 Then RaiseEvent FileDownloadSizeObtained(oResponse.ContentLength)
                Using oIn As Stream = oResponse.GetResponseStream(), oOut As New FileStream(sLocalPath, FileMode.Create, FileAccess.Write)
                    Do
                        If m_CancelDownload Then Throw New OperationCanceledException("The download was stopped.")
                        iRead = oIn.Read(oBuffer, 0, oBuffer.Length)
                        If iRead <= 0 Then Exit Do
                        oOut.Write(oBuffer, 0, iRead)
                        iTotal += iRead
                        RaiseEvent AmountDownloadedChanged(iTotal)
                    Loop
                End Using
            End Using
        Catch ex As Exception
            Try
                If File.Exists(sLocalPath) Then File.Delete(sLocalPath)
            Catch ex2 As Exception
            End Try
            RaiseEvent FileDownloadFailed(ex)
            Exit Sub
        End Try
        RaiseEvent FileDownloadComplete()
    End Sub

    ''' <summary>
    ''' Gives a byte count in the largest unit that keeps it at 1 or more, e.g. 1536 gives "1.50 KB".
    ''' </summary>
    Public Shared Function FormatFileSize(ByVal iSize As Long) As String
        Dim sUnits() As String = {"bytes", "KB", "MB", "GB"}
        Dim dSize As Double = iSize
        Dim i As Integer = 0
        If iSize < 1024 Then Return iSize.ToString() & " " & sUnits(0)
        Do While dSize >= 1024 AndAlso i < sUnits.Length - 1
            dSize /= 1024
            i += 1
        Loop
        Return dSize.ToString("0.00") & " " & sUnits(i)
    End Function

End Class
