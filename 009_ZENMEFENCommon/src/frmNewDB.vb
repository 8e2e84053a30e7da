''' <summary>
''' Shows a dialog that creates the trace log database from the name and path in its text boxes,
''' then the log table from the script given to the constructor. Callers read m_Success and
''' DialogResult after the dialog closes.
''' </summary>
Public Class frmNewDB

    ''' <summary>
    ''' Set to True only after both creation calls return without throwing.
    ''' </summary>
    Public m_Success As Boolean
    Public m_ConnInfo As ConnectionInfo

    Private m_sLogTableScript As String

    Public Sub New(ByVal sDBName As String, ByVal sDBPath As String, ByVal oConnInfo As ConnectionInfo, ByVal sLogTableScript As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.txtDBName.Text = sDBName
        Me.txtDBPath.Text = sDBPath
        Me.m_ConnInfo = oConnInfo

        m_sLogTableScript = sLogTableScript

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.m_Success = False
        Me.Close()
    End Sub

    Private Sub cmdCreate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCreate.Click
        Try
            Me.cmdCreate.Enabled = False
            Me.lblCreateDB.Visible = True
            ' DoEvents lets the disabled button and the visible label repaint before the blocking
            ' database work starts.
            Application.DoEvents()


            ' Uses the text box values at click time, so the user's edits override the
            ' constructor's values.
            Dim sSQL As String = DatabaseHelper.GetLogCreateDBSQL(Me.txtDBName.Text, Me.txtDBPath.Text)
            DatabaseHelper.CreateLogDBandTable(Me.m_ConnInfo, sSQL, m_sLogTableScript, Me.txtDBName.Text)
            Me.m_Success = True
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        Catch ex As Exception
            ' The dialog stays open after a failure, and the Finally block re-enables Create so
            ' the user can retry.
            Me.m_Success = False
            MsgBox(Localizer.DBMESS_TRACELOGDBNOTCREATED + vbNewLine + ex.Message, MsgBoxStyle.Critical)
        Finally
            Me.cmdCreate.Enabled = True
            Me.lblCreateDB.Visible = False
        End Try
    End Sub

End Class
