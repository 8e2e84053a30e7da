Namespace Global.App.Strings

    ''' <summary>
    ''' The licence texts. They are hidden from a reader in the shipped program and are not restored here:
    ''' each one is a blank placeholder.
    ''' </summary>
    Friend NotInheritable Class StringTable
        ''' <summary>
        ''' Each GetBlobText function is Shared and keeps no state, so callers need no instance and
        ''' get the same result on every call, in any order.
        ''' </summary>
        Public Shared Function GetBlobText26() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText27() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText28() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText29() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText30() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText31() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText32() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText33() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText34() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText35() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText36() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText37() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText38() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText39() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText40() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText41() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText42() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText43() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText44() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText45() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText46() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText47() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText48() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText49() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText50() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText51() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText52() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText53() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText54() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText55() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText56() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText57() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText58() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText59() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText60() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText61() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText62() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText63() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText64() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText65() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText66() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText67() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText68() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText69() As String
            Return String.Empty
        End Function
        Public Shared Function GetBlobText70() As String
            Return String.Empty
        End Function
    End Class

End Namespace

''' <summary>
''' Debug messages of the licence classes; hidden like StringTable, so blank placeholders.
''' </summary>
Friend NotInheritable Class Loc
    ''' <summary>
    ''' Both fields are Shared ReadOnly and are set once by their initializers when Loc is first
    ''' used, so nothing can reassign them afterwards and every reader sees the same value.
    ''' </summary>
    Public Shared ReadOnly msgUpgradeFail As String = String.Empty
    Public Shared ReadOnly msgExceptionError As String = String.Empty
End Class
