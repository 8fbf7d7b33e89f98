''' <summary>
''' Shows who recorded a document and when (its dteSystemDate), read by the calling form from the
''' document's own table.
''' </summary>
Public Class frmUserEntered

    Public Sub New(ByVal UserName As String, ByVal EnteredDate As Date)
        InitializeComponent()
        txtUserName.Text = UserName
        txtDate.Text = Format(EnteredDate, "GENERAL DATE")
    End Sub

End Class
