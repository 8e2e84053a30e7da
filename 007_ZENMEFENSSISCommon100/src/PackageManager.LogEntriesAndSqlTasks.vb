' Builds tasks inside an SSIS package and records what happens in a tree of log entries. The two
' log helpers first raise the class's error, information or warning event, chosen by icon type,
' and then add a LogEntry either under a parent entry or to a given collection. CheckProperties
' uses the parent form to report every bad variable name. AssignKnownParameters binds optional
' package variables and literal values to an Execute SQL task as numbered parameters. The two task
' builders create Execute SQL and Send Mail tasks in an Executables container and hand them back
' for further setup.
Imports Microsoft.SqlServer.Dts.Runtime
Imports Microsoft.SqlServer.Dts.Tasks
Imports ZENMEFEN.Common

Partial Public Class PackageManager
    Implements IPackageManagerFramework
    Implements IDTSEvents

#Region "Private Methods and Properties"

    ''' <summary>
    ''' Each of the nine arguments passes if it is blank after trimming or if it names a variable in
    ''' Me.m_PackageInstance. Otherwise a warning goes under m_leCurrentParentLogEntry and the
    ''' warning event fires. No argument may be Nothing, because Trim is called before the emptiness
    ''' test. The Contains lookup uses the untrimmed text, so a name with stray spaces fails.
    ''' </summary>
    Private Function CheckProperties(ByVal strDBServer As String, ByVal strDBType As String, ByVal strDBName As String, ByVal strServerConnection As String, ByVal strDBConnection As String, ByVal strResult As String, ByVal strWhereClause As String, ByVal strKeyFieldName As String, ByVal strKeyValue As String) As Boolean
        ' This flag is kept instead of returning at the first failure, so every bad name is logged
        ' in one pass before the result is decided.
        Dim bReturnCannotRun As Boolean = False
        If Not (String.IsNullOrEmpty(strDBServer.Trim()) OrElse Me.m_PackageInstance.Variables.Contains(strDBServer)) Then
            Me.AddLogEntryToParent(Me.m_leCurrentParentLogEntry, aa.ag.gj() & strDBServer & aa.ag.gk(), enumIconType.ICON_WARNING, "", Nothing, "", True)
            bReturnCannotRun = True
        End If

        If Not (String.IsNullOrEmpty(strDBType.Trim()) OrElse Me.m_PackageInstance.Variables.Contains(strDBType)) Then
            Me.AddLogEntryToParent(Me.m_leCurrentParentLogEntry, aa.ag.gj() & strDBType & aa.ag.gk(), enumIconType.ICON_WARNING, "", Nothing, "", True)
            bReturnCannotRun = True
        End If
        If Not (String.IsNullOrEmpty(strDBName.Trim()) OrElse Me.m_PackageInstance.Variables.Contains(strDBName)) Then
            Me.AddLogEntryToParent(Me.m_leCurrentParentLogEntry, aa.ag.gj() & strDBName & aa.ag.gk(), enumIconType.ICON_WARNING, "", Nothing, "", True)
            bReturnCannotRun = True
        End If
        If Not (String.IsNullOrEmpty(strServerConnection.Trim()) OrElse Me.m_PackageInstance.Variables.Contains(strServerConnection)) Then
            Me.AddLogEntryToParent(Me.m_leCurrentParentLogEntry, aa.ag.gj() & strServerConnection & aa.ag.gk(), enumIconType.ICON_WARNING, "", Nothing, "", True)
            bReturnCannotRun = True
        End If
        If Not (String.IsNullOrEmpty(strDBConnection.Trim()) OrElse Me.m_PackageInstance.Variables.Contains(strDBConnection)) Then
            Me.AddLogEntryToParent(Me.m_leCurrentParentLogEntry, aa.ag.gj() & strDBConnection & aa.ag.gk(), enumIconType.ICON_WARNING, "", Nothing, "", True)
            bReturnCannotRun = True
        End If
        If Not (String.IsNullOrEmpty(strResult.Trim()) OrElse Me.m_PackageInstance.Variables.Contains(strResult)) Then
            Me.AddLogEntryToParent(Me.m_leCurrentParentLogEntry, aa.ag.gj() & strResult & aa.ag.gk(), enumIconType.ICON_WARNING, "", Nothing, "", True)
            bReturnCannotRun = True
        End If
        If Not (String.IsNullOrEmpty(strWhereClause.Trim()) OrElse Me.m_PackageInstance.Variables.Contains(strWhereClause)) Then
            Me.AddLogEntryToParent(Me.m_leCurrentParentLogEntry, aa.ag.gj() & strWhereClause & aa.ag.gk(), enumIconType.ICON_WARNING, "", Nothing, "", True)
            bReturnCannotRun = True
        End If
        If Not (String.IsNullOrEmpty(strKeyFieldName.Trim()) OrElse Me.m_PackageInstance.Variables.Contains(strKeyFieldName)) Then
            Me.AddLogEntryToParent(Me.m_leCurrentParentLogEntry, aa.ag.gj() & strKeyFieldName & aa.ag.gk(), enumIconType.ICON_WARNING, "", Nothing, "", True)
            bReturnCannotRun = True
        End If
        If Not (String.IsNullOrEmpty(strKeyValue.Trim()) OrElse Me.m_PackageInstance.Variables.Contains(strKeyValue)) Then
            Me.AddLogEntryToParent(Me.m_leCurrentParentLogEntry, aa.ag.gj() & strKeyValue & aa.ag.gk(), enumIconType.ICON_WARNING, "", Nothing, "", True)
            bReturnCannotRun = True
        End If
        ' The result is True only when all nine checks passed.
        If bReturnCannotRun Then
            Return False
        Else
            Return True
        End If
    End Function

