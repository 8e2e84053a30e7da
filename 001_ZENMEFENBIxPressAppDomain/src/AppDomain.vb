' Connects this assembly to DeployLX secure licensing and wires a package engine's start and
' completed events to shared handlers on AppDomainManager. The constructor applies a one-time user
' settings upgrade. Validate and DeActivate both pass this class's type to SecureLicenseManager.
Imports System.ComponentModel
Imports ZENMEFEN.Common
Imports DeployLX.Licensing.v3

<LicenseProvider(GetType(SecureLicenseManager))> Public Class AppDomain
    Implements ILicenseManager

    Public Sub New()
        Try
            ' CallUpgrade is cleared only after Upgrade succeeds, so a failed upgrade is retried
            ' on the next construction. Any error is only printed, so the constructor never
            ' throws.
            If My.Settings.CallUpgrade Then
                My.Settings.Upgrade()
                My.Settings.CallUpgrade = False
            End If
        Catch ex As Exception
            Debug.Print(Loc.msgUpgradeFail & ex.Message)
        End Try
    End Sub

    Public Function Validate(ByVal instance As Object, ByVal requestinfo As DeployLX.Licensing.v3.LicenseValidationRequestInfo) As DeployLX.Licensing.v3.SecureLicense
        ' GetType(AppDomain) makes the license check use this class's LicenseProvider, whatever
        ' the type of the instance.
        Return DeployLX.Licensing.v3.SecureLicenseManager.Validate(instance, GetType(AppDomain), requestinfo)
    End Function

    Public Function DeActivate(ByVal _license As DeployLX.Licensing.v3.SecureLicense, ByVal instance As Object, ByVal requestinfo As DeployLX.Licensing.v3.LicenseValidationRequestInfo) As Boolean
        If DeployLX.Licensing.v3.SecureLicenseManager.Deactivate(_license, instance, GetType(AppDomain), requestinfo) = True Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Sub HookupEngineEvents(ByVal oEngine As IPackageManagerFramework) Implements ILicenseManager.HookupEngineEvents
        ' Exceptions are only printed, so a failure can leave the first handler attached without
        ' the second.
        Try
            AddHandler oEngine.OnProcessCompleted, AddressOf AppDomainManager.Engine_OnProcessCompleted
            AddHandler oEngine.OnProcessStart, AddressOf AppDomainManager.Engine_OnProcessStart
            ' The counter starts from the packages this serial already counted.
            AppDomainManager.LoadTrackerFromReg()

        Catch ex As Exception
            Debug.Print(Loc.msgExceptionError & ex.Message)
        End Try
    End Sub

End Class
