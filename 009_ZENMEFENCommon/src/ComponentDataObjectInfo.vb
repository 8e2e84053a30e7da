' Holds component and data-object connection details in public fields with no behaviour of its
' own, so any caller can read or set each value directly.
Option Explicit On
Option Strict Off

Public Class ComponentDataObjectInfo

	''' <summary>
	''' Every string field starts as an empty string rather than Nothing.
	''' </summary>
	Public ComponentTypeCode As String = ""
	Public ComponentTypeName As String = ""
	Public ComponentName As String = ""
	Public ComponentClassID As String = ""
	Public DataObjectType As String = ""
	Public DataObjectName As String = ""
	Public DataObjectQuery As String = ""
	Public DataObjectConnectionString As String = ""
	Public DataObjectConnectionName As String = ""
	Public DataObjectDataSource As String = ""
	Public DataObjectUserName As String = ""
	Public DataObjectCatalog As String = ""
	''' <summary>
	''' All four flags start as False.
	''' </summary>
	Public IsDynamicDataObjectName As Boolean = False
	Public IsDynamicDataObjectQuery As Boolean = False
	Public IsDynamicDataObjectConnectionString As Boolean = False
	Public IsDataSourceFromDataObjectName As Boolean = False

End Class
