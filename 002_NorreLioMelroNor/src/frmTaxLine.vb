Imports System.Windows.Forms

Public Class frmTaxLine

    Dim decLineAmount As Decimal

    Public Sub New(ByVal LineAmount As Decimal)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        decLineAmount = LineAmount
    End Sub

    Private Sub frmTaxLine_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Selects the tax cell of the first data row. A failure here must not stop the dialog
        ' opening.
        Try
            flxTaxLine.Select(1, 6, True)
        Catch
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Forces column 6 to the line amount's sign, so a line of -100 with 15 entered stores -15. A
    ''' zero line amount keeps the entry as typed.
    ''' </summary>
    Private Sub flxTaxLine_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxTaxLine.AfterEdit
        Dim dectemp As Decimal = CDec(flxTaxLine(e.Row, 6))

        If decLineAmount > 0 And dectemp < 0 Then
            'Debit is positive so tax must also be positive. Convert!
            flxTaxLine(e.Row, 6) = dectemp * -1
        ElseIf decLineAmount < 0 And dectemp > 0 Then
            'Debit is negative so tax must also be negative. Convert!
            flxTaxLine(e.Row, 6) = dectemp * -1
        End If
    End Sub

    ''' <summary>
    ''' Row 0 is the header. Only Taxable rows (any case) whose lock flags in columns 4 and 5 are
    ''' both zero stay editable.
    ''' </summary>
    Private Sub flxTaxLine_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxTaxLine.BeforeEdit
        If e.Row <> 0 Then
            If StrComp(CStr(flxTaxLine(e.Row, 1)), "Taxable", vbTextCompare) <> 0 Then
                e.Cancel = True
            End If

            If CInt(flxTaxLine(e.Row, 4)) <> 0 Then
                'Rate  Locked, Can't change!
                e.Cancel = True
            End If
            If CInt(flxTaxLine(e.Row, 5)) <> 0 Then
                'Tax Amount Locked, Can't change!
                e.Cancel = True
            End If
        End If
    End Sub

End Class
