' Resolves the SSIS Package object behind a Visual Studio project item or the active editor
' window, and flags a package as changed. For an open designer, both lookups take the same path.
' They read the window's Object as an IDesignerHost, get its IComponentNavigator service as an
' EditorWindow, and take that window's PropertiesLinkComponent as the Package. GetPackageFromItem
' can instead load the package file from disk. GetActivePackage first checks the active window,
' the file extension and the project kind, and also hands back the editor window and the item.
Imports System.Reflection
Imports System.Runtime.InteropServices

Imports Microsoft.Win32

Imports ZENMEFEN.Common.FileSystem
Imports ZENMEFEN.Common.Proxy
Imports ZENMEFEN.BIxPress.AppDomainProxy
Imports ZENMEFEN.BIxPress.BIDSAddIn

Namespace App.Resources2
    Friend Module PackageHelper

#Region " Package Members "

        ''' <summary>
        ''' Returns the live designer package when the item is open in the designer view, so changes
        ''' go to the copy the user sees. When the item is closed it returns Nothing unless
        ''' bLoadIfNotOpen is True. In that case it loads a separate copy from the item's file, and
        ''' that copy is not tied to any window.
        ''' </summary>
        Public Function GetPackageFromItem(ByVal oPI As EnvDTE.ProjectItem, Optional ByVal bLoadIfNotOpen As Boolean = False) As Microsoft.SqlServer.Dts.Runtime.Package
            Dim bIsOpen As Boolean = oPI.IsOpen(BIDSViewKinds.Designer)
            If bIsOpen Then
                ' Open on a view that is already open returns its existing window, and Activate
                ' brings that window to the front before the designer host is read.
                Dim oViewWindow As EnvDTE.Window = oPI.Open(BIDSViewKinds.Designer)
                oViewWindow.Activate()
                Dim o As System.ComponentModel.Design.IDesignerHost = TryCast(oViewWindow.Object, System.ComponentModel.Design.IDesignerHost)
                If o Is Nothing Then
                    Return Nothing
                End If
                ' DirectCast throws if the navigator service is not an EditorWindow. The TryCast
                ' on the next line behaves differently: it yields Nothing when the linked
                ' component is not a Package.
                Dim editorWindow As Microsoft.DataWarehouse.Design.EditorWindow = DirectCast(o.GetService(GetType(Microsoft.DataWarehouse.ComponentModel.IComponentNavigator)), Microsoft.DataWarehouse.Design.EditorWindow)

                Return TryCast(editorWindow.PropertiesLinkComponent, Microsoft.SqlServer.Dts.Runtime.Package)
            Else
                If bLoadIfNotOpen Then
                    Dim oApp As New Microsoft.SqlServer.Dts.Runtime.Application
                    ' FileNames is indexed from 1 in the DTE automation model, so this reads the
                    ' item's first file path. The Nothing argument passes no events object to
                    ' LoadPackage.
                    Return oApp.LoadPackage(oPI.FileNames(1), Nothing)
                Else
                    Return Nothing
                End If
            End If
        End Function

        ''' <summary>
        ''' Note that when the ByRef IDesignerHost oEditorWindow parameter is used, the caller expecting something back
        ''' For cases when the caller is NOT expecting it back, do not use the ByRef parameter so the optional method of this proc
        ''' will be used. In a word, optional must come AFTER all parameters that will be sent.
        ''' </summary>
        Public Function GetActivePackage(Optional ByRef oEditorWindow As Microsoft.DataWarehouse.Design.EditorWindow = Nothing, Optional ByRef oProjectItem As EnvDTE.ProjectItem = Nothing) As Microsoft.SqlServer.Dts.Runtime.Package
            ' The early returns below leave oEditorWindow and oProjectItem exactly as the caller
            ' passed them. They are assigned only after the package cast succeeds.
            Dim oDTE As EnvDTE80.DTE2 = Connect._applicationObject

            If oDTE.ActiveWindow Is Nothing OrElse oDTE.ActiveWindow.ProjectItem Is Nothing Then
                Return Nothing
            End If

            Dim oPI As EnvDTE.ProjectItem = oDTE.ActiveWindow.ProjectItem

            ' The name is lower-cased before the suffix test, so "Load.DTSX" and "load.dtsx" both
            ' match ".dtsx".
            If Not (oPI.Name.ToLower.EndsWith(STR_SSIS_PACKAGE_EXTENSION)) Then
                Return Nothing
            End If

            ' Items with no containing project, or in a project whose Kind is not the SSIS build
            ' type, are rejected before the designer is touched.
            If oPI.ContainingProject Is Nothing OrElse Not (oPI.ContainingProject.Kind = Microsoft.DataWarehouse.VsIntegration.ProjectBuildType.SSIS) Then
                Return Nothing
            End If

            Dim oEditorWindowInternal As System.ComponentModel.Design.IDesignerHost = TryCast(oDTE.ActiveWindow.Object, System.ComponentModel.Design.IDesignerHost)
            If oEditorWindowInternal Is Nothing Then
                Return Nothing
            End If

            Dim oWindow As Microsoft.DataWarehouse.Design.EditorWindow = DirectCast(oEditorWindowInternal.GetService(GetType(Microsoft.DataWarehouse.ComponentModel.IComponentNavigator)), Microsoft.DataWarehouse.Design.EditorWindow)
            Dim oPackage As Microsoft.SqlServer.Dts.Runtime.Package

            ' Unlike GetPackageFromItem, this uses DirectCast, which throws rather than returning
            ' Nothing if the linked component is not a Package.
            oPackage = DirectCast(oWindow.PropertiesLinkComponent, Microsoft.SqlServer.Dts.Runtime.Package)

            ' oEditorWindow and oProjectItem are ByRef, so the caller receives the designer window and item through them.
            oEditorWindow = oWindow
            oProjectItem = oPI

            Return oPackage
        End Function


        ''' <summary>
        ''' The Nothing guard lets callers pass the result of GetActivePackage or GetPackageFromItem
        ''' straight in, even when no package was found.
        ''' </summary>
        Public Sub MarkPackageDirty(ByVal oPackage As Microsoft.SqlServer.Dts.Runtime.Package)
            If oPackage Is Nothing Then
                Exit Sub
            End If
            Microsoft.DataTransformationServices.Design.DesignUtils.MarkPackageDirty(oPackage)
        End Sub

#End Region

    End Module
    
    
End Namespace
