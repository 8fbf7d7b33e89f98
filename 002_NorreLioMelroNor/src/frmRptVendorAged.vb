' Shows a vendor aged payables report in a Crystal Reports viewer, built from the vendor
' transaction tables as at a date chosen in a setup dialog. Loading the form calls RefreshForm,
' which opens the setup dialog through btnRedo while no options exist. Accepting the dialog stores
' it and runs RefreshForm again; cancelling before any report shows closes the form. RefreshForm
' reads the ageing limits from tblCoOpts, then builds one of two reports: a summary that totals
' open amounts per vendor into four age buckets, or a detail report that lists each open
' transaction line with its amount in one bucket. It binds the dataset to the matching report
' document, opens the shared connection at the start and closes it in a Finally, and on any
' failure, including an empty result, shows the error and reopens the setup dialog.
Imports NorreLio.Obberen.Common.Settings
Imports CrystalDecisions.Shared

Public Class frmRptVendorAged
    ''' <summary>
    ''' The setup dialog accepted last. It stays Nothing until the first OK, and RefreshForm reads
    ''' every option from it.
    ''' </summary>
    Private OptionsForm As frmRptVendorAgedSetup
    ''' <summary>
    ''' Summary report document, replaced on each summary run.
    ''' </summary>
    Private cReport As crVendorAgedSummary
    ''' <summary>
    ''' Detail report document, replaced on each detail run.
    ''' </summary>
    Private cReportDT As crVendorAged

    Private Sub frmVendorAged_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Viewer styling is best effort: errors are swallowed so that RefreshForm still runs.
        Try
            CrystalReportViewer1.ShowLogo = False
            For Each ctl As Control In CrystalReportViewer1.Controls
                If TypeOf (ctl) Is ToolStrip Then ctl.BackColor = Color.FromArgb(207, 219, 224)
            Next
        Catch
        End Try

        RefreshForm()
    End Sub

    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closes both report documents, disposes the viewer and forces a collection; any error is
        ' ignored so the form can still close.
        Try
            If cReport IsNot Nothing Then cReport.Close()
            If cReportDT IsNot Nothing Then cReportDT.Close()
            CrystalReportViewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch : End Try
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' Restores the main form if it is minimized before raising it; this form stays open.
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim sForm As frmRptVendorAgedSetup

        ' Reusing the stored dialog keeps the previous choices when the report is run again.
        If OptionsForm Is Nothing Then
            sForm = New frmRptVendorAgedSetup
        Else
            sForm = OptionsForm
        End If

        ' Cancelling closes the form only when there is no report to fall back on: either no
        ' options have been accepted yet or the viewer is empty.
        If sForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then Me.Close()
        Else
            Dim oldReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            Try
                ' The old report documents not on screen are closed before new ones replace the
                ' fields; the one on screen is closed once a new one replaces it, so a failed run
                ' that is cancelled leaves it showing. Failures here are ignored so a refresh
                ' still runs.
                If cReport IsNot Nothing AndAlso cReport IsNot oldReport Then cReport.Close()
                If cReportDT IsNot Nothing AndAlso cReportDT IsNot oldReport Then cReportDT.Close()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch : End Try

            OptionsForm = sForm
            RefreshForm()
            If oldReport IsNot Nothing AndAlso oldReport IsNot CrystalReportViewer1.ReportSource Then oldReport.Close()
        End If
    End Sub

    Sub RefreshForm()

        ' With no saved options, btnRedo shows the setup dialog and, on OK, calls RefreshForm
        ' itself, so this call stops here.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If


        Try

            ' Opens the shared connection only if it is not already open; the Finally below closes
            ' it again.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            If OptionsForm.optSummary.Checked Then
                Dim Period1 As Integer = 30
                Dim Period2 As Integer = 60
                Dim Period3 As Integer = 90
                Dim CalenderMonths As Boolean = False
                ' Ageing limits default to 30, 60 and 90 days with the pay-period method. If
                ' tblCoOpts returns rows, the last row read overrides all four values, and
                ' bitCalPay switches to calendar-month ageing.
                Dim SQLCmd As New Data.SqlClient.SqlCommand("SELECT intPayPeriod1, intPayPeriod2, intPayPeriod3, bitCalPay FROM tblCoOpts", mSystemVariables.cn)
                Using DR As Data.SqlClient.SqlDataReader = SQLCmd.ExecuteReader
                    While DR.Read
                        Period1 = CInt(DR(0))
                        Period2 = CInt(DR(1))
                        Period3 = CInt(DR(2))
                        CalenderMonths = CBool(DR(3))
                    End While
                    DR.Close()
                End Using

                cReport = New crVendorAgedSummary
                Dim ds As New dsVendorAgedSummary
                Dim SQLCommand As New Data.SqlClient.SqlCommand
                SQLCommand.Connection = mSystemVariables.cn
                Dim sSQL As String

                sSQL = "SELECT MASTERTABLE.strVendName, MASTERTABLE.dteJournalDate, " & _
                             "tblVendTransDT.decAmount FROM tblVendTrans AS MASTERTABLE " & _
                                         "INNER JOIN tblVendTransDT ON MASTERTABLE.lngVendTrID = tblVendTransDT.lngVendTrID WHERE"

                If OptionsForm.optAll.Checked = False Then
                    With OptionsForm
                        sSQL += " ("
                        ' Each selected vendor adds an OR term and a parameter named after its
                        ' list index, so the names stay distinct.
                        For Each item As ListViewItem In OptionsForm.lvwNames.SelectedItems
                            sSQL += " MASTERTABLE.strVendName = @SQVendor" & item.Index & " OR "
                            SQLCommand.Parameters.AddWithValue("@SQVendor" & item.Index, item.Text)
                        Next
                        ' Mid drops the last four characters, the trailing " OR ", and closes the
                        ' group. For items at indexes 0 and 3 the clause becomes (
                        ' MASTERTABLE.strVendName = @SQVendor0 OR  MASTERTABLE.strVendName =
                        ' @SQVendor3) AND.
                        sSQL = Mid(sSQL, 1, Len(sSQL) - 4) & ") AND"
                    End With
                End If

                ' Keeps only non-reversed lines dated up to the as-at date. It leaves out every
                ' transaction ID whose non-reversed lines up to that date sum to zero for the same
                ' vendor, so settled transactions do not appear. The same date is bound twice, as
                ' @SQAsAt and @SQAsAt2.
                sSQL += " tblVendTransDT.bitReversed = 0 AND " & _
                          "tblVendTransDT.dteJournalDate <= @SQAsAt AND " & _
                          "tblVendTransDT.lngVendTrID NOT IN (" & _
                                        "SELECT tblVendTransDT.lngVendTrID FROM tblVendTrans INNER JOIN tblVendTransDT ON " & _
                                               "tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID " & _
                                               "WHERE tblVendTrans.strVendName = MASTERTABLE.strVendName AND " & _
                                               "tblVendTransDT.bitReversed = 0 AND tblVendTransDT.dteJournalDate <= @SQAsAt2 " & _
                                               "GROUP BY tblVendTransDT.lngVendTrID HAVING SUM(tblVendTransDT.decAmount) = 0) " & _
                          "ORDER BY MASTERTABLE.strVendName"

                SQLCommand.CommandText = sSQL
                SQLCommand.Parameters.AddWithValue("@SQAsAt", OptionsForm.dtpAsAt.Value)
                SQLCommand.Parameters.AddWithValue("@SQAsAt2", OptionsForm.dtpAsAt.Value)

                ' lastValue holds the previous row's vendor name, and vendorRow is the summary row
                ' being filled for that vendor.
                Dim lastValue As String = ""
                Dim vendorRow As Data.DataRow = Nothing
                Using DR As Data.SqlClient.SqlDataReader = SQLCommand.ExecuteReader
                    While DR.Read
                        ' Rows arrive ordered by vendor name, so a change of name, compared
                        ' without case, starts a new summary row. First, the previous vendor's row
                        ' is dropped if its total nets to zero. The new row gets the name in
                        ' column 0 and zero in columns 1 to 5, so the additions below start from
                        ' zero.
                        If StrComp(lastValue, DR(0), CompareMethod.Text) <> 0 Then
                            'Check Current Vendor
                            If vendorRow IsNot Nothing AndAlso vendorRow(1) = 0D Then ds.tblVendorAged.Rows.Remove(vendorRow)
                            'Add New Vendor
                            vendorRow = ds.tblVendorAged.Rows.Add
                            vendorRow(0) = CStr(DR(0))
                            For tblCount As Integer = 1 To 5
                                vendorRow(tblCount) = 0D
                            Next
                        End If

                        lastValue = DR(0)

                        Dim dteJournalDate As Date = DR(1)
                        ' Column 1 holds the vendor total. The same amount also goes to exactly
                        ' one age column below, so columns 2 to 5 add up to column 1. Age is
                        ' measured from the transaction's master journal date, not the line's
                        ' date.
                        vendorRow(1) += CDec(DR(2))
                        If CalenderMonths = False Then
                            'Use Pay Period Method
                            Dim days As Long = DateDiff(DateInterval.Day, dteJournalDate, OptionsForm.dtpAsAt.Value)
                            ' The pay-period method counts whole days from the journal date to the
                            ' as-at date and takes the first limit not exceeded. With limits
                            ' 30/60/90, an entry 45 days old goes to column 3, and one 91 days old
                            ' goes to column 5.
                            If days <= Period1 Then
                                vendorRow(2) += CDec(DR(2))
                            ElseIf days <= Period2 Then
                                vendorRow(3) += CDec(DR(2))
                            ElseIf days <= Period3 Then
                                vendorRow(4) += CDec(DR(2))
                            Else
                                vendorRow(5) += CDec(DR(2))
                            End If
                        Else
                            'Use Calendar Months Method
                            Dim Months As Integer = DateDiff(DateInterval.Month, OptionsForm.dtpAsAt.Value, dteJournalDate)
                            ' DateDiff counts month boundaries from the as-at date to the journal
                            ' date, so earlier months give negative values. With an as-at date of
                            ' 15 March, a 28 February entry gives -1 (column 3) and a 31 January
                            ' entry gives -2 (column 4); anything dated in March or later goes to
                            ' column 2.
                            If Months >= 0 Then
                                vendorRow(2) += CDec(DR(2))
                            ElseIf Months = -1 Then
                                vendorRow(3) += CDec(DR(2))
                            ElseIf Months = -2 Then
                                vendorRow(4) += CDec(DR(2))
                            Else : vendorRow(5) += CDec(DR(2))
                            End If


                        End If

                    End While

                    DR.Close()


                End Using

                'Check Last Vendor
                If vendorRow IsNot Nothing AndAlso vendorRow(1) = 0D Then ds.tblVendorAged.Rows.Remove(vendorRow)

                ' Vendors whose totals net to zero have been removed, so this also fires when
                ' every vendor cancels out. The exception reaches the Catch, which reopens the
                ' setup dialog and leaves any earlier report in the viewer.
                If ds.Tables(0).Rows.Count = 0 Then Throw New Obberen.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                cReport.SetDataSource(ds)

                ' CoName and AsAt are set on every run, and each parameter gets its own fresh
                ' ParameterValues collection.
                Dim paramFields As New ParameterValues
                paramFields.AddValue(PL_CurrentCompanyName)
                cReport.ParameterFields("CoName").CurrentValues = paramFields
                paramFields = New ParameterValues
                paramFields.AddValue(OptionsForm.dtpAsAt.Value)
                cReport.ParameterFields("AsAt").CurrentValues = paramFields

                'Setup Periods
                If CalenderMonths = False Then
                    Dim paramField2 As New ParameterValues
                    ' Labels for the three older columns come from the limits: with 30/60/90 they
                    ' read 31 - 60, 61 - 90 and 90+. The first column's label is not set here.
                    paramField2.AddValue((Period1 + 1) & " - " & Period2)
                    cReport.ParameterFields("Period2Name").CurrentValues = paramField2
                    Dim paramField3 As New ParameterValues
                    paramField3.AddValue((Period2 + 1) & " - " & Period3)
                    cReport.ParameterFields("Period3Name").CurrentValues = paramField3
                    Dim paramField4 As New ParameterValues
                    paramField4.AddValue(Period3 & "+")
                    cReport.ParameterFields("Period4Name").CurrentValues = paramField4
                Else
                    Dim paramField2 As New ParameterValues
                    ' In calendar mode the labels are the full month names one and two months
                    ' before the as-at date, e.g. February and January for a March date, followed
                    ' by Older.
                    paramField2.AddValue(Format(DateAdd(DateInterval.Month, -1, OptionsForm.dtpAsAt.Value), "MMMM"))
                    cReport.ParameterFields("Period2Name").CurrentValues = paramField2
                    Dim paramField3 As New ParameterValues
                    paramField3.AddValue(Format(DateAdd(DateInterval.Month, -2, OptionsForm.dtpAsAt.Value), "MMMM"))
                    cReport.ParameterFields("Period3Name").CurrentValues = paramField3
                    Dim paramField4 As New ParameterValues
                    paramField4.AddValue("Older")
                    cReport.ParameterFields("Period4Name").CurrentValues = paramField4
                End If

                ' Assigning the new document replaces what the viewer shows; btnRedo closes the
                ' previous document after this returns.
                CrystalReportViewer1.ReportSource = cReport
            Else
                ' The detail report reads the same company ageing settings, with the same
                ' defaults, as the summary branch.
                Dim Period1 As Integer = 30
                Dim Period2 As Integer = 60
                Dim Period3 As Integer = 90
                Dim CalenderMonths As Boolean = False
                Dim SQLCmd As New Data.SqlClient.SqlCommand("SELECT intPayPeriod1, intPayPeriod2, intPayPeriod3, bitCalPay FROM tblCoOpts", mSystemVariables.cn)
                Using DR As Data.SqlClient.SqlDataReader = SQLCmd.ExecuteReader
                    While DR.Read
                        Period1 = CInt(DR(0))
                        Period2 = CInt(DR(1))
                        Period3 = CInt(DR(2))
                        CalenderMonths = CBool(DR(3))
                    End While
                    DR.Close()
                End Using

                ' paidIn is the as-at date moved back by the nudDays value, and it bounds the
                ' settled-transaction test below. With 30 days and an as-at date of 31 March,
                ' paidIn is 1 March, so a transaction cleared on 15 March is still listed.
                Dim MonOffset As Integer = CInt(OptionsForm.nudDays.Value * -1)
                Dim paidIn As Date = DateAdd(DateInterval.Day, MonOffset, OptionsForm.dtpAsAt.Value)

                cReportDT = New crVendorAged
                Dim ds As New dsVendorAged
                Dim SQLCommand As New Data.SqlClient.SqlCommand
                SQLCommand.Connection = mSystemVariables.cn
                Dim sSQL As String

                ' ISNULL turns a missing document ID into an empty string, so CStr below does not
                ' meet a DBNull in that column.
                sSQL = "SELECT MASTERTABLE.strVendName, MASTERTABLE.strInvDepNumber, ISNULL(MASTERTABLE.strInvPDocID,''), " & _
                              "MASTERTABLE.dteJournalDate ,tblVendTransDT.dteJournalDate, MASTERTABLE.intTransType AS TransType, " & _
                              "tblVendTransDT.intTransType, tblVendTransDT.lngVendTrID, tblVendTransDT.decAmount " & _
                              "FROM tblVendTrans AS MASTERTABLE " & _
                              "INNER JOIN tblVendTransDT ON MASTERTABLE.lngVendTrID = tblVendTransDT.lngVendTrID WHERE"

                If OptionsForm.optAll.Checked = False Then
                    With OptionsForm
                        sSQL += " ("
                        For Each item As ListViewItem In OptionsForm.lvwNames.SelectedItems
                            sSQL += " MASTERTABLE.strVendName = @SQVendor" & item.Index & " OR "
                            SQLCommand.Parameters.AddWithValue("@SQVendor" & item.Index, item.Text)
                        Next
                        sSQL = Mid(sSQL, 1, Len(sSQL) - 4) & ") AND"
                    End With
                End If

                ' The filters match the summary, except that settled transactions are judged up to
                ' @SQPaidIn instead of the as-at date. Ordering by vendor, transaction ID and line
                ' type keeps each transaction's lines together.
                sSQL += " (tblVendTransDT.bitReversed = 0) AND (tblVendTransDT.dteJournalDate <= @SQAsAt) AND " & _
                              "(tblVendTransDT.lngVendTrID NOT IN (SELECT tblVendTransDT.lngVendTrID FROM tblVendTrans INNER JOIN " & _
                                      "tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID " & _
                                      "WHERE tblVendTrans.strVendName = MASTERTABLE.strVendName AND " & _
                                      "tblVendTransDT.bitReversed = 0 AND " & _
                                      "tblVendTransDT.dteJournalDate <= @SQPaidIn " & _
                                      "GROUP BY tblVendTransDT.lngVendTrID HAVING SUM(tblVendTransDT.decAmount) = 0)) " & _
                            "ORDER BY MASTERTABLE.strVendName, tblVendTransDT.lngVendTrID, tblVendTransDT.intTransType"

                SQLCommand.CommandText = sSQL
                SQLCommand.Parameters.AddWithValue("@SQAsAt", OptionsForm.dtpAsAt.Value)
                SQLCommand.Parameters.AddWithValue("@SQPaidIn", paidIn)
                Using DR As Data.SqlClient.SqlDataReader = SQLCommand.ExecuteReader
                    While DR.Read
                        ' Each reader row becomes one dataset row. Columns 0 to 2 take the name,
                        ' number and document ID. Column 3 takes the line's own journal date,
                        ' columns 4 and 5 the master and line transaction types, column 6 the
                        ' transaction ID and column 7 the amount. The master journal date is kept
                        ' aside only for ageing.
                        Dim newRow As DataRow = ds.tblVendorAged.Rows.Add
                        For x As Integer = 0 To 2 : newRow(x) = CStr(DR(x)) : Next
                        Dim dteJournalDate As Date = DR(3)
                        newRow(3) = CDate(DR(4))
                        For x As Integer = 5 To 6 : newRow(x - 1) = CInt(DR(x)) : Next
                        newRow(6) = CLng(DR(7))
                        newRow(7) = CDec(DR(8))

                        ' The bucket rules match the summary, but each row stands alone. The
                        ' amount goes into one of columns 8 to 11, and the other three are set to
                        ' zero explicitly.
                        If CalenderMonths = False Then
                            Dim days As Long = DateDiff(DateInterval.Day, dteJournalDate, OptionsForm.dtpAsAt.Value)
                            If days <= Period1 Then
                                newRow(8) = CDec(DR(8))
                                newRow(9) = 0D
                                newRow(10) = 0D
                                newRow(11) = 0D
                            ElseIf days <= Period2 Then
                                newRow(8) = 0D
                                newRow(9) = CDec(DR(8))
                                newRow(10) = 0D
                                newRow(11) = 0D
                            ElseIf days <= Period3 Then
                                newRow(8) = 0D
                                newRow(9) = 0D
                                newRow(10) = CDec(DR(8))
                                newRow(11) = 0D
                            Else
                                newRow(8) = 0D
                                newRow(9) = 0D
                                newRow(10) = 0D
                                newRow(11) = CDec(DR(8))
                            End If
                        Else
                            Dim Months As Integer = DateDiff(DateInterval.Month, OptionsForm.dtpAsAt.Value, dteJournalDate)
                            If Months >= 0 Then
                                newRow(8) = CDec(DR(8))
                                newRow(9) = 0D
                                newRow(10) = 0D
                                newRow(11) = 0D
                            ElseIf Months = -1 Then
                                newRow(8) = 0D
                                newRow(9) = CDec(DR(8))
                                newRow(10) = 0D
                                newRow(11) = 0D
                            ElseIf Months = -2 Then
                                newRow(8) = 0D
                                newRow(9) = 0D
                                newRow(10) = CDec(DR(8))
                                newRow(11) = 0D
                            Else
                                newRow(8) = 0D
                                newRow(9) = 0D
                                newRow(10) = 0D
                                newRow(11) = CDec(DR(8))
                            End If
                        End If


                    End While
                    DR.Close()
                End Using

                ' An empty detail result throws the same exception, which is handled by the Catch
                ' below.
                If ds.Tables(0).Rows.Count = 0 Then Throw New Obberen.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                cReportDT.SetDataSource(ds)

                Dim paramFields As New ParameterValues
                paramFields.AddValue(PL_CurrentCompanyName)
                cReportDT.ParameterFields("CoName").CurrentValues = paramFields
                paramFields = New ParameterValues
                paramFields.AddValue(OptionsForm.dtpAsAt.Value)
                cReportDT.ParameterFields("AsAt").CurrentValues = paramFields

                'Setup Periods
                If CalenderMonths = False Then
                    Dim paramField2 As New ParameterValues
                    paramField2.AddValue((Period1 + 1) & " - " & Period2)
                    cReportDT.ParameterFields("Period2Name").CurrentValues = paramField2
                    Dim paramField3 As New ParameterValues
                    paramField3.AddValue((Period2 + 1) & " - " & Period3)
                    cReportDT.ParameterFields("Period3Name").CurrentValues = paramField3
                    Dim paramField4 As New ParameterValues
                    paramField4.AddValue(Period3 & "+")
                    cReportDT.ParameterFields("Period4Name").CurrentValues = paramField4
                Else
                    Dim paramField2 As New ParameterValues
                    paramField2.AddValue(Format(DateAdd(DateInterval.Month, -1, OptionsForm.dtpAsAt.Value), "MMMM"))
                    cReportDT.ParameterFields("Period2Name").CurrentValues = paramField2
                    Dim paramField3 As New ParameterValues
                    paramField3.AddValue(Format(DateAdd(DateInterval.Month, -2, OptionsForm.dtpAsAt.Value), "MMMM"))
                    cReportDT.ParameterFields("Period3Name").CurrentValues = paramField3
                    Dim paramField4 As New ParameterValues
                    paramField4.AddValue("Older")
                    cReportDT.ParameterFields("Period4Name").CurrentValues = paramField4
                End If


                ' As with the summary, the previous document is closed by btnRedo once this one is
                ' showing.
                CrystalReportViewer1.ReportSource = cReportDT

            End If

        Catch ex As Exception
            ' Any failure reports the error and reopens the setup dialog. Cancelling it closes the
            ' form only if no report is on screen.
            mSystemVariables.ErrorDialog.Show(ex, Me)
            btnRedo.PerformClick()
        Finally
            Try
                ' The connection is closed on every path, and an error while closing is ignored.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch : End Try
        End Try
    End Sub

#Region "Export Tab"
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' The Email and Export items differ only in the third argument, which is True for the
        ' Email items. All of them pass the document currently in the viewer and a title made of
        ' the company name and the form caption.
        clExportReports.ExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub
    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub
    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

#End Region

End Class
