''' <summary>
''' Exposes the chkDontShow checkbox's checked state as a read-write Boolean property, holding no
''' separate copy of the value.
''' </summary>
Public Class frmVistaElevation

    Public Property DontShowAgain() As Boolean
        Get
            Return chkDontShow.Checked
        End Get
        Set(ByVal Value As Boolean)
            chkDontShow.Checked = Value
        End Set
    End Property

End Class
