Imports System.Runtime.InteropServices
Imports System.Diagnostics
Imports System.Windows.Forms


Public Module VistaSecurity

    ' elevate User rights constants...
    Private Const BM_SETSHIELD As Integer = &H1600
    Private Const BCM_SETSHIELD As Integer = &H160C


    Private Declare Ansi Function SendMessageA Lib "user32.dll" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As String) As Integer


    ' checks if is Windows Vista or HIGHER / else lower versions like XP & Co
    Function IsVistaOrHigher() As Boolean
        ' the Windows Version of this system
        Dim _OSVer As Integer = System.Environment.OSVersion.Version.Major
        ' Vista is major version 6, and every later Windows release reports 6 or higher.
        If (_OSVer < 6) Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Adds shield to a Button, Button must act as a user interaction which requires elevation to administrator level (for example to modify "Program Files" folder)
    ''' </summary>
    Public Sub AddShieldToButton(ByRef b As System.Windows.Forms.Button)
        ' Windows draws the shield only on FlatStyle.System buttons, so the style is set before
        ' the message is sent.
        b.FlatStyle = FlatStyle.System
        SendMessageA(b.Handle, BCM_SETSHIELD, 0, &HFFFFFFFF)
    End Sub


    ''' <summary>
    ''' Restart app elevated
    ''' </summary>
    ''' <param name="sArgument">Pass optional arguments to app if needed</param>
    Public Sub RestartElevated(ByVal sArgument As String)

        Dim startInfo As New System.Diagnostics.ProcessStartInfo()
        'indicate that the process should be started using the operating system shell, instead of starting it directly from the .exe (so elevation requirements will be respected and the UAC prompt displayed)
        startInfo.UseShellExecute = True
        ' UseShellExecute must stay True, or Start ignores the Verb and no elevation is requested.
        startInfo.WorkingDirectory = Environment.CurrentDirectory
        startInfo.FileName = Application.ExecutablePath
        'configure the process to run elevated. "runas" is the verb used to launch a process elevated
        startInfo.Verb = My.Resources.RUN_AS_VERB
        'pass optional arguments to app
        startInfo.Arguments = sArgument

        ' This instance exits only when Start succeeds. If Start throws, it keeps running
        ' unelevated.
        Try
            Dim p As Process = Process.Start(startInfo)
        Catch ex As Exception
            'probably the UAC prompt was declined
            Exit Sub
        End Try
        'close our app now, there is an instance of app started elevated
        Application.Exit()
    End Sub

End Module
