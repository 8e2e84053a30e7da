''' <summary>
''' Dialog that shows a database name and editable SQL, runs that SQL through
''' DatabaseHelper.CreateLogTable with the connection given at construction, and reports the outcome
''' in m_Success for the caller to read after it closes.
''' </summary>
Public Class frmExecuteSQLScript
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New(ByVal sDBName As String, ByVal oConnInfo As ConnectionInfo, ByVal sSQL As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        txtDBName.Text = sDBName
        txtCreateTableSQL.Text = sSQL
        m_ConnInfo = oConnInfo
    End Sub

#End Region
    ''' <summary>
    ''' Set to True only after a successful run; Cancel sets it to False.
    ''' </summary>
    Public m_Success As Boolean
    Public m_ConnInfo As ConnectionInfo

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        m_Success = False
        Me.Close()
    End Sub

    Private Sub cmdCreate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCreate.Click
        Dim sSQL As String

        sSQL = txtCreateTableSQL.Text
        Try
            lblProgress.Visible = True
            ' Lets the progress label paint before the blocking call.
            Application.DoEvents()
            DatabaseHelper.CreateLogTable(m_ConnInfo, sSQL)
            m_Success = True
            Me.Close()
        Catch ex As Exception
            ' On failure the form stays open so the SQL can be edited and retried.
            MsgBox("Create Log Failed: " & ex.Message, MsgBoxStyle.Critical)
        Finally
            lblProgress.Visible = False
        End Try
    End Sub

End Class
