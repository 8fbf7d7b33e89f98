' Edits the single company record in tblCompany (address, fiscal-year dates, period close, logo
' and cloud fields), the per-document logo display flags in tblCompanyDisplayLogo and the list of
' delivery locations in tblCompanyLoc. On load it checks the latest journal date and whether
' last-year accounts exist, fills the controls, then sets date picker bounds. The two ValueChanged
' handlers keep the year-end and earliest-transaction pickers inside ranges tied to the year
' start. OK validates the dates and name, then deletes and reinserts the company row and updates
' the logo flags in one transaction before copying the dates into mSysVariables. Each operation
' opens the shared connection cn itself and closes it in its Finally, and the three private fields
' carry what Load learned into the checks and saves done by OK and the date handlers.
Option Strict On

Imports NorreLio.Obberen.Common.Settings
Imports NorreLio.Controls

Public Class frmCompanySetup

    ''' <summary>
    ''' Chooses between two save paths: when True, last-year dates come from mSysVariables; when
    ''' False, they are derived from the chosen year start, and the period close date is reset to
    ''' that start.
    ''' </summary>
    Private blnIsInDatabase As Boolean 'true when the company has been set up in db.
    ''' <summary>
    ''' True only when tblAccountsLY has at least one GL number; it decides whether the earliest
    ''' transaction date may reach back to last year's start or only to the current year start. Any
    ''' failure while checking leaves it False.
    ''' </summary>
    Private blnLastYearExists As Boolean
    Private dtePeriodClose As Date

    ''' <summary>
    ''' Closes with a Cancel result without writing anything, except that a logo already removed
    ''' through imageLogo stays removed.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' RefreshForm opens and closes cn itself, so the location list is filled before the journal
    ''' and last-year checks reopen the connection.
    ''' </summary>
    Private Sub frmCoSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshForm()

        ' Lower bound for the year-end picker when a company row already exists.
        Dim dteJournalStart As Date
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Try
                ' MAX returns NULL on an empty tblJournal, and CDate cannot convert the resulting
                ' DBNull, so that case falls back to mSysVariables.dteCurrentYearBegan, and if
                ' that also fails, to 1 January 2000.
                dteJournalStart = CDate(New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", cn).ExecuteScalar)
            Catch
                Try
                    dteJournalStart = mSysVariables.dteCurrentYearBegan
                Catch
                    dteJournalStart = New Date(2000, 1, 1)
                End Try
            End Try

            ' COUNT returns 0 rather than NULL when there are no rows, so zero accounts gives
            ' False and any positive count gives True.
            If CLng(New SqlClient.SqlCommand( _
                   "SELECT ISNULL(COUNT(intGLNumber),0) FROM tblAccountsLY", cn).ExecuteScalar) = 0 Then
                blnLastYearExists = False
            Else
                blnLastYearExists = True
            End If

        Catch
            ' An open or query failure is treated the same as having no last-year accounts.
            blnLastYearExists = False
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' List item indexes 0 to 9 map to the ten PL_Logo flags in this order; cmdOk_Click writes
        ' them back by the same indexes, so reordering the list items must be matched in both
        ' places.
        lvwDisplayLogo.Items(0).Checked = mSysVariables.PL_LogoAPOrders
        lvwDisplayLogo.Items(1).Checked = mSysVariables.PL_LogoAPQuotes
        lvwDisplayLogo.Items(2).Checked = mSysVariables.PL_LogoAPPayments
        lvwDisplayLogo.Items(3).Checked = mSysVariables.PL_LogoARInvoices
        lvwDisplayLogo.Items(4).Checked = mSysVariables.PL_LogoAROrders
        lvwDisplayLogo.Items(5).Checked = mSysVariables.PL_LogoARQuotes
        lvwDisplayLogo.Items(6).Checked = mSysVariables.PL_LogoARReceipts
        lvwDisplayLogo.Items(7).Checked = mSysVariables.PL_LogoARCollectionLetters
        lvwDisplayLogo.Items(8).Checked = mSysVariables.PL_LogoARCustomerStatements
        lvwDisplayLogo.Items(9).Checked = mSysVariables.PL_LogoARSalesStatements

        ' The row is read by column position, not by name. Indexes 0-12 are the text fields and
        ' 15-18 are the dates, matching the parameter order of the INSERT in cmdOk_Click. Columns
        ' 13 and 14, which the INSERT fills with last year's start and end, are not read here.
        Dim COs As New SqlClient.SqlCommand("SELECT * FROM tblCompany", cn)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            'populate if data is available in tblCompany, else put default values
            Using dr As SqlClient.SqlDataReader = COs.ExecuteReader
                ' Only the first row is used; the delete-then-insert in cmdOk_Click keeps the
                ' table to one row.
                If dr.HasRows Then
                    'reset flag
                    blnIsInDatabase = True
                    dr.Read()
                    'fill composition from recordset.
                    txtName.Text = CStr(dr.Item(0))
                    txtStreet1.Text = CStr(dr.Item(1))
                    txtStreet2.Text = CStr(dr.Item(2))
                    txtCity.Text = CStr(dr.Item(3))
                    txtProvince.Text = CStr(dr.Item(4))
                    txtPostal.Text = CStr(dr.Item(5))
                    txtCountry.Text = CStr(dr.Item(6))
                    txtPhone1.Text = CStr(dr.Item(7))
                    txtPhone2.Text = CStr(dr.Item(8))
                    txtFax.Text = CStr(dr.Item(9))
                    txtEmail.Text = CStr(dr.Item(10))
                    txtCK.Text = CStr(dr.Item(11))
                    txtVAT.Text = CStr(dr.Item(12))
                    ' Setting the start raises dtpCurYearBegan_ValueChanged, which overwrites the
                    ' year end with start plus one year minus one day. The stored year end must
                    ' therefore be assigned after this line.
                    dtpCurYearBegan.Value = CDate(dr.Item(15))
                    ' Once a company exists, the year start shown cannot be changed from this
                    ' form.
                    dtpCurYearBegan.Enabled = False
                    dtpCurYearEnds.Value = CDate(dr.Item(16))
                    dtpEarliestDate.Value = CDate(dr.Item(17))
                    dtePeriodClose = CDate(dr.Item(18))

                    ' Bounds are applied after the values. An exception at any step skips the
                    ' remaining bound settings without a message.
                    Try
                        dtpCurYearEnds.MinDate = dteJournalStart
                        ' Example: year start 1 Mar 2023 allows a year end up to 1 Mar 2025.
                        dtpCurYearEnds.MaxDate = DateAdd(DateInterval.Year, 2, dtpCurYearBegan.Value)
                        ' Same lower-bound rule as dtpCurYearBegan_ValueChanged and the check in
                        ' cmdOk_Click: last year's start if last-year accounts exist, otherwise
                        ' the current year start.
                        If blnLastYearExists = False Then
                            dtpEarliestDate.MinDate = dtpCurYearBegan.Value
                        Else
                            dtpEarliestDate.MinDate = mSysVariables.dteLYStarted
                        End If
                        ' The period close date lifts both the value and the minimum. For example,
                        ' stored earliest 1 Jan with period close 31 Jan moves both to 31 Jan, so
                        ' closed periods cannot be chosen.
                        If dtpEarliestDate.Value < dtePeriodClose Then
                            dtpEarliestDate.Value = dtePeriodClose
                        End If
                        If dtpEarliestDate.MinDate < dtePeriodClose Then
                            dtpEarliestDate.MinDate = dtePeriodClose
                        End If
                        dtpEarliestDate.MaxDate = dtpCurYearEnds.Value
                    Catch
                    End Try
                Else
                    'set flag
                    blnIsInDatabase = False
                    ' With no company row, the default year start is 1 March. Today 15 Feb 2024
                    ' gives a negative day difference and so 1 Mar 2023; today 10 Mar 2024 gives 1
                    ' Mar 2024. The start's ValueChanged then derives the year end, e.g. 1 Mar
                    ' 2023 leads to 29 Feb 2024.
                    Try
                        Dim intCurYear As Integer = DatePart(DateInterval.Year, Date.Today)
                        Dim dteMarch1 As New Date(intCurYear, 3, 1)
                        If DateDiff(DateInterval.Day, dteMarch1, Date.Today) < 0 Then
                            intCurYear -= 1
                        End If
                        dtpCurYearBegan.Value = New Date(intCurYear, 3, 1)
                        dtpEarliestDate.Value = New Date(intCurYear, 3, 1)
                    Catch
                    End Try
                End If
                dr.Close()
            End Using

            ' The query shapes tblCompany into the ID, image and default columns whose names are
            ' passed to LoadImages, with a fixed ID of 1 and a default of 0. The control is loaded
            ' only when the first row actually holds a logo.
            Dim cmdImage As New SqlClient.SqlCommand("SELECT 1 as 'ID', [imgLogo] as 'Logo', 0 as 'Default' FROM tblCompany", cn)
            Dim dtImage As New DataTable("Images")
            Dim daImage As New SqlClient.SqlDataAdapter(cmdImage)
            daImage.Fill(dtImage)
            If dtImage.Rows.Count > 0 AndAlso Not IsDBNull(dtImage.Rows(0)("Logo")) Then
                imageLogo.LoadImages(dtImage, "ID", "Logo", "Default")
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Each check shows an error and returns before anything is written. Checks run in this order:
    ''' date order, last-year end, earliest lower bound, earliest upper bound, company name.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        ' Start must be strictly earlier than end; equal dates are rejected.
        If dtpCurYearBegan.Value >= dtpCurYearEnds.Value Then
            Dim excUserInvalid As New InvalidUserOperationException( _
                                  "Current year start date can't be later than or on Current Year end.")
            mSystemVariables.ErrorDialog.Show(excUserInvalid, Me)
            Return
        End If

        ' Applied only to an existing company, because a new company's last-year dates are derived
        ' from the start and always end the day before it.
        If blnIsInDatabase Then
            If mSysVariables.dteLYEnded >= dtpCurYearBegan.Value Then
                Dim excUserInvalid As New InvalidUserOperationException( _
                                      "Last Year Ended date cannot be later than or on Current Year start.")
                mSystemVariables.ErrorDialog.Show(excUserInvalid, Me)
                Return
            End If
        End If

        ' Mirrors the picker MinDate rule, so the check still holds if the picker bounds were
        ' skipped by a swallowed exception.
        If Not blnLastYearExists Then
            If dtpEarliestDate.Value < dtpCurYearBegan.Value Then
                Dim excUserInvalid As New InvalidUserOperationException( _
                        "Earliest Transaction date can't be before Current Year Start (no previous year is present).")
                mSystemVariables.ErrorDialog.Show(excUserInvalid, Me)
                Return
            End If
        Else
            If dtpEarliestDate.Value < mSysVariables.dteLYStarted Then
                Dim excUserInvalid As New InvalidUserOperationException( _
                        "Earliest Transaction date can't be before Last Year Began.")
                mSystemVariables.ErrorDialog.Show(excUserInvalid, Me)
                Return
            End If
        End If

        If dtpEarliestDate.Value > dtpCurYearEnds.Value Then
            Dim excUseInvalid As New InvalidUserOperationException( _
                    "Earliest Transaction date can't be after Current Year End.")
            mSystemVariables.ErrorDialog.Show(excUseInvalid, Me)
            Return
        End If

        ' Only an empty name is refused; a name made only of spaces passes.
        If Len(txtName.Text) = 0 Then
            Dim excUserInvalid As New InvalidUserOperationException( _
                                  "Please enter a company name.")
            mSystemVariables.ErrorDialog.Show(excUserInvalid, Me)
            Return
        End If

        ' A new company starts with its period closed at the year start.
        If Not blnIsInDatabase Then
            dtePeriodClose = dtpCurYearBegan.Value
        End If

        ' The flags go into mSysVariables before the database work, because the UPDATE commands
        ' below read their values from there.
        mSysVariables.PL_LogoAPOrders = lvwDisplayLogo.Items(0).Checked
        mSysVariables.PL_LogoAPQuotes = lvwDisplayLogo.Items(1).Checked
        mSysVariables.PL_LogoAPPayments = lvwDisplayLogo.Items(2).Checked
        mSysVariables.PL_LogoARInvoices = lvwDisplayLogo.Items(3).Checked
        mSysVariables.PL_LogoAROrders = lvwDisplayLogo.Items(4).Checked
        mSysVariables.PL_LogoARQuotes = lvwDisplayLogo.Items(5).Checked
        mSysVariables.PL_LogoARReceipts = lvwDisplayLogo.Items(6).Checked
        mSysVariables.PL_LogoARCollectionLetters = lvwDisplayLogo.Items(7).Checked
        mSysVariables.PL_LogoARCustomerStatements = lvwDisplayLogo.Items(8).Checked
        mSysVariables.PL_LogoARSalesStatements = lvwDisplayLogo.Items(9).Checked
        Dim currTransaction As SqlClient.SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The delete, the insert and the ten flag updates share this transaction; it commits
            ' only after all of them succeed, and the Catch rolls it back.
            currTransaction = cn.BeginTransaction
            ' Deleting every row before the insert keeps tblCompany to a single row.
            Dim COs1 As New SqlClient.SqlCommand( _
                            "DELETE FROM tblCompany", _
                            cn, currTransaction)
            ' VALUES has no column list, so the 23 parameters must stay in the table's column
            ' order, the same order Load relies on when reading by position.
            Dim COi As New SqlClient.SqlCommand( _
                            "INSERT INTO tblCompany VALUES " & _
                            "(@SQName,@SQStreet1,@SQStreet2,@SQCity," & _
                            "@SQProvince,@SQPostal,@SQCountry,@SQPhone1,@SQPhone2,@SQFax," & _
                            "@SQEmail,@SQCK,@SQVAT,@SQLYStart,@SQLYEnd,@SQCurYearSt," & _
                             "@SQCurYearEnd,@SQEarliest,@SQPeriod,@SQLogo,@SQCoSerial,@SQCloudUsername,@SQCloudPassword)", _
                            cn, currTransaction)
            Dim ps As SqlClient.SqlParameterCollection = COi.Parameters
            ' AddWithValue returns the new parameter, so its SqlDbType is set on the same line.
            ps.AddWithValue("@SQName", txtName.Text).SqlDbType = SqlDbType.NVarChar
            ps.AddWithValue("@SQStreet1", txtStreet1.Text).SqlDbType = SqlDbType.NVarChar
            ps.AddWithValue("@SQStreet2", txtStreet2.Text).SqlDbType = SqlDbType.NVarChar
            ps.AddWithValue("@SQCity", txtCity.Text).SqlDbType = SqlDbType.NVarChar
            ps.AddWithValue("@SQProvince", txtProvince.Text).SqlDbType = SqlDbType.NVarChar
            ps.AddWithValue("@SQPostal", txtPostal.Text).SqlDbType = SqlDbType.NVarChar
            ps.AddWithValue("@SQCountry", txtCountry.Text).SqlDbType = SqlDbType.NVarChar
            ps.AddWithValue("@SQPhone1", txtPhone1.Text).SqlDbType = SqlDbType.NVarChar
            ps.AddWithValue("@SQPhone2", txtPhone2.Text).SqlDbType = SqlDbType.NVarChar
            ps.AddWithValue("@SQFax", txtFax.Text).SqlDbType = SqlDbType.NVarChar
            ps.AddWithValue("@SQEmail", txtEmail.Text).SqlDbType = SqlDbType.NVarChar
            ps.AddWithValue("@SQCK", txtCK.Text).SqlDbType = SqlDbType.NVarChar
            ps.AddWithValue("@SQVAT", txtVAT.Text).SqlDbType = SqlDbType.NVarChar
            ' When the dates group is disabled, the picker values are ignored and all five dates
            ' are saved from mSysVariables unchanged.
            If Not gbxDates.Enabled Then
                ps.AddWithValue("@SQLYStart", mSysVariables.dteLYStarted).SqlDbType = SqlDbType.SmallDateTime
                ps.AddWithValue("@SQLYEnd", mSysVariables.dteLYEnded).SqlDbType = SqlDbType.SmallDateTime
                ps.AddWithValue("@SQCurYearSt", mSysVariables.dteCurrentYearBegan).SqlDbType = SqlDbType.SmallDateTime
                ps.AddWithValue("@SQCurYearEnd", mSysVariables.dteCurrentYearEnds).SqlDbType = SqlDbType.SmallDateTime
                ps.AddWithValue("@SQEarliest", mSysVariables.dteEarliestAllowed).SqlDbType = SqlDbType.SmallDateTime
            Else
                ' New company: last year is derived from the start. Start 1 Mar 2023 gives
                ' last-year start 1 Mar 2022 and last-year end 28 Feb 2023.
                If Not blnIsInDatabase Then
                    ps.AddWithValue("@SQLYStart", DateAdd(DateInterval.Year, -1, dtpCurYearBegan.Value)).SqlDbType = SqlDbType.SmallDateTime
                    ps.AddWithValue("@SQLYEnd", DateAdd(DateInterval.Day, -1, dtpCurYearBegan.Value)).SqlDbType = SqlDbType.SmallDateTime
                Else
                    ps.AddWithValue("@SQLYStart", mSysVariables.dteLYStarted).SqlDbType = SqlDbType.SmallDateTime
                    ps.AddWithValue("@SQLYEnd", mSysVariables.dteLYEnded).SqlDbType = SqlDbType.SmallDateTime
                End If
                ps.AddWithValue("@SQCurYearSt", dtpCurYearBegan.Value).SqlDbType = SqlDbType.SmallDateTime
                ps.AddWithValue("@SQCurYearEnd", dtpCurYearEnds.Value).SqlDbType = SqlDbType.SmallDateTime
                ps.AddWithValue("@SQEarliest", dtpEarliestDate.Value).SqlDbType = SqlDbType.SmallDateTime
            End If
            ps.AddWithValue("@SQPeriod", dtePeriodClose).SqlDbType = SqlDbType.SmallDateTime
            ' The logo is saved as null when the control has no image collection or no entry under
            ' key 0; otherwise the bytes of that entry are stored.
            Dim cur_img As ImageDetail = Nothing
            If imageLogo.Images Is Nothing Then
                ps.AddWithValue("@SQLogo", System.DBNull.Value).SqlDbType = SqlDbType.Image
            ElseIf imageLogo.Images.TryGetValue(0, cur_img) Then
                ps.AddWithValue("@SQLogo", cur_img.Data).SqlDbType = SqlDbType.Image
            Else
                ps.AddWithValue("@SQLogo", System.DBNull.Value).SqlDbType = SqlDbType.Image
            End If

            Dim currServer As New NorreLio.Obberen.Common.Settings.clServerSet(clServerSet.ObberenApplication.Business)
            Dim currProd As New NorreLio.Obberen.Common.Settings.clProdSet(clProdSet.ObberenApplication.Business)
            Dim currEnc As New clEncryption()

            ' With no cloud user name on the active server, all three cloud fields are saved as
            ' empty strings. Otherwise the install key, user name and password are each stored
            ' encrypted through clEncryption.uEncryptString.
            If currServer.ActiveServer.CloudUsername.Length = 0 Then
                ps.AddWithValue("@SQCoSerial", "")
                ps.AddWithValue("@SQCloudUserName", "")
                ps.AddWithValue("@SQCloudPassword", "")
            Else
                ps.AddWithValue("@SQCoSerial", currEnc.uEncryptString(CStr(currProd.GetInstallKey()), "ENCRYPTION_KEY_PLACEHOLDER"))
                ps.AddWithValue("@SQCloudUserName", currEnc.uEncryptString(currServer.ActiveServer.CloudUsername, "ENCRYPTION_KEY_PLACEHOLDER"))
                ps.AddWithValue("@SQCloudPassword", currEnc.uEncryptString(currServer.ActiveServer.CloudPassword, "ENCRYPTION_KEY_PLACEHOLDER"))
            End If

            ' Delete runs before insert inside the transaction, so a failed insert is rolled back
            ' together with the delete.
            COs1.ExecuteNonQuery()
            COi.ExecuteNonQuery()

            'Update Display logo settings.
            Dim displayLogoCmdAPO As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE tblCompanyDisplayLogo SET blnDisplayLogo = @SQDisplay WHERE strKey = 'PL_LogoAPOrders'", cn, currTransaction)
            displayLogoCmdAPO.Parameters.AddWithValue("@SQDisplay", mSysVariables.PL_LogoAPOrders)
            displayLogoCmdAPO.ExecuteNonQuery()

            Dim displayLogoCmdAPQ As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE tblCompanyDisplayLogo SET blnDisplayLogo = @SQDisplay WHERE strKey = 'PL_LogoAPQuotes'", cn, currTransaction)
            displayLogoCmdAPQ.Parameters.AddWithValue("@SQDisplay", mSysVariables.PL_LogoAPQuotes)
            displayLogoCmdAPQ.ExecuteNonQuery()

            Dim displayLogoCmdAPP As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE tblCompanyDisplayLogo SET blnDisplayLogo = @SQDisplay WHERE strKey = 'PL_LogoAPPayments'", cn, currTransaction)
            displayLogoCmdAPP.Parameters.AddWithValue("@SQDisplay", mSysVariables.PL_LogoAPPayments)
            displayLogoCmdAPP.ExecuteNonQuery()

            Dim displayLogoCmdARI As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE tblCompanyDisplayLogo SET blnDisplayLogo = @SQDisplay WHERE strKey = 'PL_LogoARInvoices'", cn, currTransaction)
            displayLogoCmdARI.Parameters.AddWithValue("@SQDisplay", mSysVariables.PL_LogoARInvoices)
            displayLogoCmdARI.ExecuteNonQuery()

            Dim displayLogoCmdARO As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE tblCompanyDisplayLogo SET blnDisplayLogo = @SQDisplay WHERE strKey = 'PL_LogoAROrders'", cn, currTransaction)
            displayLogoCmdARO.Parameters.AddWithValue("@SQDisplay", mSysVariables.PL_LogoAROrders)
            displayLogoCmdARO.ExecuteNonQuery()

            Dim displayLogoCmdARQ As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE tblCompanyDisplayLogo SET blnDisplayLogo = @SQDisplay WHERE strKey = 'PL_LogoARQuotes'", cn, currTransaction)
            displayLogoCmdARQ.Parameters.AddWithValue("@SQDisplay", mSysVariables.PL_LogoARQuotes)
            displayLogoCmdARQ.ExecuteNonQuery()

            Dim displayLogoCmdARR As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE tblCompanyDisplayLogo SET blnDisplayLogo = @SQDisplay WHERE strKey = 'PL_LogoARReceipts'", cn, currTransaction)
            displayLogoCmdARR.Parameters.AddWithValue("@SQDisplay", mSysVariables.PL_LogoARReceipts)
            displayLogoCmdARR.ExecuteNonQuery()

            Dim displayLogoCmdARCL As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE tblCompanyDisplayLogo SET blnDisplayLogo = @SQDisplay WHERE strKey = 'PL_LogoARCollectionLetters'", cn, currTransaction)
            displayLogoCmdARCL.Parameters.AddWithValue("@SQDisplay", mSysVariables.PL_LogoARCollectionLetters)
            displayLogoCmdARCL.ExecuteNonQuery()

            Dim displayLogoCmdARCS As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE tblCompanyDisplayLogo SET blnDisplayLogo = @SQDisplay WHERE strKey = 'PL_LogoARCustomerStatements'", cn, currTransaction)
            displayLogoCmdARCS.Parameters.AddWithValue("@SQDisplay", mSysVariables.PL_LogoARCustomerStatements)
            displayLogoCmdARCS.ExecuteNonQuery()

            Dim displayLogoCmdARSS As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE tblCompanyDisplayLogo SET blnDisplayLogo = @SQDisplay WHERE strKey = 'PL_LogoARSalesStatements'", cn, currTransaction)
            displayLogoCmdARSS.Parameters.AddWithValue("@SQDisplay", mSysVariables.PL_LogoARSalesStatements)
            displayLogoCmdARSS.ExecuteNonQuery()

            ' In-memory dates are changed only after the commit, so a failed save leaves them as
            ' they were.
            currTransaction.Commit()

            ' The in-memory dates are updated only when the picker values were the ones saved,
            ' matching the branch at the parameter step.
            If gbxDates.Enabled Then
                mSysVariables.dteEarliestAllowed = dtpEarliestDate.Value
                mSysVariables.dteCurrentYearEnds = dtpCurYearEnds.Value 'current year's last day should be set equal to maxdate (for roll overs)
                mSysVariables.dteMaximumAllowed = dtpCurYearEnds.Value
                ' Session date is clamped into the new range: first down to the year end, then up
                ' to the earliest allowed date set just above. For example, session 15 Mar 2025
                ' with year end 29 Feb 2024 becomes 29 Feb 2024.
                If mSysVariables.dteSessionDate > dtpCurYearEnds.Value Then mSysVariables.dteSessionDate = dtpCurYearEnds.Value
                If mSysVariables.dteSessionDate < mSysVariables.dteEarliestAllowed Then mSysVariables.dteSessionDate = mSysVariables.dteEarliestAllowed
                mSysVariables.dteCurrentYearBegan = dtpCurYearBegan.Value
                ' Uses the same derivation as the saved last-year parameters, so memory and
                ' database agree for a new company.
                If Not blnIsInDatabase Then
                    mSysVariables.dteLYStarted = DateAdd(DateInterval.Year, -1, dtpCurYearBegan.Value)
                    mSysVariables.dteLYEnded = DateAdd(DateInterval.Day, -1, dtpCurYearBegan.Value)
                End If
            End If
            mSysVariables.PL_CurrentCompanyName = txtName.Text

            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            Try
                ' A failing rollback is ignored so the original exception is the one shown, and
                ' the form stays open for correction.
                If Not currTransaction Is Nothing Then currTransaction.Rollback()
            Catch
            End Try
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes the year end and the earliest-date range from the new start. Bounds are first
    ''' widened to 1980-2095 so the new values cannot fall outside the old MinDate or MaxDate.
    ''' </summary>
    Private Sub dtpCurYearBegan_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpCurYearBegan.ValueChanged
        Try
            dtpCurYearEnds.MinDate = New Date(1980, 1, 1)
            dtpCurYearEnds.MaxDate = New Date(2095, 1, 1)
            ' Year end becomes start plus one year minus one day. For example, start 1 Jul 2024
            ' gives 30 Jun 2025, with the picker limited to 1 Jul 2024 through 1 Jul 2026.
            ' Assigning the year end also raises dtpCurYearEnds_ValueChanged.
            dtpCurYearEnds.Value = DateAdd(DateInterval.Year, 1, dtpCurYearBegan.Value)
            dtpCurYearEnds.Value = DateAdd(DateInterval.Day, -1, dtpCurYearEnds.Value)
            dtpCurYearEnds.MinDate = dtpCurYearBegan.Value
            dtpCurYearEnds.MaxDate = DateAdd(DateInterval.Year, 2, dtpCurYearBegan.Value)

            'adjust dates according to value.
            dtpEarliestDate.MinDate = New Date(1980, 1, 1)
            dtpEarliestDate.MaxDate = New Date(2095, 1, 1)
            ' The earliest value is raised before MinDate is narrowed, using the same last-year
            ' rule as Load and cmdOk_Click. The try block skips the rest silently if any
            ' assignment throws.
            If Not blnLastYearExists Then
                If dtpEarliestDate.Value < dtpCurYearBegan.Value Then

                    dtpEarliestDate.Value = dtpCurYearBegan.Value
                End If
                dtpEarliestDate.MinDate = dtpCurYearBegan.Value
            Else
                If dtpEarliestDate.Value < mSysVariables.dteLYStarted Then
                    dtpEarliestDate.Value = mSysVariables.dteLYStarted
                End If
                dtpEarliestDate.MinDate = mSysVariables.dteLYStarted
            End If
            dtpEarliestDate.MaxDate = dtpCurYearEnds.Value
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the earliest date no later than the new year end, after widening the bounds so the
    ''' clamp itself cannot hit an old limit.
    ''' </summary>
    Private Sub dtpCurYearEnds_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpCurYearEnds.ValueChanged
        Try
            dtpEarliestDate.MinDate = New Date(1980, 1, 1)
            dtpEarliestDate.MaxDate = New Date(2095, 1, 1)
            If dtpEarliestDate.Value > dtpCurYearEnds.Value Then
                dtpEarliestDate.Value = dtpCurYearEnds.Value
            End If
            If Not blnLastYearExists Then
                dtpEarliestDate.MinDate = dtpCurYearBegan.Value
            Else
                dtpEarliestDate.MinDate = mSysVariables.dteLYStarted
            End If
            dtpEarliestDate.MaxDate = dtpCurYearEnds.Value
        Catch
        End Try
    End Sub

