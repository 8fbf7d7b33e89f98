Imports NorreLio.Obberen.Common.Settings.MelleMex

''' <summary>
''' Keeps this machine's licence state in four XML files under the user's roaming application data
''' folder. Two files hold randomly made GUID keys, one holds the registration and one holds the
''' lease state. Every public operation reads or rewrites these files, and several also call the
''' CalneroWebWPF web service.
''' </summary>
Public Class clProdSet
    ''' <summary>
    ''' The main program names the current edition Business, Regulatory, Accounting or MelroNor; all
    ''' of them are Business2023, so each reaches the same licence files.
    ''' </summary>
    Enum ObberenApplication As Integer
        ''' <summary>
        ''' Every member is 0, so a Select Case on Business2023 matches whichever member the caller
        ''' passed. Any Case Else branch in this class therefore never runs.
        ''' </summary>
        Business2023 = 0
        Business = 0
        Regulatory = 0
        Accounting = 0
        MelroNor = 0
    End Enum

    ''' <summary>
    ''' Chosen once in the constructor. Every file-path Select Case below reads it.
    ''' </summary>
    Private AppSettingFor As ObberenApplication
    ''' <summary>
    ''' Key for encrypting and decrypting the registration file. It is loaded or created by GetGUID
    ''' and must be non-empty before GetPROD or SavePROD runs.
    ''' </summary>
    Private AppGUID As String = ""
    ''' <summary>
    ''' Key for encrypting and decrypting the lease file. It is replaced with a fresh GUID by
    ''' CreateGUIDLease on every successful or tolerated lease reactivation.
    ''' </summary>
    Private AppGUIDLease As String = ""
    ''' <summary>
    ''' SHA384 hash of HDDSerial followed by InstallKey, produced by ComputeProductID. An empty
    ''' string means the machine is not registered.
    ''' </summary>
    Private ProductID As String = ""
    ''' <summary>
    ''' Its fourth character decides the licence type in IsLeaseLicenseType. An empty value marks a
    ''' demo or unregistered install.
    ''' </summary>
    Private InstallKey As String = ""
    Private HDDSerial As String = ""
    Private CompanyName As String = ""
    ''' <summary>
    ''' Day of the last successful lease check. CheckActivationValid allows up to 35 days after it
    ''' and up to 7 days before it.
    ''' </summary>
    Private LeaseLastCheck As Date
    ''' <summary>
    ''' Network failures during lease reactivation add one each time, and more than 15 forces
    ''' reactivation or clearing. 999 is written whenever lease data is missing or cleared, so the
    ''' over-15 branch is hit at once.
    ''' </summary>
    Private LeaseErrorCount As Integer
    ''' <summary>
    ''' Encryption key for the timestamp parts stored beside each generated GUID.
    ''' </summary>
    Private Const Ownership As String = "OWNERSHIP_KEY_PLACEHOLDER"
    ''' <summary>
    ''' FolderLocation and FolderLocationL point at the same folder. It holds the registration file
    ''' and the lease file.
    ''' </summary>
    Private FolderLocation As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Obberen\"
    Private BusinessProdSet As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Obberen\BusProdSet23.xml"
    Private FolderLocationL As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Obberen\"
    Private BusinessProdSetL As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Obberen\BusProdSetL23.xml"
    ''' <summary>
    ''' The G paths hold AppGUID and the L paths hold AppGUIDLease. Both sit in the same separate
    ''' folder under application data.
    ''' </summary>
    Private GFolderLocation As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\PKZipLTE\Windows\EULA\1033\"
    Private GBusinessProdSet As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\PKZipLTE\Windows\EULA\1033\BBinary22.zr2"
    Private LFolderLocation As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\PKZipLTE\Windows\EULA\1033\"
    Private LBusinessProdSet As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\PKZipLTE\Windows\EULA\1033\BBinaryL22.zr2"
    ''' <summary>
    ''' One encryption helper shared by every read and write of the four files.
    ''' </summary>
    Private oEnc As New NorreLio.Obberen.Common.Settings.clEncryption

    Sub New(CalneroApp As ObberenApplication)
        'need to getGUID before ProdSet
        AppSettingFor = CalneroApp
        ' GetPROD decrypts with AppGUID and GetPRODLease decrypts with AppGUIDLease, so both keys
        ' are loaded first. GetPROD must also precede GetPRODLease, because the lease file's
        ' ProdID is checked against ComputeProductID, which uses the InstallKey and HDDSerial that
        ' GetPROD loads.
        GetGUID()
        GetGUIDLease()
        GetPROD()
        GetPRODLease()
    End Sub

    ''' <summary>
    ''' Looks at the fourth character of InstallKey without regard to case: P means a permanent
    ''' licence and L means a lease. An empty or shorter key gives an empty Mid result and so
    ''' reaches the throw, as does any other letter.
    ''' </summary>
    Private Function IsLeaseLicenseType() As Boolean
        Dim sStr As String

        sStr = Mid(InstallKey, 4, 1)
        If StrComp(sStr, "P", CompareMethod.Text) = 0 Then
            Return False
        ElseIf StrComp(sStr, "L", CompareMethod.Text) = 0 Then
            Return True
        End If
        Throw New Exception("Product Key is invalid.")
    End Function

    ''' <summary>
    ''' Sends the current install key together with the old and new passwords to the web service. It
    ''' fails with the service's own error message when the service reports no success.
    ''' </summary>
    Public Sub ChangeActPassword(OldPassword As String, NewPassword As String)
        Dim w As CalneroWebWPF
        Dim oRegState As clRegister
        Dim oProxy As System.Net.WebProxy
        ' An empty InstallKey is how this class marks a demo or unregistered install.
        If Len(Me.InstallKey) = 0 Then
            Throw New SoftwareActivationException("Cannot change activation password on demo versions.")
        End If

        w = New CalneroWebWPF
        ' Each web call in this class builds a fresh proxy that carries the logged-on user's
        ' default credentials.
        oProxy = New System.Net.WebProxy
        oProxy.Credentials = System.Net.CredentialCache.DefaultCredentials
        w.Proxy = oProxy
        oRegState = w.ChangeActPassword(InstallKey, CalneroVal(), CalneroVal2(), OldPassword, NewPassword)

        If oRegState.Success = False Then
            Throw New SoftwareActivationException(oRegState.ErrorMessage)
        End If
    End Sub

    ''' <summary>
    ''' Permanent licences are rechecked online only in a narrow weekly window, and every error
    ''' there is ignored. Lease licences are always rechecked. A successful lease check resets
    ''' LeaseLastCheck to today and LeaseErrorCount to 0, and each tolerated network failure adds
    ''' one to the count.
    ''' </summary>
    Public Sub uPerformReActivation(ByVal AppVersion As String, ByVal ForceReActivate As Boolean)
        Dim w As CalneroWebWPF
        Dim oRegState As clRegister
        Dim oProxy As System.Net.WebProxy

        ' Nothing is registered, so there is nothing to reactivate.
        If Len(Me.InstallKey) = 0 Then Exit Sub

        Try
            If IsLeaseLicenseType() = False Then
                Try
                    ' Runs only on Tuesdays and only when the hour is 0 through 12, so 12:59 still
                    ' qualifies. On any other day a permanent licence returns at once with no
                    ' network call.
                    If Date.Today.DayOfWeek = DayOfWeek.Tuesday And Microsoft.VisualBasic.Now.Hour <= 12 Then
                        w = New CalneroWebWPF
                        oProxy = New System.Net.WebProxy
                        oProxy.Credentials = System.Net.CredentialCache.DefaultCredentials
                        w.Proxy = oProxy
                        oRegState = w.ReActivation(InstallKey, HDDSerial, ProductID, CalneroVal(), CalneroVal2(),
                            Environment.MachineName,
                            Environment.OSVersion.VersionString, AppVersion)
                        ' Only an explicit refusal from the server clears a permanent licence.
                        ' Exceptions fall into the inner Catch and exit quietly.
                        If oRegState.Success = False Then
                            ClearAllRegistrationInfo()
                        End If
                    End If
                    Exit Sub
                Catch ex As Exception
                    Exit Sub
                End Try
            End If

            Try
                w = New CalneroWebWPF
                oProxy = New System.Net.WebProxy
                oProxy.Credentials = System.Net.CredentialCache.DefaultCredentials
                w.Proxy = oProxy
                oRegState = w.ReActivation(InstallKey, HDDSerial, ProductID, CalneroVal(), CalneroVal2(),
                            Environment.MachineName,
                            Environment.OSVersion.VersionString, AppVersion)
                If oRegState.Success = False Then
                    ClearAllRegistrationInfo()
                Else
                    LeaseLastCheck = Date.Today
                    LeaseErrorCount = 0
                    CreateGUIDLease()
                    SavePRODLease()
                End If
            Catch ex As Exception
                Try
                    ' Example: a count of 15 becomes 16 here. The check then throws, and the inner
                    ' Catch clears the registration; at 14 the count becomes 15 and the lease file
                    ' is just re-saved.
                    LeaseErrorCount += 1
                    If LeaseErrorCount > 15 Then
                        Throw New Exception("Error count exceeded")
                    End If
                    ' On a tolerated failure LeaseLastCheck is left unchanged and only the raised
                    ' count is saved. The 35-day window keeps counting from the last real success.
                    CreateGUIDLease()
                    SavePRODLease()
                Catch ex2 As Exception
                    ClearAllRegistrationInfo()
                End Try
            End Try
        Catch ex As Exception
            ' Reached when IsLeaseLicenseType throws for a key whose fourth character is neither P
            ' nor L. Such a registration is cleared.
            ClearAllRegistrationInfo()
        End Try
    End Sub

    ''' <summary>
    ''' Deactivates this machine on the server and wipes the local registration. It requires Windows
    ''' administrator rights.
    ''' </summary>
    Public Sub PerformDeActivation(AppVersion As String)
        Dim w As CalneroWebWPF
        Dim oRegState As clRegister
        Dim oProxy As System.Net.WebProxy
        Dim TempProdID, TempInstallKey, TempHDDSerial As String
        Try
            If IsWindowsAdministrator() = False Then
                Throw New SoftwareActivationException("You must have administrator rights on the local machine to perform this function. Please ask your network administrator for assistance.")
            End If
            ' The values are copied first because ClearAllRegistrationInfo blanks these fields
            ' before the DeActivation call that still needs them.
            TempProdID = ProductID
            TempInstallKey = InstallKey
            TempHDDSerial = HDDSerial

            w = New CalneroWebWPF
            oProxy = New System.Net.WebProxy
            oProxy.Credentials = System.Net.CredentialCache.DefaultCredentials
            w.Proxy = oProxy

            w.FindAccountants()
            ' Local data is cleared before the server is asked. A server failure therefore leaves
            ' the machine locally unregistered and only raises the error.
            ClearAllRegistrationInfo()
            oRegState = w.DeActivation(TempInstallKey, TempHDDSerial, TempProdID, CalneroVal(), CalneroVal2(),
                    Environment.MachineName,
                    Environment.OSVersion.VersionString, AppVersion)
            If oRegState.Success = False Then
                Throw New SoftwareActivationException(oRegState.ErrorMessage)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Blanks all registration fields and sets the lease to today with a count of 999. It saves
    ''' both files, then generates new AppGUID and AppGUIDLease keys.
    ''' </summary>
    Private Sub ClearAllRegistrationInfo()
        ' ProductActiveFlag returns True when the service cannot be reached. In that case clearing
        ' goes ahead, and only an explicit False from the server leaves the data untouched.
        If ProductActiveFlag() = False Then
            'if web show inactive dont overwrite everything
            Exit Sub
        End If
        Try
            ProductID = ""
            InstallKey = ""
            HDDSerial = ""
            CompanyName = ""
            LeaseLastCheck = Date.Today
            LeaseErrorCount = 999

            ' SavePROD and SavePRODLease encrypt with the current keys. CreateGUID and
            ' CreateGUIDLease then replace those keys, so later loads read these files with the
            ' new keys.
            SavePROD()
            SavePRODLease()
            CreateGUID()
            CreateGUIDLease()
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Offline activation: ActCode must answer ActKey as checked by TestActivationCode. The
    ''' supplied key, serial and company name are then stored without contacting the server, and
    ''' Windows administrator rights are required.
    ''' </summary>
    Public Sub uPerformManual(ByVal ActKey As String, ByVal ActCode As String, sCompanyName As String, sInstallKey As String, sHDDSerial As String)
        Try
            If IsWindowsAdministrator() = False Then
                Throw New SoftwareActivationException("You must have administrator rights on the local machine to perform this function. Please ask your network administrator for assistance.")
            End If

            If TestActivationCode(ActKey, ActCode) = False Then
                Throw New SoftwareActivationException("Activation Code is invalid.")
            End If

            InstallKey = sInstallKey
            HDDSerial = sHDDSerial
            ProductID = ComputeProductID()
            CompanyName = sCompanyName

            SavePROD()
            ' The count is set to 999 rather than 0. For a lease key (fourth character L), the
            ' next CheckActivationValid sees more than 15 errors and reactivates online.
            LeaseLastCheck = Date.Today
            LeaseErrorCount = 999
            SavePRODLease()

        Catch ex As Exception
            ' Only the in-memory fields are blanked here. Files already written by SavePROD are
            ' not rewritten, and every error is rethrown as SoftwareActivationException with the
            ' original message.
            ProductID = ""
            InstallKey = ""
            HDDSerial = ""
            CompanyName = ""
            Throw New SoftwareActivationException(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Online activation. With ActivateOnly it activates an existing registration by password and
    ''' returns an empty string. Otherwise it registers the customer details, directly or through a
    ''' previous-release key when Release2013 is set, and returns the password the server issued.
    ''' </summary>
    Public Function uPerformRegistration(ActivateOnly As Boolean, strInstallKey As String, strHDDSerial As String, AppVersion As String,
                                         Optional ActPwd As String = "", Optional sCompanyName As String = "", Optional Contact As String = "",
                                         Optional Address As String = "", Optional City As String = "", Optional Province As String = "",
                                         Optional Postal As String = "", Optional Country As String = "", Optional Phone As String = "",
                                         Optional Fax As String = "", Optional Email As String = "", Optional Release2013 As Boolean = False,
                                         Optional strInstallKey2013 As String = "", Optional SEDAClient As Boolean = False,
                                         Optional MajorDivision As String = "", Optional MajorGroup As String = "") As String
        Dim w As CalneroWebWPF
        Dim oRegState As clRegister
        Dim oProxy As System.Net.WebProxy
        Dim sPassword As String
        Dim iProdID As ObberenApplication

        Try
            If IsWindowsAdministrator() = False Then
                Throw New SoftwareActivationException("You must have administrator rights on the local machine to perform this function. Please ask your network administrator for assistance.")
            End If

            sPassword = ""
            InstallKey = strInstallKey
            HDDSerial = strHDDSerial
            ' ProductID is computed from the new key and serial before the call, because the
            ' server receives it as an argument.
            ProductID = ComputeProductID()
            ' Any enum member passes, since all of them equal Business2023.
            Select Case AppSettingFor
                Case ObberenApplication.Business2023
                    iProdID = ObberenApplication.Business2023
                Case Else
                    Throw New SoftwareActivationException("Product is unknown")
            End Select
            w = New CalneroWebWPF
            oProxy = New System.Net.WebProxy
            oProxy.Credentials = System.Net.CredentialCache.DefaultCredentials
            w.Proxy = oProxy

            If ActivateOnly = True Then
                oRegState = w.ActivateOnly(strInstallKey, strHDDSerial, ProductID, CalneroVal(), CalneroVal2(),
                        Environment.MachineName, Environment.OSVersion.VersionString, AppVersion, ActPwd, iProdID)
                If oRegState.Success = False Then
                    Throw New SoftwareActivationException(oRegState.ErrorMessage)
                End If
                ' Only the company name comes back on this path; sPassword stays empty.
                CompanyName = oRegState.CompanyName
            Else
                If Release2013 = True Then
                    oRegState = w.RegisterUsingPrevRelease(strInstallKey2013, strInstallKey, strHDDSerial, ProductID, CalneroVal(), CalneroVal2(),
                            sCompanyName, Contact, Address, City, Province, Postal, Country, Phone, Fax, Email,
                            Environment.MachineName, Environment.OSVersion.VersionString, AppVersion, iProdID)
                Else
                    oRegState = w.Register(strInstallKey, strHDDSerial, ProductID, CalneroVal(), CalneroVal2(),
                            sCompanyName, Contact, Address, City, Province, Postal, Country, Phone, Fax, Email,
                            Environment.MachineName, Environment.OSVersion.VersionString, AppVersion, iProdID,
                            SEDAClient, MajorDivision, MajorGroup)
                End If

                If oRegState.Success = False Then
                    Throw New SoftwareActivationException(oRegState.ErrorMessage)
                End If
                CompanyName = oRegState.CompanyName
                sPassword = oRegState.Password
            End If

            ' Both files are written only after the server reports success. A new lease starts
            ' today with zero errors.
            SavePROD()

            LeaseLastCheck = Date.Today
            LeaseErrorCount = 0
            SavePRODLease()

            Return sPassword

        Catch ex As Exception
            ' Any failure, including a refusal from the server, leaves the in-memory registration
            ' blank. It is rethrown as SoftwareActivationException carrying the original message.
            ProductID = ""
            InstallKey = ""
            HDDSerial = ""
            CompanyName = ""
            Throw New SoftwareActivationException(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when a registration exists, DiskSerial matches the stored serial and the
    ''' hash check passes, and a lease licence is within its limits. On True it publishes the
    ''' company name and a dash-grouped install key to mSysVariables; on False it publishes
    ''' "Evaluation Version" and an empty key.
    ''' </summary>
    Public Function CheckActivationValid(DiskSerial As String) As Boolean
        Dim sSerial As String
        'returns true if license valid. Else false
        Try
909:
            ' The 909 label above is the re-entry point. After a lease reactivation the whole
            ' check runs again with whatever fields that reactivation left, and a cleared
            ' registration ends in the empty-ProductID branch here.
            If Len(ProductID) = 0 Then
                mSysVariables.PL_RegisteredCompanyName = "Evaluation Version"
                mSysVariables.PL_InstallKey = ""
                Return False
            End If

            ' A serial mismatch throws, and the outer Catch turns that into the evaluation result.
            If StrComp(HDDSerial, DiskSerial, CompareMethod.Binary) <> 0 Then
                Throw New SoftwareActivationException("HDD Serial does not match")
            End If

            sSerial = DiskSerial & InstallKey
            Dim ha As New clHash
            ' The hash of DiskSerial and InstallKey is compared with ComputeProductID, which
            ' hashes the stored HDDSerial and InstallKey. The stored ProductID string itself is
            ' not used in this comparison.
            If StrComp(ha.Compute(sSerial, clHash.GenOp.ghdoSHA384), ComputeProductID) <> 0 Then
                GoTo Label0
            End If

            'LEASE

            If IsLeaseLicenseType() = True Then
                ' Example: a last check 36 days ago gives a DateDiff of 36, which is over 35, so a
                ' reactivation is forced.
                If DateDiff(DateInterval.Day, LeaseLastCheck, Date.Today) > 35 Then
                    uPerformReActivation("LeaseExpired", True)
                    GoTo 909
                ElseIf DateDiff(DateInterval.Day, LeaseLastCheck, Date.Today) < -7 Then
                    uPerformReActivation("LeaseExpired", True)
                    GoTo 909
                ElseIf LeaseErrorCount > 15 Then
                    uPerformReActivation("LeaseExpired", True)
                    GoTo 909
                End If
            End If


            mSysVariables.PL_RegisteredCompanyName = CompanyName
            ' Formats the key in groups of four. A 16-character key ABCDEFGHIJKLMNOP becomes
            ' ABCD-EFGH-IJKL-MNOP. The Get methods at the end of the class strip the dashes off
            ' again.
            mSysVariables.PL_InstallKey = Mid(InstallKey, 1, 4) & "-" & Mid(InstallKey, 5, 4) & "-" & Mid(InstallKey, 9, 4) & "-" & Mid(InstallKey, 13, 4)
            Return True

Label0:

            mSysVariables.PL_RegisteredCompanyName = "Evaluation Version"
            mSysVariables.PL_InstallKey = ""
            Return False

        Catch ex As Exception
            mSysVariables.PL_RegisteredCompanyName = "Evaluation Version"
            mSysVariables.PL_InstallKey = ""
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Asks the server whether the install key is active. Any exception is swallowed and True is
    ''' returned, so only an explicit False from the server gives False.
    ''' </summary>
    Public Function ProductActiveFlag() As Boolean
        Dim b As Boolean
        Dim w As CalneroWebWPF
        Dim oProxy As System.Net.WebProxy

        b = True
        Try
            w = New CalneroWebWPF
            oProxy = New System.Net.WebProxy
            oProxy.Credentials = System.Net.CredentialCache.DefaultCredentials
            w.Proxy = oProxy

            b = w.ReturnProductActiveFlag(InstallKey)
        Catch

        End Try
        Return b
    End Function

    ''' <summary>
    ''' Concatenates HDDSerial then InstallKey and returns their SHA384 hash from clHash. It returns
    ''' an empty string when either part is empty or the hashing throws.
    ''' </summary>
    Private Function ComputeProductID() As String
        Try
            If Len(InstallKey) = 0 Then
                Return ""
            End If
            If Len(HDDSerial) = 0 Then
                Return ""
            End If
            Dim sProdIDUnCrypted As String
            sProdIDUnCrypted = HDDSerial & InstallKey
            Dim ha As New clHash
            Return ha.Compute(sProdIDUnCrypted, clHash.GenOp.ghdoSHA384)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Loads the first row of the registration file and decrypts each column with AppGUID. Unless
    ''' all four fields come out non-empty, all four are blanked, whether the file is missing, has
    ''' no rows, fails to parse or fails to decrypt.
    ''' </summary>
    Private Sub GetPROD()
        Try
            Dim ProdSetLoc As String
            ProdSetLoc = ""
            Select Case AppSettingFor
                Case ObberenApplication.Business2023
                    ProdSetLoc = BusinessProdSet
            End Select

            Dim fi As New System.IO.FileInfo(ProdSetLoc)
            If fi.Exists = True Then
                Dim DS_pro As New dsProdSet
                ' IgnoreSchema reads only the columns the typed dsProdSet already defines.
                DS_pro.ReadXml(ProdSetLoc, Data.XmlReadMode.IgnoreSchema)
                If DS_pro.tblProdSet.Rows.Count > 0 Then
                    'read columns into variables
                    Dim row As dsProdSet.tblProdSetRow
                    row = DS_pro.tblProdSet.Rows(0)
                    If row.IsProdIDNull = False Then ProductID = oEnc.uDecryptString(row.ProdID, AppGUID)
                    If row.IsInstallKeyNull = False Then InstallKey = oEnc.uDecryptString(row.InstallKey, AppGUID)
                    If row.IsHDDSerialNull = False Then HDDSerial = oEnc.uDecryptString(row.HDDSerial, AppGUID)
                    If row.IsCompanyNull = False Then CompanyName = oEnc.uDecryptString(row.Company, AppGUID)
                    ' A partly filled row is rejected as a whole. These throws land in the Catch
                    ' below, which blanks every field.
                    If Len(ProductID) = 0 Then
                        Throw New SoftwareActivationException("Product ID is blank.")
                    End If
                    If Len(InstallKey) = 0 Then
                        Throw New SoftwareActivationException("Install Key is blank.")
                    End If
                    If Len(HDDSerial) = 0 Then
                        Throw New SoftwareActivationException("HDD Serial is blank.")
                    End If
                    If Len(CompanyName) = 0 Then
                        Throw New SoftwareActivationException("Company Name is blank.")
                    End If
                    Exit Sub
                Else
                    'no rows
                End If
            Else
                'no file
            End If
            'if this point then pc is not licensed yet or file has been moved. Set defaults until licensed
            ProductID = ""
            InstallKey = ""
            HDDSerial = ""
            CompanyName = ""

            Exit Sub
        Catch ex As Exception
            ProductID = ""
            InstallKey = ""
            HDDSerial = ""
            CompanyName = ""
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new single-row dsProdSet with the four fields encrypted under AppGUID and writes it
    ''' over the registration file, creating the folder if needed.
    ''' </summary>
    Private Sub SavePROD()
        'Writes a new XML file to ProdID path, overwriting any old ones.
        'will create the folder if not exist
        Try
            Dim ProdSetLoc As String
            Dim DS_pro As New dsProdSet
            Dim row As dsProdSet.tblProdSetRow
            row = DS_pro.tblProdSet.NewtblProdSetRow

            ' A field that fails to encrypt is stored as an empty string instead of aborting the
            ' save. Only folder or write failures reach the outer Catch.
            Try : row.ProdID = oEnc.uEncryptString(ProductID, AppGUID) : Catch ex As Exception : row.ProdID = "" : End Try
            Try : row.InstallKey = oEnc.uEncryptString(InstallKey, AppGUID) : Catch ex As Exception : row.InstallKey = "" : End Try
            Try : row.HDDSerial = oEnc.uEncryptString(HDDSerial, AppGUID) : Catch ex As Exception : row.HDDSerial = "" : End Try
            Try : row.Company = oEnc.uEncryptString(CompanyName, AppGUID) : Catch ex As Exception : row.Company = "" : End Try

            DS_pro.tblProdSet.AddtblProdSetRow(row)

            'check if folder exists first
            If IO.Directory.Exists(FolderLocation) = False Then
                IO.Directory.CreateDirectory(FolderLocation)
            End If

            ProdSetLoc = ""
            Select Case AppSettingFor
                Case ObberenApplication.Business2023
                    ProdSetLoc = BusinessProdSet
            End Select
            DS_pro.WriteXml(ProdSetLoc, Data.XmlWriteMode.IgnoreSchema)
        Catch ex As Exception
            ' Callers see only this generic message; the underlying I/O error is not kept.
            Throw New SoftwareActivationException("This application cannot be licensed.")
        End Try
    End Sub

    ''' <summary>
    ''' Loads and checks the lease file. Set1 is the encrypted last-check date and Set5 the
    ''' encrypted error count, each followed by three chained SHA512 hashes of its plain value. Any
    ''' mismatch or parse failure falls back to a last check of today with a count of 999.
    ''' </summary>
    Private Sub GetPRODLease()
        'retrieve the lease license info stored in this file
        'for states that this file doent exist or is cleared use defaults, that is last check is today with 999 errors
        Try
            Dim ProdSetLoc As String
            ProdSetLoc = ""
            Select Case AppSettingFor
                Case ObberenApplication.Business2023
                    ProdSetLoc = BusinessProdSetL
                Case Else
                    Exit Sub
            End Select

            Dim fi As New System.IO.FileInfo(ProdSetLoc)
            If fi.Exists = True Then
                Dim DS_pro As New dsProdSetL
                DS_pro.ReadXml(ProdSetLoc, Data.XmlReadMode.IgnoreSchema)
                If DS_pro.tblProdSetL.Rows.Count > 0 Then
                    'read columns into variables
                    Dim row As dsProdSetL.tblProdSetLRow
                    row = DS_pro.tblProdSetL.Rows(0)
                    Dim Set1, Set2, Set3, Set4, Set5, Set6, Set7, Set8 As String

                    Set1 = ""
                    Set2 = ""
                    Set3 = ""
                    Set4 = ""
                    Set5 = ""
                    Set6 = ""
                    Set7 = ""
                    Set8 = ""

                    Dim ha As New clHash
                    Dim tempProdID As String = ""

                    ' Only ProdID, Set1 and Set5 are encrypted; the hash columns are stored as
                    ' plain text.
                    If row.IsProdIDNull = False Then tempProdID = oEnc.uDecryptString(row.ProdID, AppGUIDLease)
                    If row.IsSet1Null = False Then Set1 = oEnc.uDecryptString(row.Set1, AppGUIDLease)
                    If row.IsSet2Null = False Then Set2 = row.Set2
                    If row.IsSet3Null = False Then Set3 = row.Set3
                    If row.IsSet4Null = False Then Set4 = row.Set4
                    If row.IsSet5Null = False Then Set5 = oEnc.uDecryptString(row.Set5, AppGUIDLease)
                    If row.IsSet6Null = False Then Set6 = row.Set6
                    If row.IsSet7Null = False Then Set7 = row.Set7
                    If row.IsSet8Null = False Then Set8 = row.Set8
                    If Len(tempProdID) = 0 Then
                        Throw New SoftwareActivationException("Product ID is blank.")
                    End If
                    ' The lease file is accepted only if it was saved for the same key and serial
                    ' that GetPROD loaded. That is why GetPROD runs first.
                    If StrComp(tempProdID, ComputeProductID, CompareMethod.Binary) <> 0 Then
                        Throw New SoftwareActivationException("Product ID is invalid.")
                    End If

                    ' Set1 is yyyyMMdd: four characters of year, then two of month and two of day.
                    ' An empty or malformed Set1 makes CInt or New Date throw, which the Catch
                    ' turns into the defaults.
                    LeaseLastCheck = New Date(CInt(Mid(Set1, 1, 4)), CInt(Mid(Set1, 5, 2)), CInt(Mid(Set1, 7, 2)))

                    Dim hhh1, hhh2, hhh3 As String
                    ' The chain matches SavePRODLease: h1 = SHA512(s), h2 = SHA512(s & h1), h3 =
                    ' SHA512(s & h2). All three must equal Set2, Set3 and Set4 exactly.
                    hhh1 = ha.Compute(Set1, clHash.GenOp.ghdoSHA512)
                    hhh2 = ha.Compute(Set1 & hhh1, clHash.GenOp.ghdoSHA512)
                    hhh3 = ha.Compute(Set1 & hhh2, clHash.GenOp.ghdoSHA512)
                    If StrComp(Set2, hhh1, CompareMethod.Binary) <> 0 Then
                        Throw New SoftwareActivationException("Last Date Invalid.")
                    End If
                    If StrComp(Set3, hhh2, CompareMethod.Binary) <> 0 Then
                        Throw New SoftwareActivationException("Last Date Invalid.")
                    End If
                    If StrComp(Set4, hhh3, CompareMethod.Binary) <> 0 Then
                        Throw New SoftwareActivationException("Last Date Invalid.")
                    End If

                    ' The error count is parsed from its decrypted string before its hash chain in
                    ' Set6 to Set8 is checked. A failure after this point still resets it to 999
                    ' in the Catch.
                    LeaseErrorCount = CInt(Set5)
                    Dim hhher1, hhher2, hhher3 As String
                    hhher1 = ha.Compute(Set5, clHash.GenOp.ghdoSHA512)
                    hhher2 = ha.Compute(Set5 & hhher1, clHash.GenOp.ghdoSHA512)
                    hhher3 = ha.Compute(Set5 & hhher2, clHash.GenOp.ghdoSHA512)
                    If StrComp(Set6, hhher1, CompareMethod.Binary) <> 0 Then
                        Throw New SoftwareActivationException("Error Invalid.")
                    End If
                    If StrComp(Set7, hhher2, CompareMethod.Binary) <> 0 Then
                        Throw New SoftwareActivationException("Error Invalid.")
                    End If
                    If StrComp(Set8, hhher3, CompareMethod.Binary) <> 0 Then
                        Throw New SoftwareActivationException("Error Invalid.")
                    End If

                    ' The registration fields loaded by GetPROD must all be non-empty. Otherwise
                    ' even a valid lease file is replaced by the defaults.
                    If Len(ProductID) = 0 Then
                        Throw New SoftwareActivationException("Product ID is blank.")
                    End If
                    If Len(InstallKey) = 0 Then
                        Throw New SoftwareActivationException("Install Key is blank.")
                    End If
                    If Len(HDDSerial) = 0 Then
                        Throw New SoftwareActivationException("HDD Serial is blank.")
                    End If
                    If Len(CompanyName) = 0 Then
                        Throw New SoftwareActivationException("Company Name is blank.")
                    End If
                    Exit Sub
                Else
                    'no rows - set defaults
                    LeaseLastCheck = Date.Today
                    LeaseErrorCount = 999
                End If
            Else 'no file
                LeaseLastCheck = Date.Today
                LeaseErrorCount = 999
            End If
            'if this point then pc is not licensed yet or file has been moved.
            Exit Sub
        Catch ex As Exception
            LeaseLastCheck = Date.Today
            LeaseErrorCount = 999
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of GetPRODLease. It encrypts ProductID, the yyyyMMdd of LeaseLastCheck and the error
    ''' count under AppGUIDLease, adds the same chained SHA512 hashes, and overwrites the lease
    ''' file.
    ''' </summary>
    Private Sub SavePRODLease()
        'Writes a new XML file to ProdID path, overwriting any old ones.
        'will create the folder if not exist
        Try
            Dim ProdSetLoc As String
            Dim DS_pro As New dsProdSetL
            Dim row As dsProdSetL.tblProdSetLRow
            row = DS_pro.tblProdSetL.NewtblProdSetLRow

            Try : row.ProdID = oEnc.uEncryptString(ProductID, AppGUIDLease) : Catch ex As Exception : row.ProdID = "" : End Try
            Dim s1, ss2, hhh1, hhh2, hhh3 As String
            ' Example: a LeaseErrorCount of 16 is stored as the encrypted string "16" in Set5 and
            ' hashed as "16" in Set6 to Set8. GetPRODLease reverses this with CInt.
            s1 = Format(LeaseLastCheck, "yyyyMMdd")
            Try : row.Set1 = oEnc.uEncryptString(s1, AppGUIDLease) : Catch ex As Exception : row.Set1 = "" : End Try
            Dim ha As New clHash
            hhh1 = ha.Compute(s1, clHash.GenOp.ghdoSHA512)
            hhh2 = ha.Compute(s1 & hhh1, clHash.GenOp.ghdoSHA512)
            hhh3 = ha.Compute(s1 & hhh2, clHash.GenOp.ghdoSHA512)
            Try : row.Set2 = hhh1 : Catch ex As Exception : row.Set2 = "" : End Try
            Try : row.Set3 = hhh2 : Catch ex As Exception : row.Set3 = "" : End Try
            Try : row.Set4 = hhh3 : Catch ex As Exception : row.Set4 = "" : End Try

            ss2 = CStr(LeaseErrorCount)
            Try : row.Set5 = oEnc.uEncryptString(ss2, AppGUIDLease) : Catch ex As Exception : row.Set5 = "" : End Try
            Dim hher1, hher2, hher3 As String
            hher1 = ha.Compute(ss2, clHash.GenOp.ghdoSHA512)
            hher2 = ha.Compute(ss2 & hher1, clHash.GenOp.ghdoSHA512)
            hher3 = ha.Compute(ss2 & hher2, clHash.GenOp.ghdoSHA512)
            Try : row.Set6 = hher1 : Catch ex As Exception : row.Set6 = "" : End Try
            Try : row.Set7 = hher2 : Catch ex As Exception : row.Set7 = "" : End Try
            Try : row.Set8 = hher3 : Catch ex As Exception : row.Set8 = "" : End Try

            DS_pro.tblProdSetL.AddtblProdSetLRow(row)

            'check if folder exists first
            If IO.Directory.Exists(FolderLocationL) = False Then
                IO.Directory.CreateDirectory(FolderLocationL)
            End If

            ProdSetLoc = ""
            Select Case AppSettingFor
                Case ObberenApplication.Business2023
                    ProdSetLoc = BusinessProdSetL
                ' Unreachable with the current enum, since every member equals Business2023.
                Case Else
                    Exit Sub
            End Select
            DS_pro.WriteXml(ProdSetLoc, Data.XmlWriteMode.IgnoreSchema)
        Catch ex As Exception
            Throw New SoftwareActivationException("This application cannot be licensed.")
        End Try
    End Sub

    ''' <summary>
    ''' Loads AppGUID from the first row of its key file. A missing file, unreadable XML or blank
    ''' GUID makes CreateGUID write a fresh one. Any failure that still leaves AppGUID empty throws,
    ''' and the constructor then fails.
    ''' </summary>
    Private Sub GetGUID()
        Try
            Dim GGUIDLoc As String = ""
            Select Case AppSettingFor
                Case ObberenApplication.Business2023
                    GGUIDLoc = GBusinessProdSet
            End Select

            If New System.IO.FileInfo(GGUIDLoc).Exists = True Then
                Dim GUIDStr As String = ""
                Dim DS_pro As New dsGProdSet
                Try
                    DS_pro.ReadXml(GGUIDLoc, Data.XmlReadMode.IgnoreSchema)
                Catch ex As Exception
                    ' 500 and Label501 are line labels. An unreadable file jumps straight to
                    ' creating a new key.
                    GoTo 500
                End Try
                If DS_pro.tblGProdSet.Rows.Count > 0 Then
                    'read columns into variables
                    Dim row As dsGProdSet.tblGProdSetRow
                    row = DS_pro.tblGProdSet.Rows(0)
                    If row.IsGUIDNull = False Then GUIDStr = row.GUID
                End If
                ' Len returns an Integer, and any non-zero length converts to True here.
                If Len(GUIDStr) Then
                    AppGUID = GUIDStr
                    GoTo Label501
                End If
            End If
500:
            ' A new key replaces any earlier one. Data saved under the previous AppGUID is from
            ' then on decrypted with this new key.
            CreateGUID()
Label501:
            If Len(AppGUID) = 0 Then
                Throw New SoftwareActivationException("This application cannot be licensed.")
            End If
            Exit Sub
        Catch ex As Exception
            Throw New SoftwareActivationException("This application cannot be licensed.")
        End Try
    End Sub

    ''' <summary>
    ''' Writes a new random GUID, with the current time's parts encrypted under Ownership, to the
    ''' lease key file. It sets that file's creation, access and write times to the same moment and
    ''' makes the GUID the new AppGUIDLease.
    ''' </summary>
    Private Sub CreateGUIDLease()
        'Writes a new XML file to ProdID path, overwriting any old ones.
        'will create the folder if not exist
        Try
            Dim G As Guid
            Dim GUIDStr As String

            G = Guid.NewGuid
            GUIDStr = G.ToString()
            Dim DS_pro As New dsGProdSet
            Dim row As dsGProdSet.tblGProdSetRow
            row = DS_pro.tblGProdSet.NewtblGProdSetRow

            row.GUID = GUIDStr
            ' A single timestamp is taken, so the stored parts and the three file times agree
            ' exactly.
            Dim y As DateTime = Microsoft.VisualBasic.Now
            Try : row.Set1 = oEnc.uEncryptString(y.Year.ToString, Ownership) : Catch ex As Exception : row.Set1 = "" : End Try
            Try : row.Set2 = oEnc.uEncryptString(y.Month.ToString, Ownership) : Catch ex As Exception : row.Set2 = "" : End Try
            Try : row.Set3 = oEnc.uEncryptString(y.Day.ToString, Ownership) : Catch ex As Exception : row.Set3 = "" : End Try
            Try : row.Set4 = oEnc.uEncryptString(y.Hour.ToString, Ownership) : Catch ex As Exception : row.Set4 = "" : End Try
            Try : row.Set5 = oEnc.uEncryptString(y.Minute.ToString, Ownership) : Catch ex As Exception : row.Set5 = "" : End Try
            Try : row.Set6 = oEnc.uEncryptString(y.Second.ToString, Ownership) : Catch ex As Exception : row.Set6 = "" : End Try

            DS_pro.tblGProdSet.AddtblGProdSetRow(row)

            'check if folder exists first
            If IO.Directory.Exists(LFolderLocation) = False Then
                IO.Directory.CreateDirectory(LFolderLocation)
            End If

            Dim GGUIDLoc As String = ""
            Select Case AppSettingFor
                Case ObberenApplication.Business2023
                    GGUIDLoc = LBusinessProdSet
                Case Else
                    Exit Sub
            End Select

            DS_pro.WriteXml(GGUIDLoc, Data.XmlWriteMode.IgnoreSchema)

            IO.File.SetCreationTime(GGUIDLoc, y)
            IO.File.SetLastAccessTime(GGUIDLoc, y)
            IO.File.SetLastWriteTime(GGUIDLoc, y)

            ' AppGUIDLease changes only after the write and time stamping succeed, so a failed
            ' write keeps the old key.
            AppGUIDLease = GUIDStr
        Catch ex As Exception
            Throw New SoftwareActivationException("This application cannot be licensed.")
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as GetGUID, but for AppGUIDLease and its separate key file. 600 and Label601 are
    ''' line labels.
    ''' </summary>
    Private Sub GetGUIDLease()
        Try
            Dim GGUIDLoc As String = ""
            Select Case AppSettingFor
                Case ObberenApplication.Business2023
                    GGUIDLoc = LBusinessProdSet
                Case Else
                    Exit Sub
            End Select

            If New System.IO.FileInfo(GGUIDLoc).Exists = True Then
                Dim GUIDStr As String = ""
                Dim DS_pro As New dsGProdSet
                Try
                    DS_pro.ReadXml(GGUIDLoc, Data.XmlReadMode.IgnoreSchema)
                Catch ex As Exception
                    GoTo 600
                End Try
                If DS_pro.tblGProdSet.Rows.Count > 0 Then
                    'read columns into variables
                    Dim row As dsGProdSet.tblGProdSetRow
                    row = DS_pro.tblGProdSet.Rows(0)
                    If row.IsGUIDNull = False Then GUIDStr = row.GUID
                End If
                If Len(GUIDStr) Then
                    AppGUIDLease = GUIDStr
                    GoTo Label601
                End If
            End If
600:
            CreateGUIDLease()
Label601:
            If Len(AppGUIDLease) = 0 Then
                Throw New SoftwareActivationException("This application cannot be licensed.")
            End If
            Exit Sub
        Catch ex As Exception
            Throw New SoftwareActivationException("This application cannot be licensed.")
        End Try
    End Sub

    ''' <summary>
    ''' Same as CreateGUIDLease but for AppGUID and its own key file in the same folder.
    ''' </summary>
    Private Sub CreateGUID()
        'Writes a new XML file to ProdID path, overwriting any old ones.
        'will create the folder if not exist
        Try
            Dim G As Guid
            Dim GUIDStr As String

            G = Guid.NewGuid
            GUIDStr = G.ToString()

            Dim DS_pro As New dsGProdSet
            Dim row As dsGProdSet.tblGProdSetRow
            row = DS_pro.tblGProdSet.NewtblGProdSetRow

            row.GUID = GUIDStr
            Dim y As DateTime = Microsoft.VisualBasic.Now
            Try : row.Set1 = oEnc.uEncryptString(y.Year.ToString, Ownership) : Catch ex As Exception : row.Set1 = "" : End Try
            Try : row.Set2 = oEnc.uEncryptString(y.Month.ToString, Ownership) : Catch ex As Exception : row.Set2 = "" : End Try
            Try : row.Set3 = oEnc.uEncryptString(y.Day.ToString, Ownership) : Catch ex As Exception : row.Set3 = "" : End Try
            Try : row.Set4 = oEnc.uEncryptString(y.Hour.ToString, Ownership) : Catch ex As Exception : row.Set4 = "" : End Try
            Try : row.Set5 = oEnc.uEncryptString(y.Minute.ToString, Ownership) : Catch ex As Exception : row.Set5 = "" : End Try
            Try : row.Set6 = oEnc.uEncryptString(y.Second.ToString, Ownership) : Catch ex As Exception : row.Set6 = "" : End Try

            DS_pro.tblGProdSet.AddtblGProdSetRow(row)

            'check if folder exists first
            If IO.Directory.Exists(GFolderLocation) = False Then
                IO.Directory.CreateDirectory(GFolderLocation)
            End If

            Dim GGUIDLoc As String = ""
            Select Case AppSettingFor
                Case ObberenApplication.Business2023
                    GGUIDLoc = GBusinessProdSet
            End Select
            DS_pro.WriteXml(GGUIDLoc, Data.XmlWriteMode.IgnoreSchema)

            IO.File.SetCreationTime(GGUIDLoc, y)
            IO.File.SetLastAccessTime(GGUIDLoc, y)
            IO.File.SetLastWriteTime(GGUIDLoc, y)

            ' AppGUID is replaced only after the file is written. SavePROD runs afterwards with
            ' this key.
            AppGUID = GUIDStr
        Catch ex As Exception
            Throw New SoftwareActivationException("This application cannot be licensed.")
        End Try
    End Sub

    ''' <summary>
    ''' Returns a 30-character string of decimal digits from a cryptographic random generator. It is
    ''' meant as the ActKey that TestActivationCode checks, which needs exactly 30 digits.
    ''' </summary>
    Public Function GenerateActKey() As String
        'generates a secure random number
        Dim ActKeyStr As String
        Dim dig As Integer
        Dim buf(0) As Byte

        ActKeyStr = ""
        Using rng As System.Security.Cryptography.RandomNumberGenerator = System.Security.Cryptography.RandomNumberGenerator.Create()
            Do Until Len(ActKeyStr) = 30
                Do
                    rng.GetBytes(buf)
                Loop While buf(0) >= 250
                dig = buf(0) Mod 10
                ActKeyStr = ActKeyStr & dig
            Loop
        End Using

        Return ActKeyStr
    End Function

    ''' <summary>
    ''' Splits the 30-digit ActKey into six 5-digit groups and maps each with ComputeDigitsPrem to a
    ''' number from 10000 to 99999. The six results are joined in a fixed order and must equal
    ''' ActCode exactly.
    ''' </summary>
    Public Function TestActivationCode(ByVal ActKey As String, ByVal ActCode As String) As Boolean
        Dim ParaOut As Integer
        Dim ParaIn As Integer
        Dim LoopCount As Integer
        Dim LoopCount2 As Integer
        Dim LoopCount3 As Integer
        Dim LoopCount4 As Integer

        'true if the activation code matches the activation key
        TestActivationCode = False
        If Len(ActKey) <> 30 Then Exit Function
        If Len(ActCode) <> 30 Then Exit Function

        ' A non-digit anywhere in the key makes CInt throw here. Callers such as uPerformManual
        ' catch that as an activation failure.
        ParaIn = CInt(Mid(ActKey, 1, 5))
        LoopCount = CInt(Mid(ActKey, 6, 5))
        LoopCount2 = CInt(Mid(ActKey, 11, 5))
        ParaOut = CInt(Mid(ActKey, 16, 5))
        LoopCount3 = CInt(Mid(ActKey, 21, 5))
        LoopCount4 = CInt(Mid(ActKey, 26, 5))

        Select Case AppSettingFor
            Case ObberenApplication.Business2023
                ParaIn = ComputeDigitsPrem(ParaIn)
                LoopCount = ComputeDigitsPrem(LoopCount)
                LoopCount2 = ComputeDigitsPrem(LoopCount2)
                ParaOut = ComputeDigitsPrem(ParaOut)
                LoopCount3 = ComputeDigitsPrem(LoopCount3)
                LoopCount4 = ComputeDigitsPrem(LoopCount4)
        End Select

        ' Order is LoopCount3, ParaIn, LoopCount4, LoopCount2, ParaOut, LoopCount, which are key
        ' groups 5, 1, 6, 3, 4 and 2. Each is five digits, so the result is 30 characters.
        If StrComp(CStr(LoopCount3) & CStr(ParaIn) & CStr(LoopCount4) & CStr(LoopCount2) & CStr(ParaOut) & CStr(LoopCount), ActCode, CompareMethod.Binary) <> 0 Then
            Exit Function
        End If
        TestActivationCode = True
    End Function

    ''' <summary>
    ''' Same steps as ComputeDigitsPrem but with the factors 3.112561 and 2.9741 and the fallback
    ''' 12098.
    ''' </summary>
    Private Function ComputeDigitsEnt(ByVal Digits As Integer) As Integer
        Dim temp As Decimal
        Dim templong As Long
Label252:
        temp = Digits
        If temp = 0 Then temp = 1
        Do While temp < 1000000000
            temp = temp * 3.112561D
        Loop
        Do While temp < 10000 Or temp >= 100000
            temp = temp / 2.9741D
            If temp < 10000 Then
                temp = 12098             'make sure number is > 10000
            End If
        Loop
        templong = CLng(temp)
        If templong < 10000 Or templong >= 100000 Then GoTo Label252 'this could put infinite loop in since digits can be certain nubmers -wont happen though
        ComputeDigitsEnt = CInt(templong)
    End Function

    ''' <summary>
    ''' Maps an integer to a five-digit number. Zero is treated as 1, the value is multiplied by
    ''' 2.712561 until it reaches 1000000000, then divided by 2.3385 until it lies in 10000 to
    ''' 99999, and is rounded with CLng.
    ''' </summary>
    Private Function ComputeDigitsPrem(ByVal Digits As Integer) As Integer
        Dim temp As Decimal
        Dim templong As Long
Label252:
        temp = Digits
        If temp = 0 Then temp = 1
        Do While temp < 1000000000
            temp = temp * 2.712561D
        Loop
        ' From any value of at least 100000, one division by 2.3385 gives at least about 42762, so
        ' the loop stops inside the range. Example: 150000 / 2.3385 ≈ 64143.68, which CLng rounds
        ' to 64144.
        Do While temp < 10000 Or temp >= 100000
            temp = temp / 2.3385D
            If temp < 10000 Then
                temp = 55812             'make sure number is > 10000
            End If
        Loop
        templong = CLng(temp)
        If templong < 10000 Or templong >= 100000 Then GoTo Label252 'this could put infinite loop in since digits can be certain nubmers -wont happen though
        ComputeDigitsPrem = CInt(templong)
    End Function

    ''' <summary>
    ''' Identical steps and constants to ComputeDigitsEnt.
    ''' </summary>
    Private Function ComputeDigitsRST(ByVal Digits As Integer) As Integer
        Dim temp As Decimal
        Dim templong As Long
Label252:
        temp = Digits
        If temp = 0 Then temp = 1
        Do While temp < 1000000000
            temp = temp * 3.112561D
        Loop
        Do While temp < 10000 Or temp >= 100000
            temp = temp / 2.9741D
            If temp < 10000 Then
                temp = 12098             'make sure number is > 10000
            End If
        Loop
        templong = CLng(temp)
        If templong < 10000 Or templong >= 100000 Then GoTo Label252 'this could put infinite loop in since digits can be certain nubmers -wont happen though
        ComputeDigitsRST = CInt(templong)
    End Function

    ''' <summary>
    ''' Identical steps and constants to ComputeDigitsPrem.
    ''' </summary>
    Private Function ComputeDigitsMobi(ByVal Digits As Integer) As Integer
        Dim temp As Decimal
        Dim templong As Long
Label252:
        temp = Digits
        If temp = 0 Then temp = 1
        Do While temp < 1000000000
            temp = temp * 2.712561D
        Loop
        Do While temp < 10000 Or temp >= 100000
            temp = temp / 2.3385D
            If temp < 10000 Then
                temp = 55812             'make sure number is > 10000
            End If
        Loop
        templong = CLng(temp)
        If templong < 10000 Or templong >= 100000 Then GoTo Label252 'this could put infinite loop in since digits can be certain nubmers -wont happen though
        ComputeDigitsMobi = CInt(templong)
    End Function

    ''' <summary>
    ''' Declared without an As clause, so it returns the string as Object. The same applies to
    ''' GetInstallKey.
    ''' </summary>
    Public Function GetCompanyName()
        Return CompanyName
    End Function

    Public Function GetInstallKey()
        Return InstallKey
    End Function

    ''' <summary>
    ''' Looks up the registered user on the server using the dash-grouped key that
    ''' CheckActivationValid publishes, with the dashes removed. So it returns False until that
    ''' check has succeeded.
    ''' </summary>
    Public Function GetCompanyIsSupported() As Boolean
        Try
            Dim w As New CalneroWebWPF
            If String.IsNullOrWhiteSpace(mSysVariables.PL_InstallKey) Then
                Return False
            End If
            Dim dt As Data.DataTable = w.GetRegisteredUserDetails(mSysVariables.PL_InstallKey.Replace("-", ""))
            If dt IsNot Nothing Then
                If dt.Rows.Count > 0 Then
                    ' The bitSupported cell is converted through its text. A value that is not
                    ' "True" or "False" throws and ends in the Catch, which returns False.
                    Return Convert.ToBoolean(dt.Rows(0)("bitSupported").ToString)
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same lookup as GetCompanyIsSupported, but returns the strEmail column. Every failure,
    ''' missing row or empty published key gives an empty string.
    ''' </summary>
    Public Function GetCompanyRegisteredEmail() As String
        Try
            Dim w As New CalneroWebWPF
            If String.IsNullOrWhiteSpace(mSysVariables.PL_InstallKey) Then
                Return ""
            End If
            Dim dt As Data.DataTable = w.GetRegisteredUserDetails(mSysVariables.PL_InstallKey.Replace("-", ""))
            If dt IsNot Nothing Then
                If dt.Rows.Count > 0 Then
                    Return dt.Rows(0)("strEmail").ToString
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Asks the server for the expiry row of the published key, with dashes removed, and returns
    ''' dteExpireDate as text. Missing data or any error gives an empty string.
    ''' </summary>
    Public Function GetExpirationDate() As String
        Try
            Dim w As New CalneroWebWPF
            If String.IsNullOrWhiteSpace(mSysVariables.PL_InstallKey) Then
                Return ""
            End If

            Dim dt As Data.DataTable = w.GetExpirationDate(mSysVariables.PL_InstallKey.Replace("-", ""))

            If dt IsNot Nothing Then
                If dt.Rows.Count > 0 Then

                    Return dt.Rows(0)("dteExpireDate").ToString
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function
End Class
