' Asks the user to confirm an internet connection, then fetches accountant records through
' clMelleMex and adds one FlexGrid row per record from the first returned table. A progress dialog
' covers the fetch and is closed in the Finally block. Grid redraw stays off while rows are added,
' then columns are autosized and redraw is restored. Any error is reported and the form closes.
Imports C1.Win.C1FlexGrid
Imports NorreLio.Obberen.Common.Settings

Public Class frmAccountantFind
    Private Sub frmAccountantFind_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub frmAccountantFind_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        LoadForm()
    End Sub

    Private Sub LoadForm()

        ' Choosing Cancel closes the form before any network call is made.
        If MessageBox.Show("Please ensure you are connected to the internet and press OK.", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Cancel Then
            Me.Close()
            Exit Sub
        End If

        Dim pd As New frmProgressDialog

        Try
            pd.lblStatus.Text = "Connecting to Server...."
            pd.Show()
            ' Lets the progress dialog paint before the blocking web call.
            Application.DoEvents()

            Dim web As New clMelleMex
            Dim dsAccountants As DataSet = web.uGetAccountants

            flxAccountant.Redraw = False

            For Each dr As DataRow In dsAccountants.Tables(0).Rows

                ' Source columns 0 and 1 swap places with 2 and 3; columns 4 to 10 map straight
                ' across.
                With flxAccountant.Rows.Add

                    .Item(0) = dr(2)
                    .Item(1) = dr(3)
                    .Item(2) = dr(0)
                    .Item(3) = dr(1)
                    .Item(4) = dr(4)
                    .Item(5) = dr(5)
                    .Item(6) = dr(6)
                    .Item(7) = dr(7)
                    .Item(8) = dr(8)
                    .Item(9) = dr(9)
                    .Item(10) = dr(10)

                End With

            Next


        Catch ex As Exception

            pd.Close()
            mSystemVariables.ErrorDialog.Show(ex, Me)
            Me.Close()

        Finally

            pd.Close()

            ' Errors from autosizing or restoring redraw are ignored.
            Try
                flxAccountant.AutoSizeCols()
                flxAccountant.Redraw = True
            Catch
            End Try

        End Try


    End Sub

End Class
