Imports System.Data.SqlClient

Partial Public Class frmAccount
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stores one file against the account loaded in the DB (intAcctNumberInDB), encrypted with the
    ''' toolbar password when encryption is on; a file of the same name is replaced, as
    ''' RefreshFiles lists names and ExtractFile reads one row per name.
    ''' </summary>
    Private Sub AddFile(ByVal PathAndName As String)
        Try
            Dim bytFile() As Byte = System.IO.File.ReadAllBytes(PathAndName)
            ' Encryption needs both the toggle and a non-empty password. Otherwise the bytes are
            ' stored plain with bitEnc False, and ExtractFile reads that flag to decide on
            ' decryption.
            Dim blnEnc As Boolean = btnFEncryption.Checked And Len(txtFPassword.Text) > 0
            If blnEnc Then
                bytFile = (New clEncryption2).EncryptOrDecrypt(bytFile, txtFPassword.Text, clEncryption2.CryptoAction.ActionEncrypt)
            End If
            ' Only the file name, without its folder, is the key, so same-named files from
            ' different folders replace each other.
            Dim strName As String = System.IO.Path.GetFileName(PathAndName)

            ' The connection is opened only when it is not already open, and the Finally block
            ' closes it, so every call leaves it closed.
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdDel As New SqlCommand("DELETE FROM tblAccountF WHERE intGLNumber = @SQAcct AND strFileName = @SQFile", cn)
            cmdDel.Parameters.AddWithValue("@SQAcct", intAcctNumberInDB)
            cmdDel.Parameters.AddWithValue("@SQFile", strName)
            cmdDel.ExecuteNonQuery()

            Dim cmdAdd As New SqlCommand("INSERT INTO tblAccountF (intGLNumber, strFileName, dteModified, strType, intSize, strUserName, bitEnc, imgFile) VALUES (@SQAcct, @SQFile, @SQModified, @SQType, @SQSize, @SQUser, @SQEnc, @SQImg)", cn)
            cmdAdd.Parameters.AddWithValue("@SQAcct", intAcctNumberInDB)
            cmdAdd.Parameters.AddWithValue("@SQFile", strName)
            cmdAdd.Parameters.AddWithValue("@SQModified", System.IO.File.GetLastWriteTime(PathAndName))
            cmdAdd.Parameters.AddWithValue("@SQType", System.IO.Path.GetExtension(PathAndName))
            ' intSize is the length of the stored bytes, taken after encryption when that is on,
            ' so it can differ from the file on disk.
            cmdAdd.Parameters.AddWithValue("@SQSize", bytFile.Length)
            cmdAdd.Parameters.AddWithValue("@SQUser", mSystemVariables.PL_oCurrentUser.UserName)
            cmdAdd.Parameters.AddWithValue("@SQEnc", blnEnc)
            ' The parameter type is set to Image so that the byte array binds to the imgFile
            ' column.
            cmdAdd.Parameters.AddWithValue("@SQImg", bytFile).SqlDbType = SqlDbType.Image
            cmdAdd.ExecuteNonQuery()
        Catch ex As Exception
            ' Errors are shown rather than rethrown, so a caller looping over several files moves
            ' on to the next one.
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

End Class
