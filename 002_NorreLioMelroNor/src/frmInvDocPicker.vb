Imports System.Data.SqlClient

''' <summary>
''' Lists the recorded documents of one inventory screen, newest first, so that the screen can open
''' one again. The picked document number is left in strPickedDocNumber.
''' </summary>
Public Class frmInvDocPicker

#Region " Globals "
    ''' <summary>The screen asking; each has its own document table.</summary>
    Public Enum DocTypeToFind
        Adjustments
        Assembly
    End Enum

    Friend strPickedDocNumber As String = ""
    Private eDocType As DocTypeToFind
#End Region

#Region " Form "
    Public Sub New(ByVal DocType As DocTypeToFind)
        InitializeComponent()
        eDocType = DocType
    End Sub

    Private Sub frmInvDocPicker_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim strSQL As String
        If eDocType = DocTypeToFind.Assembly Then
            strSQL = "SELECT strAsmDocID, dteJournalDate, strComment, decTotalCostFin FROM tblInvAsmDoc ORDER BY strAsmDocID DESC"
        Else
            strSQL = "SELECT strAdjDocID, dteJournalDate, strComment, decTotal FROM tblInvAdjDoc ORDER BY strAdjDocID DESC"
        End If
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Using rdrDocs As SqlDataReader = New SqlCommand(strSQL, cn).ExecuteReader
                While rdrDocs.Read
                    With lvwItems.Items.Add(CStr(rdrDocs(0)))
                        .SubItems.Add(Format(CDate(rdrDocs(1)), "SHORT DATE"))
                        .SubItems.Add(If(IsDBNull(rdrDocs(2)), "", CStr(rdrDocs(2))))
                        .SubItems.Add(Format(CDec(rdrDocs(3)), "#,##0.00"))
                    End With
                End While
                rdrDocs.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            lvwItems.Items.Clear()
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
#End Region

#Region " Pick "
    Private Sub lvwItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwItems.SelectedIndexChanged
        OK_Button.Enabled = lvwItems.SelectedItems.Count > 0
    End Sub

    Private Sub lvwItems_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwItems.ItemActivate
        OK_Button.PerformClick()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If lvwItems.SelectedItems.Count = 0 Then Exit Sub
        strPickedDocNumber = lvwItems.SelectedItems(0).Text
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

End Class
