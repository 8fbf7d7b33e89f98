' Enables the OK button only while at least one contact row is ticked in column 0; grid edits and
' the select-all checkbox both rerun that check.
Option Explicit On
Public Class frmSMSBulkOutlook

    Private Sub flxContacts_GridChanged(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.GridChangedEventArgs) Handles flxContacts.GridChanged
        GoodToGo()
    End Sub

    Private Sub GoodToGo()

        With flxContacts
            ' Stops at the first ticked row; with no rows past row 0 the loop is skipped and cmdOk
            ' keeps its previous state.
            For intRow As Integer = 1 To .Rows.Count - 1
                If CBool(.Item(intRow, 0)) Then
                    cmdOk.Enabled = True
                    Exit For
                Else
                    cmdOk.Enabled = False
                End If
            Next
        End With

    End Sub

    Private Sub chkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckedChanged
        With flxContacts
            For intRow As Integer = 1 To .Rows.Count - 1
                .Item(intRow, 0) = chkSelectAll.Checked
            Next
        End With

        GoodToGo()

    End Sub
End Class
