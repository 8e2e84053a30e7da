' Turns elapsed times into localized text and builds the settings report text for a notification
' configuration, grouping its packages by operation. The wizard's checkbox-backed and help-topic
' properties live here too, along with handlers that switch to the settings page and refresh the
' trial-packages label. GetXMLConfigPackageList counts rows while grouping them, then hands the
' final counts to GetSummaryText.
#Region " Imports "

Imports ZENMEFEN.Common

#End Region

Partial Public Class NotificationFrameworkWizard
   Inherits DevExpress.XtraEditors.XtraUserControl
   Implements ZENMEFEN.Common.IPackageWizard

#Region " Public Method "

   Public Function FormatTimeDifference(ByVal dStart As Date, ByVal dEnd As Date) As String
      ' The span is end minus start, so an end earlier than the start gives a negative span.
      Return FormatTimeSpanFromSec(dEnd.Subtract(dStart))
   End Function

   Public Function FormatTimeSpanFromSec(ByVal ts As TimeSpan) As String
      Try
         ' Only the largest nonzero unit picks the branch, and every smaller unit is then shown,
         ' even zeros. For example, 1 day and 4 seconds gives "1 Day 0 Hour 0 Minute 4 Second"
         ' using the localized words. Milliseconds are dropped once the span reaches a minute.
         If ts.Days > 0 Then
            Return ts.Days.ToString & " " & LocRM.GetString("Day") & " " & ts.Hours.ToString & " " & LocRM.GetString("Hour") & " " & ts.Minutes & " " & LocRM.GetString("Minute") & " " & ts.Seconds & " " & LocRM.GetString("Second")
         ElseIf ts.Hours > 0 Then
            Return ts.Hours.ToString & " " & LocRM.GetString("Hour") & " " & ts.Minutes & " " & LocRM.GetString("Minute") & " " & ts.Seconds & " " & LocRM.GetString("Second")
         ElseIf ts.Minutes > 0 Then
            Return ts.Minutes & " " & LocRM.GetString("Minute") & " " & ts.Seconds & " " & LocRM.GetString("Second")
         ElseIf ts.Milliseconds < 100 Then
            Return (ts.Seconds + Math.Round(ts.Milliseconds / 1000, 2)) & " " & LocRM.GetString("Second")
         Else
            Return (ts.Seconds + Math.Round(ts.Milliseconds / 1000, 1)) & " " & LocRM.GetString("Second")
         End If
      Catch ex As Exception
         Return LocRM.GetString("tbh_UnableToCalcElapsedTime")
      End Try
   End Function

   Private Function GetXMLConfigPackageList(ByVal ConfigName As String, ByVal WizardStartedDate As DateTime, ByVal WizardCompletedDate As DateTime, ByVal UserEmail As String, _
                                ByVal man_ConfirmLink As String, ByVal man_EnabledLink As String, ByVal man_DisabledLink As String, _
                                ByVal includeTasks As Boolean, ByVal pConfigOption As String, ByRef DisableCounter As Int32, ByRef EnableCounter As Int32, ByRef OtherCounter As Int32, _
                                ByVal PackageList As ArrayList, ByVal bIncludeCategory As Boolean, ByVal categoryId As Integer) As String
      ' Rows are untyped Object, so Operation, pkg_Name and the other members are bound late and
      ' resolved at run time.
      Dim row As Object
      Dim elementOut As String
      Dim sOut, sSubLevel As New Text.StringBuilder
      Dim tValue, sStatus, sDisabled, sOther, pName, sEnabled As String

      ' An empty list skips all three sections, but the header is still built from the counters as
      ' passed in.
      If PackageList.Count > 0 Then

         sDisabled = "" : pName = ""

         ' The first of three passes over the same list takes only Disable rows, so each row lands
         ' in exactly one section.
         For Each row In PackageList
            If row.Operation <> ZENMEFEN.Common.enumAlertType.Disable Then
               Continue For
            Else
               elementOut = ""

               ' The counters are ByRef and incremented, not reset, so the caller receives its
               ' starting value plus the rows found.
               DisableCounter += 1

               tValue = ""

               ' A package name is written only when it differs from the previous matching row.
               ' Consecutive rows of one package share one heading, while a package that reappears
               ' after another gets a second heading.
               If pName <> row.pkg_Name Then sDisabled = sDisabled & ("" & tValue & "" & row.pkg_Name & "") & ""
               sDisabled = sDisabled & ("" & row.pkg_Task_Name & "" & "" & row.DisplayName & "" & row.Description & "") & ""

               pName = row.pkg_Name
            End If
         Next row

         ' A section is added only when its ByRef counter is above zero.
         If DisableCounter > 0 Then
            sSubLevel.AppendLine("")
            sSubLevel.AppendLine("")
            sSubLevel.AppendLine(sDisabled)
            sSubLevel.AppendLine("")
         End If

         sEnabled = "" : pName = ""

         For Each row In PackageList
            If row.Operation <> ZENMEFEN.Common.enumAlertType.Enable Then
               Continue For
            Else
               elementOut = ""

               EnableCounter += 1

               tValue = ""

               If pName <> row.pkg_Name Then sEnabled = sEnabled & ("" & tValue & "" & row.pkg_Name & "") & ""
               sEnabled = sEnabled & ("" & row.pkg_Task_Name & "" & "" & row.DisplayName & "" & row.Description & "") & ""

               pName = row.pkg_Name
            End If
         Next row

         If EnableCounter > 0 Then
            sSubLevel.AppendLine("")
            sSubLevel.AppendLine("")
            sSubLevel.AppendLine(sEnabled)
            sSubLevel.AppendLine("")
         End If

         sOther = "" : pName = ""

         ' The remaining pass takes every operation that is neither Disable nor Enable.
         For Each row In PackageList
            If row.Operation = ZENMEFEN.Common.enumAlertType.Disable Or row.Operation = ZENMEFEN.Common.enumAlertType.Enable Then
               Continue For
            Else
               elementOut = ""

               OtherCounter += 1

               tValue = ""

               If pName <> row.pkg_Name Then sOther = sOther & ("" & tValue & "" & row.pkg_Name & "") & ""
               sOther = sOther & ("" & row.pkg_Task_Name & "" & "" & row.DisplayName & "" & row.Description & "") & ""

               pName = row.pkg_Name
            End If
         Next row

         If OtherCounter > 0 Then
            sSubLevel.AppendLine("")
            sSubLevel.AppendLine("")
            sSubLevel.AppendLine(sOther)
            sSubLevel.AppendLine("")
         End If
      End If

      ' This is called after all three passes, so it receives the final disable and enable totals.
      sStatus = GetSummaryText(includeTasks, pConfigOption, DisableCounter, EnableCounter)
      tValue = CStr(IIf(DisableCounter > 0, "", IIf(EnableCounter > 0 Or OtherCounter > 0, "", "")))

      sOut.AppendLine("")
      sOut.AppendLine("" & ConfigName & "" & tValue & "" & sStatus & "")
      sOut.AppendLine("")
      sOut.AppendLine("")
      sOut.AppendLine("")
      sOut.AppendLine("" & tValue & "" & sStatus & "")
      sOut.AppendLine("" & WizardStartedDate & "")
      sOut.AppendLine("" & WizardCompletedDate & "")
      sOut.AppendLine("" & UserEmail & "")
      sOut.AppendLine("" & DisableCounter & "")
      sOut.AppendLine("" & EnableCounter & "")
      sOut.AppendLine("" & man_ConfirmLink & "")
      sOut.AppendLine("" & man_EnabledLink & "")
      sOut.AppendLine("" & man_DisabledLink & "")
      sOut.AppendLine("")
      sOut.AppendLine("")
      sOut.AppendLine("")

      ' The header block comes first, followed by the sections in the order disabled, enabled,
      ' other.
      Return sOut.ToString & sSubLevel.ToString
   End Function


