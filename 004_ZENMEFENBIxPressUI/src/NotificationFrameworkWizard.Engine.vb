' Gives the wizard control one engine reference whose raised events the class can handle through
' WithEvents.
Imports Microsoft.Win32
Imports ZENMEFEN.SSISCommon
Imports ZENMEFEN.Common
Imports System
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports System.Windows.Forms
Imports DevExpress.XtraEditors.DXErrorProvider
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes

Partial Public Class NotificationFrameworkWizard
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements IPackageWizard

    ''' <summary>
    ''' Assigning this field moves any Handles-clause handlers from the previous engine to the new
    ''' one, and assigning Nothing detaches them.
    ''' </summary>
    Private WithEvents _Engine As IPackageManagerFramework

End Class
