' Implements a form that purges stored history through DatabaseHelper, using the connection the
' caller assigns. The delete button runs four delete stages in a fixed order. Before each stage,
' ShowStatus switches the status panel to its running state. The rbAllRecords option picks how
' each stage deletes: a DeleteOldRecords call, or a SQL command filtered by package name, machine
' name and the number of days in the spinner.
Imports ZENMEFEN.Common
Imports ZENMEFEN.Common.DatabaseHelper
Imports Resources2

Public Class frmPurgeHistory
    ''' <summary>
    ''' Must be set through Connection before the delete button is clicked, because every
    ''' DatabaseHelper call in the purge receives it.
    ''' </summary>
    Private _Connection As ConnectionInfo

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Public Property Connection() As ConnectionInfo
        Get
            Return _Connection
        End Get
        Set(ByVal Value As ConnectionInfo)
            _Connection = Value
        End Set
    End Property

    ''' <summary>
    ''' Disables both buttons and shows the wait cursor while it runs. If any stage throws, the
    ''' remaining stages are skipped and the exception message is shown as an error. The Finally
    ''' block restores the cursor and buttons whether the purge succeeded or failed.
    ''' </summary>
    Private Sub cmdDeleteRecords_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteRecords.Click
        Try
            Dim sql As String

            Me.ShowStatus(StringTable.ReadText9354Len14(), StringTable.ReadText1086Len52())

            Cursor = Cursors.WaitCursor
            cmdDeleteRecords.Enabled = False
            cmdClose.Enabled = False

            Me.ShowStatus(StringTable.ReadText9354Len14(), StringTable.ReadText8888Len128())
            ' DoEvents lets the status label repaint before the next database call blocks the UI
            ' thread.
            Application.DoEvents()

            If rbAllRecords.Checked = True Then
                DatabaseHelper.DeleteOldRecords(Connection, 0, StringTable.ReadText6410Len14(), StringTable.ReadText5288Len44())
            Else
                ' The filtered command joins StringTable fragments with the two text boxes and the
                ' day count. CStr turns the spinner's decimal Value, such as 30, into "30".
                sql = StringTable.ReadText5260Len252() & SQLStr(txtPackageName.Text) & StringTable.ReadText5964Len48() & SQLStr(txtMachineName.Text) & StringTable.ReadText9504Len94() & CStr(updownDays.Value)
                DatabaseHelper.ExecuteDBCommand(Connection, sql, False)
            End If

            Me.ShowStatus(StringTable.ReadText9354Len14(), StringTable.ReadText7416Len130())
            Application.DoEvents()

            If rbAllRecords.Checked = True Then
                DatabaseHelper.DeleteOldRecords(Connection, 0, StringTable.ReadText6410Len14(), StringTable.ReadText3758Len46())
            Else
                sql = StringTable.ReadText3730Len254() & SQLStr(txtPackageName.Text) & StringTable.ReadText5964Len48() & SQLStr(txtMachineName.Text) & StringTable.ReadText9504Len94() & CStr(updownDays.Value)
                DatabaseHelper.ExecuteDBCommand(Connection, sql, False)
            End If

            Me.ShowStatus(StringTable.ReadText9354Len14(), StringTable.ReadText9136Len124())
            Application.DoEvents()

            If rbAllRecords.Checked = True Then
                DatabaseHelper.DeleteOldRecords(Connection, 0, StringTable.ReadText2900Len44(), StringTable.ReadText4810Len40())
            Else
                sql = StringTable.ReadText4782Len248() & SQLStr(txtPackageName.Text) & StringTable.ReadText5964Len48() & SQLStr(txtMachineName.Text) & StringTable.ReadText9504Len94() & CStr(updownDays.Value)
                DatabaseHelper.ExecuteDBCommand(Connection, sql, False)
            End If

            Me.ShowStatus(StringTable.ReadText9354Len14(), StringTable.ReadText10290Len130())
            Application.DoEvents()

            If rbAllRecords.Checked = True Then
                DatabaseHelper.DeleteOldRecords(Connection, 0, StringTable.ReadText2900Len44(), StringTable.ReadText3820Len46())
            Else
                ' The fourth stage joins its parts with different StringTable fragments from the
                ' first three stages.
                sql = StringTable.ReadText6704Len130() & SQLStr(txtPackageName.Text) & StringTable.ReadText4074Len48() & SQLStr(txtMachineName.Text) & StringTable.ReadText2884Len94() & CStr(updownDays.Value)
                DatabaseHelper.ExecuteDBCommand(Connection, sql, False)
            End If

            Me.ShowStatus(StringTable.ReadText344Len14(), StringTable.ReadText2624Len64())
            Application.DoEvents()

            ' This line is reached only when every stage succeeded, so an error leaves the form
            ' open with its message showing.
            If chkCloseWhenDone.Checked = True Then
                Me.Close()
            End If
        Catch ex As Exception
            Me.ShowStatus(StringTable.ReadText9952Len10(), ex.Message)
        Finally
            Cursor = Cursors.Arrow
            cmdDeleteRecords.Enabled = True
            cmdClose.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Hides all three pictures, then shows the one that matches the uppercased status. A status
    ''' that matches none leaves every picture hidden and the label color unchanged, but the message
    ''' is still displayed.
    ''' </summary>
    Private Sub ShowStatus(ByVal status As String, ByVal message As String)
        picRunning.Visible = False
        picError.Visible = False
        picSuccess.Visible = False
        pnlProcess.Visible = True

        Dim statusType As String = status.ToUpper
        If statusType = StringTable.ReadText9354Len14() Then
            picRunning.Visible = True
            lblProcessMsg.ForeColor = Color.Black
        ElseIf statusType = StringTable.ReadText9952Len10() Then
            picError.Visible = True
            lblProcessMsg.ForeColor = Color.Red
        ElseIf statusType = StringTable.ReadText344Len14() Then
            picSuccess.Visible = True
            lblProcessMsg.ForeColor = Color.Green
        End If
        lblProcessMsg.Text = message
    End Sub

    Private Sub cmd_Clicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