#Region "Delivery Locations Options"
    ''' <summary>
    ''' Reloads the location list from tblCompanyLoc ordered by name and restores the previous
    ''' selection by position. For example, if index 4 was selected and only 3 rows remain after a
    ''' delete, index 2 is selected.
    ''' </summary>
    Private Sub RefreshForm()
        Dim intIndexSelected As Integer = -1
        If lvwLocations.SelectedItems.Count > 0 Then
            intIndexSelected = lvwLocations.SelectedItems(0).Index
        End If
        lvwLocations.Items.Clear()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlClient.SqlCommand( _
                "SELECT strLocName, strProvince, strCity FROM tblCompanyLoc ORDER BY strLocName", _
                cn)
            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                While dr.Read
                    ' Columns are name, province and city, all shown with image 0. A null column
                    ' makes CStr throw, and the Catch then leaves the list empty.
                    Dim i As ListViewItem = lvwLocations.Items.Add(CStr(dr.Item(0)), 0)
                    i.SubItems.Add(CStr(dr.Item(1)))
                    i.SubItems.Add(CStr(dr.Item(2)))
                End While
                dr.Close()
            End Using
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            lvwLocations.Items.Clear()
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        Try
            If intIndexSelected = -1 Then Return
            If lvwLocations.Items.Count = 0 Then Return
            If intIndexSelected > (lvwLocations.Items.Count - 1) Then
                intIndexSelected = lvwLocations.Items.Count - 1
            End If
            lvwLocations.Items(intIndexSelected).Selected = True
            lvwLocations.EnsureVisible(lvwLocations.Items.Count - 1)
            lvwLocations.EnsureVisible(intIndexSelected)
        Catch
        End Try
    End Sub


    ''' <summary>
    ''' Keeps one popup instance and shows it again after a failed insert, so the entered text is
    ''' still there. The loop ends when the insert succeeds or the user cancels; the Finally closes
    ''' cn before each jump back.
    ''' </summary>
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim frmPopup As New frmCompanyLocation
retry:
        If frmPopup.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                ' The VALUES list is positional: TextBox1 to TextBox6 fill the six columns in
                ' table order, starting with the location name.
                Dim COi As New SqlClient.SqlCommand( _
                                "INSERT INTO tblCompanyLoc VALUES (@SQstrLocName,@SQstrStreet1,@SQstrStreet2,@SQstrCity,@SQstrProvince,@SQstrPostal)", _
                                cn)
                With frmPopup
                    COi.Parameters.AddWithValue("@SQstrLocName", .TextBox1.Text)
                    COi.Parameters.AddWithValue("@SQstrStreet1", .TextBox2.Text)
                    COi.Parameters.AddWithValue("@SQstrStreet2", .TextBox3.Text)
                    COi.Parameters.AddWithValue("@SQstrCity", .TextBox4.Text)
                    COi.Parameters.AddWithValue("@SQstrProvince", .TextBox5.Text)
                    COi.Parameters.AddWithValue("@SQstrPostal", .TextBox6.Text)
                End With
                COi.ExecuteNonQuery()
                Me.RefreshForm()
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me)
                GoTo retry
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Loads the selected location into the popup by name, then saves edits with the same retry
    ''' loop as cmdNew_Click.
    ''' </summary>
    Private Sub cmdModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If lvwLocations.SelectedItems.Count = 0 Then Return
        Dim frmPopup As New frmCompanyLocation
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim COs As New SqlClient.SqlCommand( _
                "SELECT * FROM tblCompanyLoc WHERE strLocName = @SQLocName", cn)
            COs.Parameters.AddWithValue("@SQLocName", lvwLocations.SelectedItems(0).Text)
            Using DR As SqlClient.SqlDataReader = COs.ExecuteReader
                ' The Read result is not checked. If no row matches the name, reading an item
                ' throws, the error is shown and the edit stops before the popup opens.
                DR.Read()
                With frmPopup
                    .TextBox1.Text = CStr(DR.Item(0))
                    .TextBox2.Text = CStr(DR.Item(1))
                    .TextBox3.Text = CStr(DR.Item(2))
                    .TextBox4.Text = CStr(DR.Item(3))
                    .TextBox5.Text = CStr(DR.Item(4))
                    .TextBox6.Text = CStr(DR.Item(5))
                End With
                DR.Close()
            End Using
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            Return
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
retry:
        If frmPopup.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim COi As New SqlClient.SqlCommand( _
                        "UPDATE tblCompanyLoc " & _
                        "SET strLocName = @SQstrLocName," & _
                        "strStreet1 = @SQstrStreet1," & _
                        "strStreet2 = @SQstrStreet2," & _
                        "strCity = @SQstrCity," & _
                        "strProvince = @SQstrProvince," & _
                        "strPostal = @SQstrPostal WHERE strLocName = @SQOLDLocName", cn)
                With frmPopup
                    COi.Parameters.AddWithValue("@SQstrLocName", .TextBox1.Text)
                    COi.Parameters.AddWithValue("@SQstrStreet1", .TextBox2.Text)
                    COi.Parameters.AddWithValue("@SQstrStreet2", .TextBox3.Text)
                    COi.Parameters.AddWithValue("@SQstrCity", .TextBox4.Text)
                    COi.Parameters.AddWithValue("@SQstrProvince", .TextBox5.Text)
                    COi.Parameters.AddWithValue("@SQstrPostal", .TextBox6.Text)
                End With
                ' The WHERE clause uses the old name, so a rename updates the existing row.
                ' Because the list is refreshed only after success, the selection still holds the
                ' old name on each retry.
                COi.Parameters.AddWithValue("@SQOLDLocName", lvwLocations.SelectedItems(0).Text)
                COi.ExecuteNonQuery()
                Me.RefreshForm()
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me)
                GoTo retry
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Activating an item takes the same path as the Edit button.
    ''' </summary>
    Private Sub lvwLocations_ItemActivate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwLocations.ItemActivate
        Me.btnEdit.PerformClick()
    End Sub

    ''' <summary>
    ''' Deletes by name without asking first; only the Delete-key path in lvwLocations_KeyDown shows
    ''' a confirmation.
    ''' </summary>
    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If lvwLocations.SelectedItems.Count = 0 Then Return
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlClient.SqlCommand( _
                "DELETE FROM tblCompanyLoc WHERE strLocName = @SQLocName", cn)
            cmd.Parameters.AddWithValue("@SQLocName", lvwLocations.SelectedItems(0).Text)
            cmd.ExecuteNonQuery()
            RefreshForm()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub lvwLocations_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwLocations.KeyDown
        ' The Delete key does nothing unless the Delete button is enabled and an item is selected;
        ' cancelling the prompt leaves the item in place.
        If e.KeyCode = Keys.Delete And btnDelete.Enabled = True Then
            If lvwLocations.SelectedItems.Count = 0 Then Return
            If MessageBox.Show("Are you sure you want to remove this item?", _
                                       Application.ProductName, _
                                       MessageBoxButtons.OKCancel, _
                                       MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then Return
            Me.btnDelete.PerformClick()
        End If
    End Sub

#End Region

#Region "Logo Options"
    ''' <summary>
    ''' A check is kept only when the logo control holds exactly one image; it then shows image
    ''' index 1. With no images or more than one, the check is undone, which raises this event again
    ''' with the item unchecked and sets image index 0.
    ''' </summary>
    Private Sub lvwDisplayLogo_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwDisplayLogo.ItemChecked
        If e.Item.Checked = True Then
            If Not IsNothing(Me.imageLogo.Images) Then
                If Me.imageLogo.Images.Count = 1 Then
                    e.Item.ImageIndex = 1
                Else
                    e.Item.Checked = False
                End If
            Else
                e.Item.Checked = False
            End If
        Else
            e.Item.ImageIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Clears every display flag first, since there is no logo left to show, and those unchecks run
    ''' through lvwDisplayLogo_ItemChecked.
    ''' </summary>
    Private Sub imageLogo_ImageRemoved(ByVal sender As Object, ByVal e As ObberenEventArgs) Handles imageLogo.ImageRemoved

        For intCount = 0 To lvwDisplayLogo.Items.Count - 1 Step 1
            lvwDisplayLogo.Items.Item(intCount).Checked = False
        Next

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Nulls the logo in tblCompany at once, outside the transaction used by OK, so the
            ' removal is kept even if the form is then cancelled.
            Dim cmdRemoveLogo As New SqlClient.SqlCommand("UPDATE tblCompany SET [imgLogo] = null", cn)
            Dim intCount As Integer = cmdRemoveLogo.ExecuteNonQuery()

            ' Reloads the control only when a company row exists; ISNULL replaces the now-null
            ' logo with an empty value in the data passed to LoadImages.
            If intCount > 0 Then
                Dim cmdImage As New SqlClient.SqlCommand("SELECT 1 as 'ID', ISNULL([imgLogo], '') as 'Logo', 0 as 'Default' FROM tblCompany", cn)
                Dim dtImage As New DataTable("Images")
                Dim daImage As New SqlClient.SqlDataAdapter(cmdImage)
                daImage.Fill(dtImage)
                imageLogo.LoadImages(dtImage, "ID", "Logo", "Default")
            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
#End Region
End Class
