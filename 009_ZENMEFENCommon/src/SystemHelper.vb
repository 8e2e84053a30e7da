Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

''' <summary>
''' Maps native processor architecture codes to platforms and bitness, and launches the default mail
''' program.
''' </summary>
Public Module SystemHelper


    Enum enumPlatform

        ''' <summary>
        ''' Each value equals its native PROCESSOR_ARCHITECTURE code, so a raw code can be compared
        ''' with an enum member directly.
        ''' </summary>
        X86 = PROCESSOR_ARCHITECTURE_INTEL
        IA64 = PROCESSOR_ARCHITECTURE_IA64
        X64 = PROCESSOR_ARCHITECTURE_AMD64
        Unknown = PROCESSOR_ARCHITECTURE_UNKNOWN
    End Enum

    Enum enumBitness

        Bit32 = 1
        Bit64 = 2
        Unknown = 0
    End Enum

#Region "imports"

    ' the OS platform...
    Private Const PROCESSOR_ARCHITECTURE_INTEL As UShort = 0
    Private Const PROCESSOR_ARCHITECTURE_IA64 As UShort = 6
    Private Const PROCESSOR_ARCHITECTURE_AMD64 As UShort = 9
    Private Const PROCESSOR_ARCHITECTURE_UNKNOWN As UShort = &HFFFF

    ' the SO Platform...
    <StructLayout(LayoutKind.Sequential)> _
    Structure SYSTEM_INFO
        ''' <summary>
        ''' Field order and sizes must match the native SYSTEM_INFO layout. The IntPtr and UIntPtr
        ''' fields change size with the process bitness.
        ''' </summary>
        Public wProcessorArchitecture As UShort
        Public wReserved As UShort
        Public dwPageSize As UInteger
        Public lpMinimumApplicationAddress As IntPtr
        Public lpMaximumApplicationAddress As IntPtr
        Public dwActiveProcessorMask As UIntPtr
        Public dwNumberOfProcessors As UInteger
        Public dwProcessorType As UInteger
        Public dwAllocationGranularity As UInteger
        Public wProcessorLevel As UShort
        Public wProcessorRevision As UShort
    End Structure


    ''' <summary>
    ''' GetNativeSystemInfo reports the real OS architecture even when a 32-bit process runs on
    ''' 64-bit Windows, unlike GetSystemInfo.
    ''' </summary>
    <DllImport("kernel32.dll")> _
    Private Sub GetNativeSystemInfo(ByRef lpSystemInfo As SYSTEM_INFO)
    End Sub

#End Region

    ' Gets OS Platform, x86 | x64 | Itanium
    Function GetPlatform() As enumPlatform

        Dim sysInfo As SYSTEM_INFO
        GetNativeSystemInfo(sysInfo)

        Select Case sysInfo.wProcessorArchitecture
            Case PROCESSOR_ARCHITECTURE_AMD64
                Return enumPlatform.X64
            Case PROCESSOR_ARCHITECTURE_IA64
                Return enumPlatform.IA64
            Case PROCESSOR_ARCHITECTURE_INTEL
                Return enumPlatform.X86
            Case Else
                Return enumPlatform.Unknown
        End Select
    End Function


    ' checks the bitness of the Running Process
    Function GetAppBitness() As enumBitness

        ' checks if this app runs on a
        ' 64 bit runtime environment
        If IntPtr.Size = 8 Then
            ' A pointer is 8 bytes in a 64-bit process and 4 bytes in a 32-bit one.
            Return enumBitness.Bit64

        ElseIf IntPtr.Size = 4 Then
            Return enumBitness.Bit32

        Else
            Return enumBitness.Unknown

        End If

    End Function


    ' checks the bitness of the OS Platform
    Function GetOSBitness() As enumBitness

        Select Case GetPlatform()
            Case enumPlatform.X64, enumPlatform.IA64
                Return enumBitness.Bit64
            ' Any unrecognised architecture, including Unknown, is reported as 32-bit.
            Case Else
                Return enumBitness.Bit32
        End Select

    End Function

    ''' <summary>
    ''' Launches the OS default EMail program to send Email 
    '''     </summary>
    ''' <remarks>
    ''' nothing outlook specific.
    ''' </remarks>
    Sub LaunchEmail(ByVal strTo As String, ByVal strSubject As String, ByVal strBody As String)
        Try
            ' The shell opens this mailto string with the default mail program. The subject and
            ' body are percent-encoded before they are joined.
            Dim strMailTo As String = My.Resources.MAIL_INIT_TO + strTo + My.Resources.MAIL_INIT_SUBJECT + Uri.EscapeDataString(If(strSubject, String.Empty)) + _
                                         My.Resources.MAIL_INIT_BODY + Uri.EscapeDataString(If(strBody, String.Empty))
            Process.Start(strMailTo)
        Catch ex As Exception
            ' Any failure is swallowed, and the caller gets no sign that no message was opened.
            Exit Sub
        End Try
    End Sub


End Module
