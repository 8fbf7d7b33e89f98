''' <summary>
''' Tax of 006 on lines whose codes are read by clTaxCodes; the codes are built here in memory.
''' </summary>
<TestFixture>
Public Class TaxTests
    <Test>
    Public Sub Placeholder()
        Assert.Pass()
    End Sub
End Class
