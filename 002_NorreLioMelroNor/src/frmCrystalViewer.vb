' Hosts a report viewer control, recolors its toolbars on load, and sends the displayed report
' source to clExportReports as PDF, Excel or Word. Each export title joins the current company
' name and the form caption. The items named Email pass True with the form's straccNumber and
' IsEncryptFile, while the plain Export items pass False, an empty string and False.
Imports NorreLio.mSystemVariables
Imports NorreLio.Obberen.Common
Imports NorreLio.Obberen.Common.Settings
Public Class frmCrystalViewer
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Both fields keep these defaults unless set elsewhere. Only the Email handlers read them.
    ''' </summary>
    Friend straccNumber As String = ""
    Friend IsEncryptFile As Boolean = False

    Private Sub frmCrystalViewer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        Try
            cvrReportView.ShowLogo = False
            ' Only the viewer's direct child controls are scanned, so nested toolstrips keep their
            ' colour. The empty Catch swallows any styling error, so the form still loads.
            For Each obj As Control In cvrReportView.Controls
                If TypeOf obj Is ToolStrip Then
                    obj.BackColor = System.Drawing.Color.FromArgb(207, 219, 224)
                End If

            Next
        Catch
        End Try

    End Sub
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' MainForm is restored only if it is minimized. This form stays open behind it.
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal


        MainForm.BringToFront()

    End Sub

    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' With company name "North" and caption "Sales", the title becomes "North - Sales".
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), cvrReportView.ReportSource, True, straccNumber, IsEncryptFile)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), cvrReportView.ReportSource, True, straccNumber, IsEncryptFile)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), cvrReportView.ReportSource, True, straccNumber, IsEncryptFile)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        ' Export handlers pass fixed values, so the form's fields have no effect here.
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), cvrReportView.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), cvrReportView.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), cvrReportView.ReportSource, False, "", False)
    End Sub

End Class
