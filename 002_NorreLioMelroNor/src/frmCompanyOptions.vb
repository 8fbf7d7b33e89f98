Imports NorreLio.ObberenControls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCompanyOptions
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' A Long field starts at 0, so any code that reads it before it is assigned gets 0. A stored
    ''' record id of 0 could not be told apart from "not set yet".
    ''' </summary>
    Private lngSMSRecID As Long

    ''' <summary>
    ''' Encrypts the SMTP login and the SMS password that SaveSettings stores.
    ''' </summary>
    Private oEnc As New clEncryption

End Class
