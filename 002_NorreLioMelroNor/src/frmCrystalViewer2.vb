' Shows a Crystal Reports document in a viewer and lets the user email it or export it as PDF,
' Excel or Word. The constructor stores the report it is given, and the closing handler closes
' that report and disposes the viewer, so this form takes over the document's cleanup. Loading
' fills the company label and recolours the viewer's toolbars. Each email and export item builds a
' title from the company name and the form caption, then passes the viewer's report source to
' clExportReports.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Imports System.Security.Permissions
Imports NorreLio.Obberen.Common.Settings

Public Class frmCrystalViewer2

  ''' <summary>
  ''' Report given to the constructor, kept only so it can be closed with the form; it may be
  ''' Nothing.
  ''' </summary>
  Dim cReport As ReportDocument
  Public Sub New(ByRef ReportDocToClose As ReportDocument)

    ' This call is required by the Windows Form Designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    cReport = ReportDocToClose

  End Sub

  Private Sub frmPriceLists_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    ' Any exception during cleanup is discarded so the form still closes.
    Try
      If Not cReport Is Nothing Then cReport.Close()

      cvrReportView.Dispose()
      Call GC.WaitForPendingFinalizers()
      Call GC.Collect()
    Catch
    End Try
  End Sub

  Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    tslCoName.Text = mSysVariables.PL_CurrentCompanyName
    Try
      cvrReportView.ShowLogo = False

      ' Only direct children of the viewer that are ToolStrips are recoloured; nested controls are
      ' not visited.
      For Each lControl As Control In cvrReportView.Controls
        If TypeOf (lControl) Is ToolStrip Then
          lControl.BackColor = Color.FromArgb(207, 219, 224)
        End If
      Next

    Catch

    End Try
  End Sub

  Private Sub btnHome_Click(sender As System.Object, e As System.EventArgs) Handles btnHome.Click
    ' Restoring comes first because BringToFront alone does not un-minimize a window.
    If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
      mSystemVariables.MainForm.WindowState = FormWindowState.Normal
    End If
    mSystemVariables.MainForm.BringToFront()
  End Sub

  Private Sub tsmEmail_PDF_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_PDF.Click
    ' For company "Co" and caption "Price List" the title is "Co - Price List"; the email items
    ' pass True as the third argument and the export items pass False, the only difference between
    ' them.
    clExportReports.ExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), cvrReportView.ReportSource, True, "", False)
  End Sub

  Private Sub tsmEmail_Excel_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_Excel.Click
    clExportReports.ExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), cvrReportView.ReportSource, True, "", False)
  End Sub

  Private Sub tsmEmail_Word_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_Word.Click
    clExportReports.ExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), cvrReportView.ReportSource, True, "", False)
  End Sub

  Private Sub tsmExport_PDF_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_PDF.Click
    clExportReports.ExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), cvrReportView.ReportSource, False, "", False)
  End Sub
  Private Sub tsmExport_Excel_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_Excel.Click
    clExportReports.ExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), cvrReportView.ReportSource, False, "", False)
  End Sub

  Private Sub tsmExport_Word_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_Word.Click
    clExportReports.ExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), cvrReportView.ReportSource, False, "", False)
  End Sub
End Class
