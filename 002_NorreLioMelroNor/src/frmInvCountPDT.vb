Imports System.Data.SqlClient
Imports System.IO

''' <summary>
''' The stock count filled from a portable data terminal. The terminal's files are read from the
''' CipherLabs folder beside the program: one scan a line, the barcode first and, when the line has
''' more fields, the quantity last (a line without a quantity counts one). Barcodes are resolved to
''' items (by barcode, then by item number) in frmInvCountPDTImport, where the user can match the
''' rest; the quantities are then added to the counted column and recorded as a normal stock count.
''' </summary>
Public Class frmInvCountPDT

    Friend ReadOnly Property PDTFolder As String
        Get
            Return Path.Combine(Application.StartupPath, "CipherLabs")
        End Get
    End Property

    Private Sub frmInvCountPDT_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        cboFile.Items.Clear()
        If Directory.Exists(PDTFolder) Then
            For Each strFile As String In Directory.GetFiles(PDTFolder)
                cboFile.Items.Add(Path.GetFileName(strFile))
            Next
        End If
        If cboFile.Items.Count > 0 Then cboFile.SelectedIndex = 0
    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Dim frmImport As New frmInvCountPDTImport
        Try
            If cboLocation.SelectedIndex < 0 Then Throw New InvalidUserOperationException("Please select a location to continue.")
            If Not btnRecord.Enabled Then Throw New InvalidUserOperationException("This count has been recorded. Press New to start another.")
            If cboFile.SelectedIndex < 0 Then Throw New InvalidUserOperationException("No terminal file was found in " & PDTFolder & ".")

            ' Scans of the same barcode are added up, in the order first seen.
            Dim colCodes As New List(Of String), colQty As New Dictionary(Of String, Decimal)(StringComparer.OrdinalIgnoreCase)
            Dim intLines As Integer = 0
            For Each strLine As String In File.ReadAllLines(Path.Combine(PDTFolder, cboFile.Text))
                Dim astrFields As String() = strLine.Split(New Char() {","c, ";"c, ControlChars.Tab})
                Dim strCode As String = Trim(astrFields(0).Replace("""", ""))
                If Len(strCode) = 0 Then Continue For
                intLines += 1
                Dim decQty As Decimal = 1
                If astrFields.Length > 1 Then decQty = CDec(Val(Trim(astrFields(astrFields.Length - 1).Replace("""", ""))))
                If Not colQty.ContainsKey(strCode) Then colCodes.Add(strCode) : colQty(strCode) = 0
                colQty(strCode) += decQty
            Next

            Dim intZero, intNonInv, intMatched, intToResolve As Integer
            frmImport.flxImport.Rows.Count = 1
            If cn.State <> ConnectionState.Open Then cn.Open()
            For Each strCode As String In colCodes
                If colQty(strCode) = 0 Then intZero += 1 : Continue For
                Dim cmdPart As New SqlCommand("SELECT strPartNumber, intType FROM tblInv WHERE strBarCode = @SQCode OR strPartNumber = @SQCode ORDER BY CASE WHEN strBarCode = @SQCode THEN 0 ELSE 1 END", cn)
                cmdPart.Parameters.AddWithValue("@SQCode", strCode)
                Dim strPart As String = ""
                Using rdr As SqlDataReader = cmdPart.ExecuteReader
                    If rdr.Read Then
                        If CInt(rdr(1)) <> mEnums.PL_InvItemType.Stock Then intNonInv += 1 : rdr.Close() : Continue For
                        strPart = CStr(rdr(0))
                    End If
                    rdr.Close()
                End Using
                With frmImport.flxImport.Rows.Add
                    .Item(0) = strCode
                    .Item(1) = colQty(strCode)
                    .Item(2) = strPart
                    ' Rows matched here are locked; only the unknown barcodes are for the user to resolve.
                    .Item(3) = Len(strPart) > 0
                End With
                If Len(strPart) > 0 Then intMatched += 1 Else intToResolve += 1
            Next
            frmImport.lblTotalItems.Text = CStr(intLines)
            frmImport.lblZeroQty.Text = CStr(intZero)
            frmImport.lblNonInv.Text = CStr(intNonInv)
            frmImport.lblMatched.Text = CStr(intMatched)
            frmImport.lblToResolve.Text = CStr(intToResolve)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        If frmImport.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        Dim intMissing As Integer = 0
        For Cntr As Integer = 1 To frmImport.flxImport.Rows.Count - 1
            Dim strPart As String = CStr(frmImport.flxImport(Cntr, 2))
            If Len(strPart) = 0 Then Continue For
            Dim intRow As Integer = FindRow(strPart)
            If intRow < 0 Then intMissing += 1 : Continue For
            Dim objCounted As Object = flxCount(intRow, COL_COUNTED)
            SetCounted(intRow, If(objCounted Is Nothing OrElse IsDBNull(objCounted), 0D, CDec(objCounted)) + CDec(frmImport.flxImport(Cntr, 1)))
        Next
        If intMissing > 0 Then MessageBox.Show(intMissing & " item(s) from the file are not on this location's count sheet (inactive items) and were left out.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Class
