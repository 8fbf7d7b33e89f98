' Lets the user pick a company data file and choose which kinds of records to import, then returns
' OK or Cancel as the dialog result. On load, the category and account-set combos are filled from
' the database through the connection cn, and options that would clash with existing accounts or
' inventory are locked out. Every checkbox, combo and file-pick event funnels into GoodtoGo, which
' alone decides whether OK is enabled. The chosen file path stays in txtCoLoc, and strSysDatabase
' holds a name derived from it.
Imports System.IO
Imports System.Data.SqlClient

Public Class frmImportSimply

  ''' <summary>
  ''' Set only in cmdCoLookup_Click: the picked file name with its last character replaced by "w".
  ''' </summary>
  Friend strSysDatabase As String

  Private Sub frmImportSimply_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Try
      ' Opened here and closed again in Finally, so the connection is left closed whether loading
      ' succeeds or fails.
      If cn.State <> ConnectionState.Open Then cn.Open()

      ' Get categories
      Dim cmd As New SqlCommand("SELECT strCategory FROM tblInvCat WHERE bitInactive = 0 ORDER BY strCategory", cn)
      Using myReader As SqlDataReader = cmd.ExecuteReader
        Do While myReader.Read
          cboCategory.Items.Add(CStr(myReader.Item(0)))
        Loop
        myReader.Close()
      End Using

      ' Get account sets
      cmd = New SqlCommand("SELECT strAcctSet, blnService FROM tblAccountSets WHERE blnInactive = 0 ORDER BY strAcctSet", cn)
      Using myReader As SqlDataReader = cmd.ExecuteReader
        Do While myReader.Read
          ' blnService decides which list an account set joins: False goes to the inventory combo,
          ' True to the service combo.
          If CBool(myReader.Item(1)) = False Then
             cboAcctSetInv.Items.Add(CStr(myReader.Item(0)))
          Else
             cboAcctSetServ.Items.Add(CStr(myReader.Item(0)))
          End If
        Loop
        myReader.Close()
      End Using


      cmd = New SqlCommand("SELECT COUNT(intGLNumber) FROM tblAccounts", cn)
      Dim intCount As Integer = CInt(cmd.ExecuteScalar)
      ' Once tblAccounts has any rows, GL and account-set import are switched off and unchecked.
      ' Unchecking raises chkHandler_CheckedChanged, which re-runs GoodtoGo.
      If intCount > 0 Then
        chkGL.Enabled = False
        chkGL.Checked = False
        chkAccountSets.Enabled = False
        chkAccountSets.Checked = False
      Else
        chkGL.Enabled = True
      End If


      cmd = New SqlCommand("SELECT COUNT(strPartNumber) FROM tblInv", cn)
      intCount = CInt(cmd.ExecuteScalar)
      ' Price lists can be chosen only while tblInv is empty.
      If intCount > 0 Then
        chkPricelists.Enabled = False
        chkPricelists.Checked = False
      Else
        chkPricelists.Enabled = True
      End If

    Catch ex As Exception
      ErrorDialog.Show(ex, Me)
    Finally
      Try
        ' Any error while closing is swallowed, so it cannot hide an error already reported in
        ' Catch.
        If cn.State <> ConnectionState.Closed Then
          cn.Close()
        End If
      Catch
      End Try
    End Try
  End Sub


  Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
    Me.DialogResult = Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

  Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
    Me.DialogResult = Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  ''' <summary>
  ''' Rules are checked in order. A company file is required. If inventory is checked, it also needs
  ''' both account sets, unless chkLinkSets is on, plus a category. After that, any one of
  ''' customers, inventory, GL or vendors enables OK. Account sets or price lists alone do not.
  ''' </summary>
  Private Sub GoodtoGo()
    If Len(txtCoLoc.Text) = 0 Then
      OK_Button.Enabled = False
      Exit Sub
    End If

    If chkInventory.Checked = True Then
      If (cboAcctSetInv.SelectedIndex < 0 Or cboAcctSetServ.SelectedIndex() < 0) AndAlso chkLinkSets.Checked = False Then
        ' Need to pick account set
        OK_Button.Enabled = False
        Exit Sub
      End If
      If cboCategory.SelectedIndex < 0 Then
        ' Need to pick category
        OK_Button.Enabled = False
        Exit Sub
      End If
    End If

    If chkCustomers.Checked = True Then
      OK_Button.Enabled = True
      Exit Sub
    End If

    If chkInventory.Checked = True Then
      OK_Button.Enabled = True
      Exit Sub
    End If

    If chkGL.Checked = True Then
      OK_Button.Enabled = True
      Exit Sub
    End If

    If chkVendors.Checked = True Then
      OK_Button.Enabled = True
      Exit Sub
    End If

    OK_Button.Enabled = False

  End Sub

  Private Sub cmdCoLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCoLookup.Click
    Dim strOpenPath As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Winsim\Data"
    ' Falls back to the Program Files folder when the data subfolder is missing.
    If Directory.Exists(strOpenPath) = False Then strOpenPath = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
    ofdSimplyCo.InitialDirectory = strOpenPath
    If ofdSimplyCo.ShowDialog() = Windows.Forms.DialogResult.OK Then
      If Len(ofdSimplyCo.FileName) <> 0 Then
        txtCoLoc.Text = ofdSimplyCo.FileName
        ' Drops the last character and appends "w", so "abc.xyz" becomes "abc.xyw".
        strSysDatabase = Mid(ofdSimplyCo.FileName, 1, Len(ofdSimplyCo.FileName) - 1)
        strSysDatabase += "w"
        GoodtoGo()
      End If
    End If
  End Sub

  Private Sub chkHandler_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkGL.CheckedChanged, chkAccountSets.CheckedChanged, chkInventory.CheckedChanged, chkCustomers.CheckedChanged, chkVendors.CheckedChanged
    ' Account sets depend on GL: unchecking GL also unchecks and disables them.
    If chkGL.Checked = False Then
      chkAccountSets.Checked = False
      chkAccountSets.Enabled = False
    Else
      chkAccountSets.Enabled = True
    End If

    gbxAccountSets.Enabled = chkInventory.Checked
    GoodtoGo()
  End Sub

  Private Sub cboAcctSetInv_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAcctSetInv.SelectedIndexChanged
    GoodtoGo()
  End Sub

  Private Sub cboAcctSetServ_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAcctSetServ.SelectedIndexChanged
    GoodtoGo()
  End Sub

  Private Sub cboCategory_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCategory.SelectedIndexChanged
    GoodtoGo()
  End Sub

  Private Sub chkLinkSets_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLinkSets.CheckedChanged
    ' Linked sets leave both combos disabled. GoodtoGo then stops requiring a selection in them.
    cboAcctSetInv.Enabled = Not chkLinkSets.Checked
    cboAcctSetServ.Enabled = Not chkLinkSets.Checked
    GoodtoGo()
  End Sub


End Class
