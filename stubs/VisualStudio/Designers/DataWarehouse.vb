' Stand-in for the BIDS designer assembly Microsoft.DataWarehouse (namespaces Microsoft.DataWarehouse.Design,
' .ComponentModel, .Interfaces and .VsIntegration): the package editor window and the services the add-in asks
' the designer host for. Written from the add-in's callers; only what they use.

Namespace Microsoft.DataWarehouse.ComponentModel

    ''' <summary>
    ''' Service key under which a package designer host returns its EditorWindow.
    ''' </summary>
    Public Interface IComponentNavigator
    End Interface

End Namespace

Namespace Microsoft.DataWarehouse.VsIntegration

    ''' <summary>
    ''' Project kinds of the BIDS project types, as EnvDTE.Project.Kind returns them.
    ''' </summary>
    Public Module ProjectBuildType
        Public Const SSIS As String = "{d183a3d8-5fd8-494b-b014-37f57b35e655}"
    End Module

End Namespace

Namespace Microsoft.DataWarehouse.Interfaces

    ''' <summary>
    ''' A tool window that a designer shows (for example the package's data view).
    ''' </summary>
    Public Interface IDesignerToolWindow
        ReadOnly Property Client() As Object
    End Interface

    ''' <summary>
    ''' Designer service that hands out the designer's tool windows by their GUID.
    ''' </summary>
    Public Interface IDesignerToolWindowService
        Function GetToolWindow(ByVal toolWindowGuid As Guid, ByVal instanceId As UInteger) As IDesignerToolWindow
    End Interface

End Namespace

Namespace Microsoft.DataWarehouse.Design

    ''' <summary>
    ''' The editor window of an open package: the component shown in the Properties window (the package), its views
    ''' (Control Flow, Data Flow, Event Handlers) and the package designer behind it.
    ''' </summary>
    Public Class EditorWindow
        Inherits System.Windows.Forms.UserControl
        Implements Microsoft.DataWarehouse.ComponentModel.IComponentNavigator

        Private m_packageDesigner As Microsoft.DataTransformationServices.Design.DtsBasePackageDesigner
        Private m_propertiesLinkComponent As Object
        Private m_views As New System.Collections.ObjectModel.Collection(Of EditorView)

        Public Sub New(ByVal propertiesLinkComponent As Object, ByVal packageDesigner As Microsoft.DataTransformationServices.Design.DtsBasePackageDesigner)
            m_propertiesLinkComponent = propertiesLinkComponent
            m_packageDesigner = packageDesigner
        End Sub

        ''' <summary>
        ''' The component whose properties the Properties window shows: the package.
        ''' </summary>
        Public ReadOnly Property PropertiesLinkComponent() As Object
            Get
                Return m_propertiesLinkComponent
            End Get
        End Property

        Public ReadOnly Property Views() As System.Collections.ObjectModel.Collection(Of EditorView)
            Get
                Return m_views
            End Get
        End Property

        ''' <summary>
        ''' One tab of the editor window, with the control that shows it.
        ''' </summary>
        Public Class EditorView
            Private m_caption As String
            Private m_viewControl As System.Windows.Forms.Control
            Private m_selected As Boolean

            Public Sub New(ByVal caption As String, ByVal viewControl As System.Windows.Forms.Control)
                m_caption = caption
                m_viewControl = viewControl
            End Sub

            Public ReadOnly Property Caption() As String
                Get
                    Return m_caption
                End Get
            End Property

            Public Property Selected() As Boolean
                Get
                    Return m_selected
                End Get
                Set(ByVal value As Boolean)
                    m_selected = value
                End Set
            End Property

            Private ReadOnly Property ViewControl() As System.Windows.Forms.Control
                Get
                    Return m_viewControl
                End Get
            End Property
        End Class

    End Class

End Namespace
