''' <summary>
''' Shows the address of a customer, vendor, sales person or delivery. A map needs the internet,
''' so the form shows the address itself and offers to open it in a web map in the browser.
''' </summary>
Public Class frmGoogleMaps

#Region " Location "
    ''' <summary>An address already joined into one text, such as a document's ship-to lines.</summary>
    Friend Sub SetLocation(ByVal Address As String)
        txtAddress.Text = Trim(Address)
    End Sub

    ''' <summary>An address from the separate fields of a record; empty parts are left out.</summary>
    Friend Sub SetLocation(ByVal Street1 As String, ByVal Street2 As String, ByVal City As String, ByVal Province As String, ByVal Country As String)
        Dim colParts As New List(Of String)
        For Each strPart As String In New String() {Street1, Street2, City, Province, Country}
            If Len(Trim(strPart)) > 0 Then colParts.Add(Trim(strPart))
        Next
        txtAddress.Text = String.Join(vbCrLf, colParts.ToArray)
    End Sub
#End Region

#Region " Map "
    ''' <summary>Hands the address to the default browser as a map search.</summary>
    Private Sub lnkOpenMap_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkOpenMap.LinkClicked
        Try
            Dim strQuery As String = Replace(Replace(txtAddress.Text, vbCrLf, ", "), vbLf, ", ")
            ' Shell execute, as for an exported report (under Mono the opener is named).
            clExportReports.OpenFile("https://www.google.com/maps/search/?api=1&query=" & Uri.EscapeDataString(strQuery))
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub
#End Region

End Class
