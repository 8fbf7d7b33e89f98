Imports System.Data.SqlClient

Partial Public Class frmSalesPerson
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stores one file against the sales person as saved (strSalesNameInDB) in tblSalesPersonF, encrypted with the
    ''' toolbar password when encryption is on; a file of the same name is replaced, since the
    ''' file list, extract and delete address a file by its name.
    ''' </summary>
    Private Sub AddFile(ByVal PathAndName As String)
        Try
            Dim bytFile() As Byte = System.IO.File.ReadAllBytes(PathAndName)
            Dim blnEnc As Boolean = btnFEncryption.Checked And Len(txtFPassword.Text) > 0
            If blnEnc Then bytFile = (New clEncryption2).EncryptOrDecrypt(bytFile, txtFPassword.Text, clEncryption2.CryptoAction.ActionEncrypt)
            Dim strName As String = System.IO.Path.GetFileName(PathAndName)

            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdDel As New SqlCommand("DELETE FROM tblSalesPersonF WHERE strSalesName = @SQKey AND strFileName = @SQFile", cn)
            cmdDel.Parameters.AddWithValue("@SQKey", strSalesNameInDB)
            cmdDel.Parameters.AddWithValue("@SQFile", strName)
            cmdDel.ExecuteNonQuery()

            Dim cmdAdd As New SqlCommand("INSERT INTO tblSalesPersonF (strSalesName, strFileName, dteModified, strType, intSize, strUserName, bitEnc, imgFile) VALUES (@SQKey, @SQFile, @SQModified, @SQType, @SQSize, @SQUser, @SQEnc, @SQImg)", cn)
            cmdAdd.Parameters.AddWithValue("@SQKey", strSalesNameInDB)
            cmdAdd.Parameters.AddWithValue("@SQFile", strName)
            cmdAdd.Parameters.AddWithValue("@SQModified", System.IO.File.GetLastWriteTime(PathAndName))
            cmdAdd.Parameters.AddWithValue("@SQType", System.IO.Path.GetExtension(PathAndName))
            cmdAdd.Parameters.AddWithValue("@SQSize", bytFile.Length)
            cmdAdd.Parameters.AddWithValue("@SQUser", PL_oCurrentUser.UserName)
            cmdAdd.Parameters.AddWithValue("@SQEnc", blnEnc)
            cmdAdd.Parameters.AddWithValue("@SQImg", bytFile).SqlDbType = SqlDbType.Image
            cmdAdd.ExecuteNonQuery()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

End Class
