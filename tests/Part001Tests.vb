Imports Xunit
Imports ZENMEFEN.BIxPress.AppDomain

''' <summary>
''' Part 001: the trial package counter that the engine events drive (no licence here, so the trial rules apply).
''' </summary>
Public Class Part001Tests

    ''' <summary>
    ''' Closes the refusal message box the counter shows, from inside its modal loop.
    ''' </summary>
    Private Shared Function StartMessageBoxCloser() As Windows.Forms.Timer
        ' A WinForms timer ticks through this thread's message loop, so it still fires every 200
        ' ms while the modal message box pumps its own loop.
        Dim oTimer As New Windows.Forms.Timer With {.Interval = 200}
        AddHandler oTimer.Tick, Sub()
                                    ' ToList copies the open forms first, because closing a form
                                    ' changes Application.OpenForms while it is being enumerated.
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible).ToList()
                                        f.Close()
                                    Next
                                End Sub
        oTimer.Start()
        Return oTimer
    End Function

    <Fact>
    Public Sub TrialCounterRefusesAPackagePastTheLimitAndLetsACountedOneRunAgain()
        ' With no licence set, the trial counter rules apply.
        AppDomainManager._license = Nothing
        Dim sGuids As New List(Of String)
        ' VB reads a For loop's upper bound once, so each counted run lowering the counter does
        ' not shorten the loop.
        For i As Integer = 1 To AppDomainManager.GetMTCounterLeft()
            Dim bSkip As Boolean = False
            Dim sGuid As String = Guid.NewGuid().ToString()
            AppDomainManager.Engine_OnProcessStart(Nothing, sGuid, bSkip, 0, "")
            Assert.False(bSkip)
            AppDomainManager.Engine_OnProcessCompleted(Nothing, sGuid, True)
            sGuids.Add(sGuid)
        Next
        ' Five packages fill the trial limit here, and the counter is then spent.
        Assert.Equal(5, sGuids.Count)
        Assert.Equal(0, AppDomainManager.GetMTCounterLeft())

        Dim oTimer As Windows.Forms.Timer = StartMessageBoxCloser()
        Try
            Dim bSkipNew As Boolean = False
            Dim sMsg As String = ""
            ' A new GUID past the limit is refused, and the timer closes the refusal box.
            AppDomainManager.Engine_OnProcessStart(Nothing, Guid.NewGuid().ToString(), bSkipNew, 0, sMsg)
            Assert.True(bSkipNew)

            Dim bSkipCounted As Boolean = False
            ' sGuids(2) was counted earlier, so it runs again without needing the counter.
            AppDomainManager.Engine_OnProcessStart(Nothing, sGuids(2), bSkipCounted, 0, "")
            Assert.False(bSkipCounted)
        Finally
            ' The timer is stopped in Finally so it cannot close windows of later tests.
            oTimer.Stop()
        End Try
    End Sub
End Class
