' Prints or previews an accounts list report from either the current accounts table or the
' last-year table, chosen by optCurrent. Each button opens the shared connection cn if needed,
' fills a dsListAccounts dataset, and rejects an empty result. It then binds the data to a
' crListAccounts report and sets its CoName parameter from the current company name. Afterwards
' the report and connection are closed, and the form closes with OK even after an error; only
' Cancel returns Cancel.
Option Strict On
Option Explicit On

Imports NorreLio.Obberen.Common.Settings

Public Class frmRptListAccounts

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmdPrint.Click

        Dim crReport As New crListAccounts

        Try
            If cn.State <> System.Data.ConnectionState.Open Then
                cn.Open()
            End If

            Dim ds As New dsListAccounts, sSQL As String, sSQL2 As String

            ' Both queries leave out rows whose intAccClass is 999.
            sSQL = "SELECT * FROM tblAccounts WHERE intAccClass <> 999"

            sSQL2 = "SELECT * FROM tblAccountsLY WHERE intAccClass <> 999"

            Dim da As SqlClient.SqlDataAdapter

            If optCurrent.Checked = True Then
                da = New SqlClient.SqlDataAdapter(sSQL, cn)
            Else
                da = New SqlClient.SqlDataAdapter(sSQL2, cn)
            End If
            ' Last-year rows are also loaded under the table name tblAccounts, so the same dataset
            ' table is used whichever option is chosen.
            da.Fill(ds, "tblAccounts")

            ' An empty result throws NoDataFoundException, which the Catch below shows through
            ' ErrorDialog, so nothing is printed.
            If ds.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            crReport.SetDataSource(ds)

            Dim pValues As New CrystalDecisions.Shared.ParameterValues
            pValues.AddValue(mSysVariables.PL_CurrentCompanyName)
            crReport.ParameterFields.Item("CoName").CurrentValues = pValues

            ' Prints one collated copy; 0 for both the start and end page prints every page.
            crReport.PrintToPrinter(1, True, 0, 0)

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            ' Cleanup errors are swallowed so the form still closes.
            Try
                If crReport IsNot Nothing Then
                    crReport.Close()
                End If
                GC.WaitForPendingFinalizers()
                GC.Collect()
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If

            Catch exf As Exception
            End Try
        End Try

        ' Reached both after a successful print and after an error shown by the Catch.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


    Private Sub cmdPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPreview.Click
        Dim frm As New frmCrystalViewer
        Dim crReport As crListAccounts

        crReport = New crListAccounts
        Try
            If cn.State <> System.Data.ConnectionState.Open Then
                cn.Open()
            End If

            Dim ds As New dsListAccounts, sSQL As String, sSQL2 As String
            sSQL = "SELECT * FROM tblAccounts WHERE intAccClass <> 999"

            sSQL2 = "SELECT * FROM tblAccountsLY WHERE intAccClass <> 999"

            Dim da As SqlClient.SqlDataAdapter
            If optCurrent.Checked = True Then
                da = New SqlClient.SqlDataAdapter(sSQL, cn)
            Else
                da = New SqlClient.SqlDataAdapter(sSQL2, cn)
            End If
            da.Fill(ds, "tblAccounts")
            If ds.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If


            crReport.SetDataSource(ds)

            Dim pValues As New CrystalDecisions.Shared.ParameterValues
            pValues.AddValue(mSysVariables.PL_CurrentCompanyName)
            crReport.ParameterFields.Item("CoName").CurrentValues = pValues

            ' The viewer's title is copied from this form's caption.
            frm.Text = Me.Text
            frm.cvrReportView.ReportSource = crReport
        Catch exh As Exception

            ' On failure the viewer is never shown; it is disposed, the report is closed, and the
            ' form still returns OK.
            ErrorDialog.Show(exh, Me)
            frm.Dispose()
            crReport.Close()
            DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
            Exit Sub
        Finally
            Try
                ' The rows already sit in ds, so the connection is closed before the viewer opens.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

        ' Blocks until the viewer is closed; the report and viewer are released only after that.
        frm.ShowDialog(Me)

        Try
            If crReport IsNot Nothing Then
                crReport.Close()
            End If
            frm.cvrReportView.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
        frm.Dispose()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
