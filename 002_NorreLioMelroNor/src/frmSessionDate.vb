''' <summary>
''' Lets a billing run post under another session date. The caller sets the allowed range and the
''' current date on dtpSessionDate and, on OK, takes the chosen value as the new session date.
''' </summary>
Public Class frmSessionDate
End Class
