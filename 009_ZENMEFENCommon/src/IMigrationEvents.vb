''' <summary>
''' Declares the migration progress events. OnMigrationStart passes a package GUID and a maximum
''' counter, and its ByRef SkipThisPackage carries a handler's value back to the raiser.
''' OnMigrationProgress passes a counter and message, and OnMigrationComplete passes a success flag.
''' </summary>
Public Interface IMigrationEvents

#Region " Events "
    Event OnMigrationWarning(ByVal sender As Object, ByVal Message As String)

    Event OnMigrationInformation(ByVal sender As Object, ByVal Message As String)

    Event OnMigrationError(ByVal sender As Object, ByVal Message As String)

    Event OnMigrationStart(ByVal sender As Object, ByVal PkgGUID As String, ByRef SkipThisPackage As Boolean, ByVal MaxCounter As Integer)

    Event OnMigrationComplete(ByVal sender As Object, ByVal PkgGUID As String, ByVal Success As Boolean)

    Event OnMigrationProgress(ByVal sender As Object, ByVal CurrentCounter As Integer, ByVal CurrentMsg As String)

    Event OnMigrationAttention(ByVal sender As Object, ByVal Message As String)

#End Region
End Interface
