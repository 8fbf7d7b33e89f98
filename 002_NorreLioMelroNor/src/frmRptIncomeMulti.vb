' Shows a month-by-month income statement in a Crystal Reports viewer, built from journal totals
' for the current year, the previous year or a chosen history year. The setup dialog supplies the
' year choice and an as-at date. RefreshForm runs two grouped queries on the shared connection cn,
' fills a typed dataset and hands it to a new report instance. Form load and the redo button both
' lead into RefreshForm, which reopens the dialog when no options exist yet or when a run fails.
' The export and email menu items pass whatever report the viewer currently holds to shared export
' helpers.
Imports System.Data.SqlClient
Imports NorreLio.Obberen
Imports NorreLio.Obberen.Common
Imports NorreLio.Obberen.Common.Settings

Public Class frmRptIncomeMulti

    ''' <summary>
    ''' Setup dialog kept after the first accepted run, so its selections reappear on redo. It stays
    ''' Nothing until the user first clicks OK, and RefreshForm treats Nothing as "ask for options
    ''' first".
    ''' </summary>
    Private OptionsForm As frmRptIncomeMultiSetup
    ''' <summary>
    ''' Report built by the latest RefreshForm run; closed on form closing, or on redo once a
    ''' replacement exists.
    ''' </summary>
    Private cReport As crIncomeMulti


    ''' <summary>
    ''' Releases the report and the viewer before the form goes; any error is swallowed so closing
    ''' is never blocked. Waiting for finalizers and then collecting lets the report engine's
    ''' objects be released now instead of at a later collection.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Not IsNothing(cReport) Then
                cReport.Close()
            End If
            CrystalReportViewer1.Dispose()
            System.GC.WaitForPendingFinalizers()
            System.GC.Collect()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Only brings the main window forward; this report form stays open behind it.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If

        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Reuses the stored dialog so earlier choices are shown again, or creates one on the first
    ''' run. OptionsForm is assigned only after OK, so a cancelled first dialog never becomes the
    ''' stored one.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim Opt As frmRptIncomeMultiSetup

        If OptionsForm Is Nothing Then
            Opt = New frmRptIncomeMultiSetup
        Else
            Opt = OptionsForm
        End If

        If Opt.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
            ' On cancel, the form closes when there is nothing to show: no options yet or no
            ' report in the viewer. Otherwise the current report stays on screen.
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then
                Me.Close()
                Exit Sub
            Else
                Exit Sub
            End If
        Else
            ' The report on screen stays open until a new one replaces it, so a failed run that
            ' is cancelled leaves it showing.
            Dim oldReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            Try
                ' The report still shown by the viewer is skipped here; it is closed only after
                ' RefreshForm has put a different source in place.
                If Not IsNothing(cReport) AndAlso Not cReport Is oldReport Then
                    cReport.Close()
                End If
                System.GC.WaitForPendingFinalizers()
                System.GC.Collect()
            Catch
            End Try

            ' Storing the dialog first makes RefreshForm build the report rather than reopen the
            ' dialog.
            OptionsForm = Opt

            RefreshForm()
            ' Reference comparison, so the previous report is closed only when the viewer now
            ' points at a different object.
            If Not IsNothing(oldReport) AndAlso Not oldReport Is CrystalReportViewer1.ReportSource Then oldReport.Close()
        End If
    End Sub

    ''' <summary>
    ''' Viewer tweaks sit in a swallowed Try so they cannot stop the form loading. On first load
    ''' RefreshForm finds no options and opens the dialog through btnRedo.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            CrystalReportViewer1.ShowLogo = False

            ' Only direct children of the viewer are checked; a toolstrip nested deeper keeps its
            ' colour.
            For Each objcontrol As Control In CrystalReportViewer1.Controls
                If TypeOf objcontrol Is ToolStrip Then
                    objcontrol.BackColor = Color.FromArgb(&HCF, &HDB, &HE0)
                End If
            Next

        Catch
        End Try

        RefreshForm()
    End Sub

    ''' <summary>
    ''' Without options, this defers to btnRedo, which shows the dialog and calls back here after
    ''' OK. With options, it builds the dataset from two queries and binds it to a new report. Any
    ''' exception shows its message and reopens the dialog, and Finally closes cn.
    ''' </summary>
    Public Sub RefreshForm()
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
        Else
            Try
                ' Both readers below share this one connection. Each Using closes its reader
                ' before the next command runs.
                If Not cn.State = ConnectionState.Open Then
                    cn.Open()
                End If

                ' A new report instance on each run; btnRedo closes the previous one once this one
                ' is displayed.
                cReport = New crIncomeMulti

                Dim ds = New dsIncomeMulti
                ' Each label takes "GLnumber description" of the first account met in its
                ' category. Because the first query orders by GL number, that is the
                ' lowest-numbered account. A label stays empty if its category has no rows.
                Dim strSales As String = ""
                Dim strCOS As String = ""
                Dim strIncome As String = ""
                Dim strExpenses As String = ""
                Dim strSurplusDeficit As String = ""




                Dim SQLCmd As SqlCommand
                Dim SQLCmd2 As SqlCommand
                SQLCmd = New SqlCommand
                SQLCmd.Connection = cn
                SQLCmd2 = New SqlCommand
                SQLCmd2.Connection = cn


                Dim SQL As String = ""
                Dim SQL2 As String = ""
                ' Picks the current, last-year (LY) or history tables. The history queries also
                ' match uidYearID in both joins and filter on @SQuidYearID, so entries from
                ' different archived years do not mix. If no option is checked, the command text
                ' stays empty and execution fails into the Catch.
                If OptionsForm.optCurrentYear.Checked Then
                    ' One row per account per calendar month up to the as-at date, for account
                    ' types 4 and above and group codes below 3. HAVING drops months whose total
                    ' is zero. Columns are read by position below: 0 GL number, 1 description, 2
                    ' type, 3 year, 4 month, 5 sum, 6 class. Reordering the SELECT changes what
                    ' the loop reads.
                    SQL = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, DATEPART(yyyy, tblJournal.dteJournalDate) AS Year, DATEPART(m,tblJournal.dteJournalDate) AS Month, SUM(tblJournalEnt.decAmount), tblAccounts.intAccClass " & _
                        "FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID INNER JOIN tblAccounts ON tblJournalEnt.intGLNumber = tblAccounts.intGLNumber " & _
                        "WHERE (tblJournal.dteJournalDate <= @SQAsAt) AND (tblAccounts.intAccType >= 4) AND (tblAccounts.intGroupCode < 3) " & _
                        "GROUP BY tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate), tblAccounts.intAccClass " & _
                        "HAVING SUM(tblJournalEnt.decAmount) <> 0 " & _
                        "ORDER BY tblAccounts.intGLNumber, DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)"

                    ' One row per account type per month with a nonzero total. Only its year and
                    ' month, columns 2 and 3, are used below, so this query decides how many
                    ' placeholder groups are added. For example, two types active in the same
                    ' month give two rows, and so ten placeholder rows for that month.
                    SQL2 = "SELECT MIN(tblAccounts.intGLNumber), tblAccounts.intAccType, DATEPART(yyyy, tblJournal.dteJournalDate) AS Year, DATEPART(m,tblJournal.dteJournalDate) AS Month, SUM(tblJournalEnt.decAmount) " & _
                       "FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID INNER JOIN tblAccounts ON tblJournalEnt.intGLNumber = tblAccounts.intGLNumber " & _
                       "WHERE (tblJournal.dteJournalDate <= @SQAsAt) AND (tblAccounts.intAccType >= 4) AND (tblAccounts.intGroupCode < 3) " & _
                       "GROUP BY tblAccounts.intAccType, DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) " & _
                       "HAVING SUM(tblJournalEnt.decAmount) <> 0 " & _
                       "ORDER BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate), tblAccounts.intAccType"
                ElseIf OptionsForm.optPreviousYear.Checked Then
                    SQL = "SELECT tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, tblAccountsLY.intAccType, DATEPART(yyyy, tblJournalLY.dteJournalDate) AS Year, DATEPART(m,tblJournalLY.dteJournalDate) AS Month, SUM(tblJournalEntLY.decAmount), tblAccountsLY.intAccClass " & _
                        "FROM tblJournalLY INNER JOIN tblJournalEntLY ON tblJournalLY.lngJourID = tblJournalEntLY.lngJourID INNER JOIN tblAccountsLY ON tblJournalEntLY.intGLNumber = tblAccountsLY.intGLNumber " & _
                        "WHERE (tblJournalLY.dteJournalDate <= @SQAsAt) AND (tblAccountsLY.intAccType >= 4) AND (tblAccountsLY.intGroupCode < 3) " & _
                        "GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, tblAccountsLY.intAccType, DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate), tblAccountsLY.intAccClass " & _
                        "HAVING SUM(tblJournalEntLY.decAmount) <> 0 " & _
                        "ORDER BY tblAccountsLY.intGLNumber, DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate)"

                    SQL2 = "SELECT MIN(tblAccountsLY.intGLNumber), tblAccountsLY.intAccType, DATEPART(yyyy, tblJournalLY.dteJournalDate) AS Year, DATEPART(m,tblJournalLY.dteJournalDate) AS Month, SUM(tblJournalEntLY.decAmount) " & _
                        "FROM tblJournalLY INNER JOIN tblJournalEntLY ON tblJournalLY.lngJourID = tblJournalEntLY.lngJourID INNER JOIN tblAccountsLY ON tblJournalEntLY.intGLNumber = tblAccountsLY.intGLNumber " & _
                        "WHERE (tblJournalLY.dteJournalDate <= @SQAsAt) AND (tblAccountsLY.intAccType >= 4) AND (tblAccountsLY.intGroupCode < 3) " & _
                        "GROUP BY tblAccountsLY.intAccType, DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate) " & _
                        "HAVING SUM(tblJournalEntLY.decAmount) <> 0 " & _
                        "ORDER BY DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate), tblAccountsLY.intAccType"
                ElseIf OptionsForm.optHistoryYear.Checked Then
                    SQL = "SELECT tblAccountsHist.intGLNumber, tblAccountsHist.strDesc, tblAccountsHist.intAccType, DATEPART(yyyy, tblJournalHist.dteJournalDate) AS Year, DATEPART(m,tblJournalHist.dteJournalDate) AS Month, SUM(tblJournalEntHist.decAmount), tblAccountsHist.intAccClass " & _
                       "FROM tblJournalHist INNER JOIN tblJournalEntHist ON tblJournalHist.lngJourID = tblJournalEntHist.lngJourID AND tblJournalHist.uidYearID = tblJournalEntHist.uidYearID INNER JOIN tblAccountsHist ON tblJournalEntHist.intGLNumber = tblAccountsHist.intGLNumber AND tblJournalEntHist.uidYearID = tblAccountsHist.uidYearID " & _
                       "WHERE (tblJournalHist.dteJournalDate <= @SQAsAt) AND (tblAccountsHist.intAccType >= 4) AND (tblAccountsHist.intGroupCode < 3) AND (tblJournalHist.uidYearID = @SQuidYearID) " & _
                       "GROUP BY tblAccountsHist.intGLNumber, tblAccountsHist.strDesc, tblAccountsHist.intAccType, DATEPART(yyyy, tblJournalHist.dteJournalDate), DATEPART(m,tblJournalHist.dteJournalDate), tblAccountsHist.intAccClass " & _
                       "HAVING SUM(tblJournalEntHist.decAmount) <> 0 " & _
                       "ORDER BY tblAccountsHist.intGLNumber, DATEPART(yyyy, tblJournalHist.dteJournalDate), DATEPART(m,tblJournalHist.dteJournalDate)"

                    SQL2 = "SELECT MIN(tblAccountsHist.intGLNumber), tblAccountsHist.intAccType, DATEPART(yyyy, tblJournalHist.dteJournalDate) AS Year, DATEPART(m,tblJournalHist.dteJournalDate) AS Month, SUM(tblJournalEntHist.decAmount) " & _
                      "FROM tblJournalHist INNER JOIN tblJournalEntHist ON tblJournalHist.lngJourID = tblJournalEntHist.lngJourID AND tblJournalHist.uidYearID = tblJournalEntHist.uidYearID INNER JOIN tblAccountsHist ON tblJournalEntHist.intGLNumber = tblAccountsHist.intGLNumber AND tblJournalEntHist.uidYearID = tblAccountsHist.uidYearID " & _
                      "WHERE (tblJournalHist.dteJournalDate <= @SQAsAt) AND (tblAccountsHist.intAccType >= 4) AND (tblAccountsHist.intGroupCode < 3) AND (tblJournalHist.uidYearID = @SQuidYearID) " & _
                      "GROUP BY tblAccountsHist.intAccType, DATEPART(yyyy, tblJournalHist.dteJournalDate), DATEPART(m,tblJournalHist.dteJournalDate) " & _
                      "HAVING SUM(tblJournalEntHist.decAmount) <> 0 " & _
                      "ORDER BY DATEPART(yyyy, tblJournalHist.dteJournalDate), DATEPART(m,tblJournalHist.dteJournalDate), tblAccountsHist.intAccType"
                End If


                SQLCmd.CommandText = SQL
                ' The history year id goes onto both commands here, while SQLCmd2 receives @SQAsAt
                ' just before it runs. Every parameter named in a query must be added before its
                ' ExecuteReader.
                SQLCmd.Parameters.AddWithValue("@SQAsAt", OptionsForm.dtpAsAt.Value)
                If OptionsForm.optHistoryYear.Checked Then SQLCmd.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
                If OptionsForm.optHistoryYear.Checked Then SQLCmd2.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)

                Using sdr As SqlDataReader = SQLCmd.ExecuteReader
                    While sdr.Read
                        Dim dr As DataRow
                        ' Rows.Add with no values appends a row and returns it, and its fields are
                        ' then filled by position. Column 0 takes the account type, 1 the label, 2
                        ' the month, 3 the amount and 4 a section code.
                        dr = ds.tblIncome.Rows.Add

                        dr.Item(0) = CInt(sdr.Item(2))
                        dr.Item(1) = CStr(sdr.Item(0)) & " " & CStr(sdr.Item(1))
                        ' Year and month become the first day of that month, so every row of one
                        ' month carries the same date value.
                        dr.Item(2) = New Date(CInt(sdr.Item(3)), CInt(sdr.Item(4)), Day:=1)
                        dr.Item(3) = CDec(sdr.Item(5))

                        ' Section code by account class: CostOfSales gives 1, Interest gives 3,
                        ' Tax gives 4. Other classes fall back to the account type: INCOME gives 0
                        ' and EXPENDITURE gives 2, and any other type leaves column 4 unset. Each
                        ' branch also records its first label, and the loop below pairs the same
                        ' label with the same code. For example, strSurplusDeficit goes with 1 in
                        ' both places.
                        Select Case CInt(sdr.Item(6))
                            Case PL_AccountClass.CostOfSales
                                If strSurplusDeficit = "" Then
                                    strSurplusDeficit = CStr(sdr.Item(0)) & " " & CStr(sdr.Item(1))
                                End If
                                dr.Item(4) = 1
                            Case PL_AccountClass.Interest
                                If strCOS = "" Then
                                    strCOS = CStr(sdr.Item(0)) & " " & CStr(sdr.Item(1))
                                End If
                                dr.Item(4) = 3
                            Case PL_AccountClass.Tax
                                If strExpenses = "" Then
                                    strExpenses = CStr(sdr.Item(0)) & " " & CStr(sdr.Item(1))
                                End If
                                dr.Item(4) = 4

                            Case Else

                                If CInt(sdr.Item(2)) = PL_AccountType.INCOME Then
                                    If strSales = "" Then
                                        strSales = CStr(sdr.Item(0)) & " " & CStr(sdr.Item(1))
                                    End If
                                    dr.Item(4) = 0
                                ElseIf CInt(sdr.Item(2)) = PL_AccountType.EXPENDITURE Then
                                    If strIncome = "" Then
                                        strIncome = CStr(sdr.Item(0)) & " " & CStr(sdr.Item(1))
                                    End If

                                    dr.Item(4) = 2
                                End If
                        End Select


                    End While
                    sdr.Close()
                End Using

                ' Now need to do insert the Gross profit, the income, and the total operating cash per month.

                SQLCmd2.CommandText = SQL2
                SQLCmd2.Parameters.AddWithValue("@SQAsAt", OptionsForm.dtpAsAt.Value)


                Using sdr2 As SqlDataReader = SQLCmd2.ExecuteReader
                    ' For each type-month row, five zero-amount rows are added, one per section
                    ' code 0 to 4, each labelled with that section's first account. Every section
                    ' therefore gets a row in that month even when none of its accounts had
                    ' activity. Column 0 is 4 for the section-0 row and 5 for the others. Several
                    ' types active in one month add repeated sets, but their amounts are zero, so
                    ' totals do not change.
                    While sdr2.Read
                        Dim dr As DataRow
                        dr = ds.tblIncome.Rows.Add
                        dr.Item(0) = 4
                        dr.Item(1) = strSales
                        dr.Item(2) = New Date(CInt(sdr2.Item(2)), CInt(sdr2.Item(3)), Day:=1)
                        dr.Item(3) = 0D
                        dr.Item(4) = 0
                        dr = ds.tblIncome.Rows.Add

                        dr.Item(0) = 5
                        dr.Item(1) = strIncome
                        dr.Item(2) = New Date(CInt(sdr2.Item(2)), CInt(sdr2.Item(3)), Day:=1)
                        dr.Item(3) = 0D
                        dr.Item(4) = 2

                        dr = ds.tblIncome.Rows.Add

                        dr.Item(0) = 5
                        dr.Item(1) = strSurplusDeficit
                        dr.Item(2) = New Date(CInt(sdr2.Item(2)), CInt(sdr2.Item(3)), Day:=1)
                        dr.Item(3) = 0D
                        dr.Item(4) = 1

                        dr = ds.tblIncome.Rows.Add

                        dr.Item(0) = 5
                        dr.Item(1) = strCOS
                        dr.Item(2) = New Date(CInt(sdr2.Item(2)), CInt(sdr2.Item(3)), Day:=1)
                        dr.Item(3) = 0D
                        dr.Item(4) = 3


                        dr = ds.tblIncome.Rows.Add

                        dr.Item(0) = 5
                        dr.Item(1) = strExpenses
                        dr.Item(2) = New Date(CInt(sdr2.Item(2)), CInt(sdr2.Item(3)), Day:=1)
                        dr.Item(3) = 0D
                        dr.Item(4) = 4
                    End While
                    sdr2.Close()
                End Using
                ' Counts rows in the dataset's first table. An empty result throws, so the Catch
                ' shows this message and reopens the dialog instead of showing a blank report.
                If ds.Tables(0).Rows.Count = 0 Then Throw New Exception("The report requested was blank and therefore cancelled.")

                cReport.SetDataSource(ds)

                Dim pvCurrentUser As New CrystalDecisions.[Shared].ParameterValues
                pvCurrentUser.AddValue(mSysVariables.PL_CurrentCompanyName)
                ' The names "CoName" and "AsAt" must match parameter fields defined in the report.
                cReport.ParameterFields("CoName").CurrentValues = pvCurrentUser

                Dim pvAsAt As New CrystalDecisions.[Shared].ParameterValues
                pvAsAt.AddValue(OptionsForm.dtpAsAt.Value)
                cReport.ParameterFields("AsAt").CurrentValues = pvAsAt

                ' The viewer gets the new report only after every earlier step has succeeded.
                ' btnRedo relies on this when it decides whether to close the old report.
                CrystalReportViewer1.ReportSource = cReport
            Catch ex As System.Exception
                ' After the message, OK in the reopened dialog re-enters RefreshForm through
                ' btnRedo. Cancel keeps the current report, or closes the form if nothing is
                ' shown.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                btnRedo.PerformClick()
            Finally
                Try
                    ' Runs on success and on failure alike; an error while closing the connection
                    ' is swallowed.
                    If Not cn.State = ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The email items pass True as the third argument and the export items pass False; otherwise
    ''' the calls match. The name passed is the company name and the window caption.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub
    
    ''' <summary>
    ''' Same helpers and same name as the email items, with False as the third argument.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub


End Class
