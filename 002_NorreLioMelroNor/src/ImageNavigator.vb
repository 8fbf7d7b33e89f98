Option Strict On

Imports System.IO

Namespace Global.NorreLio.Controls

    ''' <summary>
    ''' One stored picture of an ImageNavigator: its key in the table it came from, its bytes (as
    ''' they are written back to an image column) and whether it is the default one.
    ''' </summary>
    Public Class ImageDetail
        Public Property ID As Integer
        Public Property Data As Byte()
        Public Property IsDefault As Boolean
    End Class

    ''' <summary>Raised with the key and picture that the user removed.</summary>
    Public Class ObberenEventArgs
        Inherits EventArgs
        Public Property Key As Integer
        Public Property Image As ImageDetail
    End Class

    ''' <summary>
    ''' Shows the pictures of an image column (a company logo) and lets the user add one from a file,
    ''' step through them and remove one. Images is keyed by position, 0 being the first, so a
    ''' one-picture caller reads key 0.
    ''' </summary>
    Public Class ImageNavigator
        Inherits UserControl

#Region "Declarations"
        Private WithEvents picImage As New PictureBox
        Private WithEvents btnAdd As New Button
        Private WithEvents btnRemove As New Button
        Private WithEvents btnPrev As New Button
        Private WithEvents btnNext As New Button
        Private intCurrent As Integer = -1

        ''' <summary>False keeps one picture: an added file replaces it.</summary>
        Public Property AllowMultiple As Boolean = True
        Public Property PreferredImageSize As Size = New Size(228, 150)
        Public ReadOnly Property Images As New Dictionary(Of Integer, ImageDetail)

        Public Event ImageRemoved(ByVal sender As Object, ByVal e As ObberenEventArgs)
#End Region

#Region "Set-up"
        Public Sub New()
            Dim pnlButtons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True}
            btnPrev.Text = "<" : btnPrev.Width = 30
            btnNext.Text = ">" : btnNext.Width = 30
            btnAdd.Text = "Add..."
            btnRemove.Text = "Remove"
            pnlButtons.Controls.AddRange(New Control() {btnPrev, btnNext, btnAdd, btnRemove})
            picImage.Dock = DockStyle.Fill
            picImage.SizeMode = PictureBoxSizeMode.Zoom
            picImage.BorderStyle = BorderStyle.FixedSingle
            Me.Controls.Add(picImage)
            Me.Controls.Add(pnlButtons)
            ShowCurrent()
        End Sub

        ''' <summary>
        ''' Fills the navigator from a table: one picture per row whose data column holds bytes. Empty
        ''' values (a NULL read through ISNULL as '') are skipped.
        ''' </summary>
        Public Sub LoadImages(ByVal dtImages As DataTable, ByVal strIDColumn As String, ByVal strDataColumn As String, ByVal strDefaultColumn As String)
            Images.Clear()
            For Each drRow As DataRow In dtImages.Rows
                Dim bytData As Byte() = TryCast(drRow(strDataColumn), Byte())
                If bytData Is Nothing OrElse bytData.Length = 0 Then Continue For
                Images.Add(Images.Count, New ImageDetail With {.ID = CInt(drRow(strIDColumn)), .Data = bytData,
                                                               .IsDefault = CBool(drRow(strDefaultColumn))})
            Next
            intCurrent = If(Images.Count > 0, 0, -1)
            ShowCurrent()
        End Sub
#End Region

#Region "Buttons"
        Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
            Using dlg As New OpenFileDialog With {.Filter = "Images|*.bmp;*.jpg;*.jpeg;*.png;*.gif|All files|*.*"}
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                AddImage(File.ReadAllBytes(dlg.FileName))
            End Using
        End Sub

        ''' <summary>Adds a picture (replacing the one picture when AllowMultiple is off) and shows it.</summary>
        Public Sub AddImage(ByVal bytData As Byte())
            If Not AllowMultiple Then Images.Clear()
            Images.Add(Images.Count, New ImageDetail With {.ID = Images.Count + 1, .Data = bytData, .IsDefault = Images.Count = 0})
            intCurrent = Images.Count - 1
            ShowCurrent()
        End Sub

        ''' <summary>Removes the picture shown, closes the gap in the keys and tells the owner.</summary>
        Public Sub RemoveCurrent()
            If intCurrent < 0 Then Exit Sub
            Dim oRemoved As ImageDetail = Images(intCurrent)
            Dim lstRest As List(Of ImageDetail) = Images.Where(Function(kv) kv.Key <> intCurrent).OrderBy(Function(kv) kv.Key).Select(Function(kv) kv.Value).ToList
            Images.Clear()
            For Each oImage As ImageDetail In lstRest
                Images.Add(Images.Count, oImage)
            Next
            Dim intKey As Integer = intCurrent
            intCurrent = Math.Min(intCurrent, Images.Count - 1)
            ShowCurrent()
            RaiseEvent ImageRemoved(Me, New ObberenEventArgs With {.Key = intKey, .Image = oRemoved})
        End Sub

        Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRemove.Click
            RemoveCurrent()
        End Sub

        Private Sub btnPrev_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrev.Click
            If intCurrent > 0 Then intCurrent -= 1 : ShowCurrent()
        End Sub

        Private Sub btnNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNext.Click
            If intCurrent < Images.Count - 1 Then intCurrent += 1 : ShowCurrent()
        End Sub

        Private Sub ShowCurrent()
            Dim imgOld As Image = picImage.Image
            picImage.Image = Nothing
            If imgOld IsNot Nothing Then imgOld.Dispose()
            If intCurrent >= 0 Then
                Try
                    Using ms As New MemoryStream(Images(intCurrent).Data)
                        picImage.Image = New Bitmap(Image.FromStream(ms))
                    End Using
                Catch
                    ' Bytes that are not a picture are kept but not shown.
                End Try
            End If
            btnPrev.Visible = AllowMultiple
            btnNext.Visible = AllowMultiple
            btnRemove.Enabled = intCurrent >= 0
        End Sub
#End Region

    End Class

End Namespace