#End Region

    ''' <summary>
    ''' Public entry point that callers use to nest messages under an existing entry. It returns the
    ''' new child so that further entries can be hung beneath it.
    ''' </summary>
    Public Function AddLogEntryToParent(ByVal oParentLogEntry As LogEntry, ByVal sMessage As String, ByVal iIconType As enumIconType, Optional ByVal sLongMessage As String = "", Optional ByVal oAttributes As Hashtable = Nothing, Optional ByVal sHelpLink As String = "", Optional ByVal bFireEvent As Boolean = True) As LogEntry
        ' With bFireEvent False, or for any icon type other than error, info or warning, no event
        ' is raised but the entry is still stored.
        If bFireEvent Then
            If iIconType = enumIconType.ICON_ERROR Then
                RaiseEvent OnProcessError(Me, sMessage)
            End If
            If iIconType = enumIconType.ICON_INFO Then
                RaiseEvent OnProcessInformation(Me, sMessage)
            End If
            If iIconType = enumIconType.ICON_WARNING Or iIconType = enumIconType.ICON_WARNING Then
                RaiseEvent OnProcessWarning(Me, sMessage)
            End If
        End If
        ' The event fires before the entry is added, so handlers run before the message exists in
        ' the tree.
        Return oParentLogEntry.ChildLogEntries.Add(sMessage, iIconType, sLongMessage, oAttributes, sHelpLink)
    End Function

    ''' <summary>
    ''' Same event logic as AddLogEntryToParent, but it appends to any LogEntryCollection directly.
    ''' This suits a top-level list that has no parent entry.
    ''' </summary>
    Private Function AddLogEntryToCollection(ByVal oLogEntries As LogEntryCollection, ByVal sMessage As String, ByVal iIconType As enumIconType, Optional ByVal sLongMessage As String = "", Optional ByVal oAttributes As Hashtable = Nothing, Optional ByVal sHelpLink As String = "", Optional ByVal bFireEvent As Boolean = True) As LogEntry
        If bFireEvent Then
            If iIconType = enumIconType.ICON_ERROR Then
                RaiseEvent OnProcessError(Me, sMessage)
            End If
            If iIconType = enumIconType.ICON_INFO Then
                RaiseEvent OnProcessInformation(Me, sMessage)
            End If
            If iIconType = enumIconType.ICON_WARNING Or iIconType = enumIconType.ICON_WARNING Then
                RaiseEvent OnProcessWarning(Me, sMessage)
            End If
        End If
        Return oLogEntries.Add(sMessage, iIconType, sLongMessage, oAttributes, sHelpLink)
    End Function

    ''' <summary>
    ''' Parameter names are consecutive numbers as text. iIndex is passed ByVal, so the caller's
    ''' counter is not advanced. Arguments that are character-null are skipped without using up a
    ''' number. For example, iIndex = 2 with only strReturnTo and strSQLText set produces bindings
    ''' named "3" and "4".
    ''' </summary>
    Private Sub AssignKnownParameters(ByVal oTask As ExecuteSQLTask.ExecuteSQLTask, ByVal sNewVariableName As String, ByVal iIndex As Integer, ByVal cbExecuteOnce As Boolean, ByVal bAllExThreadforErrors As Boolean, ByVal bAllExThreadforCompletion As Boolean, ByVal strReturnTo As String, ByVal strReturnFrom As String, ByVal strPassTo As String, ByVal strPassFrom As String, ByVal strSQLText As String, ByVal strErrorMessage As String, ByVal strCommandTimeOut As String, ByVal strSuccessMessage As String, ByVal strCancelMessage As String)
        ' When cbExecuteOnce is False, no parameter is bound at all.
        If cbExecuteOnce Then
            Dim oVariable As Variable
            ' For these two special variable names, binding stops before any parameter is added
            ' unless the matching flag allows it.
            If sNewVariableName.Trim() = aa.ag.gh() And Not bAllExThreadforErrors Then
                Exit Sub
            End If
            If sNewVariableName.Trim() = aa.ag.gi() And Not bAllExThreadforCompletion Then
                Exit Sub
            End If
            ' The next six parameters take their data type from the package variable of the same
            ' name, so each of those names must already be in Me.m_PackageInstance.Variables.
            If Not IsCharacterNull(strReturnTo) Then
                oVariable = Me.m_PackageInstance.Variables.Item(strReturnTo)
                ' The index is raised before each call, so the first binding gets the number after
                ' the one passed in.
                iIndex += 1
                AddSQLTaskParameterBinding(oTask, CStr(iIndex), strReturnTo, WrapperGlobalDef.enumADODataType.DT_UNKNOWN, True, oVariable.DataType)
            End If
            If Not IsCharacterNull(strReturnFrom) Then
                oVariable = Me.m_PackageInstance.Variables.Item(strReturnFrom)
                iIndex += 1
                AddSQLTaskParameterBinding(oTask, CStr(iIndex), strReturnFrom, WrapperGlobalDef.enumADODataType.DT_UNKNOWN, True, oVariable.DataType)
            End If
            If Not IsCharacterNull(strPassTo) Then
                oVariable = Me.m_PackageInstance.Variables.Item(strPassTo)
                iIndex += 1
                AddSQLTaskParameterBinding(oTask, CStr(iIndex), strPassTo, WrapperGlobalDef.enumADODataType.DT_UNKNOWN, True, oVariable.DataType)
            End If
            If Not IsCharacterNull(strPassFrom) Then
                oVariable = Me.m_PackageInstance.Variables.Item(strPassFrom)
                iIndex += 1
                AddSQLTaskParameterBinding(oTask, CStr(iIndex), strPassFrom, WrapperGlobalDef.enumADODataType.DT_UNKNOWN, True, oVariable.DataType)
            End If
            If Not IsCharacterNull(strSQLText) Then
                oVariable = Me.m_PackageInstance.Variables.Item(strSQLText)
                iIndex += 1
                AddSQLTaskParameterBinding(oTask, CStr(iIndex), strSQLText, WrapperGlobalDef.enumADODataType.DT_UNKNOWN, True, oVariable.DataType)
            End If
            If Not IsCharacterNull(strErrorMessage) Then
                oVariable = Me.m_PackageInstance.Variables.Item(strErrorMessage)
                iIndex += 1
                AddSQLTaskParameterBinding(oTask, CStr(iIndex), strErrorMessage, WrapperGlobalDef.enumADODataType.DT_UNKNOWN, True, oVariable.DataType)
            End If
            ' The last three values are bound as NVARCHAR with the False flag and TypeCode.String,
            ' with no lookup in the package variables. For that reason they do not need to exist
            ' as variables.
            If Not IsCharacterNull(strCommandTimeOut) Then
                iIndex += 1
                AddSQLTaskParameterBinding(oTask, CStr(iIndex), strCommandTimeOut, WrapperGlobalDef.enumADODataType.DT_NVARCHAR, False, TypeCode.String)
            End If
            If Not IsCharacterNull(strSuccessMessage) Then
                iIndex += 1
                AddSQLTaskParameterBinding(oTask, CStr(iIndex), strSuccessMessage, WrapperGlobalDef.enumADODataType.DT_NVARCHAR, False, TypeCode.String)
            End If
            If Not IsCharacterNull(strCancelMessage) Then
                iIndex += 1
                AddSQLTaskParameterBinding(oTask, CStr(iIndex), strCancelMessage, WrapperGlobalDef.enumADODataType.DT_NVARCHAR, False, TypeCode.String)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds the task to whichever container oExecutables belongs to. It returns the Executable, not
    ''' the inner task, so the caller can keep working with the package object model.
    ''' </summary>
    Private Function AddExecSQLTaskToPackage(ByVal oExecutables As Executables, ByVal sConnection As String, Optional ByVal bSetSqlStatementSourceAsDirectInput As Boolean = False, Optional ByVal sSqlStatementSource As String = "", Optional ByVal eStatementSourceType As ExecuteSQLTask.SqlStatementSourceType = ExecuteSQLTask.SqlStatementSourceType.DirectInput, Optional ByVal eResultSetType As ExecuteSQLTask.ResultSetType = ExecuteSQLTask.ResultSetType.ResultSetType_None, Optional ByVal sName As String = "", Optional ByVal sDescription As String = "") As Executable
        ' The moniker selects the task type. The two DirectCasts below throw InvalidCastException
        ' if the created object is not a TaskHost wrapping an ExecuteSQLTask.
        Dim exec As Executable = oExecutables.Add(aa.ag.gf())
        Dim oESQLTask As ExecuteSQLTask.ExecuteSQLTask
        Dim oTask As TaskHost = DirectCast(exec, TaskHost)
        oESQLTask = DirectCast(oTask.InnerObject, ExecuteSQLTask.ExecuteSQLTask)
        ' An empty sName falls back to a fixed prefix plus the host's ID. This gives each unnamed
        ' task a distinct name within the package.
        If sName <> "" Then
            oTask.Name = sName
        Else
            oTask.Name = aa.ag.gg() & oTask.ID
        End If
        oTask.Description = sDescription
        oESQLTask.Connection = sConnection
        ' BypassPrepare is taken straight from bSetSqlStatementSourceAsDirectInput. The statement
        ' source type is set separately by eStatementSourceType.
        oESQLTask.BypassPrepare = bSetSqlStatementSourceAsDirectInput
        oESQLTask.SqlStatementSource = sSqlStatementSource
        oESQLTask.SqlStatementSourceType = eStatementSourceType
        oESQLTask.ResultSetType = eResultSetType
        Return exec
    End Function

    ''' <summary>
    ''' Shared because it touches only its arguments. Only the name and description are set; every
    ''' other Send Mail setting is left for the caller to fill in on the returned task.
    ''' </summary>
    Private Shared Function AddSendMailTaskToPackage(ByVal oPackage As Package, ByVal oExecutables As Executables, ByVal sName As String, ByVal sDescription As String) As Executable
        Dim exec As Executable
        ' A Nothing container means the package's top level. oPackage is used only in that case,
        ' so it may be Nothing when a container is given.
        If oExecutables Is Nothing Then
            exec = oPackage.Executables.Add(aa.ag.ge())
        Else
            exec = oExecutables.Add(aa.ag.ge())
        End If
        ' The cast throws InvalidCastException if the moniker did not yield a TaskHost.
        Dim oTask As TaskHost = DirectCast(exec, TaskHost)
        oTask.Name = sName
        oTask.Description = sDescription
        Return exec
    End Function
End Class
