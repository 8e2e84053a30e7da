' Shows an editable SQL script for a named database and runs it over the connection given to the
' constructor. Callers read m_Success once the form closes; it becomes True only after a run that
' raised no exception.
Option Strict On

Imports System.Windows.Forms
Imports System.ComponentModel
Imports ZENMEFEN.Common

Public Class frmExecuteSQLScript
    Public m_Success As Boolean
    Public m_ConnInfo As ConnectionInfo
    Public Sub New(ByVal sDBName As String, ByVal oConnInfo As ConnectionInfo, ByVal sSQL As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.txtDBName.Text = sDBName
        Me.txtCreateTableSQL.Text = sSQL
        Me.m_ConnInfo = oConnInfo
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.m_Success = False
        Me.Close()
    End Sub

    Private Sub cmdCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCreate.Click
        Dim sSQL As String = Me.txtCreateTableSQL.Text
        Try
            Me.lblProgress.Visible = True
            ' Lets the progress label paint before the blocking call.
            Application.DoEvents()
            DatabaseHelper.CreateLogTable(Me.m_ConnInfo, sSQL)
            Me.m_Success = True
            Me.Close()

        Catch ex As Exception
            ' The form stays open on failure, so the script can be edited and run again.
            MsgBox("Failed to create: " & ex.Message, MsgBoxStyle.Critical)
        Finally
            Me.lblProgress.Visible = False
        End Try
    End Sub

End Class
