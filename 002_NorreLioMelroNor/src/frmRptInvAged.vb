' Builds an inventory aged summary and shows it in a Crystal Reports viewer, with menu items to
' export or email it. On load, RefreshForm finds no stored options and clicks the redo button,
' which shows the setup dialog and, on OK, keeps that dialog as the options and calls RefreshForm
' again. A failed build shows the error and clicks redo once more, so the two methods call each
' other until a report is built or the user cancels. RefreshForm loads each stock part's opening
' figures, spreads tracking totals over four age buckets, drops parts with no remaining quantity
' and hands the dataset to the report.
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Settings


Public Class frmRptInvAged
    ''' <summary>
    ''' Kept between runs so the setup dialog reopens with the last choices; Nothing until the first
    ''' OK.
    ''' </summary>
    Private OptionsForm As frmRptInvAgedSetup
    ''' <summary>
    ''' The most recently built report, which can differ from what the viewer shows when a build
    ''' fails after it is created.
    ''' </summary>
    Private cReport As crInvAgedSum

    ''' <summary>
    ''' Releases the report and viewer and forces a collection; any error is swallowed so closing is
    ''' never blocked.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            If cReport IsNot Nothing Then cReport.Close()
            CrystalReportViewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()

        Catch
        End Try
    End Sub
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click

        'Bring Home Window to Front
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim OptionsForm2 As frmRptInvAgedSetup
        ' The stored dialog is reused so earlier choices stay filled in.
        If OptionsForm Is Nothing Then
            OptionsForm2 = New frmRptInvAgedSetup
        Else
            OptionsForm2 = OptionsForm
        End If
        If OptionsForm2.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' Cancelling on the first run, or while nothing is on screen, closes the form;
            ' otherwise the current report stays.
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then
                Me.Close()
                Exit Sub
            End If
        Else
            ' The report on screen stays open until a new one replaces it, so a failed run that
            ' is cancelled leaves it showing.
            Dim oldReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            Try
                ' A previous report not on screen is released before RefreshForm builds a new one.
                If cReport IsNot Nothing AndAlso cReport IsNot oldReport Then cReport.Close()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            OptionsForm = OptionsForm2
            Me.RefreshForm()
            ' The old report is closed only if the viewer now holds a different one; after a
            ' failed build it is still showing and is kept.
            If oldReport IsNot Nothing AndAlso oldReport IsNot CrystalReportViewer1.ReportSource Then oldReport.Close()
        End If
    End Sub

    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Styling errors are ignored so the report is still built.
            Me.CrystalReportViewer1.ShowLogo = False

            For Each C As Control In Me.CrystalReportViewer1.Controls
                If TypeOf C Is ToolStrip Then C.BackColor = Color.FromArgb(207, 219, 224)
            Next
        Catch
        End Try


        Me.RefreshForm()
    End Sub
    Public Sub RefreshForm()
        ' Without options the setup dialog is shown first, and its OK handler calls back into this
        ' method.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()


            'Get Basic Data
            Dim ds As New dsInvAgedSum


            Dim cmd5 As New SqlCommand("", mSystemVariables.cn)


            ' In current mode only parts with stock on hand are read; for an as-at date every part
            ' of type 1 is read.
            If OptionsForm.optCurrent.Checked = True Then
                cmd5.CommandText = "SELECT strPartNumber, strDesc, decSumOpenValue, decSumOpenQty FROM tblInv WHERE (intType = 1) AND (decSumOnHand <> 0)"
            Else
                cmd5.CommandText = "SELECT strPartNumber, strDesc, decSumOpenValue, decSumOpenQty FROM tblInv WHERE (intType = 1)"
            End If
            Using dr As SqlDataReader = cmd5.ExecuteReader
                Do While dr.Read
                    Dim dRow As DataRow = ds.tblInvAged.Rows.Add()
                    dRow.Item(0) = CStr(dr.Item(0))
                    dRow.Item(1) = CStr(dr.Item(1))
                    ' Columns 2 to 11 are value and quantity pairs: totals in 2 and 3, then age
                    ' buckets in 4-5, 6-7, 8-9 and 10-11. All start at zero, and the opening value
                    ' and quantity go into both the totals and the oldest bucket.
                    For intCX As Integer = 2 To 11
                        dRow.Item(intCX) = CDec(0)
                    Next
                    dRow.Item(2) = CDec(dr.Item(2))
                    dRow.Item(3) = CDec(dr.Item(3))
                    dRow.Item(10) = CDec(dr.Item(2))
                    dRow.Item(11) = CDec(dr.Item(3))
                Loop
                dr.Close()
            End Using
            ' The query cut-off is the current year end in current mode and the chosen date
            ' otherwise.
            Dim AsAt As Date = mSysVariables.dteCurrentYearEnds
            If OptionsForm.optCurrent.Checked = True Then
                AsAt = mSysVariables.dteCurrentYearEnds
            Else
                AsAt = OptionsForm.dtpAsAt.Value
            End If
            'Range Values
            Dim int1Limit As Integer = CInt(OptionsForm.nudP1.Value)
            Dim int2Limit As Integer = CInt(OptionsForm.nudP2.Value)
            Dim int3Limit As Integer = CInt(OptionsForm.nudP3.Value)

            'Go back to find how many days each item has been so, fill in ds
            For Each dRow As DataRow In ds.tblInvAged.Rows
                ' One query per part sums its non-service tracking lines per journal date up to
                ' the cut-off.
                Dim cmd6 As New SqlCommand("SELECT tblInvTracking.dteJournalDate, SUM(tblInvTrackingDT.decValue) AS Expr2, SUM(tblInvTrackingDT.decQty) AS Expr1 " & _
                                           "FROM tblInvTracking INNER JOIN " & _
                                           "tblInvTrackingDT ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID " & _
                                           "WHERE (tblInvTrackingDT.bitService = 0) AND (tblInvTrackingDT.strPartNumber = @SQPartNumber) AND (tblInvTracking.dteJournalDate <= @SQAsAt) " & _
                                           "GROUP BY tblInvTracking.dteJournalDate " & _
                                           "ORDER BY Expr2 DESC", mSystemVariables.cn)

                cmd6.Parameters.AddWithValue("@SQPartNumber", CStr(dRow.Item(0)))
                cmd6.Parameters.AddWithValue("@SQAsAt", AsAt)

                Using dr2 As SqlDataReader = cmd6.ExecuteReader
                    Do While dr2.Read
                        Dim trackJDate As Date = CDate(dr2.Item(0))
                        dRow.Item(2) += CDec(dr2.Item(1))
                        dRow.Item(3) += CDec(dr2.Item(2))

                        Dim datediffer As Long = 0

                        ' In current mode age is measured to the session date, although the
                        ' cut-off above is the year end.
                        If OptionsForm.optCurrent.Checked = True Then
                            datediffer = DateDiff(DateInterval.Day, trackJDate, mSysVariables.dteSessionDate)
                        Else
                            datediffer = DateDiff(DateInterval.Day, trackJDate, AsAt)
                        End If

                        ' Example: with limits 30, 60 and 90, an entry 45 days old fails the first
                        ' test and lands in columns 6 and 7, while one 120 days old falls to
                        ' columns 10 and 11. A journal date after the reference date gives a
                        ' negative age and goes in the first bucket.
                        If datediffer <= int1Limit Then
                            dRow.Item(4) += CDec(dr2.Item(1))
                            dRow.Item(5) += CDec(dr2.Item(2))
                        ElseIf datediffer <= int2Limit Then
                            dRow.Item(6) += CDec(dr2.Item(1))
                            dRow.Item(7) += CDec(dr2.Item(2))
                        ElseIf datediffer <= int3Limit Then
                            dRow.Item(8) += CDec(dr2.Item(1))
                            dRow.Item(9) += CDec(dr2.Item(2))
                        Else
                            dRow.Item(10) += CDec(dr2.Item(1))
                            dRow.Item(11) += CDec(dr2.Item(2))
                        End If

                    Loop
                    dr2.Close()
                End Using
            Next


            'Delete Empty Rows
            For u As Integer = ds.tblInvAged.Rows.Count - 1 To 0 Step -1
                ' The loop runs backwards so removing a row doesn't shift rows not yet visited. A
                ' part is dropped when its total quantity is zero or negative.
                Dim dRow As DataRow = ds.tblInvAged.Rows.Item(u)
                If CDec(dRow.Item(3)) <= 0 Then
                    ds.tblInvAged.Rows.Remove(dRow)
                End If
            Next

            'DataSet Empty Check
            If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")


            'Initialise Report
            cReport = New crInvAgedSum
            ' cReport is assigned before the parameters are set, so a failure below leaves it
            ' built but not on screen; btnRedo closes such a report before the next run.
            cReport.SetDataSource(ds)

            'Define Formulas                   
            Dim pVs As CrystalDecisions.Shared.ParameterValues
            pVs = New CrystalDecisions.Shared.ParameterValues
            pVs.AddValue(mSysVariables.PL_CurrentCompanyName)
            cReport.ParameterFields("CoName").CurrentValues = pVs
            pVs = New CrystalDecisions.Shared.ParameterValues
            ' With limits 30, 60 and 90 the headings read "31 - 60", "61 - 90" and "90+".
            pVs.AddValue(CStr(int1Limit + 1) & " - " & CStr(int2Limit))
            cReport.ParameterFields("Period2Name").CurrentValues = pVs
            pVs = New CrystalDecisions.Shared.ParameterValues
            pVs.AddValue(CStr(int2Limit + 1) & " - " & CStr(int3Limit))
            cReport.ParameterFields("Period3Name").CurrentValues = pVs
            pVs = New CrystalDecisions.Shared.ParameterValues
            pVs.AddValue(CStr(int3Limit) & "+")
            cReport.ParameterFields("Period4Name").CurrentValues = pVs


            pVs = New CrystalDecisions.Shared.ParameterValues
            If OptionsForm.optCurrent.Checked = True Then
                pVs.AddValue("Inventory Aged Summary (Current)")
            Else
                ' The as-at title uses the dialog's date in short date format.
                pVs.AddValue("Inventory Aged Summary (As At: " & Format(OptionsForm.dtpAsAt.Value, "SHORT DATE") & ")")
            End If
            cReport.ParameterFields("ReportTitle").CurrentValues = pVs

            Me.CrystalReportViewer1.ReportSource = cReport
        Catch ex As Exception
            ' Any error, including the blank-report case, is shown and the setup dialog reopened;
            ' cancelling it then closes the form only when no report is on screen.
            mSystemVariables.ErrorDialog.Show(ex, Me)
            btnRedo.PerformClick()
        Finally
            Try
                ' The shared connection is closed whether or not the build succeeded.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub
#Region " Menu Items "
    '*******************************************************
    '* ABSTRACT:   Export the reports
    '*
    '* PARAMETERS: Via Menu
    '*
    '* RETURNS:    Exported data to PDF etc. and Save or Email
    '*******************************************************

    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' The title joins the company name and the form caption. The email items pass True as the
        ' third argument and the export items False; otherwise all six handlers match.
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, MyBase.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, MyBase.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, MyBase.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        ' Same call as the email item above but with False as the third argument.
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, MyBase.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, MyBase.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, MyBase.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

#End Region

End Class
