Partial Public Class dsPurchInv
End Class
