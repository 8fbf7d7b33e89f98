Partial Class dsPurchases

    Partial Public Class tblCompanyDataTable

    End Class

End Class
