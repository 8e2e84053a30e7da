' Both managers look up resource files under a decimal hash of the name the base class would use
' for a culture, so the stored files must carry those hashed names.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Resources

Namespace App.Resources2
Public Class HashedResourceManager
    Inherits ResourceManager
    Protected Overrides Function GetResourceFileName(ByVal culture As CultureInfo) As String
        Return ComputeRotatingHash(MyBase.GetResourceFileName(culture))
    End Function

    ''' <summary>
    ''' XORs each character code into a 32-bit value, then rotates it right one bit; an empty name
    ''' gives "0". Example: "A" (65) rotates to 32 Or 2147483648, returned as "2147483680".
    ''' </summary>
    Friend Shared Function ComputeRotatingHash(ByVal hs As String) As String
        Dim arr() As Char = hs.ToCharArray
        Dim tmp As UInteger = 0
        Dim i As Integer
        For i = 0 To arr.Length - 1
            tmp = tmp Xor CUInt(AscW(arr(i)))
            tmp = tmp >> 1 Or (tmp And 1UI) << 31
        Next
        Return tmp.ToString()
    End Function

    Public Sub New(ByVal baseName As String, ByVal assembly As System.Reflection.Assembly)
        MyBase.New(baseName, assembly)
    End Sub

End Class

Friend Class HashedComponentResourceManager
    Inherits ComponentResourceManager
    Protected Overrides Function GetResourceFileName(ByVal culture As CultureInfo) As String
        ' Both managers use the same hash, so they map each culture's file name identically.
        Return HashedResourceManager.ComputeRotatingHash(MyBase.GetResourceFileName(culture))
    End Function

    Public Sub New(ByVal type As Type)
        MyBase.New(type)
    End Sub

End Class
End Namespace