#End Region

#Region " Properties "

   ''' <summary>
   ''' Has no field of its own; it reads and writes the log viewer's close-on-success checkbox
   ''' directly.
   ''' </summary>
   Public Property CloseAfterProcess() As Boolean Implements IPackageWizard.CloseAfterProcess
      Get
         Return ucLogViewer.chkCloseOnSuccess.Checked
      End Get
      Set(ByVal value As Boolean)
         ucLogViewer.chkCloseOnSuccess.Checked = value
      End Set
   End Property

   Public Property CurrentHelpTopic() As String Implements ZENMEFEN.Common.IPackageWizard.CurrentHelpTopic
      Get
         Return mHelpTopic
      End Get
      Set(ByVal value As String)
         mHelpTopic = value
      End Set
   End Property

#End Region

#Region " Events "

   ''' <summary>
   ''' Jumps the wizard to the settings page; any failure is swallowed, so the click does nothing.
   ''' </summary>
   Private Sub SMTPCredentialsLink_OpenLink(ByVal sender As System.Object, ByVal e As DevExpress.XtraEditors.Controls.OpenLinkEventArgs) Handles linkSMTP.OpenLink
      Try
         WizardControl1.SelectedPage = wpSettings1
      Catch ex As Exception

      End Try
   End Sub

   ''' <summary>
   ''' Refreshes the remaining-trial text whenever the engine reports completion.
   ''' </summary>
   Private Sub LogProcessing_TrialPackagesUsed(ByVal sender As Object, ByVal message As String, ByVal showMessage As Boolean) Handles _Engine.OnProcessCompleted

      Try
         lblTrialPackagesLeft.Text = WrapperGlobalDef.TrialLeftMsg
      Catch ex As Exception

      End Try

   End Sub

   ''' <summary>
   ''' The same refresh also runs when the log viewer's start button is clicked and when it reports
   ''' completion.
   ''' </summary>
   Private Sub ucLogViewer_ProcessCompleted(ByVal sender As System.Object, ByVal e As ProcessStatusEventArgs) Handles ucLogViewer.StartButtonClick, ucLogViewer.ProcessCompleted
      Try
         lblTrialPackagesLeft.Text = WrapperGlobalDef.TrialLeftMsg
      Catch ex As Exception

      End Try

   End Sub

#End Region

End Class
