' Shows a Crystal report listing invoice, receipt, purchase and payment documents whose entry or
' journal date falls in a range chosen on a setup dialog. Load styles the viewer and calls
' RefreshForm. While no options have been accepted, RefreshForm clicks the redo button instead,
' and redo shows the setup dialog and calls RefreshForm again after OK. RefreshForm fills one
' dataset table from up to four queries on the shared connection cn, sets three report parameters
' and hands cReport to the viewer. The export menu items pass whatever report is on screen to
' clExportReports.
#Region " Option Statements "

Option Explicit On
Option Strict On

#End Region

#Region " Imports Statements "

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports NorreLio.Obberen.Common.Settings
Imports NorreLio.Obberen.Common
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.Data.SqlClient

#End Region

Public Class frmRptDocTrans

#Region " Windows Form Designer generated code "

	''' <summary>
	''' Closes the last built report and disposes the viewer. Failures are ignored so the form
	''' always closes. The GC calls let finalized report objects be collected at once instead of
	''' later.
	''' </summary>
	Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

		Try

			If cReport IsNot Nothing Then cReport.Close()
			Me.CrystalReportViewer1.Dispose()
			GC.WaitForPendingFinalizers()
			GC.Collect()

		Catch

			' Let it ride.

		End Try

	End Sub

#End Region

#Region " Private Methods "

	Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click

		' Restores the main form only if it is minimized, then brings it forward while this report
		' form stays open.
		If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
			mSystemVariables.MainForm.WindowState = FormWindowState.Normal
		End If

		mSystemVariables.MainForm.BringToFront()

	End Sub

	Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click

		Dim frm As frmRptDocTransSetup

		' Reuses the dialog from the last accepted run so its dates and check boxes show the
		' previous choices. A new dialog is made only before the first OK.
		If OptionsForm Is Nothing Then
			frm = New frmRptDocTransSetup
		Else
			frm = OptionsForm
		End If

		If frm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
			' On cancel the form closes if no options were ever accepted or nothing is on screen.
			' For example, cancelling on first open closes the form rather than leaving an empty
			' viewer.
			If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then
				Me.Close()
				Return
			End If
		Else
			' The report on screen stays open until a new one replaces it, so a failed run that
			' is cancelled leaves it showing.
			Dim oldReport As ReportDocument = TryCast(CrystalReportViewer1.ReportSource, ReportDocument)
			Try
				' A previous report not on screen is closed before RefreshForm assigns a new one to cReport.
				If cReport IsNot Nothing AndAlso cReport IsNot oldReport Then cReport.Close()
				GC.WaitForPendingFinalizers()
				GC.Collect()
			Catch
			End Try
			' Must be set before RefreshForm, which reads every option from this dialog and would
			' reopen setup if it were Nothing.
			OptionsForm = frm
			Me.RefreshForm()
			' Once a different report is on screen, the one it replaced is closed. If RefreshForm
			' failed, the viewer still holds the old report and it stays open.
			If oldReport IsNot Nothing AndAlso oldReport IsNot CrystalReportViewer1.ReportSource Then oldReport.Close()
		End If

	End Sub

	Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

		Try

			' Hides the viewer logo and recolours its tool strips. Any failure is ignored so the
			' report still loads.
			Me.CrystalReportViewer1.ShowLogo = False

			Dim ctrl As Control
			For Each ctrl In CrystalReportViewer1.Controls
				If TypeOf ctrl Is ToolStrip Then
					ctrl.BackColor = Color.FromArgb(207, 219, 224)
				End If
			Next

		Catch

		End Try

		' On first load OptionsForm is Nothing, so this opens the setup dialog through redo.
		RefreshForm()

	End Sub

#End Region

#Region " Public Methods "

	Public Sub RefreshForm()

		' Redo calls RefreshForm itself after OK, so on this path the report is built once, inside
		' that call.
		If OptionsForm Is Nothing Then
			btnRedo.PerformClick()
			Return
		End If

		' Create cReport so next form can use it. Create a new dataset and put all records in it.
		Try

			' Opens cn only when needed. The Finally block closes it whatever happens.
			If cn.State <> ConnectionState.Open Then cn.Open()

			' A fresh report object on each run. Redo has already closed the previous cReport
			' unless it is the one on screen.
			cReport = New crDocTrans

			Dim ds As New dsDocTrans
			Dim sqlCmd As SqlCommand
			Dim sqlCmd1 As SqlCommand
			Dim sqlCmd2 As SqlCommand
			Dim sqlCmd3 As SqlCommand

			' Create SQL statement based on user options.
			sqlCmd = New SqlCommand("SELECT 'Invoices',strInvDocID,dteSystemDate,dteJournalDate,strUserName,lngJourID,strCustName,decTotal " & _
			"FROM tblInvoiceDoc WHERE bitHistoryTrans = 0", cn)
			' The literal first column becomes the Type value that tells the four sources apart.
			' The date filter and the sort both use entry date (dteSystemDate) or journal date, as
			' chosen, and both bounds are inclusive.
			If OptionsForm.optEntDate.Checked Then
				sqlCmd.CommandText &= " AND dteSystemDate >= @SQStart AND dteSystemDate <= @SQEnd ORDER BY dteSystemDate"
			Else
				sqlCmd.CommandText &= " AND dteJournalDate >= @SQStart AND dteJournalDate <= @SQEnd ORDER BY dteJournalDate"
			End If
			sqlCmd.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
			sqlCmd.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

			' Receipts and payments skip both reversed records and the reversals themselves, so a
			' reversed payment and its reversal both drop out.
			sqlCmd1 = New SqlCommand("SELECT 'Receipts',strSource,dteSystemDate,dteJournalDate,strUserName,lngJourID,strCustName,decAmount " & _
			"FROM tblCustPay WHERE bitReversed = 0 AND bitReversal = 0", cn)
			If OptionsForm.optEntDate.Checked Then
				sqlCmd1.CommandText &= " AND dteSystemDate >= @SQStart AND dteSystemDate <= @SQEnd ORDER BY dteSystemDate"
			Else
				sqlCmd1.CommandText &= " AND dteJournalDate >= @SQStart AND dteJournalDate <= @SQEnd ORDER BY dteJournalDate"
			End If
			sqlCmd1.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
			sqlCmd1.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

			sqlCmd2 = New SqlCommand("SELECT 'Purchases',strInvPDocID,dteSystemDate,dteJournalDate,strUserName,lngJourID,strVendName,decTotal " & _
			"FROM tblInvoiceDocP WHERE bitHistoryTrans = 0", cn)
			If OptionsForm.optEntDate.Checked Then
				sqlCmd2.CommandText &= " AND dteSystemDate >= @SQStart AND dteSystemDate <= @SQEnd ORDER BY dteSystemDate"
			Else
				sqlCmd2.CommandText &= " AND dteJournalDate >= @SQStart AND dteJournalDate <= @SQEnd ORDER BY dteJournalDate"
			End If
			sqlCmd2.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
			sqlCmd2.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

			sqlCmd3 = New SqlCommand("SELECT 'Payments',strSource,dteSystemDate,dteJournalDate,strUserName,lngJourID,strVendName,decAmount " & _
			"FROM tblVendPay WHERE bitReversed = 0 AND bitReversal = 0", cn)
			If OptionsForm.optEntDate.Checked Then
				sqlCmd3.CommandText &= " AND dteSystemDate >= @SQStart AND dteSystemDate <= @SQEnd ORDER BY dteSystemDate"
			Else
				sqlCmd3.CommandText &= " AND dteJournalDate >= @SQStart AND dteJournalDate <= @SQEnd ORDER BY dteJournalDate"
			End If
			sqlCmd3.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
			sqlCmd3.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

			Dim row As DataRow

			' Only ticked document types are queried. Rows are appended in blocks: invoices,
			' receipts, purchases, then payments, each block ordered by the chosen date.
			If OptionsForm.chkInvoices.Checked Then

				Using sqlDr As SqlDataReader = sqlCmd.ExecuteReader()
					While sqlDr.Read()
						row = ds.tblDocTrans.Rows.Add()
						' Columns are copied by position. A NULL in any selected column makes the
						' conversion throw, which ends the run through the Catch below.
						row(0) = CStr(sqlDr.Item(0))					' Type
						row(1) = CStr(sqlDr.Item(1))					' Doc. ID
						row(2) = CDate(sqlDr.Item(2))					' system date.
						row(3) = CDate(sqlDr.Item(3))					' journal date
						row(4) = CStr(sqlDr.Item(4))					' user name
						row(5) = CLng(sqlDr.Item(5))					' journal ID
						row(6) = CStr(sqlDr.Item(6))					' customer name
						row(7) = CDec(sqlDr.Item(7))					' amount
					End While
					sqlDr.Close()
				End Using

			End If

			If OptionsForm.chkReceipts.Checked Then

				Using sqlDr As SqlDataReader = sqlCmd1.ExecuteReader()
					While sqlDr.Read()
						row = ds.tblDocTrans.Rows.Add()
						row(0) = CStr(sqlDr.Item(0))					' Type
						row(1) = CStr(sqlDr.Item(1))					' Doc. ID
						row(2) = CDate(sqlDr.Item(2))					' system date.
						row(3) = CDate(sqlDr.Item(3))					' journal date
						row(4) = CStr(sqlDr.Item(4))					' user name
						row(5) = CLng(sqlDr.Item(5))					' journal ID
						row(6) = CStr(sqlDr.Item(6))					' customer name
						row(7) = CDec(sqlDr.Item(7))					' amount
					End While
					sqlDr.Close()
				End Using

			End If

			If OptionsForm.chkPurchases.Checked Then

				Using sqlDr As SqlDataReader = sqlCmd2.ExecuteReader()
					While sqlDr.Read()
						row = ds.tblDocTrans.Rows.Add()
						row(0) = CStr(sqlDr.Item(0))					' Type
						row(1) = CStr(sqlDr.Item(1))					' Doc. ID
						row(2) = CDate(sqlDr.Item(2))					' system date.
						row(3) = CDate(sqlDr.Item(3))					' journal date
						row(4) = CStr(sqlDr.Item(4))					' user name
						row(5) = CLng(sqlDr.Item(5))					' journal ID
						row(6) = CStr(sqlDr.Item(6))					' vendor name
						row(7) = CDec(sqlDr.Item(7))					' amount
					End While
					sqlDr.Close()
				End Using

			End If

			If OptionsForm.chkPayments.Checked Then

				Using sqlDr As SqlDataReader = sqlCmd3.ExecuteReader()
					While sqlDr.Read()
						row = ds.tblDocTrans.Rows.Add()
						row(0) = CStr(sqlDr.Item(0))					' Type
						row(1) = CStr(sqlDr.Item(1))					' Doc. ID
						row(2) = CDate(sqlDr.Item(2))					' system date.
						row(3) = CDate(sqlDr.Item(3))					' journal date
						row(4) = CStr(sqlDr.Item(4))					' user name
						row(5) = CLng(sqlDr.Item(5))					' journal ID
						row(6) = CStr(sqlDr.Item(6))					' vendor name
						row(7) = CDec(sqlDr.Item(7))					' amount
					End While
					sqlDr.Close()
				End Using

			End If

			' An empty result is treated as an error, so the user gets a message and the setup
			' dialog instead of a blank report.
			If ds.Tables(0).Rows.Count = 0 Then
				Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
			End If

			' Assign dataset.
			cReport.SetDataSource(ds)

			' Assign company name
			Dim pV1 As New ParameterValues
			' The names CoName, StartDate and FinishDate must match parameter fields in the
			' report, or the assignment fails.
			pV1.AddValue(mSysVariables.PL_CurrentCompanyName)

			cReport.ParameterFields("CoName").CurrentValues = pV1

			' Assign Start Date
			Dim pV2 As New ParameterValues
			pV2.AddValue(CDate(OptionsForm.dtpStart.Value))

			cReport.ParameterFields("StartDate").CurrentValues = pV2

			' Assign Finish Date
			Dim pV3 As New ParameterValues
			pV3.AddValue(CDate(OptionsForm.dtpFinish.Value))

			cReport.ParameterFields("FinishDate").CurrentValues = pV3

			' Assign cReport to CrystalReportViewer1
			CrystalReportViewer1.ReportSource = cReport

		Catch ex As Exception

			' Any failure shows the error and reopens setup. Cancelling there closes the form
			' unless a report is already on screen; OK tries again.
			ErrorDialog.Show(ex, Me)
			btnRedo.PerformClick()

		Finally

			Try
				' A failure while closing is swallowed so it cannot replace the outcome already
				' reached.
				If cn.State <> ConnectionState.Closed Then cn.Close()
			Catch
			End Try

		End Try

	End Sub

#End Region

#Region " Export/Import Functions "

	Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
		' The Email and Export handlers differ only in the third argument, True for email. The
		' title joins the company name and this form's caption.
		clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, True, "", False)
	End Sub

	Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
		clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CType(Me.CrystalReportViewer1.ReportSource, ReportDocument), True, "", False)
	End Sub

	Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
		clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CType(Me.CrystalReportViewer1.ReportSource, ReportDocument), True, "", False)
	End Sub

	Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
		clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, False, "", False)
	End Sub

	Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
		clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CType(Me.CrystalReportViewer1.ReportSource, ReportDocument), False, "", False)
	End Sub

	Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
		clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CType(Me.CrystalReportViewer1.ReportSource, ReportDocument), False, "", False)
	End Sub

#End Region

#Region " Private Variables "

	''' <summary>
	''' The setup dialog from the last OK. It is Nothing until the first OK and selects which
	''' queries RefreshForm runs.
	''' </summary>
	Private OptionsForm As frmRptDocTransSetup
	''' <summary>
	''' The report built by the latest RefreshForm. It may differ from the one on screen when a run
	''' failed.
	''' </summary>
	Private cReport As crDocTrans

#End Region

End Class
