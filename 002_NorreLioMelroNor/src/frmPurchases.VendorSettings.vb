' Loads the chosen vendor's purchasing data into the form and keeps the purchases grid ready for
' entry. RetrieveVendorSettings reads the vendor named in txtVendName into form-level fields and
' the account statistic boxes, then builds its tax exemptions, linked expense item and address.
' cboDelLocations fills the ship-to box from the company record or a named company location. Each
' database method opens the shared connection cn only if it is not open and closes it in its
' Finally block. Grid delete and edit events either recheck for a trailing blank row or pass the
' edit on to FlxAfterEdit.
#Region " Option Statements "

Option Explicit On
Option Strict On
Option Infer Off

#End Region

#Region " Imports "

Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Settings.mEnums

#End Region

Partial Public Class frmPurchases
    Inherits System.Windows.Forms.Form

#Region " Variables "

#End Region

#Region " Methods "

    ''' <summary>
    ''' Sets decDiscPct, intDiscDays, intDeliveryMethod, strTaxCode, oVendorExemptions and
    ''' strExpenseItem, and fills the statistic and address boxes, using three or four queries on cn
    ''' keyed by the vendor name text.
    ''' </summary>
    Private Sub RetrieveVendorSettings()

        ' With no vendor name the method returns at once, so every field keeps the value from the
        ' previous vendor.
        If Len(txtVendName.Text) = 0 Then Exit Sub

        Dim intAcct As Integer = 0
        Dim decBalDue As Decimal = 0
        Dim decOpenOrders As Decimal = 0
        Dim decOpenQuotes As Decimal = 0

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            ' ISNULL turns a missing expense account into 0, which the later check treats as no
            ' account. The subquery sums uncleared tblOrderDocP rows with intDocType 2 for this
            ' vendor, giving 0 when there are none.
            Dim cmdRetrieve As New SqlCommand( _
                "SELECT decDiscPercent, intDiscDays, intDelMethod, " & _
                "strTaxCode, ISNULL(intExpAcct,0), decBalDue, " & _
                "decOpenOrders, " & _
                "ISNULL((SELECT SUM(decTotal) " & _
                "FROM tblOrderDocP " & _
                "WHERE intDocType = 2 " & _
                "AND bitCleared = 0 " & _
                "AND strVendName = @SQVendID), 0) AS decOpenQuotes " & _
                "FROM tblVendors " & _
                "WHERE strVendName = @SQVendID", cn)

            cmdRetrieve.Parameters.AddWithValue("@SQVendID", txtVendName.Text)

            Dim decTotAvail As Decimal

            Using drFound As SqlDataReader = cmdRetrieve.ExecuteReader

                ' An unknown vendor raises an exception here, so it takes the same Catch path as a
                ' database error and the form is cleared.
                If Not drFound.HasRows Then
                    Throw New Exception("Vendor Not Found.")
                Else
                    drFound.Read()
                    decDiscPct = CType(drFound.Item(0), Decimal)
                    intDiscDays = CType(drFound.Item(1), Integer)
                    intDeliveryMethod = CType(drFound.Item(2), PL_DelMethod)
                    ' Only the tax code is checked for DBNull. A null in any other column makes
                    ' its CType fail, and that failure also clears the form.
                    If Not drFound.IsDBNull(3) Then
                        strTaxCode = CType(drFound.Item(3), String)
                    Else
                        strTaxCode = ""
                    End If
                    intAcct = CType(drFound.Item(4), Integer)
                    decBalDue = CType(drFound.Item(5), Decimal)
                    decOpenOrders = CType(drFound.Item(6), Decimal)
                    decOpenQuotes = CType(drFound.Item(7), Decimal)
                    drFound.Close()
                End If

            End Using

            ' Credit available is the balance due plus open orders, floored at zero; for example,
            ' a balance of -150 with 100 in open orders gives -50, which is shown as 0. Open
            ' quotes are not part of this sum.
            decTotAvail = decBalDue + decOpenOrders

            If decTotAvail < 0 Then decTotAvail = 0

            ' Tag keeps the raw Decimal, while Text holds the currency string formatted for the
            ' current culture.
            txtStatsAccBalance.Tag = decBalDue
            txtStatsAccBalance.Text = Format(decBalDue, "CURRENCY")

            txtStatsOpenOrders.Tag = decOpenOrders
            txtStatsOpenOrders.Text = Format(decOpenOrders, "CURRENCY")

            txtStatsOpenQuotes.Tag = decOpenQuotes
            txtStatsOpenQuotes.Text = Format(decOpenQuotes, "CURRENCY")

            txtStatsCreditAvailable.Tag = decTotAvail
            txtStatsCreditAvailable.Text = Format(decTotAvail, "CURRENCY")

            'Retrieve the vendor's exempt taxes.
            oVendorExemptions = New NorreLio.Obberen.Common.Tax.clTaxExemptions

            ' A new exemption collection is made on every call, so a previous vendor's exemptions
            ' never carry over. Each tblVendorEx row for this vendor adds one tax name.
            Dim cmdVendorTaxEx As New SqlCommand( _
                "SELECT strTaxName FROM tblVendorEx WHERE strVendName = @SQVendName", cn)

            cmdVendorTaxEx.Parameters.AddWithValue("@SQVendName", txtVendName.Text)

            Using drExempt As SqlDataReader = cmdVendorTaxEx.ExecuteReader
                With drExempt
                    Do While .Read
                        oVendorExemptions.Add(CType(.Item(0), String))
                    Loop
                End With
            End Using

            ' The expense item is looked up only for a positive account. When several tblInv rows
            ' have intType 5 and that account, the first row read is used; with no match or no
            ' account the item is empty.
            If intAcct > 0 Then
                Dim cmdItem As New SqlCommand( _
                    "SELECT strPartNumber FROM tblInv " & _
                    "WHERE intType = 5 AND intExpAcct = @SQExpAcct", cn)

                cmdItem.Parameters.AddWithValue("@SQExpAcct", intAcct)

                Using drExpItem As SqlDataReader = cmdItem.ExecuteReader
                    If drExpItem.HasRows Then
                        drExpItem.Read()
                        strExpenseItem = CType(drExpItem.Item(0), String)
                    Else
                        strExpenseItem = ""
                    End If
                    drExpItem.Close()
                End Using
            Else
                strExpenseItem = ""
            End If

            Dim strAdd As String = ""

            ' Name, Street1 and Street2 each go on their own line, and City, Province and Postal
            ' share the last line separated by two spaces. Empty parts are skipped, so a vendor
            ' with no Street2 has no blank line.
            Dim cmdRetAdd As New SqlCommand( _
                "SELECT strVendName, strStreet1, strStreet2, strCity, " & _
                "strProvince, strPostal " & _
                "FROM tblVendors WHERE strVendName = @SQVendID", cn)

            cmdRetAdd.Parameters.AddWithValue("@SQVendID", txtVendName.Text)

            Using drAdd As SqlDataReader = cmdRetAdd.ExecuteReader

                With drAdd

                    Do While .Read

                        ' Assigning the name with = rather than &= restarts the text for each row,
                        ' so only the last matching vendor row is shown.
                        If Len(CType(.Item(0), String)) > 0 Then
                            strAdd = CType(.Item(0), String) & vbCrLf
                        End If

                        If Len(CType(.Item(1), String)) > 0 Then
                            strAdd &= CType(.Item(1), String) & vbCrLf
                        End If

                        If Len(CType(.Item(2), String)) > 0 Then
                            strAdd &= CType(.Item(2), String) & vbCrLf
                        End If

                        If Len(CType(.Item(3), String)) > 0 Then
                            strAdd &= CType(.Item(3), String) & "  "
                        End If

                        If Len(CType(.Item(4), String)) > 0 Then
                            strAdd &= CType(.Item(4), String) & "  "
                        End If

                        If Len(CType(.Item(5), String)) > 0 Then
                            strAdd &= CType(.Item(5), String)
                        End If

                    Loop
                    .Close()
                End With

            End Using

            txtVendorInfo.Text = strAdd

        Catch exSQL As Exception
            ' Any failure in the method, including the vendor-not-found case, shows the error
            ' dialog and then calls ClearForm(True).
            ErrorDialog.Show(exSQL, Me)
            ClearForm(True)
        Finally
            ' Errors while closing are swallowed, so the Finally block cannot replace the
            ' exception that was already handled.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try

    End Sub

    ''' <summary>
    ''' Index 0 takes the address from tblCompany, and any other index looks up tblCompanyLoc by the
    ''' combo's displayed text. Nothing happens while blnDontCalcTotals is True or when nothing is
    ''' selected.
    ''' </summary>
    Private Sub cboDelLocations_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDelLocations.SelectedIndexChanged

        If cboDelLocations.SelectedIndex = -1 OrElse blnDontCalcTotals Then Exit Sub

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim strAdd As String = ""

            If cboDelLocations.SelectedIndex = 0 Then

                ' The query has no WHERE, and the name assignment restarts strAdd for each row, so
                ' with several company rows the last one read decides the address.
                Dim cmdCompany As New SqlCommand( _
                    "SELECT strName, strStreet1, strStreet2, strCity, " & _
                    "strProvince, strPostal " & _
                    "FROM tblCompany", cn)

                Using drCompany As SqlDataReader = cmdCompany.ExecuteReader

                    With drCompany

                        Do While .Read

                            If Len(CType(.Item(0), String)) > 0 Then
                                strAdd = CType(.Item(0), String) & vbCrLf
                            End If

                            If Len(CType(.Item(1), String)) > 0 Then
                                strAdd &= CType(.Item(1), String) & vbCrLf
                            End If

                            If Len(CType(.Item(2), String)) > 0 Then
                                strAdd &= CType(.Item(2), String) & vbCrLf
                            End If

                            If Len(CType(.Item(3), String)) > 0 Then
                                strAdd &= CType(.Item(3), String) & "  "
                            End If

                            If Len(CType(.Item(4), String)) > 0 Then
                                strAdd &= CType(.Item(4), String) & "  "
                            End If

                            If Len(CType(.Item(5), String)) > 0 Then
                                strAdd &= CType(.Item(5), String)
                            End If

                        Loop
                        .Close()
                    End With

                End Using

            Else

                Dim cmdLocation As New SqlCommand( _
                    "SELECT strLocName, strStreet1, strStreet2, strCity, " & _
                    "strProvince, strPostal " & _
                    "FROM tblCompanyLoc WHERE strLocName = @SQLocName", cn)

                ' The location is matched on its name text, so two locations with the same name
                ' would give the last one's address.
                cmdLocation.Parameters.AddWithValue("@SQLocName", cboDelLocations.Text)

                Using drLocation As SqlDataReader = cmdLocation.ExecuteReader

                    With drLocation

                        Do While .Read

                            If Len(CType(.Item(0), String)) > 0 Then
                                strAdd = CType(.Item(0), String) & vbCrLf
                            End If

                            If Len(CType(.Item(1), String)) > 0 Then
                                strAdd &= CType(.Item(1), String) & vbCrLf
                            End If

                            If Len(CType(.Item(2), String)) > 0 Then
                                strAdd &= CType(.Item(2), String) & vbCrLf
                            End If

                            If Len(CType(.Item(3), String)) > 0 Then
                                strAdd &= CType(.Item(3), String) & "  "
                            End If

                            If Len(CType(.Item(4), String)) > 0 Then
                                strAdd &= CType(.Item(4), String) & "  "
                            End If

                            If Len(CType(.Item(5), String)) > 0 Then
                                strAdd &= CType(.Item(5), String)
                            End If

                        Loop
                        .Close()
                    End With

                End Using

            End If

            ' If no row matched, strAdd stays empty and the ship-to box is cleared.
            txtShipTo.Text = strAdd

        Catch exSQL As Exception
            ErrorDialog.Show(exSQL, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try

    End Sub

    ''' <summary>
    ''' Restores fixed minimum and maximum bounds on the document date picker and a fixed minimum on
    ''' the requested date picker.
    ''' </summary>
    Private Sub ResetDateCombo()
        dtpDocDate.MinDate = #1/1/1990#
        dtpDocDate.MaxDate = #1/1/2030#
        dtpReqDate.MinDate = #1/1/1990#
    End Sub

    ''' <summary>
    ''' Recalculates totals, then adds a row only when every data row from index 1 to the last has
    ''' its required cells filled, which leaves at most one incomplete row waiting for entry. When
    ''' the grid has only row 0, the loop does not run and a row is added at once.
    ''' </summary>
    Private Sub ValidateGridAddNewIfNeeded()

        CalcTotals()
        Dim intTot As Integer = flxPurchases.Rows.Count - 1

        For intCount As Integer = 1 To intTot

            ' And binds tighter than Or and OrElse, so an empty tax code blocks the new row only
            ' when oTaxCodes.TaxNotSetup is False. An empty cell in column 1, column 2, the buy
            ' quantity or the stock quantity blocks it in every case. For example, a complete row
            ' with no tax code still allows a new row when taxes are not set up.
            If Len(CStr(flxPurchases.Item(intCount, 1))) = 0 Or _
                    Len(CStr(flxPurchases.Item(intCount, C_PUBuyQty))) = 0 Or _
                    Len(CStr(flxPurchases.Item(intCount, C_PUStockQty))) = 0 OrElse _
                    Len(CStr(flxPurchases.Item(intCount, 2))) = 0 OrElse _
                    Len(CStr(flxPurchases.Item(intCount, C_PUTaxCode))) = 0 And _
                    oTaxCodes.TaxNotSetup = False Then

                Exit Sub

            End If

        Next

        ' The grid grows by one row, and ShowCell scrolls so that the new last row's first column
        ' is visible.
        flxPurchases.Rows.Count += 1
        flxPurchases.ShowCell(flxPurchases.Rows.Count - 1, 0)

    End Sub

    ''' <summary>
    ''' Deleting the incomplete row can leave every remaining row filled, so the check runs again to
    ''' restore a blank entry row.
    ''' </summary>
    Private Sub flxPurchases_AfterDeleteRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxPurchases.AfterDeleteRow
        ValidateGridAddNewIfNeeded()
    End Sub

    Private Sub flxPurchases_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxPurchases.AfterEdit
        ' Passes the edited column and row to FlxAfterEdit, with False as its third argument.
        FlxAfterEdit(e.Col, e.Row, False)
    End Sub

#End Region

End Class
