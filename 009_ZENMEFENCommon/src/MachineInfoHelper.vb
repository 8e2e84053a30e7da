''' <summary>
''' Reads the first processor ID through WMI and caches it for the MachineHash property.
''' </summary>
Public Module MachineInfoHelper

    Private mstrMachineHash As String

    Public ReadOnly Property MachineHash() As String
        Get
            ' An empty result is not cached, so WMI is queried again on the next read.
            If (String.IsNullOrEmpty(mstrMachineHash)) Then
                mstrMachineHash = CpuID()
            End If
            Return mstrMachineHash
        End Get
    End Property

    Public Function CpuID() As String
        'cpu id                
        Dim objMOS = GetObject("winmgmts:")

        For Each objMOB In objMOS.InstancesOf("Win32_Processor")
            Return objMOB.ProcessorID
        Next
        Return ""
    End Function

End Module
