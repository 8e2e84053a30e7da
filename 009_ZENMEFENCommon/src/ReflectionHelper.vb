' Provides reflection helpers: a readable call-stack string, loading assemblies and creating
' objects by type name, probing whether given SSIS runtime versions can be loaded, and converting
' between TypeCode values, type-name strings and typed values. The install probes follow one
' pattern: they clear their ByRef flags, set each flag as a load succeeds, and let a catch turn
' any failure into False. Relative assembly files are resolved against FileFodersHelper.AppPath(),
' either through GetAssemblyObjectInstance and GetAssembly or through LoadFrom in GetSSISHelper.
' The type helpers share the "System.<TypeCode name>" string form, so GetTypeNameFromTypeCode
' output feeds GetTypeCodeFromTypeName and GetTypedValue.
Imports System.IO
Imports System.Reflection


Public Module ReflectionHelper
    ''' <summary>
    ''' Returns a text call stack of the methods above this one. Without line numbers it lists only
    ''' frames whose declaring type name, upper-cased, starts with clsLocalization.ListedTypePrefix,
    ''' innermost caller first. With line numbers it lists every frame, outermost first, each as
    ''' Type, TypeMethodSeparator, Method and " [line]".
    ''' </summary>
    Public Function GetCallStack(Optional ByVal bIncludeLineNumber As Boolean = False) As String
        Dim iCount As Integer
        Dim sCallStack As String = ""

        Try
            ' The trace is taken here, so frame 0 is GetCallStack itself in both branches.
            Dim st = New StackTrace()
            If Not bIncludeLineNumber Then
                For Each oFrame As StackFrame In st.GetFrames
                    ' iCount stays 0 until the first frame has been passed over, so GetCallStack's
                    ' own frame is never listed. After that it equals the number of listed entries
                    ' plus one.
                    If iCount > 0 Then
                        ' A frame whose method has no declaring type makes this line throw, and
                        ' the catch below then returns whatever had been built.
                        Dim sMethod As String = oFrame.GetMethod.DeclaringType.Name
                        If sMethod.ToUpper.StartsWith(PwFrameWork4INIT.clsLocalization.ListedTypePrefix) Then
                            ' The first matching frame starts the string with no indent. Each
                            ' later one is preceded by two spaces plus iCount*2 more, so the
                            ' second match gets 2+4=6 spaces and the third 2+6=8. The result is a
                            ' deepening indent on a single line.
                            If iCount = 1 Then
                                sCallStack = sMethod + PwFrameWork4INIT.clsLocalization.TypeMethodSeparator + oFrame.GetMethod.Name
                            Else
                                sCallStack = sCallStack + "  " + Space(iCount * 2) + oFrame.GetMethod.DeclaringType.Name + PwFrameWork4INIT.clsLocalization.TypeMethodSeparator + oFrame.GetMethod.Name
                            End If

                            iCount = iCount + 1
                        End If
                    Else
                        iCount = iCount + 1
                    End If

                Next
            Else
                ' Starting at the last frame index and stepping down to 1 puts the outermost
                ' caller first and leaves out frame 0, this method.
                iCount = st.FrameCount() - 1
                For i = iCount To 1 Step -1
                    ' A new StackFrame with skip count i, created inside this method, points at
                    ' the same frame as index i of st. Passing True requests file and line
                    ' information; the line number reads 0 when no symbols are available.
                    Dim sb = New StackFrame(i, True)
                    Dim mi As MethodBase = sb.GetMethod
                    If Not mi Is Nothing Then
                        ' Only the outermost frame starts the string; every later frame is
                        ' prefixed with CallerSeparator. Three frames A.Main, B.Run and C.Log
                        ' therefore read A<TypeMethodSeparator>Main
                        ' [n]<CallerSeparator>B<TypeMethodSeparator>Run
                        ' [n]<CallerSeparator>C<TypeMethodSeparator>Log [n].
                        If i = iCount Then
                            sCallStack = mi.DeclaringType.Name + PwFrameWork4INIT.clsLocalization.TypeMethodSeparator + mi.Name + " [" + CType(sb.GetFileLineNumber(), String) + "]"
                        Else
                            sCallStack = sCallStack + PwFrameWork4INIT.clsLocalization.CallerSeparator + mi.DeclaringType.Name + PwFrameWork4INIT.clsLocalization.TypeMethodSeparator + mi.Name + " [" + CType(sb.GetFileLineNumber(), String) + "]"
                        End If
                    End If
                Next
            End If

        Catch ex As Exception
            'Just in Case
        End Try

        ' Any exception ends the walk quietly, so the caller gets the partial or empty string
        ' instead of an error.
        Return sCallStack
    End Function

    ''' <summary>
    ''' Loads an assembly from a file path; load failures propagate to the caller.
    ''' </summary>
    Public Function GetAssembly(ByVal sAssemblyPath As String) As Assembly
        Try
            Return Assembly.LoadFrom(sAssemblyPath)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Creates an instance of sClassName from an assembly. With bFromGAC the first argument is an
    ''' assembly display name passed to Assembly.Load. Otherwise it is a file name, resolved against
    ''' FileFodersHelper.AppPath() unless bFullPath is set, then loaded through GetAssembly.
    ''' </summary>
    Public Function GetAssemblyObjectInstance(ByVal oAssemblyFileName As String, ByVal sClassName As String, Optional ByVal bFullPath As Boolean = False, Optional bFromGAC As Boolean = False) As Object
        Try
            Dim oAssembly As Assembly
            If Not bFromGAC Then
                If Not bFullPath Then
                    oAssemblyFileName = Path.Combine(FileFodersHelper.AppPath(), oAssemblyFileName)
                End If
                oAssembly = GetAssembly(oAssemblyFileName)
            Else
                oAssembly = Assembly.Load(oAssemblyFileName)
            End If

            ' The type name is matched ignoring case and the public parameterless constructor is
            ' used. CreateInstance returns Nothing when no such type exists, so callers must check
            ' for Nothing as well as catch load errors.
            Return oAssembly.CreateInstance(sClassName, True)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Probes for the SSIS runtime of the given version by loading assemblies with fixed strong
    ''' names. Returns True only when both runtime loads succeed. bRetSSISInstalled follows the
    ''' second runtime load, and bRetClientToolsInstalled follows the Microsoft.SQLServer.Dts load.
    ''' </summary>
    Public Function IsSSISInstalled(ByVal iVersion As WrapperGlobalDef.enumSqlVersion, ByRef bRetClientToolsInstalled As Boolean, ByRef bRetSSISInstalled As Boolean, ByVal bCheckForClientTools As Boolean) As Boolean
        ' Both flags are cleared first so a failed probe leaves them False for the caller.
        bRetClientToolsInstalled = False
        bRetSSISInstalled = False

        Select Case iVersion
            Case WrapperGlobalDef.enumSqlVersion.SQL_V_90
                Try
                    Dim oAssembly As Assembly
                    ' Assembly.Load throws when the assembly cannot be found, so each load that
                    ' returns means that assembly is present.
                    oAssembly = Assembly.Load("Microsoft.SQLServer.DTSRuntimeWrap,  Version=9.0.242.0, Culture=neutral, PublicKeyToken=89845dcd8080cc91")
                    oAssembly = Assembly.Load("Microsoft.SqlServer.ManagedDTS,  Version=9.0.242.0, Culture=neutral, PublicKeyToken=89845dcd8080cc91")
                    If Not oAssembly Is Nothing Then
                        bRetSSISInstalled = True
                    End If

                    ' When client tools are required, a failed Dts load escapes to the outer catch
                    ' and the whole probe returns False, even though bRetSSISInstalled may already
                    ' be True. Otherwise the same load runs inside its own catch, so its failure
                    ' only leaves bRetClientToolsInstalled False.
                    If bCheckForClientTools Then
                        oAssembly = Assembly.Load("Microsoft.SQLServer.Dts,  Version=9.3.3042.0, Culture=neutral, PublicKeyToken=89845dcd8080cc91")
                        If Not oAssembly Is Nothing Then
                            bRetClientToolsInstalled = True
                        End If
                    Else
                        'Dumbest way to see if SSIS is installed because  9.3.3042.0 is now the default for SSIS 90 installed in the GAC/At least if SSMS is installed
                        Try
                            oAssembly = Assembly.Load("Microsoft.SQLServer.Dts,  Version=9.3.3042.0, Culture=neutral, PublicKeyToken=89845dcd8080cc91")
                            If Not oAssembly Is Nothing Then
                                bRetClientToolsInstalled = True
                            End If
                        Catch ex As Exception
                            'doing nothing
                        End Try
                    End If


                    ' True here means the runtime loads succeeded, whatever the client-tools flag
                    ' became.
                    Return True
                Catch ex As Exception
                    Return False
                End Try
            ' Same sequence as the SQL_V_90 case, using the version numbers in these strings.
            Case WrapperGlobalDef.enumSqlVersion.SQL_V_100
                Try
                    Dim oAssembly As Assembly
                    oAssembly = Assembly.Load("Microsoft.SQLServer.DTSRuntimeWrap, Version=10.0.0.0,  Culture=neutral, PublicKeyToken=89845dcd8080cc91")
                    oAssembly = Assembly.Load("Microsoft.SqlServer.ManagedDTS, Version=10.0.0.0,  Culture = neutral, PublicKeyToken = 89845dcd8080cc91")
                    If Not oAssembly Is Nothing Then
                        bRetSSISInstalled = True
                    End If

                    If bCheckForClientTools Then
                        oAssembly = Assembly.Load("Microsoft.SQLServer.Dts,  Version=10.0.1600.22,  Culture=neutral, PublicKeyToken=89845dcd8080cc91")
                        If Not oAssembly Is Nothing Then
                            bRetClientToolsInstalled = True
                        End If
                    Else
                        'Dumbest way to see if SSIS is installed because  10.0.1600.22 is now the default for SSIS 2008 installed in the GAC/At least if SSMS is installed
                        Try
                            oAssembly = Assembly.Load("Microsoft.SQLServer.Dts,  Version=10.0.1600.22,  Culture=neutral, PublicKeyToken=89845dcd8080cc91")
                            If Not oAssembly Is Nothing Then
                                bRetClientToolsInstalled = True
                            End If
                        Catch ex As Exception
                            'doing nothing
                        End Try
                    End If


                    Return True
                Catch ex As Exception
                    Return False
                End Try
            Case Else
                ' Any other version, SQL_V_80 included, is rejected with an exception rather than
                ' a False result.
                Throw New Exception("SQL Versions other than 2005 and 2008 are not supported yet.")
        End Select
    End Function

    ''' <summary>
    ''' Checks whether a Microsoft.SqlServer.Dts.Runtime.Package object can be created for the given
    ''' version. Returns True only when the instance is created; the ByRef flags report which steps
    ''' succeeded.
    ''' </summary>
    Public Function IsDtsRuntimeInstalled(ByVal iVersion As WrapperGlobalDef.enumSqlVersion, ByRef bRetClientToolsInstalled As Boolean, ByRef bRetBackwardCompatibilityInstalled As Boolean) As Boolean
        bRetClientToolsInstalled = False
        bRetBackwardCompatibilityInstalled = False

        Select Case iVersion
            Case WrapperGlobalDef.enumSqlVersion.SQL_V_80
                Try
                    Dim oPkg

                    ' The SQL_V_80 wrapper is a file under the dts subfolder of
                    ' FileFodersHelper.AppPath() rather than a strong-named load, and success sets
                    ' both flags together.
                    oPkg = GetAssemblyObjectInstance("dts\DTS8RuntimeWrap.dll", "Microsoft.SqlServer.Dts.Runtime.Package")
                    If oPkg Is Nothing Then
                        Return False
                    Else
                        Try
                            oPkg = Nothing
                        Catch ex As Exception
                            'do nothing
                        End Try
                        bRetClientToolsInstalled = True
                        bRetBackwardCompatibilityInstalled = True
                        Return True
                    End If
                Catch ex As Exception
                    Return False
                End Try
            Case WrapperGlobalDef.enumSqlVersion.SQL_V_90
                Try
                    Dim oPkg
                    Dim sSSIS90Assembly As String = "Microsoft.SqlServer.ManagedDTS,  Version=9.0.242.0, Culture=neutral, PublicKeyToken=89845dcd8080cc91"
                    Dim oAssembly As Assembly

                    ' The assembly load alone sets bRetClientToolsInstalled. That flag can
                    ' therefore stay True while the method returns False, when the Package type is
                    ' missing or its creation throws.
                    oAssembly = Assembly.Load(sSSIS90Assembly)
                    If Not oAssembly Is Nothing Then
                        bRetClientToolsInstalled = True
                    End If

                    ' A Nothing result returns False; only a created package sets the
                    ' backward-compatibility flag.
                    oPkg = oAssembly.CreateInstance("Microsoft.SqlServer.Dts.Runtime.Package", True)
                    If oPkg Is Nothing Then
                        Return False
                    Else
                        Try
                            oPkg = Nothing
                        Catch ex As Exception
                            'do nothing
                        End Try
                        bRetBackwardCompatibilityInstalled = True
                        Return True
                    End If
                Catch ex As Exception
                    Return False
                End Try
            ' Same steps as the SQL_V_90 case, against the version in this string.
            Case WrapperGlobalDef.enumSqlVersion.SQL_V_100
                Try
                    Dim oPkg
                    Dim sSSIS2008Assembly As String = "Microsoft.SqlServer.ManagedDTS,  Version=10.0.0.0,  Culture=neutral, PublicKeyToken=89845dcd8080cc91"
                    Dim oAssembly As Assembly

                    oAssembly = Assembly.Load(sSSIS2008Assembly)
                    If Not oAssembly Is Nothing Then
                        bRetClientToolsInstalled = True
                    End If

                    oPkg = oAssembly.CreateInstance("Microsoft.SqlServer.Dts.Runtime.Package", True)
                    If oPkg Is Nothing Then
                        Return False
                    Else
                        Try
                            oPkg = Nothing
                        Catch ex As Exception
                            'do nothing
                        End Try
                        bRetBackwardCompatibilityInstalled = True
                        Return True
                    End If
                Catch ex As Exception
                    Return False
                End Try
            Case Else
                ' Versions outside the three handled ones throw instead of returning False.
                Throw New Exception("SQL Versions other than 2000, 2005 and 2008 are not supported yet.")
        End Select
    End Function

    ''' <summary>
    ''' Builds a status text for display, one line per component, each ending in vbCrLf. When
    ''' bShowStatus is False it returns an empty string whatever the other flags say.
    ''' </summary>
    Public Function GetMissingSSISRuntimeMsg(ByVal bShowStatus As Boolean, Optional ByVal bClientToolsInstalled As Boolean = False, Optional bSSISInstalled As Boolean = False, Optional bCheckBackwardCompatibility As Boolean = False, Optional bBackwardCompatibility As Boolean = False) As String
        Dim sMsg As String

        sMsg = ""

        If bShowStatus Then
            ' The first line is indented four spaces and the others two. For example, bShowStatus
            ' True with client tools and SSIS False and the backward check off gives two lines
            ' ending in "Not Installed".
            sMsg = sMsg + "  " + "  " + "Microsoft " + IIf(bClientToolsInstalled, "Is Installed", "Not Installed") + vbCrLf
            sMsg = sMsg + "  " + "SSIS Run-time " + IIf(bSSISInstalled, "Is Installed", "Not Installed") + vbCrLf
            ' The backward-compatibility line is added only when bCheckBackwardCompatibility is
            ' set, so bBackwardCompatibility is ignored otherwise.
            If bCheckBackwardCompatibility Then
                sMsg = sMsg + "  " + "SSIS Backward Compatibility " + IIf(bBackwardCompatibility, "Is Installed", "Not Installed") + vbCrLf
            End If
        End If

        Return sMsg
    End Function

    ''' <summary>
    ''' Loads ZENMEFEN.SSISCommon100.dll and creates the class sClassName from its
    ''' ZENMEFEN.SSISCommon100 namespace. Returns Nothing for versions other than SQL_V_90 and
    ''' SQL_V_100, and also when the class is not found; load errors propagate.
    ''' </summary>
    Public Function GetSSISHelper(ByVal iVersion As WrapperGlobalDef.enumSqlVersion, Optional ByVal sClassName As String = "SSISTools", Optional ByVal bLoadFromCallingAssembyPath As Boolean = False) As Object
        Dim oSSISToolsAssembly As Assembly = Nothing
        GetSSISHelper = Nothing

        Try
            Dim sDll As String

            Dim sPasswordFishPath As String

            ' GetCallingAssembly is the assembly whose code called GetSSISHelper, so this option
            ' looks for the DLL beside that caller instead of beside the application.
            If bLoadFromCallingAssembyPath Then
                sPasswordFishPath = Path.GetDirectoryName(Assembly.GetCallingAssembly().Location)
            Else
                sPasswordFishPath = FileFodersHelper.AppPath()
            End If


            If iVersion = WrapperGlobalDef.enumSqlVersion.SQL_V_90 Then
                ' The one SSIS engine part (ZENMEFEN.SSISCommon100) serves both versions.
                sDll = Path.Combine(sPasswordFishPath, "ZENMEFEN.SSISCommon100.dll")
                oSSISToolsAssembly = Assembly.LoadFrom(sDll)
                ' ChrW(46) is the period joining namespace and class, so the default sClassName
                ' gives ZENMEFEN.SSISCommon100.SSISTools, matched ignoring case.
                GetSSISHelper = oSSISToolsAssembly.CreateInstance("ZENMEFEN.SSISCommon100" + ChrW(46) + sClassName, True)
            ElseIf iVersion = WrapperGlobalDef.enumSqlVersion.SQL_V_100 Then
                sDll = Path.Combine(sPasswordFishPath, "ZENMEFEN.SSISCommon100.dll")
                oSSISToolsAssembly = Assembly.LoadFrom(sDll)
                GetSSISHelper = oSSISToolsAssembly.CreateInstance("ZENMEFEN.SSISCommon100" + ChrW(46) + sClassName, True)
            End If

            Return GetSSISHelper
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    '/// <summary>
    '/// Gets a non-public type from a public type that is in the same assembly.
    '/// </summary>
    Public Function GetPrivateType(ByVal publicTypeInSameAssembly As Type, ByVal FullName As String) As Type
        ' Scans every type in the assembly that defines the given public type, which makes
        ' non-public types reachable. The FullName comparison is exact and case-sensitive, and
        ' Nothing comes back when no type matches.
        For Each privType As Type In Assembly.GetAssembly(publicTypeInSameAssembly).GetTypes()
            If privType.FullName = FullName Then Return privType
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Maps a TypeCode to its runtime Type. TypeCode.Empty and any value outside the listed cases
    ''' give Nothing, so callers must handle a missing type.
    ''' </summary>
    Public Function GetTypeFromTypeCode(ByVal typeCode As System.TypeCode) As Type
        Select Case typeCode
            Case TypeCode.Empty
                Return Nothing
            Case TypeCode.Object
                Return GetType(Object)
            Case TypeCode.DBNull
                Return GetType(DBNull)
            Case TypeCode.Boolean
                Return GetType(Boolean)
            Case TypeCode.Byte
                Return GetType(Byte)
            Case TypeCode.SByte
                Return GetType(SByte)
            Case TypeCode.Int16
                Return GetType(Int16)
            Case TypeCode.UInt16
                Return GetType(UInt16)
            Case TypeCode.Char
                Return GetType(Char)
            Case TypeCode.Int32
                Return GetType(Int32)
            Case TypeCode.UInt32
                Return GetType(UInt32)
            Case TypeCode.Int64
                Return GetType(Int64)
            Case TypeCode.UInt64
                Return GetType(UInt64)
            Case TypeCode.Single
                Return GetType(Single)
            Case TypeCode.Double
                Return GetType(Double)
            Case TypeCode.Decimal
                Return GetType(Decimal)
            Case TypeCode.DateTime
                Return GetType(DateTime)
            Case TypeCode.String
                Return GetType(String)
            Case Else
                Return Nothing
        End Select
    End Function

    Public Function GetTypeNameFromTypeCode(ByVal iType As System.TypeCode) As String
        ' Uses the enum member name, so TypeCode.Int32 gives "System.Int32" and TypeCode.Empty
        ' gives "System.Empty", which GetTypeCodeFromTypeName and GetTypedValue both match.
        Return "System." + iType.ToString()
    End Function

    Public Function GetTypeFromTypeName(ByVal sTypeName As String) As Type
        If String.IsNullOrEmpty(sTypeName) Then
            ' A Nothing or empty name defaults to String; any other name goes to Type.GetType,
            ' which returns Nothing when it cannot resolve it.
            Return System.Type.GetType("System.String")
        Else
            Return System.Type.GetType(sTypeName)
        End If
    End Function

    Public Function GetTypeCodeFromTypeName(ByVal sTypeName As String) As System.TypeCode
        ' Upper-casing makes the match ignore case. Any unrecognised name, including an
        ' assembly-qualified one, maps to TypeCode.String, and a Nothing name throws on ToUpper.
        Select Case sTypeName.ToUpper()
            Case "SYSTEM.BOOLEAN"
                Return TypeCode.Boolean
            Case "SYSTEM.BYTE"
                Return TypeCode.Byte
            Case "SYSTEM.CHAR"
                Return TypeCode.Char
            Case "SYSTEM.DATETIME"
                Return TypeCode.DateTime
            Case "SYSTEM.DBNULL"
                Return TypeCode.DBNull
            Case "SYSTEM.DECIMAL"
                Return TypeCode.Decimal
            Case "SYSTEM.DOUBLE"
                Return TypeCode.Double
            Case "SYSTEM.EMPTY"
                Return TypeCode.Empty
            Case "SYSTEM.INT16"
                Return TypeCode.Int16
            Case "SYSTEM.INT32"
                Return TypeCode.Int32
            Case "SYSTEM.INT64"
                Return TypeCode.Int64
            Case "SYSTEM.OBJECT"
                Return TypeCode.Object
            Case "SYSTEM.SBYTE"
                Return TypeCode.SByte
            Case "SYSTEM.SINGLE"
                Return TypeCode.Single
            Case "SYSTEM.STRING"
                Return TypeCode.String
            Case "SYSTEM.UINT16"
                Return TypeCode.UInt16
            Case "SYSTEM.UINT32"
                Return TypeCode.UInt32
            Case "SYSTEM.UINT64"
                Return TypeCode.UInt64
            Case Else
                Return TypeCode.String
        End Select
    End Function

    ''' <summary>
    ''' Converts oVal to the type named by sTypeName, ignoring case, through Convert with the
    ''' current culture. For example, oVal "42" with "system.int32" returns the Integer 42.
    ''' "System.DBNull" returns DBNull.Value and "System.Empty" returns Nothing, whatever oVal
    ''' holds.
    ''' </summary>
    Public Function GetTypedValue(ByVal oVal As Object, ByVal sTypeName As String) As Object
        Select Case sTypeName.ToUpper()
            Case "SYSTEM.BOOLEAN"
                Return Convert.ToBoolean(oVal)
            Case "SYSTEM.BYTE"
                Return Convert.ToByte(oVal)
            Case "SYSTEM.CHAR"
                Return Convert.ToChar(oVal)
            Case "SYSTEM.DATETIME"
                Return Convert.ToDateTime(oVal)
            Case "SYSTEM.DBNULL"
                Return DBNull.Value
            Case "SYSTEM.DECIMAL"
                Return Convert.ToDecimal(oVal)
            Case "SYSTEM.DOUBLE"
                Return Convert.ToDouble(oVal)
            Case "SYSTEM.EMPTY"
                Return Nothing
            Case "SYSTEM.INT16"
                Return Convert.ToInt16(oVal)
            Case "SYSTEM.INT32"
                Return Convert.ToInt32(oVal)
            Case "SYSTEM.INT64"
                Return Convert.ToInt64(oVal)
            Case "SYSTEM.SBYTE"
                Return Convert.ToSByte(oVal)
            Case "SYSTEM.SINGLE"
                Return Convert.ToSingle(oVal)
            Case "SYSTEM.STRING"
                Return Convert.ToString(oVal)
            Case "SYSTEM.UINT16"
                Return Convert.ToUInt16(oVal)
            Case "SYSTEM.UINT32"
                Return Convert.ToUInt32(oVal)
            Case "SYSTEM.UINT64"
                Return Convert.ToUInt64(oVal)
            Case Else
                ' Names with no case here, System.Object among them, fall through to a string
                ' conversion, matching the String default of GetTypeCodeFromTypeName.
                Return Convert.ToString(oVal)
        End Select
    End Function

    ''' <summary>
    ''' True only for the nine listed integer and floating-point codes; Byte, SByte, Char and every
    ''' other code return False.
    ''' </summary>
    Public Function IsNumericDotNetType(ByVal vartype As System.TypeCode) As Boolean
        Select Case vartype
            Case TypeCode.Int16, _
                    TypeCode.Int32, _
                    TypeCode.Int64, _
                    TypeCode.UInt16, _
                    TypeCode.UInt32, _
                    TypeCode.UInt64, _
                    TypeCode.Single, _
                    TypeCode.Double, _
                    TypeCode.Decimal
                Return True
        End Select
        Return False
    End Function

End Module
