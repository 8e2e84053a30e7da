' Hosts an IPackageWizard control in a window and closes the window when the control raises
' CancelClick or FinishClick. While the form is open, the shared RunningInstances table maps its
' caption to the form. On closing, the window state is copied into the control's action parameter,
' and when the window is Normal, its location and size are copied too. The control's SaveSettings
' can then block the close. Help requests open the control's current help topic from a help file
' in the application folder.
Imports ZENMEFEN.Common.PublicFunctions
Public Class frmWizard

    ''' <summary>
    ''' Shared by every instance and keyed by Me.Text, so two open forms with the same caption share
    ''' one entry.
    ''' </summary>
    Public Shared RunningInstances As New Hashtable()

    Private WithEvents _WizardControl As ZENMEFEN.Common.IPackageWizard

    Public Property WizardControl() As ZENMEFEN.Common.IPackageWizard
        Get
            Return _WizardControl
        End Get
        Set(ByVal Value As ZENMEFEN.Common.IPackageWizard)
            _WizardControl = Value
        End Set
    End Property
    Private Sub _WizardControl_CancelClick(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles _WizardControl.CancelClick
        Try
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub _WizardControl_FinishClick(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles _WizardControl.FinishClick
        Try
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmWizard_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            If RunningInstances.ContainsKey(Me.Text) Then
                RunningInstances.Remove(Me.Text)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmWizard_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Dim Param As ZENMEFEN.Common.IWizardAction = _WizardControl.ActionPara
            If Not Param Is Nothing Then
                Param.UIState.WindowState = Me.WindowState
                ' Location and Size are stored only in the Normal state, because maximized or
                ' minimized bounds are not the ones to restore.
                If Me.WindowState = FormWindowState.Normal Then
                    Param.UIState.Location = Me.Location
                    Param.UIState.Size = Me.Size
                End If
            End If

            ' A False result cancels the close, so FormClosed does not run and the table entry
            ' stays.
            If Not _WizardControl.SaveSettings() Then
                e.Cancel = True
            End If
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Private Sub frmWizard_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            ' Without this check, Hashtable.Add would throw on a second form with an equal
            ' caption.
            If Not RunningInstances.ContainsKey(Me.Text) Then
                RunningInstances.Add(Me.Text, Me)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmWizard_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        Try
            ShowHelpTopic(_WizardControl.CurrentHelpTopic)
        Catch ex As Exception
            ShowErrorMessage(ex.Message, True)
        End Try
    End Sub

    Public Overloads Sub ShowHelpTopic(Optional ByVal sTopic As String = Nothing)
        Try
            Help.ShowHelp(Me, System.IO.Path.Combine(ZENMEFEN.Common.FileFodersHelper.AppPath(), BIX_HELP_NAMESPACE), HelpNavigator.Topic, sTopic)
        Catch ex As Exception

        End Try
    End Sub
End Class
