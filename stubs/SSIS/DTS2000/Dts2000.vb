' Stand-in for the DTS 2000 package objects (namespace DTS, the DTSPkg80 interop): the types the
' add-in names when it looks at DTS 2000 packages. A separate assembly, as the interop is, so that
' the global DTS namespace stays out of the projects that write Dts.Pipeline... through
' Imports Microsoft.SqlServer (VB names are case-insensitive).

Namespace DTS

    <Flags()> Public Enum DTSFastLoadOptions
        DTSFastLoad_NoOptions = 0
        DTSFastLoad_KeepNulls = 1
        DTSFastLoad_CheckConstraints = 2
        DTSFastLoad_TableLock = 4
    End Enum

    Public Enum DTSSQLServerStorageFlags
        DTSSQLStgFlag_Default = 0
        DTSSQLStgFlag_UseTrustedConnection = 256
    End Enum

    ''' <summary>Columns of a DTS 2000 transformation, indexed from 1.</summary>
    Public Class Columns
        Implements IEnumerable

        Friend ReadOnly m_Items As New List(Of Object)

        Public ReadOnly Property Count() As Integer
            Get
                Return m_Items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Object) As Object
            Get
                Return m_Items(CInt(index) - 1)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_Items.GetEnumerator()
        End Function
    End Class

    Public Class Transformation
        Public ReadOnly Property InputColumns() As New Columns()
        Public ReadOnly Property OutputColumns() As New Columns()
    End Class

    Public Class DataPumpTask2
        Public ReadOnly Property Transformations() As New List(Of Transformation)
    End Class

    ''' <summary>
    ''' A DTS 2000 package. Its storage format cannot be read here: loading checks that the
    ''' package can be found and fails, as a package that cannot be opened does.
    ''' </summary>
    Public Class Package2Class
        Public Sub LoadFromStorageFile(ByVal UncFileName As String, ByVal Password As String, ByVal PackageID As String, ByVal VersionID As String, ByVal Name As String, ByVal pVarPersistStgOfHost As Object)
            If Not IO.File.Exists(UncFileName) Then Throw New IO.FileNotFoundException("The DTS package file cannot be found.", UncFileName)
            Throw New NotSupportedException("DTS 2000 package files cannot be read by this SSIS stand-in.")
        End Sub

        Public Sub LoadFromSqlServer(ByVal ServerName As String, ByVal ServerUserName As String, ByVal ServerPassword As String, ByVal Flags As DTSSQLServerStorageFlags, ByVal PackagePassword As String, ByVal PackageGuid As String, ByVal PackageVersionGuid As String, ByVal PackageName As String, ByVal pVarPersistStgOfHost As Object)
            Throw New NotSupportedException("DTS 2000 packages on SQL Server cannot be reached by this SSIS stand-in.")
        End Sub

        ''' <summary>Releases what a load took; nothing is held here.</summary>
        Public Sub UnInitialize()
        End Sub
    End Class

End Namespace
