' Stores the package explorer control's package location type and package subsystem as two plain
' values exposed through properties.
Option Strict On
Imports System.Windows.Forms.Control
Imports ZENMEFEN.Common.WrapperGlobalDef
Imports DevExpress.XtraWizard
Imports DevExpress.XtraTreeList
Partial Public Class SSISPackageExplorer
    Inherits DevExpress.XtraEditors.XtraUserControl

#Region "Controls for Filesystem servers"
#End Region

#Region "Controls for MSDB Servers"
#End Region

#Region "Events"
#End Region

#Region "Private Class variables"
    ''' <summary>
    ''' Backing field for PackageLocation; it holds the enum's default value until something assigns
    ''' it.
    ''' </summary>
    Private m_PackageLocation As enumConnectionLocationType
    ''' <summary>
    ''' Backing field for PackageSubSystem; it also starts at the enum default.
    ''' </summary>
    Private m_PackageSubSystem As enumPackageSubSystem
#End Region

#Region "Properties"
    ''' <summary>
    ''' Reads and writes the field directly, with no validation and no change event, so setting it
    ''' has no side effect here.
    ''' </summary>
    Public Property PackageSubSystem() As enumPackageSubSystem
        Get
            Return Me.m_PackageSubSystem
        End Get
        Set(ByVal Value As enumPackageSubSystem)
            Me.m_PackageSubSystem = Value
        End Set
    End Property
    ''' <summary>
    ''' Uses the same pass-through pattern as PackageSubSystem.
    ''' </summary>
    Public Property PackageLocation() As enumConnectionLocationType
        Get
            Return Me.m_PackageLocation
        End Get
        Set(ByVal Value As enumConnectionLocationType)
            Me.m_PackageLocation = Value
        End Set
    End Property
#End Region

End Class
