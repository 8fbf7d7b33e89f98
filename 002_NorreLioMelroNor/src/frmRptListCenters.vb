Option Explicit On
Option Strict On
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports NorreLio.Obberen.Common.Settings
''' <summary>
''' Asks for the current or previous year and prints or previews the profit center list. Current
''' Year is checked by default, so the current-year table is used unless the user changes it.
''' </summary>
Public Class frmRptListCenters

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrint.Click

        Dim rptDoc As New crListCenters

        Try
            ' open SQL connection if needed
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Load the report data
            Dim ds As New dsListCenters
            Dim dr As DataRow
            Dim mySQL As New SqlClient.SqlCommand
            mySQL.Connection = cn
            If Me.optCurrent.Checked = True Then
                ' ISNULL turns missing levels 2 to 5 into empty strings, so the CStr copies below
                ' never meet DBNull for them. strLvl1 and the three bit columns are read as they
                ' are.
                mySQL.CommandText = "SELECT strLvl1, ISNULL(strLvl2,''), ISNULL(strLvl3,''), " & _
                                    "ISNULL(strLvl4,''), ISNULL(strLvl5,''), bitBudgetR, bitBudgetE, bitInactive FROM tblCenters " & _
                                    "ORDER BY strLvl1, strLvl2, strLvl3, strLvl4, strLvl5"
            Else
                ' Same column list and order as the current-year query, only from tblCentersLY, so
                ' both branches fill the dataset identically.
                mySQL.CommandText = "SELECT strLvl1, ISNULL(strLvl2,''), ISNULL(strLvl3,''), " & _
                                    "ISNULL(strLvl4,''), ISNULL(strLvl5,''), bitBudgetR, bitBudgetE, bitInactive FROM tblCentersLY " & _
                                    "ORDER BY strLvl1, strLvl2, strLvl3, strLvl4, strLvl5"
            End If
            Using SQLRd As SqlClient.SqlDataReader = mySQL.ExecuteReader
                Do While SQLRd.Read
                    ' Columns are copied by position: reader item n goes to column n of
                    ' tblCenters. The SELECT list, these indexes and the dataset column order must
                    ' all agree.
                    dr = ds.tblCenters.Rows.Add()
                    dr.Item(0) = CStr(SQLRd.Item(0)) 'strLvl1
                    dr.Item(1) = CStr(SQLRd.Item(1)) 'strLvl2
                    dr.Item(2) = CStr(SQLRd.Item(2)) 'strLvl3
                    dr.Item(3) = CStr(SQLRd.Item(3)) 'strLvl4
                    dr.Item(4) = CStr(SQLRd.Item(4)) 'strLvl5
                    dr.Item(5) = CBool(SQLRd.Item(5)) 'bitBudgetR
                    dr.Item(6) = CBool(SQLRd.Item(6)) 'bitBudgetE
                    dr.Item(7) = CBool(SQLRd.Item(7)) 'bitInactive
                Loop
                SQLRd.Close()
            End Using
            ' An empty list raises NoDataFoundException, which the Catch below shows like any
            ' other error. Nothing is printed and the dialog still closes.
            If ds.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If
            ' Pass the filled dataset to the report
            rptDoc.SetDataSource(ds)
            '================================================================
            ' Setting a parameter value using the report's ParameterFields 
            ' collection.
            '
            Dim crParamDefs As CrystalDecisions.[Shared].ParameterValues
            crParamDefs = New CrystalDecisions.[Shared].ParameterValues()
            ' "CoName" must match the parameter name defined in the report, or the assignment
            ' below fails.
            crParamDefs.AddValue(mSysVariables.PL_CurrentCompanyName)
            '
            ' Apply the ParameterValues into the ParameterFields collection used by
            ' the report. 
            rptDoc.ParameterFields("CoName").CurrentValues = crParamDefs
            '================================================================
            rptDoc.PrintToPrinter(1, True, 0, 0)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            ' Runs on success and failure. Its own Try keeps a failing Close from hiding the error
            ' already shown. cn ends up closed even if it was open when the handler started.
            Try
                If Not rptDoc Is Nothing Then rptDoc.Close()
                ' Waiting for finalizers and then collecting makes objects released by Close go
                ' now rather than at a later collection.
                System.GC.WaitForPendingFinalizers()
                System.GC.Collect()
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch ex As Exception
                'do nothing - there could be an error if report not loaded so continue
            End Try
        End Try

        ' Reached after errors too, so OK does not mean the list was printed.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub cmdPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPreview.Click

        Dim frmViewer As New frmCrystalViewer
        Dim rptDoc As New crListCenters

        Try
            ' open SQL connection if needed
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Load the report data
            Dim ds As New dsListCenters
            Dim dr As DataRow
            Dim mySQL As New SqlClient.SqlCommand
            mySQL.Connection = cn
            If Me.optCurrent.Checked = True Then
                mySQL.CommandText = "SELECT strLvl1, ISNULL(strLvl2,''), ISNULL(strLvl3,''), " & _
                                    "ISNULL(strLvl4,''), ISNULL(strLvl5,''), bitBudgetR, bitBudgetE, bitInactive FROM tblCenters " & _
                                    "ORDER BY strLvl1, strLvl2, strLvl3, strLvl4, strLvl5"
            Else
                mySQL.CommandText = "SELECT strLvl1, ISNULL(strLvl2,''), ISNULL(strLvl3,''), " & _
                                    "ISNULL(strLvl4,''), ISNULL(strLvl5,''), bitBudgetR, bitBudgetE, bitInactive FROM tblCentersLY " & _
                                    "ORDER BY strLvl1, strLvl2, strLvl3, strLvl4, strLvl5"
            End If
            Using SQLRd As SqlClient.SqlDataReader = mySQL.ExecuteReader
                Do While SQLRd.Read
                    dr = ds.tblCenters.Rows.Add()
                    dr.Item(0) = CStr(SQLRd.Item(0)) 'strLvl1
                    dr.Item(1) = CStr(SQLRd.Item(1)) 'strLvl2
                    dr.Item(2) = CStr(SQLRd.Item(2)) 'strLvl3
                    dr.Item(3) = CStr(SQLRd.Item(3)) 'strLvl4
                    dr.Item(4) = CStr(SQLRd.Item(4)) 'strLvl5
                    dr.Item(5) = CBool(SQLRd.Item(5)) 'bitBudgetR
                    dr.Item(6) = CBool(SQLRd.Item(6)) 'bitBudgetE
                    dr.Item(7) = CBool(SQLRd.Item(7)) 'bitInactive
                Loop
                SQLRd.Close()
            End Using
            If ds.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If
            ' Pass the filled dataset to the report
            rptDoc.SetDataSource(ds)
            '================================================================
            ' Setting a parameter value using the report's ParameterFields 
            ' collection.
            '
            Dim crParamDefs As CrystalDecisions.[Shared].ParameterValues
            crParamDefs = New CrystalDecisions.[Shared].ParameterValues()
            crParamDefs.AddValue(mSysVariables.PL_CurrentCompanyName)
            '
            ' Apply the ParameterValues into the ParameterFields collection used by
            ' the report. 
            rptDoc.ParameterFields("CoName").CurrentValues = crParamDefs
            '================================================================
            frmViewer.Text = Me.Text
            frmViewer.cvrReportView.ReportSource = rptDoc
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            Try
                frmViewer.Dispose()
                If Not rptDoc Is Nothing Then rptDoc.Close()
            Catch
                'do nothing - there could be an error if report not loaded so continue
            End Try
            ' On failure the viewer is never shown. Return still runs the Finally, which closes
            ' the connection.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
            Return
        Finally
            Try
                ' The report already holds the filled dataset, so the connection is closed before
                ' the viewer opens rather than staying open while it is shown.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch ex As Exception
                'do nothing - there could be an error if report not loaded so continue
            End Try
        End Try

        frmViewer.ShowDialog(Me)

        Try
            ' The report, the viewer control and the viewer form are released only after
            ' ShowDialog returns, because the viewer displays rptDoc until the user closes it.
            If Not rptDoc Is Nothing Then rptDoc.Close()
            frmViewer.cvrReportView.Dispose()
            frmViewer.Dispose()
            System.GC.WaitForPendingFinalizers()
            System.GC.Collect()
        Catch ex As Exception
            'do nothing - there could be an error if report not loaded so continue
        End Try

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub
End Class
