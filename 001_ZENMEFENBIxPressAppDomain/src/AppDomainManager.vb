Imports ZENMEFEN.Common
Imports App.Strings

Partial Public Module AppDomainManager
    ''' <summary>
    ''' Compile-time constant. Nothing in this module reads it, so it does not change any path
    ''' below.
    ''' </summary>
    Public Const IsTrialBuild As Boolean = True
    Public oAppDomain As AppDomain
    ''' <summary>
    ''' Licence object that IsTrial and GetSerialNumber read. If it is Nothing or its members throw,
    ''' IsTrial reports a trial and GetSerialNumber returns the fixed trial serial.
    ''' </summary>
    Public _license As DeployLX.Licensing.v3.SecureLicense
    Private RegTrackerValue As Object = StringTable.GetBlobText69()
    Private EncryptKey As Object = StringTable.GetBlobText70()
    Private m_TestDaysLeft As Object = 5
    ''' <summary>
    ''' Package allowance for trial-coded serials. GetTestDaysLeft returns it as the total, and
    ''' SetTrialLeftMsg shows it as the denominator.
    ''' </summary>
    Private m_TR As Object = 5
    ''' <summary>
    ''' Package ids counted against this serial, keyed in upper case. Ids that differ only by case
    ''' therefore count once, and GetMTCounterLeft subtracts the entry count from the allowance.
    ''' </summary>
    Private m_BlockedPackageList As New Hashtable
    ''' <summary>
    ''' Package ids found in other serials' tracker records, keyed in upper case.
    ''' AddToBlockedPackages refuses them, and VerifyHashSerialData lets them run even when the
    ''' counter is exhausted.
    ''' </summary>
    Private m_BlockedDataList As New Hashtable
    ''' <summary>
    ''' The numeric codes are concatenated into the exception messages that LoadTrackerFromReg
    ''' throws, so a reported number identifies which check failed.
    ''' </summary>
    Private Enum enumTrakerErrorCode
        TE_INVALID_KEY_DATA = 25000 'Invalid Key Data
        TE_KEY_NOT_FOUND = 25001
        TE_DATA_NOT_FOUND = 25002 'NODATA
    End Enum
    ''' <summary>
    ''' GetLicenseType__ maps three-character serial prefixes onto these values. The four term
    ''' values select 90, 180, 270 or 360 days in IsTermLicenseExpired.
    ''' </summary>
    Public Enum enumLicenseType
        LIC_UNKNOWN
        LIC_TRIAL
        LIC_STANDARD
        LIC_MONITORING_CONSOLE
        LIC_TERM_3
        LIC_TERM_6
        LIC_TERM_9
        LIC_TERM_12
    End Enum
    ''' <summary>
    ''' Registry.GetValue returns vstrDefault when the named value is absent and Nothing when the
    ''' key itself is absent. Either result is then passed through DecryptString with EncryptKey,
    ''' and an empty name addresses the key's default value.
    ''' </summary>
    Private Function ReadTrackerValue(ByVal HKeyString As String, ByVal vstrKey As String, ByVal vstrDefault As Object) As Object
        Return DecryptString(CStr(Microsoft.Win32.Registry.GetValue(HKeyString, vstrKey, vstrDefault)), CStr(EncryptKey))
    End Function
    ''' <summary>
    ''' Inverse of ReadTrackerValue: the value is converted to a string, encrypted and stored as
    ''' Base64 text, creating the key if needed.
    ''' </summary>
    Private Sub WriteTrackerValue(ByVal HKeyString As String, ByVal vstrKey As String, ByVal value As Object)
        Microsoft.Win32.Registry.SetValue(HKeyString, vstrKey, EncryptString(CStr(value), CStr(EncryptKey)))
    End Sub
    Private Function RegTrackerKey() As String
        Return CStr(StringTable.GetBlobText68())
    End Function

    ''' <summary>
    ''' Remaining package runs, e.g. an allowance of 5 with 2 counted packages gives 3. Zero or less
    ''' means new packages are refused by VerifyHashSerialData.
    ''' </summary>
    Public Function GetMTCounterLeft() As Integer
        Return GetTestDaysLeft - m_BlockedPackageList.Count
    End Function
    ''' <summary>
    ''' True only when the edition code equals the trial code, either because IsTrial holds or
    ''' because the serial starts with that prefix. Otherwise the function ends without a Return and
    ''' yields False.
    ''' </summary>
    Public Function CheckTracker() As Boolean
        If GetEdType(True) = CStr(StringTable.GetBlobText50()) Then
            Return True
        End If
    End Function
    Private Function GetExpiredStamp() As Boolean
        ' A missing stamp falls back to the "not expired" value. Only the exact "expired" value
        ' written by UpdateTrackerStamp(True) returns True, and any other text falls through to
        ' False.
        Dim StampString As String = CStr(ReadTrackerValue(RegTrackerKey(), CStr(StringTable.GetBlobText44()), StringTable.GetBlobText46()))
        If String.IsNullOrEmpty(StampString) Then Return False
        Select Case StampString
            Case CStr(StringTable.GetBlobText45())
                Return True
            Case CStr(StringTable.GetBlobText46())
                Return False
        End Select
    End Function
    Private Function GetActivationDate() As Date
        Dim DateString As String = CStr(ReadTrackerValue(RegTrackerKey(), CStr(StringTable.GetBlobText47()), ""))
        If Not String.IsNullOrEmpty(DateString) Then
            ' The stored text must match the table format exactly or ParseExact throws. Passing
            ' Nothing as the provider uses the current culture.
            Return Date.ParseExact(DateString, CStr(StringTable.GetBlobText48()), Nothing)
        End If
        ' Date.MinValue marks "no activation recorded"; SetTermStartDateIfNotExists tests for it.
        Return Date.MinValue
    End Function
    ''' <summary>
    ''' Despite the name, this is a package allowance, not a day count.
    ''' </summary>
    Private ReadOnly Property GetTestDaysLeft() As Integer
        Get
            ' The first three upper-cased characters of the serial decide the allowance. A
            ' trial-coded or other listed prefix gives m_TR, and a numeric prefix such as 025
            ' gives 25.
            Dim KeyString As String = Left(GetSerialNumber(True), 3)
            If KeyString.ToUpper = CStr(StringTable.GetBlobText67()) Or KeyString.ToUpper = CStr(StringTable.GetBlobText50()) Then
                Return CInt(m_TR)
            ElseIf IsNumeric(KeyString) Then
                Return Convert.ToInt32(KeyString)
            End If
            ' Any other prefix gets a very large allowance, so GetMTCounterLeft stays positive for
            ' any practical number of packages.
            Return 9999999
        End Get
    End Property
    ''' <summary>
    ''' Call SetTermStartDateIfNotExists first. With no date recorded, the activation date is
    ''' Date.MinValue, the threshold is long past, and the licence is stamped expired permanently.
    ''' </summary>
    Public Function IsTermLicenseExpired(Optional ByRef dtActivationDate As Date = Nothing) As Boolean
        dtActivationDate = GetActivationDate()
        Dim InitialTermDate As Integer
        ' The stamp is checked before the date, so once UpdateTrackerStamp(True) has run, the
        ' licence stays expired even if the stored date changes.
        If GetExpiredStamp() Then
            Return True
        End If

        Select Case GetLicenseType()
            Case enumLicenseType.LIC_TERM_3
                InitialTermDate = 90
            Case enumLicenseType.LIC_TERM_6
                InitialTermDate = 180
            Case enumLicenseType.LIC_TERM_9
                InitialTermDate = 270
            Case enumLicenseType.LIC_TERM_12
                InitialTermDate = 360
            Case Else
                ' Only the four term licence types are valid here; any other type throws with a
                ' table message.
                Throw New Exception(CStr(StringTable.GetBlobText66()))
        End Select
        ' Example: a 3-month term activated 90 days ago gives activation + 90 = today, and >=
        ' makes today the first expired day.
        If (DateAndTime.Today >= DateAdd(DateInterval.Day, InitialTermDate, dtActivationDate)) Then
            UpdateTrackerStamp(True)
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' With bReturnCode, returns the raw three-character edition code (the trial code when
    ''' IsTrial); otherwise returns the display name from GetLicenseTypeName.
    ''' </summary>
    Public Function GetEdType(Optional ByVal bReturnCode As Boolean = False) As String
        If IsTrial Then
            If (bReturnCode) Then
                Return CStr(StringTable.GetBlobText50())
            Else
                Return CStr(StringTable.GetBlobText65())
            End If
        Else
            Dim SerialString As String = GetSerialNumber()
            Dim KeyString As String = Left(SerialString, 3)
            If (bReturnCode) Then
                Return KeyString
            End If
            Return GetLicenseTypeName(KeyString)
        End If
    End Function
    Public Function GetLicenseType(Optional ByVal sPrefix As String = "") As AppDomainManager.enumLicenseType
        Return CType(GetLicenseType__(sPrefix, True), enumLicenseType)
    End Function
    Private Function GetLicenseTypeName(Optional ByVal sPrefix As String = "") As String
        Return CStr(GetLicenseType__(sPrefix, False))
    End Function
    ''' <summary>
    ''' With an empty prefix, derives one from the licence: the trial code, or the serial's first
    ''' three characters. The upper-cased prefix selects both the enum value and the display name,
    ''' and bReturnType chooses which is returned. Unknown prefixes give LIC_UNKNOWN.
    ''' </summary>
    Private Function GetLicenseType__(Optional ByVal sPrefix As String = "", Optional ByVal bReturnType As Boolean = False) As Object
        Dim LicType As enumLicenseType
        Dim EdStr As String
        Dim EdType As String
        If (sPrefix = "") Then
            If IsTrial Then
                sPrefix = CStr(StringTable.GetBlobText50())
            Else
                Dim KeyString As String = GetSerialNumber()
                sPrefix = Left(KeyString, 3)
            End If
        End If
        EdType = sPrefix.ToUpper
        Select Case EdType
            Case CStr(StringTable.GetBlobText50())
                LicType = enumLicenseType.LIC_TRIAL
                EdStr = CStr(StringTable.GetBlobText51())
            Case CStr(StringTable.GetBlobText52())
                LicType = enumLicenseType.LIC_STANDARD
                EdStr = CStr(StringTable.GetBlobText53())
            Case CStr(StringTable.GetBlobText54())
                LicType = enumLicenseType.LIC_MONITORING_CONSOLE
                EdStr = CStr(StringTable.GetBlobText55())
            Case CStr(StringTable.GetBlobText56())
                LicType = enumLicenseType.LIC_TERM_3
                EdStr = CStr(StringTable.GetBlobText57())
            Case CStr(StringTable.GetBlobText58())
                LicType = enumLicenseType.LIC_TERM_6
                EdStr = CStr(StringTable.GetBlobText59())
            Case CStr(StringTable.GetBlobText60())
                LicType = enumLicenseType.LIC_TERM_9
                EdStr = CStr(StringTable.GetBlobText61())
            Case CStr(StringTable.GetBlobText62())
                LicType = enumLicenseType.LIC_TERM_12
                EdStr = CStr(StringTable.GetBlobText63())
            Case Else
                LicType = enumLicenseType.LIC_UNKNOWN
                EdStr = CStr(StringTable.GetBlobText64())
        End Select
        If bReturnType Then
            Return LicType
        Else
            Return EdStr
        End If
    End Function
    Public ReadOnly Property IsTrial() As Boolean
        Get
            Try
                ' Any exception, including a NullReferenceException when _license is Nothing, is
                ' treated as a trial.
                Return _license.IsTrial
            Catch ex As Exception
                Return True
            End Try
        End Get
    End Property
    Public Function GetSerialNumber(Optional ByVal bUpper As Boolean = True) As String
        Try
            If IsTrial Then
                ' Trial licences have no serial, so a fixed table string is returned. Its prefix
                ' is what GetTestDaysLeft and GetEdType see.
                Return CStr(StringTable.GetBlobText49())
            Else
                If (bUpper) Then
                    Return _license.SerialNumber.ToString.ToUpper
                Else
                    Return _license.SerialNumber.ToString
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Function IsTermLicense() As Boolean
        Dim LicType As AppDomainManager.enumLicenseType = GetLicenseType()
        ' Or evaluates every comparison, which is harmless here since they are plain enum
        ' compares.
        If (LicType = enumLicenseType.LIC_TERM_3 Or LicType = enumLicenseType.LIC_TERM_6 Or _
        LicType = enumLicenseType.LIC_TERM_9 Or LicType = enumLicenseType.LIC_TERM_12) Then
            Return True
        End If
        Return False
    End Function
    Private Sub UpdateTrackerStamp(ByVal UpdateAPPD As Boolean)
        If UpdateAPPD Then
            ' Writes the "expired" marker that GetExpiredStamp tests; the False branch writes the
            ' "not expired" marker.
            WriteTrackerValue(RegTrackerKey(), CStr(StringTable.GetBlobText44()), StringTable.GetBlobText45())
        Else
            WriteTrackerValue(RegTrackerKey(), CStr(StringTable.GetBlobText44()), StringTable.GetBlobText46())
        End If
    End Sub
    ''' <summary>
    ''' Applies only to tracked (trial-coded) editions. A package may run while the counter is
    ''' positive, or when it is already counted for this serial or listed under another serial.
    ''' Otherwise a critical message box shows the allowance and False is returned, with the message
    ''' also passed back through sErrMsg.
    ''' </summary>
    Private Function VerifyHashSerialData(ByVal InstallSN As String, Optional ByRef sErrMsg As String = "") As Boolean
        If CheckTracker() Then
            If (GetMTCounterLeft() > 0) Then
                Return True
            End If
            If m_BlockedPackageList.ContainsKey(InstallSN.ToUpper) Or _
                m_BlockedDataList.ContainsKey(InstallSN.ToUpper) Then Return True

            sErrMsg = CStr(StringTable.GetBlobText41()) & GetTestDaysLeft & CStr(StringTable.GetBlobText42()) & GetTestDaysLeft & CStr(StringTable.GetBlobText43())
            MsgBox(sErrMsg, MsgBoxStyle.Critical, StringTable.GetBlobText26())
            Return False
        End If
        Return True
    End Function
    Private Function AddToBlockedPackages(ByVal PkgGUID As Object, ByVal Value As Object) As Boolean
        ' Ids already recorded under another serial are never counted against this one.
        If Not String.IsNullOrEmpty(CStr(PkgGUID)) AndAlso PkgGUID.ToString.Trim <> "" AndAlso m_BlockedDataList.ContainsKey(PkgGUID.ToString.ToUpper) Then
            Return False
        End If
        ' Returns True only for a new, non-blank id. Duplicates and blanks return False, and
        ' callers use that result to decide whether to save.
        If Not String.IsNullOrEmpty(CStr(PkgGUID)) AndAlso PkgGUID.ToString.Trim <> "" AndAlso Not m_BlockedPackageList.ContainsKey(PkgGUID.ToString.ToUpper) Then
            m_BlockedPackageList.Add(PkgGUID.ToString.ToUpper, Value)
            Return True
        End If
        Return False
    End Function
    Private Sub AddToBlockedData(ByVal PkgGUID As Object, ByVal Value As Object)
        ' Silently ignores blank and duplicate ids, so repeated loads do not grow the list.
        If Not String.IsNullOrEmpty(CStr(PkgGUID)) AndAlso Not m_BlockedDataList.ContainsKey(PkgGUID.ToString.ToUpper) AndAlso PkgGUID.ToString.Trim <> "" Then
            m_BlockedDataList.Add(PkgGUID.ToString.ToUpper, Value)
        End If
    End Sub

    ''' <summary>
    ''' Parses the tracker value into separator-delimited records. Each record starts with a header
    ''' built from a property of EncryptKey, this serial and a second separator, followed by package
    ''' ids. The current serial's ids fill m_BlockedPackageList and other serials' ids fill
    ''' m_BlockedDataList. When no record for this serial exists, an empty header for it is appended
    ''' and saved.
    ''' </summary>
    Public Function LoadTrackerFromReg() As Integer
        Dim InstallList() As String
        Dim bBlockPkg As Boolean = False
        Dim bBlockData As Boolean
        Dim InstallData As String
        Dim InstallSN As String = ""
        Dim sPkgGUID As String
        Dim sPkgPath As String

        Try
            Try
                InstallData = CStr(ReadTrackerValue(RegTrackerKey(), "", ""))
            Catch ex As Exception
                InstallData = Nothing
            End Try
            If InstallData Is Nothing Then
                bBlockData = True
                ' When the registry read throws, the encrypted TrackerString setting is used
                ' instead.
                InstallData = DecryptString(My.Settings.TrackerString, CStr(EncryptKey))
            End If
            If InstallData Is Nothing Then
                Dim sContact As String = CStr(StringTable.GetBlobText31())
                sContact = CStr(StringTable.GetBlobText32())
                sContact = CStr(StringTable.GetBlobText33())
                Throw New Exception(CStr(StringTable.GetBlobText34()) & CInt(enumTrakerErrorCode.TE_KEY_NOT_FOUND) & CStr(StringTable.GetBlobText35()) & sContact)
            End If
            If String.IsNullOrEmpty(InstallData) Then
                Throw New Exception(CStr(StringTable.GetBlobText34()) & CInt(enumTrakerErrorCode.TE_DATA_NOT_FOUND) & CStr(StringTable.GetBlobText36()))
            End If
            InstallData = CStr(ReadTrackerValue(RegTrackerKey(), "", ""))
            If InstallData Is Nothing Then
                Dim sContact As String = CStr(StringTable.GetBlobText31())
                sContact = CStr(StringTable.GetBlobText32())
                sContact = CStr(StringTable.GetBlobText33())
                Throw New Exception(CStr(StringTable.GetBlobText34()) & CInt(enumTrakerErrorCode.TE_KEY_NOT_FOUND) & CStr(StringTable.GetBlobText35()) & sContact)
            End If

            ' CallByName reads a property, named by a table string, from the key object through
            ' late binding. The tracker text must start with that value (compared upper case), or
            ' loading fails with TE_INVALID_KEY_DATA.
            If Not InstallData.ToUpper.StartsWith(CStr(CallByName(EncryptKey, CStr(StringTable.GetBlobText37()), CallType.Get))) Then
                Throw New Exception(CStr(StringTable.GetBlobText34()) & CInt(enumTrakerErrorCode.TE_INVALID_KEY_DATA) & CStr(StringTable.GetBlobText36()))
            End If

            InstallList = Split(InstallData, CStr(StringTable.GetBlobText38()), -1, CompareMethod.Binary)
            bBlockPkg = False
            For Each InstallSN In InstallList
                ' Blank records, such as one left by a trailing separator, are skipped.
                If String.IsNullOrEmpty(InstallSN) OrElse InstallSN.Trim = "" Then Continue For
                ' Exit For leaves InstallSN holding this serial's record, which the block after
                ' the loop reparses. Records seen before it have already fed AddToBlockedData.
                If InstallSN.ToUpper.StartsWith(CStr(CallByName(EncryptKey, CStr(StringTable.GetBlobText37()), CallType.Get) & StringTable.GetBlobText39() & GetSerialNumber(True).ToUpper & StringTable.GetBlobText40())) Then
                    bBlockPkg = True
                    Exit For
                End If
                ' Element 1 is the id list after the header separator; a record with no separator
                ' adds nothing.
                Dim Pkg() As String = Split(InstallSN, CStr(StringTable.GetBlobText40()), -1, CompareMethod.Binary)
                If Pkg.Length > 1 Then
                    For Each s As String In Split(Pkg(1), CStr(StringTable.GetBlobText39()), -1, CompareMethod.Binary)
                        AddToBlockedData(s, 0)
                    Next
                End If
            Next
            If (bBlockPkg) Then
                ' The header ends with the separator, so the split yields at least two parts. Part
                ' 1 is this serial's package list.
                InstallList = Split(InstallSN, CStr(StringTable.GetBlobText40()), -1, CompareMethod.Binary)
                sPkgGUID = InstallList(0) : sPkgPath = InstallList(1)
                InstallList = Split(sPkgPath, CStr(StringTable.GetBlobText39()), -1, CompareMethod.Binary)
                For Each s As String In InstallList
                    AddToBlockedPackages(s, 0)
                Next
            Else
                ' First load for this serial: appends a bare header record so that
                ' SaveTrackerToReg can later find and replace it.
                Dim sNewSerialNumber As String = CStr(InstallData.ToUpper & CStr(StringTable.GetBlobText38()) & CallByName(EncryptKey, CStr(StringTable.GetBlobText37()), CallType.Get) & StringTable.GetBlobText39() & GetSerialNumber(True).ToUpper & StringTable.GetBlobText40())
                WriteTrackerValue(RegTrackerKey(), "", sNewSerialNumber)
            End If
            ' Runs after the package list is filled, so the message reflects the counted packages.
            SetTrialLeftMsg()
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Writes this serial's counted packages back into its tracker entry, the inverse of LoadTrackerFromReg.
    ''' </summary>
    Private Sub SaveTrackerToReg()
        ' Must be built exactly as in LoadTrackerFromReg, because records are matched by this
        ' prefix.
        Dim sHeader As String = CStr(CallByName(EncryptKey, CStr(StringTable.GetBlobText37()), CallType.Get) & StringTable.GetBlobText39() & GetSerialNumber(True).ToUpper & StringTable.GetBlobText40())
        Dim InstallList As New List(Of String)
        For Each InstallSN As String In Split(CStr(ReadTrackerValue(RegTrackerKey(), "", "")), CStr(StringTable.GetBlobText38()), -1, CompareMethod.Binary)
            ' Records of other serials are kept unchanged; only this serial's old record is
            ' dropped.
            If Not InstallSN.ToUpper.StartsWith(sHeader) Then InstallList.Add(InstallSN)
        Next
        ' An empty list gives a zero-length array, so the saved record is just the header.
        ' Hashtable key order is not defined, so the saved id order can vary.
        Dim PkgList(m_BlockedPackageList.Count - 1) As String
        m_BlockedPackageList.Keys.CopyTo(PkgList, 0)
        InstallList.Add(sHeader & Join(PkgList, CStr(StringTable.GetBlobText39())))
        WriteTrackerValue(RegTrackerKey(), "", Join(InstallList.ToArray, CStr(StringTable.GetBlobText38())))
    End Sub
    ''' <summary>
    ''' Records today as the activation date of a term licence when none is recorded yet.
    ''' </summary>
    Public Sub SetTermStartDateIfNotExists()
        If GetActivationDate() = Date.MinValue Then
            ' The date is written in the same table format that GetActivationDate parses.
            WriteTrackerValue(RegTrackerKey(), CStr(StringTable.GetBlobText47()), DateAndTime.Today.ToString(CStr(StringTable.GetBlobText48())))
        End If
    End Sub
    Private Sub SetTrialLeftMsg()
        ' Example: with an allowance of 5 and 2 counted packages, the message shows 3 remaining
        ' and 5 in total.
        Dim LeftCounter As Integer = GetMTCounterLeft()
        If IsTrial Then
            If (LeftCounter > 0) Then
                WrapperGlobalDef.TrialLeftMsg = CStr(CStr(StringTable.GetBlobText28()) & LeftCounter & CStr(StringTable.GetBlobText29()) & m_TR & StringTable.GetBlobText30())
            Else
                WrapperGlobalDef.TrialLeftMsg = CStr(StringTable.GetBlobText27())
            End If
        Else
            ' Licensed (non-trial) editions get an empty message.
            WrapperGlobalDef.TrialLeftMsg = ""
        End If
    End Sub

    ''' <summary>
    ''' A package is counted when it first completes. The message and the registry are updated only
    ''' when AddToBlockedPackages reports a new id, and exceptions are swallowed so the engine's
    ''' completion handling continues.
    ''' </summary>
    Public Sub Engine_OnProcessCompleted(ByVal sender As Object, ByVal PkgGUID As String, ByVal Success As Boolean)
        Try
            If CheckTracker() Then
                If (AddToBlockedPackages(PkgGUID, 0)) Then
                    SetTrialLeftMsg()
                    SaveTrackerToReg()
                End If
            End If
        Catch ex As Exception
        Finally
        End Try
    End Sub


    ''' <summary>
    ''' A failed verification sets SkipThisPackage. Any exception is swallowed, leaving
    ''' SkipThisPackage and sMsg as the caller passed them.
    ''' </summary>
    Public Sub Engine_OnProcessStart(ByVal sender As Object, ByVal PkgGUID As String, ByRef SkipThisPackage As Boolean, ByVal MaxCounter As Integer, ByRef sMsg As String)
        Try
            If (CheckTracker()) Then
                If Not (VerifyHashSerialData(PkgGUID, sMsg)) Then
                    SkipThisPackage = True
                End If
            End If
        Catch ex As Exception
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' DES needs an 8-byte key, so the first eight characters of keyString are encoded as UTF-8
    ''' bytes with a fixed IV. The default CBC mode and PKCS7 padding apply, and the output is
    ''' Base64.
    ''' </summary>
    Private Function EncryptString(ByVal sInput As String, ByVal keyString As String) As String
        Dim des As System.Security.Cryptography.DESCryptoServiceProvider
        Dim ms As System.IO.MemoryStream
        Dim inData() As Byte
        Dim crStream As System.Security.Cryptography.CryptoStream
        Dim byKey() As Byte = {}
        Dim strReturnValue As String
        Dim byIV() As Byte = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}
        Try
            byKey = System.Text.Encoding.UTF8.GetBytes(Left(keyString, 8))
            des = New System.Security.Cryptography.DESCryptoServiceProvider
            inData = System.Text.Encoding.UTF8.GetBytes(sInput)
            ms = New System.IO.MemoryStream
            crStream = New System.Security.Cryptography.CryptoStream(ms, des.CreateEncryptor(byKey, byIV), System.Security.Cryptography.CryptoStreamMode.Write)
            crStream.Write(inData, 0, inData.Length)
            crStream.FlushFinalBlock()
            strReturnValue = System.Convert.ToBase64String(ms.ToArray())

        Catch ex As Exception
            ' On failure, such as a key that does not encode to 8 bytes, the exception message is
            ' returned in place of ciphertext. Callers cannot tell the two apart.
            strReturnValue = ex.Message
        Finally

        End Try
        Return strReturnValue
    End Function
    ''' <summary>
    ''' Mirror of EncryptString: the input is Base64-decoded, then decrypted with the same key
    ''' derivation and IV and read back as UTF-8.
    ''' </summary>
    Private Function DecryptString(ByVal sInput As String, ByVal KeyString As String) As String
        Dim des As System.Security.Cryptography.DESCryptoServiceProvider
        Dim ms As System.IO.MemoryStream
        Dim inData() As Byte
        Dim crStream As System.Security.Cryptography.CryptoStream
        Dim byKey() As Byte = {}
        Dim strReturnValue As String
        Dim byIV() As Byte = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}
        Try


            byKey = System.Text.Encoding.UTF8.GetBytes(Left(KeyString, 8))
            ReDim inData(sInput.Length)
            des = New System.Security.Cryptography.DESCryptoServiceProvider

            inData = Convert.FromBase64String(sInput)
            ms = New System.IO.MemoryStream

            crStream = New System.Security.Cryptography.CryptoStream(ms, des.CreateDecryptor(byKey, byIV), System.Security.Cryptography.CryptoStreamMode.Write)
            crStream.Write(inData, 0, inData.Length)
            crStream.FlushFinalBlock()
            strReturnValue = System.Text.Encoding.UTF8.GetString(ms.ToArray)
        Catch ex As Exception
            ' Invalid Base64, a wrong key or a Nothing input (sInput.Length throws) all return the
            ' exception message instead of plaintext.
            strReturnValue = ex.Message
        Finally
        End Try
        Return strReturnValue
    End Function

End Module
