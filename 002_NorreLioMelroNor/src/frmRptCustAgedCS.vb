' Builds a customer aged-balance report from settings chosen in a setup dialog. The form reads the
' customers' transactions over the shared connection `cn`, puts each amount into one of four age
' columns, and hands the filled typed dataset to a Crystal report shown in the viewer. Load calls
' RefreshForm. While no options exist, RefreshForm clicks Redo to show the dialog, and Redo calls
' RefreshForm again once the dialog returns OK. A failed run shows the error and clicks Redo
' again. The Email and Export menu items pass whatever report the viewer shows to clExportReports.
Imports NorreLio.Obberen.Common.Settings
Imports NorreLio.Obberen.Common.Settings.mSysVariables
Imports System.Data.SqlClient

Public Class frmRptCustAgedCS
    ''' <summary>
    ''' Set only after the setup dialog returns OK, so Nothing means no run has been confirmed yet.
    ''' RefreshForm reads all its choices from this dialog's controls.
    ''' </summary>
    Dim OptionsForm As frmRptCustAgedCSSetup
    ''' <summary>
    ''' Report document built by the latest RefreshForm. It can differ from the viewer's
    ''' ReportSource, because it is created before the query runs and a failed run never reaches the
    ''' viewer.
    ''' </summary>
    Dim cReportDT As crCustAgedCS


#Region "Form Closing"
    ''' <summary>
    ''' Closes the report document, disposes the viewer and forces a collection so the report
    ''' engine's resources are released when the window goes.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Not (cReportDT Is Nothing) Then cReportDT.Close()
            CrystalReportViewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
            'probably report doc variables haven't been created yet
        End Try
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' BringToFront does not restore a minimized window, so the main form is set back to Normal
        ' first.
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub
#End Region

