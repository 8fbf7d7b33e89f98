Imports System.Web.Services
Imports System.Web.Services.Protocols

''' <summary>
''' Lists the registered dealers that the maker's web service returns (FindDealers), the way Find
''' Accountant lists accountants: every column of the first table, under its own name.
''' </summary>
Public Class frmDealerFind

    Private Sub frmDealerFind_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName

        If MessageBox.Show("Please ensure you are connected to the internet and press OK.", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Cancel Then
            Me.Close()
            Exit Sub
        End If

        Dim pd As New frmProgressDialog
        Try
            pd.lblStatus.Text = "Connecting to Server...."
            pd.Show()
            Application.DoEvents()

            Dim dtDealers As DataTable
            Using oService As New clDealerService
                dtDealers = oService.FindDealers().Tables(0)
            End Using

            With flxDealers
                .Redraw = False
                .Cols.Fixed = 0
                .Cols.Count = dtDealers.Columns.Count
                .Rows.Count = 1
                For intCol As Integer = 0 To dtDealers.Columns.Count - 1
                    .Item(0, intCol) = dtDealers.Columns(intCol).ColumnName
                Next
                For Each dr As DataRow In dtDealers.Rows
                    Dim rowNew As C1.Win.C1FlexGrid.Row = .Rows.Add
                    For intCol As Integer = 0 To dtDealers.Columns.Count - 1
                        rowNew.Item(intCol) = dr(intCol)
                    Next
                Next
            End With
            tslStatus.Text = dtDealers.Rows.Count & " dealers"
        Catch ex As Exception
            pd.Close()
            ErrorDialog.Show(ex, Me)
            Me.Close()
        Finally
            pd.Close()
            Try
                flxDealers.AutoSizeCols()
                flxDealers.Redraw = True
            Catch
            End Try
        End Try
    End Sub

End Class

''' <summary>
''' The registration service's client of the settings library, with its FindDealers operation, so
''' the dealer search goes to the same service and address as the rest.
''' </summary>
<WebServiceBinding(Name:="CalneroWebWPFSoap", [Namespace]:="http://services.example/")> _
Friend Class clDealerService
    Inherits MelleMex.CalneroWebWPF

    <SoapDocumentMethod("http://services.example/FindDealers", RequestNamespace:="http://services.example/", ResponseNamespace:="http://services.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)> _
    Public Function FindDealers() As DataSet
        Return CType(Me.Invoke("FindDealers", New Object(-1) {})(0), DataSet)
    End Function

End Class
