Imports System.Data.OleDb

Public Class AddNewProvider


End Class
