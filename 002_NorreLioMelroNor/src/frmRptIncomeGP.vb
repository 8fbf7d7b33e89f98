' Builds and shows an income report from the general ledger. Income and expense accounts in four
' account classes are read for the current year, the previous year or an archived year, and
' journal totals for the chosen date range are added to them. Zero rows are then pruned, and the
' result is bound to a Crystal report in the viewer. Loading the form calls RefreshForm, and while
' no options exist RefreshForm opens the setup dialog through btnRedo. When that dialog returns
' OK, RefreshForm runs again, and a failed run shows the error and reopens the dialog. The
' connection cn is opened and closed inside each refresh.
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Settings.mSysVariables
Public Class frmRptIncomeGP

    ''' <summary>
    ''' Stays Nothing until the setup dialog first returns OK. RefreshForm treats Nothing as the
    ''' signal to ask for options, and it reads the period choice, dates and year id from this form
    ''' on every run.
    ''' </summary>
    Private OptionsForm As frmRptIncomeGPSetup 'Form .. used to specify the options of the report
    ''' <summary>
    ''' Replaced on every run of RefreshForm, so at times it is not the report that the viewer is
    ''' showing.
    ''' </summary>
    Private cReport As crIncomeGP   'Crystal Report Template ... doubles as a preview screen
    ''' <summary>
    ''' Every step runs inside a Try that swallows errors, so a cleanup failure never stops the form
    ''' from closing.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try

            If cReport IsNot Nothing Then

                'Close the report and clean up CR's mess
                cReport.Close()

            End If

            CrystalReportViewer1.Dispose()

            GC.WaitForPendingFinalizers()
            GC.Collect()

        Catch

            'Ignore any errors

        End Try
    End Sub


    ''' <summary>
    ''' Brings the main window forward and leaves this report open behind it.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click


        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' The setup form is reused once it exists, so earlier choices reappear when the dialog opens
    ''' again.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click

        'Check if you need to create a new instance of the option screen
        Dim SetupForm As frmRptIncomeGPSetup
        If OptionsForm Is Nothing Then
            SetupForm = New frmRptIncomeGPSetup
        Else
            SetupForm = OptionsForm
        End If
        Dim Response As DialogResult
        Response = SetupForm.ShowDialog(Me)

        If Response = Windows.Forms.DialogResult.OK Then

            ' The report on screen stays open until a new one replaces it, so a failed run that
            ' is cancelled leaves it showing.
            Dim oldReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            ' The on-screen report is excluded here because it must stay usable if the rebuild
            ' fails.
            Try
                'Clean up the memory space
                If cReport IsNot Nothing AndAlso cReport IsNot oldReport Then
                    cReport.Close()
                End If
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
                'Ignore any errors
            End Try

            OptionsForm = SetupForm
            Call RefreshForm()
            ' The old report is closed only when RefreshForm put a new one in the viewer. A failed
            ' run leaves oldReport on screen, and closing it then would break the display.
            If oldReport IsNot Nothing AndAlso oldReport IsNot CrystalReportViewer1.ReportSource Then oldReport.Close()

        Else
            ' Cancelling closes the form only when nothing would be left to show, as on the first
            ' open or after a run that never succeeded. Otherwise the current report stays up.
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then
                'Options form has been cancelled .. close the form
                Me.Close()
                Exit Sub
            End If
        End If


    End Sub

    ''' <summary>
    ''' Styling errors are ignored so that the report still loads. OptionsForm is always Nothing
    ''' here, so RefreshForm goes straight to the setup dialog.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            'Dont show the logo
            CrystalReportViewer1.ShowLogo = False

            'Change the back colour ....
            For Each c As Control In CrystalReportViewer1.Controls
                If TypeOf (c) Is ToolStrip Then
                    c.BackColor = Color.FromArgb(207, 219, 224)
                End If
            Next

        Catch
            'Ignore any errors
        End Try


        Call RefreshForm()
    End Sub


    ''' <summary>
    ''' Called from Load and after the dialog returns OK. Every failure ends in the Catch below,
    ''' which reopens the dialog.
    ''' </summary>
    Public Sub RefreshForm()
        ' btnRedo calls back into RefreshForm when the dialog returns OK, so the report is built
        ' within this click.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If
        Try

            ' Opened only for this refresh; the Finally block closes it again whatever happens.
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Create a new instance of the Crystal Report
            cReport = New crIncomeGP

            ' Get Main Data
            Dim ds As New dsBalSheet
            ' The three queries return the same columns from different tables. The archived-year
            ' query is also filtered by year id, and all three keep only account types 4 and up in
            ' classes 29, 30, 35 and 36.
            Dim SQLSelect_Income As String = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, decOpenBalance, intAccClass FROM tblAccounts WHERE (intAccType >= 4) AND (intAccClass = 29 OR intAccClass = 30 OR intAccClass = 35 OR intAccClass = 36) ORDER BY intAccType, intAccClass, intGLNumber"
            Dim SQLSelect_IncomeLY As String = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, decOpenBalance, intAccClass FROM tblAccountsLY WHERE (intAccType >= 4) AND (intAccClass = 29 OR intAccClass = 30 OR intAccClass = 35 OR intAccClass = 36) ORDER BY intAccType, intAccClass, intGLNumber"
            Dim SQLSelect_IncomeHist As String = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, decOpenBalance, intAccClass FROM tblAccountsHist WHERE (intAccType >= 4) AND (uidYearID = @SQuidYearID) AND (intAccClass = 29 OR intAccClass = 30 OR intAccClass = 35 OR intAccClass = 36) ORDER BY intAccType, intAccClass, intGLNumber"

            Dim cmd As New SqlCommand
            cmd.Connection = cn
            If OptionsForm.optCurrentYear.Checked Then
                cmd.CommandText = SQLSelect_Income
            ElseIf OptionsForm.optPreviousYear.Checked Then
                cmd.CommandText = SQLSelect_IncomeLY
            ElseIf OptionsForm.optHistoryYear.Checked Then
                cmd.CommandText = SQLSelect_IncomeHist
                cmd.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
            End If
            ' Columns are filled by position: 0 GL number, 1 description, 2 type, 3 group, 4
            ' running balance, 5 class text, 6 class number, 7 and 8 zero, 9 section.
            Dim NewRow As DataRow
            Using r As SqlDataReader = cmd.ExecuteReader()
                Do While r.Read()
                    NewRow = ds.tblBalSheet.Rows.Add()
                    NewRow(0) = CInt(r(0))
                    NewRow(1) = CStr(r(1))
                    NewRow(2) = CInt(r(2))
                    NewRow(3) = CInt(r(3))
                    ' The opening balance is included only when the start date is at the picker's
                    ' minimum, meaning the range runs from the beginning. Otherwise the balance
                    ' starts at 0 and only journal movements in the range are added.
                    If OptionsForm.dtpStart.Value = OptionsForm.dtpStart.MinDate Then
                        NewRow(4) = CDec(r(4))
                    Else
                        NewRow(4) = 0D
                    End If
                    NewRow(5) = Obberen.Common.Settings.mSysFunctions.AccountClass(CInt(r(5)))
                    NewRow(6) = CInt(r(5))
                    NewRow(7) = 0
                    NewRow(8) = 0D
                    ' Section 1 is for class CostOfSales, 0 for Revenue and 2 for Expense. A row
                    ' of any other type gets no value in column 9.
                    Select Case CInt(r(5))
                        Case PL_AccountClass.CostOfSales   'retained earnings.
                            NewRow(9) = 1
                        Case Else
                            If CInt(r(2)) = PL_AccountType.Revenue Then
                                NewRow(9) = 0
                            ElseIf CInt(r(2)) = PL_AccountType.Expense Then
                                NewRow(9) = 2
                            End If
                    End Select
                Loop
                r.Close()
            End Using

            ' NoDataFoundException is caught below, which shows the message and reopens the
            ' dialog.
            If ds.Tables(0).Rows.Count = 0 Then
                'Cancels the report
                Throw New Obberen.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            ' Each flag records whether its group already has a nonzero row: IncomeStarted for
            ' CostOfSales, RetainedStarted for Revenue and COSStarted for Expense. The pruning
            ' pass uses them to keep one zero row only for groups that would otherwise be empty.
            Dim IncomeStarted As Boolean = False
            Dim COSStarted As Boolean = False
            Dim RetainedStarted As Boolean = False

            Dim cmd2 As New SqlCommand
            cmd2.Connection = cn
            If OptionsForm.optCurrentYear.Checked Then
                ' Sums journal amounts per GL for dates from start to finish inclusive. The
                ' archived-year form also joins and filters on the year id.
                cmd2.CommandText = "SELECT tblJournalEnt.intGLNumber, SUM(tblJournalEnt.decAmount) FROM tblJournalEnt INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE (tblJournal.dteJournalDate >= @SQStart) AND (tblJournal.dteJournalDate <= @SQFinish) GROUP BY tblJournalEnt.intGLNumber"
            ElseIf OptionsForm.optPreviousYear.Checked Then
                cmd2.CommandText = "SELECT tblJournalEntLY.intGLNumber, SUM(tblJournalEntLY.decAmount) FROM tblJournalEntLY INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID WHERE (tblJournalLY.dteJournalDate >= @SQStart) AND (tblJournalLY.dteJournalDate <= @SQFinish) GROUP BY tblJournalEntLY.intGLNumber"
            ElseIf OptionsForm.optHistoryYear.Checked Then
                cmd2.CommandText = "SELECT tblJournalEntHist.intGLNumber, SUM(tblJournalEntHist.decAmount) FROM tblJournalEntHist INNER JOIN tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID WHERE (tblJournalHist.dteJournalDate >= @SQStart) AND (tblJournalHist.dteJournalDate <= @SQFinish) AND (tblJournalEntHist.uidYearID = @SQuidYearID) GROUP BY tblJournalEntHist.intGLNumber"
                cmd2.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
            End If
            cmd2.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
            cmd2.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpFinish.Value)
            Dim gl As Integer
            Dim am As Decimal
            Using r As SqlDataReader = cmd2.ExecuteReader()
                Do While r.Read()
                    gl = CInt(r(0))
                    am = CDec(r(1))
                    ' Each total is matched by scanning every account row, so GL numbers outside
                    ' the account list are ignored.
                    For Each RowA As DataRow In ds.tblBalSheet.Rows
                        If CInt(RowA(0)) = gl Then
                            RowA(4) = CDec(RowA(4)) + am
                            ' A group's flag is set only if the balance is still nonzero after the
                            ' total is added. A movement that exactly offsets the opening balance
                            ' leaves the flag unchanged.
                            If CDec(RowA(4)) <> 0 Then
                            Select Case CInt(RowA(6))
                                Case PL_AccountClass.CostOfSales
                                    If IncomeStarted = False Then
                                        IncomeStarted = True
                                    End If
                                Case Else
                                    If CInt(RowA(2)) = PL_AccountType.Revenue Then
                                        If RetainedStarted = False Then
                                            RetainedStarted = True
                                        End If
                                    ElseIf CInt(RowA(2)) = PL_AccountType.Expense Then
                                        If COSStarted = False Then
                                            'First Cost of Sales
                                            COSStarted = True
                                        End If
                                    End If
                            End Select
                            End If
                        End If
                    Next
                Loop
                r.Close()
            End Using

            'Remove empty records
            Dim ToRemove As Boolean
            ' Walks backwards so that RemoveAt does not shift rows not yet visited. In a group
            ' with no nonzero row, the first zero row met is kept, which is the last one in query
            ' order. Example: Revenue rows A, B and C all 0 keeps C and removes B and A.
            For I As Integer = ds.tblBalSheet.Rows.Count - 1 To 0 Step -1
                ToRemove = False
                Dim myRow As DataRow = ds.tblBalSheet.Rows.Item(I)
                If CDec(myRow(4)) = 0 Then
                    Select Case CInt(myRow(6))
                        Case PL_AccountClass.CostOfSales
                            If IncomeStarted = False Then
                                IncomeStarted = True
                                ToRemove = False
                            Else
                                ToRemove = True
                            End If
                        Case Else
                            If CInt(myRow(2)) = PL_AccountType.Revenue Then
                                If RetainedStarted = False Then
                                    RetainedStarted = True
                                    ToRemove = False
                                Else
                                    ToRemove = True
                                End If
                            ElseIf CInt(myRow(2)) = PL_AccountType.Expense Then
                                If COSStarted = False Then
                                    COSStarted = True
                                    ToRemove = False
                                Else
                                    ToRemove = True
                                End If
                            Else
                                ' Zero rows that are neither CostOfSales nor Revenue or Expense
                                ' are always dropped.
                                ToRemove = True
                            End If
                    End Select
                    If ToRemove = True Then ds.tblBalSheet.Rows.RemoveAt(I)
                End If
            Next
            ' Reached when pruning removed every row, for example when all rows were zero and of
            ' other types.
            If ds.Tables(0).Rows.Count = 0 Then
                'Cancels the report
                Throw New Obberen.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            cReport.SetDataSource(ds)

            'Set various parameters that may appear on the report ....
            Dim p As New CrystalDecisions.Shared.ParameterValues
            p.AddValue(PL_CurrentCompanyName)
            cReport.ParameterFields("CoName").CurrentValues = p
            Dim p1 As New CrystalDecisions.Shared.ParameterValues
            p1.AddValue(OptionsForm.dtpStart.Value)
            cReport.ParameterFields("StartDate").CurrentValues = p1
            Dim p2 As New CrystalDecisions.Shared.ParameterValues
            p2.AddValue(OptionsForm.dtpFinish.Value)
            cReport.ParameterFields("FinishDate").CurrentValues = p2

            ' Set last, so any earlier exception leaves the previous report on screen. btnRedo
            ' relies on this when deciding which report to close.
            CrystalReportViewer1.ReportSource = cReport

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            ' Reopening the dialog after an error lets the user change options. If they cancel and
            ' no report is shown, the form closes.
            btnRedo.PerformClick()
        Finally
            Try
                ' A failure to close is swallowed so that it does not replace the error already
                ' handled.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try
    End Sub

    ''' <summary>
    ''' The True argument separates these email handlers from the export handlers below, which pass
    ''' False; otherwise the calls match. The title combines the company name and the form caption.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        Call clExportReports.ExportToPDF(PL_CurrentCompanyName & " - " & Me.Text, CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        Call clExportReports.ExportToExcel(PL_CurrentCompanyName & " - " & Me.Text, DirectCast(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument), True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        Call clExportReports.ExportToWord(PL_CurrentCompanyName & " - " & Me.Text, DirectCast(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument), True, "", False)
    End Sub

    ''' <summary>
    ''' Same as the email variants except for the third argument, False.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        Call clExportReports.ExportToPDF(PL_CurrentCompanyName & " - " & Me.Text, CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        Call clExportReports.ExportToExcel(PL_CurrentCompanyName & " - " & Me.Text, DirectCast(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument), False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        Call clExportReports.ExportToWord(PL_CurrentCompanyName & " - " & Me.Text, DirectCast(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument), False, "", False)
    End Sub


End Class
