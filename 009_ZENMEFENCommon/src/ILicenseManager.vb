''' <summary>
''' Takes the package framework engine, not IMigrationEngine, whose events are declared separately.
''' </summary>
Public Interface ILicenseManager
    ' Hookup Engine Events
    Sub HookupEngineEvents(ByVal oEngine As IPackageManagerFramework)
End Interface
