''' <summary>
''' Declares a public class that adds no members or logic in this declaration.
''' </summary>
Public Class frmMain_Warehouse

End Class
