''' <summary>
''' The panel that takes the place of an area of the tree that the logged-in user has no right to.
''' </summary>
Public Class frmMain_Permission

End Class
