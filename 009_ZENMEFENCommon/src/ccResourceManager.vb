''' <summary>
''' Resource manager of frmComponents' designer. Reads the resources embedded under the form's type
''' name (frmComponents.resx: blank placeholder images).
''' </summary>
Friend Class ccResourceManager
    Inherits System.ComponentModel.ComponentResourceManager

    Public Sub New(ByVal t As Type)
        MyBase.New(t)
    End Sub
End Class
