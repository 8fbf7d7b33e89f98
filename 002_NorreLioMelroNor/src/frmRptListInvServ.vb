' Builds an inventory listing from tblInv and either prints it directly or shows it in a viewer
' form. Both report handlers pick the sort column from PL_InvSortDescription and a query from the
' checked option button. They fill a typed dataset, pass the current company name as the CoName
' parameter, and close the shared connection cn before closing this form. An empty result raises
' NoDataFoundException, which is reported through ErrorDialog like any other error.
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports C1.C1Report
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports NorreLio.Obberen.Common.Settings

Public Class frmRptListInvServ

    ''' <summary>
    ''' Query strings are reassigned at the start of each print or preview, so they carry nothing
    ''' between clicks; only the one matching the checked option is run.
    ''' </summary>
    Dim strQu1 As String = ""
    Dim strQu3 As String = ""
    Dim strQu4 As String = ""
    Dim strQu6 As String = ""
    Dim strQu7 As String = ""

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Cancel lets the caller tell this apart from Yes, which print sets, and OK, which preview
        ' sets.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Dim crpt As New crListInventory
        Try
            ' The shared connection is opened only when not already open; the Finally block closes
            ' it whether the report succeeds or fails.
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim ds As New dsListInventory
            ' The filters are identical in both branches; only the ORDER BY changes, by
            ' strPartNumber when False and by strDesc when True.
            If PL_InvSortDescription = False Then
                strQu1 = "SELECT * FROM tblInv WHERE intType <> 5 ORDER BY strPartNumber"
                strQu4 = "SELECT * FROM tblInv WHERE intType = 1 ORDER BY strPartNumber"
                strQu6 = "SELECT * FROM tblInv WHERE bitInactive = 1 AND intType <> 5 ORDER BY strPartNumber"
                strQu7 = "SELECT * FROM tblInv WHERE intType = 4 ORDER BY strPartNumber"

            Else
                strQu1 = "SELECT * FROM tblInv WHERE intType <> 5 ORDER BY strDesc"
                strQu4 = "SELECT * FROM tblInv WHERE intType = 1 ORDER BY strDesc"
                strQu6 = "SELECT * FROM tblInv WHERE bitInactive = 1 AND intType <> 5 ORDER BY strDesc"
                strQu7 = "SELECT * FROM tblInv WHERE intType = 4 ORDER BY strDesc"
            End If
            Dim da As SqlDataAdapter = Nothing
            ' The first checked option wins; for example, with optItem checked, only rows with
            ' intType = 1 are loaded.
            If optAll.Checked = True Then
                da = New SqlDataAdapter(strQu1, cn)
            ElseIf optItem.Checked = True Then
                da = New SqlDataAdapter(strQu4, cn)
            ElseIf optInactive.Checked = True Then
                da = New SqlDataAdapter(strQu6, cn)
            ElseIf optService.Checked = True Then
                da = New SqlDataAdapter(strQu7, cn)
            End If
            da.Fill(ds, "tblInv")

            ' Zero rows aborts before printing; the Catch below shows the message instead of
            ' sending a blank page.
            If ds.Tables(0).Rows.Count = 0 Then
                Throw (New NoDataFoundException("The report requested was blank and therefore cancelled."))
            End If

            crpt.SetDataSource(ds)
            Dim oParams As New ParameterValues
            oParams.AddValue(mSysVariables.PL_CurrentCompanyName)
            crpt.ParameterFields("CoName").CurrentValues = oParams

            ' One copy, collated; start and end page 0 makes Crystal print every page.
            crpt.PrintToPrinter(1, True, 0, 0)

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            ' Cleanup has its own empty Catch so a failure closing the report or connection cannot
            ' escape the handler.
            Try
                If Not crpt Is Nothing Then
                    crpt.Close()
                End If
                GC.WaitForPendingFinalizers()
                GC.Collect()
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch ex As Exception
            End Try
        End Try
        ' Yes is set even after an error, because this runs after the Try block.
        Me.DialogResult = Windows.Forms.DialogResult.Yes
        Me.Close()
    End Sub

    Private Sub cmdPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPreview.Click
        ' The viewer is created outside the Try so the Catch can dispose of it.
        Dim f As New frmCrystalViewer
        Dim crpt As New crListInventory
        Try

            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim ds As New dsListInventory
            If PL_InvSortDescription = False Then
                strQu1 = "SELECT * FROM tblInv WHERE intType <> 5 ORDER BY strPartNumber"
                strQu4 = "SELECT * FROM tblInv WHERE intType = 1 ORDER BY strPartNumber"
                strQu6 = "SELECT * FROM tblInv WHERE bitInactive = 1 AND intType <> 5 ORDER BY strPartNumber"
                strQu7 = "SELECT * FROM tblInv WHERE intType = 4 ORDER BY strPartNumber"

            Else
                strQu1 = "SELECT * FROM tblInv WHERE intType <> 5 ORDER BY strDesc"
                strQu4 = "SELECT * FROM tblInv WHERE intType = 1 ORDER BY strDesc"
                strQu6 = "SELECT * FROM tblInv WHERE bitInactive = 1 AND intType <> 5 ORDER BY strDesc"
                strQu7 = "SELECT * FROM tblInv WHERE intType = 4 ORDER BY strDesc"
            End If
            Dim da As SqlDataAdapter = Nothing
            If optAll.Checked = True Then
                da = New SqlDataAdapter(strQu1, cn)
            ElseIf optItem.Checked = True Then
                da = New SqlDataAdapter(strQu4, cn)
            ElseIf optInactive.Checked = True Then
                da = New SqlDataAdapter(strQu6, cn)
            ElseIf optService.Checked = True Then
                da = New SqlDataAdapter(strQu7, cn)
            End If
            da.Fill(ds, "tblInv")


            If ds.Tables(0).Rows.Count = 0 Then
                Throw (New NoDataFoundException("The report requested was blank and therefore cancelled."))
            End If
            crpt.SetDataSource(ds)

            Dim oParams As New ParameterValues
            oParams.AddValue(mSysVariables.PL_CurrentCompanyName)
            crpt.ParameterFields("CoName").CurrentValues = oParams

            f.Text = Me.Text
            ' The dataset already holds the rows, so closing the connection in Finally does not
            ' empty the viewer.
            f.cvrReportView.ReportSource = crpt

        Catch ex As Exception
            ' On error, the report and viewer are released and Exit Sub skips ShowDialog; Finally
            ' still closes the connection.
            ErrorDialog.Show(ex, Me)
            crpt.Close()
            f.Dispose()
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch ex As Exception
            End Try
        End Try

        ' This is modal, so the report is closed and the viewer disposed only after the user
        ' closes the viewer.
        f.ShowDialog(Me)
        Try
            If Not crpt Is Nothing Then
                crpt.Close()
            End If
            f.cvrReportView.Dispose()
            f.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()

        Catch ex As Exception

        End Try

        ' OK is returned after a successful preview, matching the result the error path sets.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
