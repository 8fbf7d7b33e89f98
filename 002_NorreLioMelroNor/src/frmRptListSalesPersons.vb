Option Explicit On
Option Strict On
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports NorreLio.Obberen.Common.Settings
''' <summary>
''' Prints or previews the sales person list. Print ends with DialogResult Yes and Preview with OK,
''' matching the button settings, and Cancel gives Cancel, so a caller can tell which was chosen.
''' </summary>
Public Class frmRptListSalesPersons

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrint.Click

        Dim rptDoc As New crListSalesPersons

        Try
            ' open SQL connection if needed
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Load the report data
            Dim ds As New dsListSalesPersons
            Dim SQLClause As String
            SQLClause = "SELECT * FROM tblSalesPersons " & _
                        "ORDER BY strSalesName"
            Dim da As New SqlDataAdapter(SQLClause, cn)
            ' The table name makes Fill load into the typed tblSalesPersons table. SELECT *
            ' columns are matched to it by name, not by position.
            da.Fill(ds, "tblSalesPersons")
            ' Tables(0) is taken to be tblSalesPersons. An empty list raises NoDataFoundException,
            ' which the Catch below shows; nothing is printed.
            If ds.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If
            ' Pass the filled dataset to the report
            rptDoc.SetDataSource(ds)
            '================================================================
            ' Setting a parameter value using the report's ParameterFields 
            ' collection.
            '
            Dim crParamDefs As New CrystalDecisions.[Shared].ParameterValues()
            ' "CoName" must match the parameter name defined in the report.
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
            Try
                If Not rptDoc Is Nothing Then rptDoc.Close()
                System.GC.WaitForPendingFinalizers()
                System.GC.Collect()
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch ex As Exception
                'do nothing - there could be an error if report not loaded so continue
            End Try
        End Try

        ' Set even after an error, so Yes only means Print was chosen, not that the list was
        ' printed.
        Me.DialogResult = Windows.Forms.DialogResult.Yes
        Me.Close()

    End Sub

    Private Sub cmdPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPreview.Click

        Dim frmViewer As New frmCrystalViewer
        Dim rptDoc As New crListSalesPersons

        Try
            ' open SQL connection if needed
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Load the report data
            Dim ds As New dsListSalesPersons
            Dim SQLClause As String
            SQLClause = "SELECT * FROM tblSalesPersons " & _
                        "ORDER BY strSalesName"
            Dim da As New SqlDataAdapter(SQLClause, cn)
            da.Fill(ds, "tblSalesPersons")
            If ds.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If
            ' Pass the filled dataset to the report
            rptDoc.SetDataSource(ds)
            '================================================================
            ' Setting a parameter value using the report's ParameterFields 
            ' collection.
            '
            Dim crParamDefs As New CrystalDecisions.[Shared].ParameterValues()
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
                If Not rptDoc Is Nothing Then rptDoc.Close()
            Catch exClose As Exception
                'do nothing - there could be an error if report not loaded so continue
            End Try
            frmViewer.Dispose()
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
            Return
        Finally
            Try
                ' The report already holds the filled dataset, so the connection is closed before
                ' the viewer opens.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch ex As Exception
                'do nothing - there could be an error if report not loaded so continue
            End Try
        End Try

        frmViewer.ShowDialog(Me)

        Try
            ' Released only after ShowDialog returns, because the viewer shows rptDoc until the
            ' user closes it.
            If Not rptDoc Is Nothing Then rptDoc.Close()
            frmViewer.cvrReportView.Dispose()
            System.GC.WaitForPendingFinalizers()
            System.GC.Collect()
        Catch ex As Exception
            'do nothing - there could be an error if report not loaded so continue
        End Try

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

End Class
