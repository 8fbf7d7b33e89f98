Imports System.Reflection
Imports C1.Win.C1FlexGrid
Imports NorreLio.Obberen.Common.Database

''' <summary>
''' Import/export and data maintenance through the Control Panel. They change a
''' company wholesale (year end, history, archive), so the whole fixture runs on a copy of the
''' sample company made by Save As and opened with the toolbar, and goes back to the sample after.
''' </summary>
<TestFixture>
Public Class DataTests

#Region "Helpers"

    Private Shared strCopy As String
    ''' <summary>The full path typed into the next file dialog.</summary>
    Private Shared strFileAnswer As String
    Private Shared WithEvents tmrDialogs As New Timer With {.Interval = 100}
    Private Shared ReadOnly strDir As String = IO.Path.Combine(IO.Path.GetTempPath(), "datatests")

    <OneTimeSetUp>
    Public Sub OpenCopy()
        IO.Directory.CreateDirectory(strDir)
        tmrDialogs.Start()
        Dim strName As String = "Data" & Guid.NewGuid().ToString("N").Substring(0, 8)
        strCopy = "paldb" & strName
        ProgramSession.Answers("frmCompanyNew") = Sub(frm)
                                                      CType(frm, frmCompanyNew).txtName.Text = strName
                                                      CType(frm, frmCompanyNew).OK_Button.PerformClick()
                                                  End Sub
        Try
            ProgramSession.MainWindow.btnSaveAs.PerformClick()
            ProgramSession.Pump()
        Finally
            ProgramSession.Answers.Remove("frmCompanyNew")
        End Try
        Reload(strCopy)
        Assert.AreEqual(strCopy, New SqlConnectionStringBuilder(mSysVariables.PL_CurrentConnectionString).InitialCatalog)
    End Sub

    <OneTimeTearDown>
    Public Sub BackToSample()
        Try
            If ProgramSession.MainWindow.blnCompanyIsExclusiveMode Then ProgramSession.MainWindow.ToggleExclusiveMode(False)
            Reload(clDBOpts.SampleDatabase)
            SqlConnection.ClearAllPools()
            Using cnMaster As New SqlConnection(TestDatabase.strServer & "Initial Catalog=master")
                cnMaster.Open()
                Call New SqlCommand("ALTER DATABASE [" & strCopy & "] SET SINGLE_USER WITH ROLLBACK IMMEDIATE; DROP DATABASE [" & strCopy & "]", cnMaster).ExecuteNonQuery()
            End Using
        Finally
            tmrDialogs.Stop()
        End Try
    End Sub

    <SetUp>
    Public Sub ClearFaults()
        ProgramSession.Errors.Clear()
    End Sub

    ''' <summary>
    ''' Opens a company with the toolbar's Open, logging in as the administrator; the session's
    ''' own answers come back after.
    ''' </summary>
    Private Shared Sub Reload(ByVal strDatabase As String)
        Dim dicSaved As New Dictionary(Of String, Action(Of Form))(ProgramSession.Answers)
        ProgramSession.Answers("frmSplashUsers") = Sub(frm)
                                                       Dim frmLogin As frmSplashUsers = CType(frm, frmSplashUsers)
                                                       frmLogin.lvwUsers.Items.Cast(Of ListViewItem).First(Function(li) li.Text = "Administrator").Selected = True
                                                       frmLogin.txtPassword.Text = "admin"
                                                       frmLogin.cmdLogin.PerformClick()
                                                   End Sub
        ProgramSession.Answers("frmCompanyOpen") = Sub(frm)
                                                       Dim frmOpen As frmCompanyOpen = CType(frm, frmCompanyOpen)
                                                       frmOpen.lvwCompanies.Items.Cast(Of ListViewItem).First(Function(li) CStr(li.Tag) = strDatabase).Selected = True
                                                       frmOpen.cmdOpen.PerformClick()
                                                   End Sub
        Try
            ProgramSession.MainWindow.btnOpen.PerformClick()
            ProgramSession.Pump()
        Finally
            ProgramSession.Answers.Clear()
            For Each kvAnswer In dicSaved
                ProgramSession.Answers(kvAnswer.Key) = kvAnswer.Value
            Next
        End Try
    End Sub

    ''' <summary>
    ''' Mono's file dialogs (a nameless modal DialogForm): the path is typed into the file name box
    ''' and Open/Save pressed.
    ''' </summary>
    Private Shared Sub tmrDialogs_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrDialogs.Tick
        For Each frmOpen As Form In Application.OpenForms.Cast(Of Form).ToList()
            If frmOpen.Visible AndAlso frmOpen.Modal AndAlso frmOpen.GetType().Name = "DialogForm" AndAlso strFileAnswer IsNot Nothing Then
                Dim dlgFile As FileDialog = CType(frmOpen.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frmOpen), FileDialog)
                CType(GetType(FileDialog).GetField("fileNameComboBox", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlgFile), ComboBox).Text = strFileAnswer
                strFileAnswer = Nothing
                CType(GetType(FileDialog).GetField("openSaveButton", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlgFile), Button).PerformClick()
            End If
        Next
    End Sub

    ''' <summary>Presses a button (ToolStripButton or Button) that asks for a file, answering strFile.</summary>
    Private Shared Sub PressWithFile(ByVal btnPress As Object, ByVal strFile As String)
        strFileAnswer = strFile
        Try
            btnPress.PerformClick()
            ProgramSession.Pump()
        Finally
            strFileAnswer = Nothing
        End Try
    End Sub

    ''' <summary>Runs Check Data Integrity from the Control Panel; actRead reads its window before OK closes it.</summary>
    Private Shared Sub CheckDataIntegrity(ByVal actRead As Action(Of frmDataCheck))
        ProgramSession.Answers("frmDataCheck") = Sub(frm)
                                                     actRead(CType(frm, frmDataCheck))
                                                     CType(frm, frmDataCheck).OK_Button.PerformClick()
                                                 End Sub
        Try
            ActivateControlItem("Check Data Integrity")
        Finally
            ProgramSession.Answers.Remove("frmDataCheck")
        End Try
    End Sub

    ''' <summary>Activates a Control Panel item as a double-click does; the panel is built afresh.</summary>
    Private Shared Sub ActivateControlItem(ByVal strTag As String)
        With ProgramSession.MainWindow
            .tvwCo.SelectedNode = .tvwCo.Nodes.Find("nodHome", True)(0)
            ProgramSession.Pump()
            .tvwCo.SelectedNode = .tvwCo.Nodes.Find("nodControl", True)(0)
            ProgramSession.Pump()
            Dim lvwMenu As ListView = .pnlMain.Controls.OfType(Of frmMain_Control)().First().lvwMenu
            lvwMenu.Items.Cast(Of ListViewItem).First(Function(li) CStr(li.Tag) = strTag).Selected = True
            GetType(ListView).GetMethod("OnItemActivate", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lvwMenu, {EventArgs.Empty})
            ProgramSession.Pump()
        End With
    End Sub

    Private Shared Sub Exec(ByVal strSQL As String)
        Using cn As New SqlConnection(mSysVariables.PL_CurrentConnectionString)
            cn.Open()
            Call New SqlCommand(strSQL, cn).ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Puts the company's history flag as the dealer tool's toggle leaves it, and the session's
    ''' copy as the company load reads it.
    ''' </summary>
    Private Shared Sub SetHistory(ByVal blnOn As Boolean)
        Exec("DELETE FROM tblHistoryOn; INSERT INTO tblHistoryOn (blnHistoryOn) VALUES (" & If(blnOn, 1, 0) & ")")
        mSystemVariables.PL_HistoryOn = blnOn
    End Sub

    ''' <summary>Exclusive mode through the panel's own entry (its OK/Cancel question answered OK).</summary>
    Private Shared Sub Exclusive()
        If ProgramSession.MainWindow.blnCompanyIsExclusiveMode Then Exit Sub
        ProgramSession.MessageBoxAnswer = "OK"
        Try
            ActivateControlItem("ExclusiveMode")
        Finally
            ProgramSession.MessageBoxAnswer = "Yes"
        End Try
        Assert.IsTrue(ProgramSession.MainWindow.blnCompanyIsExclusiveMode)
    End Sub

    Private Shared Function ColumnOf(ByVal flx As C1FlexGrid, ByVal strName As String) As Integer
        Return Enumerable.Range(0, flx.Cols.Count).First(Function(c) String.Equals(CStr(flx(0, c)), strName, StringComparison.OrdinalIgnoreCase))
    End Function

    ''' <summary>
    ''' An import/export window's round trip as a user makes it: the panel item opens it, Get Data
    ''' fills the grid, the test edits it, Export writes the sheet, Load File reads it back and
    ''' Import (its OK/Cancel question answered OK) writes the rows.
    ''' </summary>
    Private Shared Sub RoundTrip(ByVal strTag As String, ByVal actEdit As Action(Of C1FlexGrid), Optional ByVal actChoose As Action(Of Form) = Nothing)
        ActivateControlItem(strTag)
        Dim frmIE As Form = Application.OpenForms.Cast(Of Form).Last()
        Dim strFile As String = IO.Path.Combine(strDir, strTag & Guid.NewGuid().ToString("N").Substring(0, 6) & ".xls")
        Try
            If actChoose IsNot Nothing Then actChoose(frmIE)
            Control(frmIE, "btnGetData").PerformClick()
            Dim flx As C1FlexGrid = frmIE.Controls.Find("flxImportExport", True).OfType(Of C1FlexGrid)().Concat(frmIE.Controls.Find("flxDelLoc", True).OfType(Of C1FlexGrid)()).First()
            actEdit(flx)
            PressWithFile(Control(frmIE, "btnExport"), strFile)
            Assert.IsTrue(IO.File.Exists(strFile), frmIE.Name & " wrote no sheet")
            flx.Rows.Count = 1
            PressWithFile(Control(frmIE, "btnLoadFile"), strFile)
            Assert.Greater(flx.Rows.Count, 1, frmIE.Name & " loaded no rows")
            ProgramSession.MessageBoxAnswer = "OK"
            Control(frmIE, "btnImport").PerformClick()
            ProgramSession.Pump()
        Finally
            ProgramSession.MessageBoxAnswer = "Yes"
            frmIE.Close()
            ProgramSession.Pump()
        End Try
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub

    ''' <summary>A control of a window by its designer name (Friend, so not reached by late binding).</summary>
    Private Shared Function Control(ByVal frm As Form, ByVal strName As String) As Object
        Dim typForm As Type = frm.GetType()
        Do Until typForm.GetProperty(strName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly) IsNot Nothing
            typForm = typForm.BaseType
        Loop
        Return typForm.GetProperty(strName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly).GetValue(frm)
    End Function

    ''' <summary>A new grid row copying row 1, the key column set to strKey.</summary>
    Private Shared Function CopyRow(ByVal flx As C1FlexGrid, ByVal strKey As String) As Row
        Dim rowNew As Row = flx.Rows.Add()
        For intCol As Integer = 1 To flx.Cols.Count - 1
            rowNew(intCol) = flx(1, intCol)
        Next
        rowNew(1) = strKey
        Return rowNew
    End Function

    ''' <summary>An opening-balance sheet (no header row), as the opening import reads it.</summary>
    Private Shared Function Sheet(ByVal ParamArray aRows()() As Object) As String
        Dim flx As New C1FlexGrid
        flx.Rows.Count = aRows.Length : flx.Cols.Count = aRows(0).Length : flx.Rows.Fixed = 0 : flx.Cols.Fixed = 0
        For intRow As Integer = 0 To aRows.Length - 1
            For intCol As Integer = 0 To aRows(intRow).Length - 1
                flx(intRow, intCol) = aRows(intRow)(intCol)
            Next
        Next
        Dim strFile As String = IO.Path.Combine(strDir, "open" & Guid.NewGuid().ToString("N").Substring(0, 6) & ".xls")
        flx.SaveExcel(strFile, "Sheet1", FileFlags.IncludeFixedCells)
        Return strFile
    End Function

    ''' <summary>Runs the Opening Balances entry with the type picked and the sheet chosen through its lookup.</summary>
    Private Shared Sub ImportOpening(ByVal strType As String, ByVal strFile As String)
        ProgramSession.Answers("frmImportOpeningBalances") = Sub(frm)
                                                                 Dim frmIOB As frmImportOpeningBalances = CType(frm, frmImportOpeningBalances)
                                                                 CType(frmIOB.Controls.Find(strType, True)(0), RadioButton).Checked = True
                                                                 PressWithFile(frmIOB.cmdCoLookup, strFile)
                                                                 frmIOB.OK_Button.PerformClick()
                                                             End Sub
        Try
            ActivateControlItem("OpeningBalances")
        Finally
            ProgramSession.Answers.Remove("frmImportOpeningBalances")
        End Try
    End Sub

#End Region

#Region "J Import / export"

    ''' <summary>
    ''' Opening balances from Excel while history is open: an aged customer invoice (its
    ''' deposit number left blank), an aged vendor invoice and an item's opening stock each leave
    ''' their rows and balances.
    ''' </summary>
    <Test>
    Public Sub OpeningBalancesAreImportedFromExcel()
        SetHistory(True)
        Dim strKey As String = "OB" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim dteHist As Date = mSysVariables.dteCurrentYearBegan.AddDays(-1)
        Dim strCust As String = CStr(ProgramSession.Scalar("SELECT TOP 1 strCustName FROM tblCustomers ORDER BY strCustName"))
        Dim decCust As Decimal = CDec(ProgramSession.Scalar("SELECT ISNULL(SUM(d.decAmount),0) FROM tblCustTrans t JOIN tblCustTransDT d ON t.lngCustTrID = d.lngCustTrID WHERE t.strCustName = '" & strCust.Replace("'", "''") & "' AND d.bitReversed = 0"))
        ImportOpening("optCustAged", Sheet({strCust, strKey, dteHist.ToString("yyyy-MM-dd"), Nothing, "321.50"}))
        Assert.AreEqual(1, ProgramSession.Scalar("SELECT COUNT(*) FROM tblInvoiceDoc WHERE strInvDocID = '" & strKey & "' AND bitHistoryTrans = 1"))
        Assert.AreEqual("", ProgramSession.Scalar("SELECT strInvDepNumber FROM tblCustTrans WHERE strInvDocID = '" & strKey & "'"))
        Assert.AreEqual(decCust + 321.5D, CDec(ProgramSession.Scalar("SELECT decBalDue FROM tblCustomers WHERE strCustName = '" & strCust.Replace("'", "''") & "'")))

        Dim strVend As String = CStr(ProgramSession.Scalar("SELECT TOP 1 strVendName FROM tblVendors ORDER BY strVendName"))
        Dim decVend As Decimal = CDec(ProgramSession.Scalar("SELECT ISNULL(decBalDue,0) FROM tblVendors WHERE strVendName = '" & strVend.Replace("'", "''") & "'"))
        ImportOpening("optVendorAged", Sheet({strVend, strKey, dteHist.ToString("yyyy-MM-dd"), "R1", "250.50"}))
        Assert.AreEqual(1, ProgramSession.Scalar("SELECT COUNT(*) FROM tblInvoiceDocP WHERE strInvPDocID = '" & strKey & "' AND bitHistoryTrans = 1"))
        Assert.AreEqual(decVend + 250.5D, CDec(ProgramSession.Scalar("SELECT decBalDue FROM tblVendors WHERE strVendName = '" & strVend.Replace("'", "''") & "'")))

        Dim strPart As String = CStr(ProgramSession.Scalar("SELECT TOP 1 strPartNumber FROM tblInv WHERE intType = 1 ORDER BY strPartNumber"))
        Dim strLoc As String = CStr(ProgramSession.Scalar("SELECT TOP 1 strLocName FROM tblInvLoc ORDER BY strLocName"))
        ImportOpening("optInvHist", Sheet({strPart, strLoc, "70.00", "7"}))
        Assert.AreEqual(7D, CDec(ProgramSession.Scalar("SELECT decOpenQty FROM tblInvExt WHERE strPartNumber = '" & strPart & "' AND strLocName = '" & strLoc & "'")))
        Assert.AreEqual(CDec(ProgramSession.Scalar("SELECT SUM(decOpenValue) FROM tblInvExt WHERE strPartNumber = '" & strPart & "'")), CDec(ProgramSession.Scalar("SELECT decSumOpenValue FROM tblInv WHERE strPartNumber = '" & strPart & "'")))
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub

    ''' <summary>
    ''' The customer list goes out to Excel and back in: an edited customer is updated and
    ''' a new row adds a customer with the default customer tax code; blank cells stay blank, not NULL,
    ''' and a cell left out of the sheet (Street 2; spreadsheet programs store no blank cells) comes in as "".
    ''' </summary>
    <Test>
    Public Sub CustomersRoundTripThroughExcel()
        Dim strNew As String = "Cust " & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim strCity As String = "City" & Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim strOld As String = Nothing
        RoundTrip("Customers", Sub(flx)
                                   strOld = CStr(flx(1, 1))
                                   flx(1, ColumnOf(flx, "strCity")) = strCity
                                   flx(1, ColumnOf(flx, "strStreet2")) = Nothing
                                   CopyRow(flx, strNew)
                               End Sub)
        Assert.AreEqual(strCity, ProgramSession.Scalar("SELECT strCity FROM tblCustomers WHERE strCustName = '" & strOld.Replace("'", "''") & "'"))
        Assert.AreEqual(0, ProgramSession.Scalar("SELECT COUNT(*) FROM tblCustomers WHERE strVAT IS NULL OR strStreet2 IS NULL"))
        Assert.AreEqual(strCity, ProgramSession.Scalar("SELECT strCity FROM tblCustomers WHERE strCustName = '" & strNew & "'"))
        Assert.AreEqual(ProgramSession.Scalar("SELECT strTaxCode FROM tblTaxCodes WHERE bitDefCustomers = 1"), ProgramSession.Scalar("SELECT strTaxCode FROM tblCustomers WHERE strCustName = '" & strNew & "'"))
    End Sub

    ''' <summary>A new ledger account comes in from the sheet, its type taken from its number.</summary>
    <Test>
    Public Sub LedgerAccountIsAddedFromExcel()
        Dim intAcct As Integer = CInt(ProgramSession.Scalar("SELECT MAX(intGLNumber) FROM tblAccounts WHERE intAccType = 5")) + 1
        RoundTrip("LedgerAccounts", Sub(flx)
                                        Dim rowNew As Row = CopyRow(flx, CStr(intAcct))
                                        rowNew(ColumnOf(flx, "strDesc")) = "Data test expense"
                                    End Sub)
        Assert.AreEqual(CInt(mSysFunctions.AccountType(intAcct)), CInt(ProgramSession.Scalar("SELECT intAccType FROM tblAccounts WHERE intGLNumber = " & intAcct & " AND strDesc = 'Data test expense'")))
    End Sub

    ''' <summary>A new vendor comes in from the sheet.</summary>
    <Test>
    Public Sub VendorIsAddedFromExcel()
        Dim strNew As String = "Vend " & Guid.NewGuid().ToString("N").Substring(0, 8)
        RoundTrip("Vendors", Sub(flx) CopyRow(flx, strNew))
        Assert.AreEqual(1, ProgramSession.Scalar("SELECT COUNT(*) FROM tblVendors WHERE strVendName = '" & strNew & "'"))
    End Sub

    ''' <summary>A new item comes in with a location row for every location and a price on every list.</summary>
    <Test>
    Public Sub InventoryItemIsAddedFromExcel()
        Dim strNew As String = "DT" & Guid.NewGuid().ToString("N").Substring(0, 8).ToUpper()
        RoundTrip("Inventory", Sub(flx)
                                   Dim rowNew As Row = CopyRow(flx, strNew)
                                   rowNew(ColumnOf(flx, "intType")) = 1
                                   rowNew(ColumnOf(flx, "strBarCode")) = strNew
                               End Sub)
        Assert.AreEqual(1, ProgramSession.Scalar("SELECT COUNT(*) FROM tblInv WHERE strPartNumber = '" & strNew & "'"))
        Assert.AreEqual(ProgramSession.Scalar("SELECT COUNT(*) FROM tblInvLoc"), ProgramSession.Scalar("SELECT COUNT(*) FROM tblInvExt WHERE strPartNumber = '" & strNew & "'"))
        Assert.AreEqual(ProgramSession.Scalar("SELECT COUNT(*) FROM tblPricelists"), ProgramSession.Scalar("SELECT COUNT(*) FROM tblInvPrice WHERE strPartNumber = '" & strNew & "'"))
    End Sub

    ''' <summary>A delivery location comes in from the sheet for a known customer.</summary>
    <Test>
    Public Sub DeliveryLocationIsImportedFromExcel()
        Dim strLoc As String = "Loc" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim strCust As String = CStr(ProgramSession.Scalar("SELECT TOP 1 strCustName FROM tblCustomers ORDER BY strCustName"))
        RoundTrip("CustomerDelivery", Sub(flx)
                                          Dim rowNew As Row = flx.Rows.Add()
                                          Dim astrValues() As String = {strCust, strLoc, "1 Main Road", "", "Town", "Province", "1234"}
                                          For intCol As Integer = 0 To 6
                                              rowNew(intCol) = astrValues(intCol)
                                          Next
                                      End Sub)
        Assert.AreEqual("1234", ProgramSession.Scalar("SELECT strPostal FROM tblCustomerLoc WHERE strCustName = '" & strCust.Replace("'", "''") & "' AND strLocName = '" & strLoc & "'"))
    End Sub

    ''' <summary>An item's selling price on the chosen list comes back from the sheet, matched by part number.</summary>
    <Test>
    Public Sub PricelistPriceIsImportedFromExcel()
        Dim decPrice As Decimal = 100D + New Random().Next(1, 9999) / 100D
        Dim strPart As String = Nothing
        Dim strList As String = Nothing
        RoundTrip("Pricelists", Sub(flx)
                                    strPart = CStr(flx(1, 1))
                                    flx(1, 3) = decPrice
                                End Sub, Sub(frm)
                                             ' The first list is picked, as a user picks one.
                                             CType(frm, frmInvPricelistsImportExport).cboFilter.SelectedIndex = 0
                                             strList = CType(frm, frmInvPricelistsImportExport).cboFilter.Text
                                         End Sub)
        Assert.AreEqual(decPrice, CDec(ProgramSession.Scalar("SELECT decSelling FROM tblInvPrice WHERE strPartNumber = '" & strPart & "' AND strPricelist = '" & strList & "'")))
    End Sub

    ''' <summary>All price lists as columns: a changed price of one list comes back from the sheet.</summary>
    <Test>
    Public Sub CombinedPricelistsAreImportedFromExcel()
        Dim decPrice As Decimal = 100D + New Random().Next(1, 9999) / 100D
        Dim strPart As String = Nothing
        Dim strList As String = Nothing
        RoundTrip("PricelistsCombined", Sub(flx)
                                            strPart = CStr(flx(1, 1))
                                            strList = CStr(flx(0, 3))
                                            flx(1, 3) = decPrice
                                        End Sub)
        Assert.AreEqual(decPrice, CDec(ProgramSession.Scalar("SELECT decSelling FROM tblInvPrice WHERE strPartNumber = '" & strPart & "' AND strPricelist = '" & strList & "'")))
    End Sub

    ''' <summary>
    ''' With ledger accounts and items in the company, the ACCPAC Simply dialog keeps the
    ''' ledger, account sets and price lists off; the company file picked names its .sdw beside it,
    ''' and customers turn OK on. The conversion then refuses (this build reads no Simply files)
    ''' and writes nothing.
    ''' </summary>
    <Test>
    Public Sub SimplyConversionRefusesAndWritesNothing()
        Dim strFile As String = IO.Path.Combine(strDir, "simply" & Guid.NewGuid().ToString("N").Substring(0, 6) & ".sdb")
        IO.File.WriteAllText(strFile, "")
        Dim intCustomers As Integer = CInt(ProgramSession.Scalar("SELECT COUNT(*) FROM tblCustomers"))
        Dim strShown As String = Nothing
        ProgramSession.Answers("frmImportSimply") = Sub(frm)
                                                        Dim frmIS As frmImportSimply = CType(frm, frmImportSimply)
                                                        PressWithFile(frmIS.cmdCoLookup, strFile)
                                                        frmIS.chkCustomers.Checked = True
                                                        strShown = frmIS.chkGL.Enabled & "|" & frmIS.chkAccountSets.Enabled & "|" & frmIS.chkPricelists.Enabled & "|" & frmIS.strSysDatabase & "|" & frmIS.OK_Button.Enabled
                                                        frmIS.OK_Button.PerformClick()
                                                    End Sub
        Try
            ActivateControlItem("ACCPACSimply")
        Finally
            ProgramSession.Answers.Remove("frmImportSimply")
        End Try
        Assert.AreEqual("False|False|False|" & strFile.Substring(0, strFile.Length - 1) & "w|True", strShown)
        StringAssert.Contains("not available", ProgramSession.Errors.Single())
        Assert.AreEqual(intCustomers, ProgramSession.Scalar("SELECT COUNT(*) FROM tblCustomers"))
    End Sub

    ''' <summary>
    ''' The Pastel conversion (a window the Control Panel wires to nothing) lists the data
    ''' sources of a Pervasive driver and reads one through ADODB; its ledger accounts fill the GL
    ''' window, each typed by its number. The data source is the test's: a SQLite file under a
    ''' driver of that name.
    ''' </summary>
    <Test>
    Public Sub PastelLedgerIsReadThroughADODB()
        Dim strOdbc As String = IO.Path.Combine(strDir, "odbc" & Guid.NewGuid().ToString("N").Substring(0, 6))
        IO.Directory.CreateDirectory(strOdbc)
        IO.File.WriteAllText(IO.Path.Combine(strOdbc, "odbcinst.ini"), "[Pervasive ODBC Interface]" & vbLf & "Driver=libsqlite3odbc.so" & vbLf)
        IO.File.WriteAllText(IO.Path.Combine(strOdbc, "odbc.ini"), "[PastelTest]" & vbLf & "Driver=Pervasive ODBC Interface" & vbLf & "Database=" & IO.Path.Combine(strOdbc, "pastel.db") & vbLf)
        Dim strOld As String = Environment.GetEnvironmentVariable("ODBCSYSINI")
        Environment.SetEnvironmentVariable("ODBCSYSINI", strOdbc)
        Try
            Using cnPastel As New Data.Odbc.OdbcConnection("DSN=PastelTest")
                cnPastel.Open()
                For Each strSQL As String In {"CREATE TABLE LedgerMaster (AccNumber TEXT, AccDesc TEXT, NumberSubAccs INTEGER, FinancialCategory TEXT, Blocked TEXT)",
                                              "CREATE TABLE FinancialCategories (FinCode TEXT, FinDesc TEXT)",
                                              "INSERT INTO FinancialCategories VALUES ('B', 'Bank'), ('S', 'Sales')",
                                              "INSERT INTO LedgerMaster VALUES ('1000000', 'Bank account', 0, 'B', ''), ('4000000', 'Sales', 0, 'S', 'Y')"}
                    Call New Data.Odbc.OdbcCommand(strSQL, cnPastel).ExecuteNonQuery()
                Next
            End Using
            Dim frmPastel As New frmImportPastel
            frmPastel.Show()
            ProgramSession.Pump()
            frmPastel.cboDataSourceName.SelectedItem = "PastelTest"
            frmPastel.cboConnectionTypes.SelectedIndex = 2
            Dim frmGL As New frmImportPastelGL With {.myGLDataSet = frmPastel.FetchPastelData(frmImportPastel.PL_ImportType.GLAccounts, False)}
            frmGL.Show()
            ProgramSession.Pump()
            Assert.AreEqual(3, frmGL.flxImport.Rows.Count)
            Assert.AreEqual({"1000000", "Bank", False, "1000-0000", mSysFunctions.AccountLegend(mEnums.PL_AccountType.PL_AT_Asset)}, {frmGL.flxImport(1, 1), frmGL.flxImport(1, 3), frmGL.flxImport(1, 5), frmGL.flxImport(1, 6), frmGL.flxImport(1, 7)})
            Assert.AreEqual({True, "4000-0000", mSysFunctions.AccountLegend(mEnums.PL_AccountType.PL_AT_Revenue)}, {frmGL.flxImport(2, 5), frmGL.flxImport(2, 6), frmGL.flxImport(2, 7)})
            Assert.IsFalse(frmGL.btnImport.Enabled)
            frmGL.Close()
            frmPastel.Close()
        Finally
            Environment.SetEnvironmentVariable("ODBCSYSINI", strOld)
        End Try
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub

    ''' <summary>
    ''' A report's Export to Excel and to Word write the report's data to a file named
    ''' after the company and report, which is then handed to the desktop to open (the opener of
    ''' stubs/desktop lists it).
    ''' </summary>
    <Test>
    Public Sub ReportIsExportedToExcelAndWord()
        If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
        Dim trnPost As SqlTransaction = mSystemVariables.cn.BeginTransaction()
        Dim oEntry As New clGLEntry(trnPost, Date.Today, False) With {.Source = "EXP1", .Comment = "Export test"}
        oEntry.AddEntry(11000000, 50D, False, "Export")
        oEntry.AddEntry(40000000, 50D, True, "Export")
        oEntry.uCommit()
        trnPost.Commit()
        mSystemVariables.cn.Close()
        ProgramSession.Answers("frmRptJournalEntSetup") = Sub(frm) CType(frm, frmRptJournalEntSetup).OK_Button.PerformClick()
        Dim frmReport As New frmRptJournalEnt
        Try
            frmReport.Show()
            ProgramSession.Pump()
        Finally
            ProgramSession.Answers.Remove("frmRptJournalEntSetup")
        End Try
        Dim strListing As String = CType(CType(frmReport.Controls.Find("CrystalReportViewer1", True)(0), CrystalDecisions.Windows.Forms.CrystalReportViewer).ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument).GetListing()
        Dim strCache As String = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache)
        For Each kvExport In {New KeyValuePair(Of ToolStripMenuItem, String)(frmReport.tsmExport_Excel, ".xls"), New KeyValuePair(Of ToolStripMenuItem, String)(frmReport.tsmExport_Word, ".doc")}
            Dim dteBefore As DateTime = DateTime.Now.AddSeconds(-1)
            kvExport.Key.PerformClick()
            Dim strFile As String = IO.Directory.GetFiles(If(strCache = "", ".", strCache), mSysVariables.PL_CurrentCompanyName & " - " & frmReport.Text & "_*" & kvExport.Value).Single(Function(strName) IO.File.GetLastWriteTime(strName) >= dteBefore)
            Assert.AreEqual(strListing, IO.File.ReadAllText(strFile).TrimEnd())
            Assert.IsTrue(ProgramSession.Listed(Function(astrLines) astrLines.Contains(IO.Path.GetFullPath(strFile))), "not opened")
            IO.File.Delete(strFile)
        Next
        frmReport.Close()
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub

    ''' <summary>
    ''' Help's Form Templates, Import Examples and CipherLabs open those folders beside the
    ''' program in the file browser, whose stand-in (stubs/desktop's explorer) lists each; the Import
    ''' examples are shipped there.
    ''' </summary>
    <Test>
    Public Sub HelpOpensTheTemplateAndExampleFolders()
        IO.File.Delete(ProgramSession.OpenedList)
        ProgramSession.MainWindow.tvwCo.SelectedNode = ProgramSession.MainWindow.tvwCo.Nodes.Find("nodHelp", True)(0)
        ProgramSession.Pump()
        Dim lvwMenu As ListView = ProgramSession.MainWindow.pnlMain.Controls.OfType(Of frmMain_Help)().Last().lvwMenu
        Dim intListed As Integer = 0
        For Each strTag As String In {"FormTemplates", "ImportExamples", "CipherLabs"}
            lvwMenu.SelectedItems.Clear()
            lvwMenu.Items.Cast(Of ListViewItem).First(Function(li) CStr(li.Tag) = strTag).Selected = True
            GetType(ListView).GetMethod("OnItemActivate", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lvwMenu, {EventArgs.Empty})
            intListed += 1
            ProgramSession.Listed(Function(astrLines) astrLines.Length >= intListed)
        Next
        CollectionAssert.IsEmpty(ProgramSession.Errors)
        CollectionAssert.AreEqual({"Forms", "Import", "CipherLabs"}.Select(Function(strFolder) Application.StartupPath & "/" & strFolder & "/"), IO.File.ReadAllLines(ProgramSession.OpenedList))
        CollectionAssert.IsNotEmpty(IO.Directory.GetFiles(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(frmMain).Assembly.Location), "Import")))
    End Sub

#End Region

#Region "K Data maintenance"

    ''' <summary>
    ''' Clearing paid customer invoices up to the day before last year began removes an
    ''' old settled one and keeps an old one still owing (both entered as history).
    ''' </summary>
    <Test>
    Public Sub ClearDataRemovesOnlySettledOldInvoices()
        SetHistory(True)
        Dim strKey As String = "CL" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim strCust As String = CStr(ProgramSession.Scalar("SELECT TOP 1 strCustName FROM tblCustomers ORDER BY strCustName"))
        Dim strOld As String = mSysVariables.dteLYStarted.AddDays(-10).ToString("yyyy-MM-dd")
        ImportOpening("optCustAged", Sheet({strCust, strKey & "P", strOld, "D1", "0"}, {strCust, strKey & "O", strOld, "D2", "50"}))
        SetHistory(False)
        Exclusive()
        ProgramSession.Answers("frmDataClear") = Sub(frm)
                                                     CType(frm, frmDataClear).chkPaidInvandReceipts.Checked = True
                                                     CType(frm, frmDataClear).OK_Button.PerformClick()
                                                 End Sub
        Try
            ActivateControlItem("Clear Data")
        Finally
            ProgramSession.Answers.Remove("frmDataClear")
        End Try
        CollectionAssert.IsEmpty(ProgramSession.Errors)
        Assert.AreEqual(1, ProgramSession.Scalar("SELECT COUNT(*) FROM tblInvoiceDoc WHERE strInvDocID = '" & strKey & "O'"))
        Assert.AreEqual(1, ProgramSession.Scalar("SELECT COUNT(*) FROM tblCustTrans WHERE strInvDocID = '" & strKey & "O'"))
        Assert.AreEqual(0, ProgramSession.Scalar("SELECT COUNT(*) FROM tblInvoiceDoc WHERE strInvDocID = '" & strKey & "P'"))
        Assert.AreEqual(0, ProgramSession.Scalar("SELECT COUNT(*) FROM tblCustTrans WHERE strInvDocID = '" & strKey & "P'"))
    End Sub


    ''' <summary>The integrity check opens from the panel and lists the inventory control totals.</summary>
    <Test>
    Public Sub DataCheckListsTheControlTotals()
        Dim intRows As Integer = -1
        CheckDataIntegrity(Sub(frmCheck) intRows = frmCheck.lvwInvSum.Items.Count)
        Assert.Greater(intRows, 0)
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub

    ''' <summary>
    ''' Archiving marks inactive the customers with no sale since the cutoff and leaves one
    ''' with a later sale active.
    ''' </summary>
    <Test>
    Public Sub ArchiveInactivatesCustomersWithoutSales()
        Dim dteCut As Date = Nothing
        Dim lstActive As List(Of String) = ActiveCustomers()
        ' A reserved invoice number, whose row names no customer yet.
        Exec("INSERT INTO tblInvoiceDoc (strInvDocID, dteJournalDate, bitReserved) VALUES ('IN-ARCHIVE', GETDATE(), 1)")
        ProgramSession.Answers("frmDataArchive") = Sub(frm)
                                                       Dim frmDA As frmDataArchive = CType(frm, frmDataArchive)
                                                       dteCut = frmDA.dtpClearOnAfter.Value
                                                       frmDA.chkCustomers.Checked = True : frmDA.chkVendors.Checked = False : frmDA.chkInventory.Checked = False
                                                       frmDA.OK_Button.PerformClick()
                                                   End Sub
        Try
            ActivateControlItem("ArchiveData")
        Finally
            ProgramSession.Answers.Remove("frmDataArchive")
        End Try
        Dim lstArchived As List(Of String) = lstActive.Except(ActiveCustomers()).ToList()
        Try
            Assert.IsNotEmpty(lstArchived)
            Assert.AreEqual(0, ProgramSession.Scalar("SELECT COUNT(*) FROM tblCustomers WHERE bitInactive = 0 AND strCustName NOT IN (SELECT strCustName FROM tblInvoiceDoc WHERE strCustName IS NOT NULL AND dteJournalDate >= '" & dteCut.ToString("yyyy-MM-dd") & "')"))
            Assert.AreEqual(0, lstArchived.Where(Function(strCust) CInt(ProgramSession.Scalar("SELECT COUNT(*) FROM tblInvoiceDoc WHERE strCustName = '" & strCust.Replace("'", "''") & "' AND dteJournalDate >= '" & dteCut.AddDays(1).ToString("yyyy-MM-dd") & "'")) > 0).Count())
            CollectionAssert.IsEmpty(ProgramSession.Errors)
        Finally
            Exec("DELETE FROM tblInvoiceDoc WHERE strInvDocID = 'IN-ARCHIVE'")
            ' The other tests want the customers: the archived ones are made active again.
            For Each strCust As String In lstArchived
                Exec("UPDATE tblCustomers SET bitInactive = 0 WHERE strCustName = '" & strCust.Replace("'", "''") & "'")
            Next
        End Try
    End Sub

    Private Shared Function ActiveCustomers() As List(Of String)
        Dim lstNames As New List(Of String)
        Using cn As New SqlConnection(mSysVariables.PL_CurrentConnectionString)
            cn.Open()
            Using rdr As SqlDataReader = New SqlCommand("SELECT strCustName FROM tblCustomers WHERE bitInactive = 0", cn).ExecuteReader()
                Do While rdr.Read() : lstNames.Add(rdr.GetString(0)) : Loop
            End Using
        End Using
        Return lstNames
    End Function

    ''' <summary>Closing a period stores the day after the picked close date, and the earliest date.</summary>
    <Test>
    Public Sub PeriodCloseStoresTheNewDates()
        Exclusive()
        Dim dteClose As Date = Nothing
        ProgramSession.Answers("frmPeriodClose") = Sub(frm)
                                                       dteClose = CType(frm, frmPeriodClose).dtpNewClose.Value.Date
                                                       CType(frm, frmPeriodClose).OK_Button.PerformClick()
                                                   End Sub
        Try
            ActivateControlItem("PeriodClose")
        Finally
            ProgramSession.Answers.Remove("frmPeriodClose")
        End Try
        CollectionAssert.IsEmpty(ProgramSession.Errors)
        Assert.AreEqual(dteClose.AddDays(1), CDate(ProgramSession.Scalar("SELECT dtePeriodClose FROM tblCompany")).Date)
    End Sub

    ''' <summary>
    ''' Year end, refused while history is open; with it closed the fiscal year moves on,
    ''' the year's profit goes to retained earnings with the books still in balance, last year's
    ''' accounts are kept and the customers' year-to-date sales start at zero.
    ''' </summary>
    <Test>
    Public Sub YearEndMovesTheFiscalYear()
        Exclusive()
        SetHistory(True)
        ActivateControlItem("Perform Year End")
        Assert.AreEqual(1, ProgramSession.Errors.Count)
        ProgramSession.Errors.Clear()
        SetHistory(False)
        ' The year's sale of 2,053.50 and expense of 652.00, entered as a journal entry from the Ledger panel.
        ProgramSession.MainWindow.tvwCo.SelectedNode = ProgramSession.MainWindow.tvwCo.Nodes.Find("nodGLItems", True)(0)
        ProgramSession.Pump()
        Dim lvwLedger As ListView = ProgramSession.MainWindow.pnlMain.Controls.OfType(Of frmMain_Ledger)().Last().lvwMenu
        lvwLedger.Items.Cast(Of ListViewItem).First(Function(li) CStr(li.Tag) = "JournalEntry").Selected = True
        GetType(ListView).GetMethod("OnItemActivate", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lvwLedger, {EventArgs.Empty})
        ProgramSession.Pump()
        Dim frmJE As frmJournalEntry = Application.OpenForms.OfType(Of frmJournalEntry)().Last()
        For Each astrCell As String() In {({"1", "1", "12000000"}), ({"1", "3", "1401.50"}), ({"2", "1", "51000000"}), ({"2", "3", "652"}), ({"3", "1", "40000000"}), ({"3", "4", "2053.50"})}
            Assert.IsTrue(frmJE.flxEntries.StartEditing(CInt(astrCell(0)), CInt(astrCell(1)), astrCell(2)))
            frmJE.flxEntries.FinishEditing()
        Next
        frmJE.btnRecord.PerformClick()
        Assert.IsFalse(frmJE.btnRecord.Enabled)
        frmJE.Close()
        CollectionAssert.IsEmpty(ProgramSession.Errors)
        Dim decRetained As Decimal = CDec(ProgramSession.Scalar("SELECT decBalance FROM tblAccounts WHERE bitLinkREarnings = 1"))
        Dim decProfit As Decimal = CDec(ProgramSession.Scalar("SELECT SUM(CASE intAccType WHEN 4 THEN decBalance ELSE -decBalance END) FROM tblAccounts WHERE intAccType >= 4"))
        Dim dteStart As Date = CDate(ProgramSession.Scalar("SELECT dteYearStarts FROM tblCompany"))
        ProgramSession.Answers("frmYearEnd") = Sub(frm) CType(frm, frmYearEnd).OK_Button.PerformClick()
        Try
            ActivateControlItem("Perform Year End")
        Finally
            ProgramSession.Answers.Remove("frmYearEnd")
        End Try
        CollectionAssert.IsEmpty(ProgramSession.Errors)
        Assert.AreEqual(decRetained + decProfit, CDec(ProgramSession.Scalar("SELECT decBalance FROM tblAccounts WHERE bitLinkREarnings = 1")))
        ' The integrity check finds the books in balance.
        Dim astrTotals() As String = Nothing
        CheckDataIntegrity(Sub(frmCheck) astrTotals = {frmCheck.lblTotalDebits.Text, frmCheck.lblTotalCredits.Text})
        Assert.AreEqual(astrTotals(0), astrTotals(1))
        Assert.AreEqual(dteStart.AddYears(1), CDate(ProgramSession.Scalar("SELECT dteYearStarts FROM tblCompany")).Date)
        Assert.AreEqual(dteStart.AddYears(1), mSysVariables.dteCurrentYearBegan.Date)
        Assert.AreEqual(ProgramSession.Scalar("SELECT COUNT(*) FROM tblAccounts"), ProgramSession.Scalar("SELECT COUNT(*) FROM tblAccountsLY"))
        Assert.AreEqual(0, ProgramSession.Scalar("SELECT COUNT(*) FROM tblCustomers WHERE decYTDPurch <> 0"))
    End Sub

    ''' <summary>
    ''' Finishing history clears the company's history flag and the session's. It runs
    ''' first: the history the other tests enter leaves the sub-ledgers apart from the ledger,
    ''' and then the window rightly keeps its Close button off.
    ''' </summary>
    <Test, Order(1)>
    Public Sub FinishHistoryClosesIt()
        Exclusive()
        SetHistory(True)
        ProgramSession.Answers("frmHistoryClose") = Sub(frm)
                                                        Dim frmHC As frmHistoryClose = CType(frm, frmHistoryClose)
                                                        If frmHC.cmdCloseHistory.Enabled Then frmHC.cmdCloseHistory.PerformClick() Else frmHC.cmdCancel.PerformClick()
                                                    End Sub
        Try
            ActivateControlItem("Finish Entering History")
        Finally
            ProgramSession.Answers.Remove("frmHistoryClose")
        End Try
        CollectionAssert.IsEmpty(ProgramSession.Errors)
        Assert.IsFalse(CBool(ProgramSession.Scalar("SELECT blnHistoryOn FROM tblHistoryOn")))
        Assert.IsFalse(mSystemVariables.PL_HistoryOn)
    End Sub

#End Region

End Class
