' Lets the user adjust the PO cost of inventory items in a grid and saves them all in one
' transaction. Loading reads parts of type 1 or 4 whose bitUseLPPOnPO flag is 0, sorted by part
' number or description according to PL_InvSortDescription. Column 2 keeps the loaded cost, and
' column 3 starts as a copy that the user edits. AfterEdit keeps column 3 non-negative, and OK
' writes column 3 back for every row.
Imports System.Data.SqlClient

Public Class frmInvCostsUpdater

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmInvCostsUpdater_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Me.flxBuying.Redraw = False

            Dim cmd As New SqlCommand("SELECT strPartNumber,strDesc,decCostOnPO FROM tblInv WHERE (intType = 1 OR intType = 4) AND bitUseLPPOnPO = 0", cn)
            If PL_InvSortDescription = False Then
                cmd.CommandText &= " ORDER BY strPartNumber"
            Else
                cmd.CommandText &= " ORDER BY strDesc"
            End If
            Using rdr = cmd.ExecuteReader
                Do While rdr.Read
                    Dim rowGrid As C1.Win.C1FlexGrid.Row = flxBuying.Rows.Add
                    rowGrid.Item(0) = CStr(rdr.Item(0))
                    rowGrid.Item(1) = CStr(rdr.Item(1))
                    rowGrid.Item(2) = CDec(rdr.Item(2))
                    rowGrid.Item(3) = CDec(rdr.Item(2))
                Loop
                rdr.Close()
            End Using

        Catch ex As Exception
            ' Hiding OK after a load failure prevents saving a grid that may be only partly
            ' filled.
            OK_Button.Visible = False
            ErrorDialog.Show(ex, Me)
        Finally
            Me.flxBuying.Redraw = True
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.flxBuying.FinishEditing()
        ' A count of 1 means only the header row exists, so there is nothing to save.
        If flxBuying.Rows.Count = 1 Then
            Me.Close()
            Exit Sub
        End If

        Dim tran As SqlClient.SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            tran = cn.BeginTransaction

            Dim cmd As New SqlClient.SqlCommand("UPDATE tblInv SET decCostOnPO = @SQSell, dteLastUpdated = GetDate() WHERE strPartNumber = @SQPart", cn, tran)
            ' Row 0 is the header, so data starts at 1. Every row is written whether or not it
            ' changed, and any failure rolls back all of them.
            For intCounter As Integer = 1 To Me.flxBuying.Rows.Count - 1
                Dim decCost As Decimal = flxBuying.Item(intCounter, 3)
                ' Decimal rounding goes to even at the midpoint, so 12.345 is stored as 12.34.
                decCost = Math.Round(decCost, 2)

                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@SQSell", decCost)
                cmd.Parameters.AddWithValue("@SQPart", CStr(flxBuying.Item(intCounter, 0)))
                cmd.ExecuteNonQuery()
            Next

            tran.Commit()
            Me.Close()

        Catch ex As Exception
            Try
                If tran IsNot Nothing Then tran.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub flxBuying_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxBuying.AfterEdit
        If e.Col = 3 Then
            Dim decAmount As Decimal = flxBuying.Item(e.Row, 3)
            If decAmount < 0 Then
                ' A negative entry such as -5.50 is flipped to 5.50 rather than rejected.
                decAmount *= -1
                flxBuying.Item(e.Row, 3) = decAmount
            End If
        End If
    End Sub
End Class