#Region "Redo Report"
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        ' Reuses the stored dialog so that earlier choices reappear on a rerun. A fresh dialog is
        ' created only before the first confirmed run.
        Dim OptionsForm0 As frmRptCustAgedCSSetup
        If OptionsForm Is Nothing Then
            OptionsForm0 = New frmRptCustAgedCSSetup
        Else
            OptionsForm0 = OptionsForm
        End If

        If OptionsForm0.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' On cancel, the form closes when there is nothing to go back to: no confirmed options
            ' or no report on screen. Otherwise the current report stays.
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then
                Me.Close()
                Exit Sub
            End If
        Else
            ' The report on screen stays open until a new one replaces it, so a failed run that
            ' is cancelled leaves it showing.
            Dim oldReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            Try
                ' Closes a previous report document not on screen before RefreshForm replaces
                ' cReportDT with a new one.
                If Not (cReportDT Is Nothing) AndAlso Not cReportDT Is oldReport Then cReportDT.Close()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
                'Expected report not been run before - ingore errors.
            End Try
            ' Options are stored only on OK, so cancelling the very first dialog never sets
            ' OptionsForm.
            OptionsForm = OptionsForm0
            ' A failing RefreshForm clicks Redo again, so this call can re-enter this handler
            ' before returning.
            RefreshForm()
            ' The old document is closed only if the viewer now shows a different one, that is,
            ' after a successful run. If the run failed and was cancelled, the old report is still
            ' displayed and stays open.
            If Not oldReport Is Nothing AndAlso Not oldReport Is CrystalReportViewer1.ReportSource Then oldReport.Close()
        End If
    End Sub

    ''' <summary>
    ''' Recolours the viewer's toolstrips, then starts the first run, which opens the setup dialog
    ''' because no options exist yet.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            CrystalReportViewer1.ShowLogo = False

            For Each ctl As Control In CrystalReportViewer1.Controls
                If TypeOf ctl Is ToolStrip Then
                    ctl.BackColor = Color.FromArgb(207, 219, 224)
                End If
            Next
        Catch ex As Exception
            'Supress error because all we are trying to do is change the colour of a toolstrip that I don.t
            'think will even get used.
        End Try

        RefreshForm()
    End Sub

    Public Sub RefreshForm()
        ' Without options the query cannot be built. Redo shows the dialog and calls back here
        ' after OK, so this call stops.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If


        Try
            ' Uses the shared connection, opening it only if needed. The Finally block closes it
            ' again whatever happens.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' The three values are cumulative upper limits in days for the first three age
            ' columns. The check box switches ageing to calendar months.
            Dim nPer1 As Integer = CInt(OptionsForm.nudPeriod1.Value)
            Dim nPer2 As Integer = CInt(OptionsForm.nudPeriod2.Value)
            Dim nPer3 As Integer = CInt(OptionsForm.nudPeriod3.Value)
            Dim nType As Boolean = OptionsForm.chkUseCalAge.Checked

            cReportDT = New crCustAgedCS
            Dim dsReportDT As New dsCustAgedCS
            Dim SQCom As New SqlCommand
            Dim SQLstr As String = ""

            SQCom.Connection = cn

            ' Net mode sums the detail lines per transaction, giving one row per lngCustTrID dated
            ' by the master record. Otherwise each detail line is its own row, with its own date
            ' and type. The reading loop uses these column positions, so the SELECT order must not
            ' change.
            If OptionsForm.optNetValue.Checked Then
                SQLstr = "SELECT tblCustomers.strCustName, MASTERTABLE.strInvDepNumber, ISNULL(MASTERTABLE.strInvDocID, '') AS Expr1, " & _
                    "MASTERTABLE.dteJournalDate, MASTERTABLE.dteJournalDate AS Expr2, MASTERTABLE.intTransType AS TransType, MASTERTABLE.intTransType, " & _
                    "tblCustTransDT.lngCustTrID, SUM(tblCustTransDT.decAmount) AS decAmount, tblCustomers.strPhone, " & _
                    "tblCustomers.strCellPhone, tblCustomers.strFax, tblCustomers.strEmail, tblCustomers.strContact, " & _
                    "tblCustomers.bitCreditCtrl, tblCustomers.decCreditLimit, tblCustomers.bitCreditHold, " & _
                    "tblCustomers.decDiscPercent, tblCustomers.intDiscDays, tblCustomers.intNetDue, tblCustomers.decOpenOrders, " & _
                    "tblCustomers.decYTDPurch " & _
                    "FROM tblCustTrans AS MASTERTABLE INNER JOIN " & _
                    "tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " & _
                    "tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName WHERE"
            Else
                SQLstr = "SELECT tblCustomers.strCustName, MASTERTABLE.strInvDepNumber, ISNULL(MASTERTABLE.strInvDocID, '') AS Expr1, " & _
                    "MASTERTABLE.dteJournalDate, tblCustTransDT.dteJournalDate AS Expr2, MASTERTABLE.intTransType AS TransType, tblCustTransDT.intTransType, " & _
                    "tblCustTransDT.lngCustTrID, tblCustTransDT.decAmount, tblCustomers.strPhone, " & _
                    "tblCustomers.strCellPhone, tblCustomers.strFax, tblCustomers.strEmail, tblCustomers.strContact, " & _
                    "tblCustomers.bitCreditCtrl, tblCustomers.decCreditLimit, tblCustomers.bitCreditHold, " & _
                    "tblCustomers.decDiscPercent, tblCustomers.intDiscDays, tblCustomers.intNetDue, tblCustomers.decOpenOrders, " & _
                    "tblCustomers.decYTDPurch " & _
                    "FROM tblCustTrans AS MASTERTABLE INNER JOIN " & _
                    "tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " & _
                    "tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName WHERE"
            End If

            ' Adds one parameter per selected customer, named by the item's list index, joined
            ' with OR. Mid then cuts the trailing " OR " (four characters). With items 0 and 3
            ' selected this gives "( MASTERTABLE.strCustName = @SQCustomer0 OR
            ' MASTERTABLE.strCustName = @SQCustomer3) AND".
            If OptionsForm.optAll.Checked = False Then
                With OptionsForm
                    SQLstr = SQLstr & " ("
                    For Each itm As ListViewItem In OptionsForm.lvwNames.SelectedItems
                        SQLstr = SQLstr & " MASTERTABLE.strCustName = @SQCustomer" & itm.Index & " OR "
                        SQCom.Parameters.AddWithValue("@SQCustomer" & itm.Index, itm.Text)
                    Next
                    SQLstr = Mid(SQLstr, 1, Len(SQLstr) - 4)
                    SQLstr = SQLstr & ") AND"
                End With
            End If

            ' Keeps unreversed lines dated up to the as-at date. It drops every transaction whose
            ' unreversed lines up to that date sum to zero for that customer, so fully settled
            ' transactions vanish.
            SQLstr = SQLstr & " (tblCustTransDT.bitReversed = 0) AND " & _
                "(tblCustTransDT.dteJournalDate <= @SQAsAt) AND " & _
                "(tblCustTransDT.lngCustTrID NOT IN " & _
                "(SELECT tblCustTransDT.lngCustTrID " & _
                "FROM tblCustTrans INNER JOIN " & _
                "tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " & _
                "WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName AND " & _
                "tblCustTransDT.bitReversed = 0 AND " & _
                "tblCustTransDT.dteJournalDate <= @SQAsAt " & _
                "GROUP BY tblCustTransDT.lngCustTrID " & _
                "HAVING SUM(tblCustTransDT.decAmount) = 0))"

            ' Every non-aggregated column of the net SELECT must appear in this GROUP BY, so a
            ' column added above needs adding here too. Net mode sets no ORDER BY.
            If OptionsForm.optNetValue.Checked Then
                SQLstr = SQLstr & " GROUP BY tblCustomers.strCustName, " & _
                    "MASTERTABLE.strInvDepNumber, " & _
                    "MASTERTABLE.strInvDocID, " & _
                    "MASTERTABLE.dteJournalDate, " & _
                    "MASTERTABLE.intTransType, " & _
                    "tblCustTransDT.lngCustTrID, " & _
                    "tblCustomers.strPhone, " & _
                    "tblCustomers.strCellPhone, " & _
                    "tblCustomers.strFax, " & _
                    "tblCustomers.strEmail, " & _
                    "tblCustomers.strContact, " & _
                    "tblCustomers.bitCreditCtrl, " & _
                    "tblCustomers.decCreditLimit, " & _
                    "tblCustomers.bitCreditHold, " & _
                    "tblCustomers.decDiscPercent, " & _
                    "tblCustomers.intDiscDays, " & _
                    "tblCustomers.intNetDue, " & _
                    "tblCustomers.decOpenOrders, " & _
                    "tblCustomers.decYTDPurch"
            Else
                SQLstr = SQLstr & " ORDER BY tblCustomers.strCustName, tblCustTransDT.lngCustTrID, tblCustTransDT.intTransType"
            End If


            SQCom.CommandText = SQLstr
            ' The same as-at parameter serves both the outer filter and the correlated subquery.
            SQCom.Parameters.AddWithValue("@SQAsAt", OptionsForm.dtpAsAt.Value)


            Using rs As SqlDataReader = SQCom.ExecuteReader
                While rs.Read = True
                    ' Dataset columns are filled by position. Reader column 3 is used for ageing
                    ' but not stored, so later reader columns land one position lower in the row.
                    Dim Row As DataRow = dsReportDT.tblCustomerAgedCS.Rows.Add
                    For i As Integer = 0 To 2
                        Row.Item(i) = CStr(rs(i))
                    Next
                    ' The master journal date (reader column 3) drives ageing in both modes.
                    ' Reader column 4 is the date shown on the report.
                    Dim dteJournal As Date = CDate(rs(3))
                    Row.Item(3) = CDate(rs(4))

                    For i As Integer = 5 To 6
                        Row.Item(i - 1) = CInt(rs(i))
                    Next
                    Row.Item(6) = CLng(rs(7))
                    Row.Item(7) = CDec(rs(8))

                    ' Day ageing puts the amount into exactly one of row columns 8 to 11 and
                    ' zeroes the rest. With limits 30, 60 and 90, a journal 45 days before the
                    ' as-at date gives nDays = 45, which goes to column 9. A negative count lands
                    ' in column 8.
                    If nType = False Then
                        Dim nDays As Long = CLng(DateDiff(DateInterval.Day, dteJournal, OptionsForm.dtpAsAt.Value))
                        If nDays <= nPer1 Then
                            Row.Item(8) = CDec(rs(8))
                            Row.Item(9) = CDec(0)
                            Row.Item(10) = CDec(0)
                            Row.Item(11) = CDec(0)
                        ElseIf nDays <= nPer2 Then
                            Row.Item(8) = CDec(0)
                            Row.Item(9) = CDec(rs(8))
                            Row.Item(10) = CDec(0)
                            Row.Item(11) = CDec(0)
                        ElseIf nDays <= nPer3 Then
                            Row.Item(8) = CDec(0)
                            Row.Item(9) = CDec(0)
                            Row.Item(10) = CDec(rs(8))
                            Row.Item(11) = CDec(0)
                        Else
                            Row.Item(8) = CDec(0)
                            Row.Item(9) = CDec(0)
                            Row.Item(10) = CDec(0)
                            Row.Item(11) = CDec(rs(8))
                        End If
                    Else
                        ' DateDiff by month counts month boundaries from the as-at date back to
                        ' the journal date, so older entries give negative values. With the as-at
                        ' date in March, any February journal gives -1 (column 9), any March
                        ' journal gives 0 (column 8), January gives -2 (column 10), and anything
                        ' earlier goes to column 11.
                        Dim nMonths As Integer = CInt(DateDiff(DateInterval.Month, OptionsForm.dtpAsAt.Value, dteJournal))
                        If nMonths >= 0 Then
                            Row.Item(8) = CDec(rs(8))
                            Row.Item(9) = CDec(0)
                            Row.Item(10) = CDec(0)
                            Row.Item(11) = CDec(0)
                        ElseIf nMonths = -1 Then
                            Row.Item(8) = CDec(0)
                            Row.Item(9) = CDec(rs(8))
                            Row.Item(10) = CDec(0)
                            Row.Item(11) = CDec(0)
                        ElseIf nMonths = -2 Then
                            Row.Item(8) = CDec(0)
                            Row.Item(9) = CDec(0)
                            Row.Item(10) = CDec(rs(8))
                            Row.Item(11) = CDec(0)
                        Else
                            Row.Item(8) = CDec(0)
                            Row.Item(9) = CDec(0)
                            Row.Item(10) = CDec(0)
                            Row.Item(11) = CDec(rs(8))
                        End If
                    End If


                    ' Customer contact and credit fields, reader columns 9 to 21, map to row
                    ' columns 12 to 24 in order.
                    Row.Item(12) = CStr(rs(9))
                    Row.Item(13) = CStr(rs(10))
                    Row.Item(14) = CStr(rs(11))
                    Row.Item(15) = CStr(rs(12))
                    Row.Item(16) = CStr(rs(13))
                    Row.Item(17) = CBool(rs(14))
                    Row.Item(18) = CDec(rs(15))
                    Row.Item(19) = CBool(rs(16))
                    Row.Item(20) = CDec(rs(17))
                    Row.Item(21) = CInt(rs(18))
                    Row.Item(22) = CInt(rs(19))
                    Row.Item(23) = CDec(rs(20))
                    Row.Item(24) = CDec(rs(21))


                End While
                rs.Close()
            End Using


            ' An empty result raises NoDataFoundException. The Catch below turns it into an error
            ' dialog followed by the setup dialog.
            If dsReportDT.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            cReportDT.SetDataSource(dsReportDT)

            Dim pfParams As New CrystalDecisions.Shared.ParameterValues
            ' Parameter names must match those defined in the crCustAgedCS report, or the
            ' assignment fails at run time.
            pfParams.AddValue(PL_CurrentCompanyName)
            cReportDT.ParameterFields("CoName").CurrentValues = pfParams

            Dim pfParams1 As New CrystalDecisions.Shared.ParameterValues
            pfParams1.AddValue(OptionsForm.dtpAsAt.Value)
            cReportDT.ParameterFields("AsAt").CurrentValues = pfParams1

            If nType = False Then
                Dim pfParams2 As New CrystalDecisions.Shared.ParameterValues
                ' Headings come from the day limits. With 30, 60 and 90 they read "31 - 60", "61 -
                ' 90" and "90+". The first column's heading is not set here.
                pfParams2.AddValue(CStr(nPer1 + 1) & " - " & CStr(nPer2))
                cReportDT.ParameterFields("Period2Name").CurrentValues = pfParams2

                Dim pfParams3 As New CrystalDecisions.Shared.ParameterValues
                pfParams3.AddValue(CStr(nPer2 + 1) & " - " & CStr(nPer3))
                cReportDT.ParameterFields("Period3Name").CurrentValues = pfParams3

                Dim pfParams4 As New CrystalDecisions.Shared.ParameterValues
                pfParams4.AddValue(CStr(nPer3) & "+")
                cReportDT.ParameterFields("Period4Name").CurrentValues = pfParams4
            Else
                'for months not days.
                Dim pfParams2 As New CrystalDecisions.Shared.ParameterValues
                ' In month mode the second and third headings are the full names of the two months
                ' before the as-at month. With the as-at date in March they read "February" and
                ' "January".
                pfParams2.AddValue(Format(DateAdd(DateInterval.Month, -1, OptionsForm.dtpAsAt.Value), "MMMM"))
                cReportDT.ParameterFields("Period2Name").CurrentValues = pfParams2

                Dim pfParams3 As New CrystalDecisions.Shared.ParameterValues
                pfParams3.AddValue(Format(DateAdd(DateInterval.Month, -2, OptionsForm.dtpAsAt.Value), "MMMM"))
                cReportDT.ParameterFields("Period3Name").CurrentValues = pfParams3

                Dim pfParams4 As New CrystalDecisions.Shared.ParameterValues
                pfParams4.AddValue("Older")
                cReportDT.ParameterFields("Period4Name").CurrentValues = pfParams4
            End If

            Dim pfParams5 As New CrystalDecisions.Shared.ParameterValues
            ' The Subtotal parameter receives the state of the optAllocation option.
            pfParams5.AddValue(OptionsForm.optAllocation.Checked)
            cReportDT.ParameterFields("Subtotal").CurrentValues = pfParams5

            ' The viewer gets the new document only after every step has succeeded, so any earlier
            ' failure leaves the previous report on screen.
            CrystalReportViewer1.ReportSource = cReportDT
        Catch ex As Exception
            ' After the error is shown, Redo reopens the setup dialog. Cancelling there closes the
            ' form only if no report is displayed.
            ErrorDialog.Show(ex, Me)
            btnRedo.PerformClick()

        Finally
            Try
                ' Closes the shared connection after both success and failure. Errors while
                ' closing are ignored.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try
    End Sub
#End Region

#Region "Email Report"
    Private Sub tsmEmail_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' The title combines the company name and the form caption. These Email handlers differ
        ' from the Export handlers below only by passing True rather than False as the third
        ' argument.
        clExportReports.ExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        ' The viewer's source is cast to ReportDocument here, while the PDF handlers pass it as
        ' is.
        clExportReports.ExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), CType(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument), True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), CType(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument), True, "", False)
    End Sub
#End Region

#Region "Export Report"
    Private Sub tsmExport_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        ' Exports whatever the viewer currently shows, which is the last successful run.
        clExportReports.ExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), CType(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument), False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), CType(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument), False, "", False)
    End Sub
#End Region

End Class
