' Stand-in for the BIDS SSIS designer assembly Microsoft.DataTransformationServices.Design: the package designer,
' its helper that marks a package changed, and the event handler combo box of the Event Handlers tab.
' Written from the add-in's callers; only what they use.

Namespace Microsoft.DataTransformationServices.Design

    ''' <summary>
    ''' The designer of one open package; it knows the password the package was opened with.
    ''' </summary>
    Public Class DtsBasePackageDesigner
        Private m_packagePassword As String

        Public Sub New(ByVal packagePassword As String)
            m_packagePassword = packagePassword
        End Sub

        Public Function GetPackagePassword() As String
            Return m_packagePassword
        End Function
    End Class

    ''' <summary>
    ''' Designer helpers.
    ''' </summary>
    Public Class DesignUtils
        ''' <summary>
        ''' Raised for a package that was changed outside its designer; the editor showing it marks its document unsaved.
        ''' </summary>
        Public Shared Event PackageMarkedDirty(ByVal package As Object)

        Public Shared Sub MarkPackageDirty(ByVal package As Object)
            RaiseEvent PackageMarkedDirty(package)
        End Sub
    End Class

End Namespace

Namespace Microsoft.DataTransformationServices.Design.Controls

    ''' <summary>
    ''' The combo box on the Event Handlers tab that names the event handler being edited.
    ''' </summary>
    Public Class EventHandlersComboBox
        Inherits System.Windows.Forms.ComboBox
    End Class

End Namespace
