''' <summary>
''' The panel of the tree's "Business" node. The program holds no business jobs, so it shows
''' its heading only, as the Warehouse and POS panels show their menus without handlers.
''' </summary>
Public Class frmMain_Business

End Class
