Partial Public Class frmExecuteSQLScript

    Private m_sqlScript As String
    Private mMsgs As ErrorMessageCollection
    Private mSqlDMOServer As DBControl.SqlServer

    ''' <summary>
    ''' Public, unlike the other fields, so code outside the form can set or read it directly.
    ''' </summary>
    Public m_Database As DBControl.SQLDatabase

    Private m_DataRow As DataRow

    Private m_DBName As String
    Private m_sScriptFilePath As String
End Class
