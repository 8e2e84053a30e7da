' Stand-in for the DeployLX licensing library (namespace DeployLX.Licensing.v3), with what the add-in calls:
' SecureLicenseManager (the licence provider: Validate, Deactivate), SecureLicense, LicenseValidationRequestInfo and
' the exceptions the add-in catches. The real library cannot be had here, so this stand-in refuses every request:
' Validate always throws NoLicenseException, nothing is ever activated, and no SecureLicense is ever handed out.

Imports System.ComponentModel

Namespace DeployLX.Licensing.v3

    ''' <summary>
    ''' The licence provider named in a class's LicenseProvider attribute. It grants no licence.
    ''' </summary>
    Public Class SecureLicenseManager
        Inherits LicenseProvider

        ''' <summary>
        ''' Validates the licence of the type for the instance. There is no licence, so it always throws NoLicenseException.
        ''' </summary>
        Public Shared Function Validate(ByVal instance As Object, ByVal type As Type, ByVal requestInfo As LicenseValidationRequestInfo) As SecureLicense
            Throw New NoLicenseException("No valid license was found for " & If(type Is Nothing, "the component", type.FullName) & ".")
        End Function

        ''' <summary>
        ''' Deactivates a licence. There is none to deactivate, so nothing happens and it returns False.
        ''' </summary>
        Public Shared Function Deactivate(ByVal license As SecureLicense, ByVal instance As Object, ByVal type As Type, ByVal requestInfo As LicenseValidationRequestInfo) As Boolean
            Return False
        End Function

        ''' <summary>
        ''' The LicenseManager's request: refused like Validate (or Nothing when the caller asks for no exception).
        ''' </summary>
        Public Overrides Function GetLicense(ByVal context As LicenseContext, ByVal type As Type, ByVal instance As Object, ByVal allowExceptions As Boolean) As License
            If allowExceptions Then Validate(instance, type, Nothing)
            Return Nothing
        End Function
    End Class

    ''' <summary>
    ''' A validated licence. None is ever created, since the stand-in validates none.
    ''' </summary>
    Public NotInheritable Class SecureLicense
        Inherits License

        Private Sub New()
        End Sub

        Public ReadOnly Property IsTrial() As Boolean
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property SerialNumber() As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides ReadOnly Property LicenseKey() As String
            Get
                Return SerialNumber
            End Get
        End Property

        Public Overrides Sub Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' Options of a validation request; the add-in passes Nothing.
    ''' </summary>
    Public Class LicenseValidationRequestInfo
    End Class

    ''' <summary>
    ''' A licensing failure.
    ''' </summary>
    Public Class SecureLicenseException
        Inherits Exception

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    ''' <summary>
    ''' No valid licence was found.
    ''' </summary>
    Public Class NoLicenseException
        Inherits SecureLicenseException

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

End Namespace
