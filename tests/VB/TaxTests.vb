Imports NorreLio.Obberen.Common.Tax

''' <summary>
''' 006's tax line on codes that clTaxCodes reads from the company database: tax added, tax included,
''' exemptions, and the manual entry that the code refuses on an exempt definition.
''' </summary>
<TestFixture>
Public Class TaxTests
    ''' <summary>
    ''' Opened once in the fixture setup on a freshly built database and shared by every test, which
    ''' only read from it; closed in the teardown.
    ''' </summary>
    Private cn As SqlConnection

    <OneTimeSetUp>
    Public Sub CreateTaxCodes()
        cn = TestDatabase.Create("paldbTaxTests")
        ' Two definitions, each with purchase and sales accounts, and two codes over both: G,
        ' whose rows the tests expect to add tax, and I, whose rows the tests expect to be
        ' included in the amount.
        Call New SqlCommand("INSERT INTO tblTaxDef (strTaxName, intPurchAcct, intSalesAcct) VALUES ('GST', 2300, 2310); " &
                            "INSERT INTO tblTaxDef (strTaxName, intPurchAcct, intSalesAcct) VALUES ('PST', 2400, 2410); " &
                            "INSERT INTO tblTaxCodes (strTaxCode, strDescription, intAllowedJournals) VALUES ('G', 'GST and PST', 0); " &
                            "INSERT INTO tblTaxCodes (strTaxCode, strDescription, intAllowedJournals) VALUES ('I', 'Included', 1); " &
                            "INSERT INTO tblTaxCodeExt VALUES ('G', 'GST', 0, 5, 0, 1); INSERT INTO tblTaxCodeExt VALUES ('G', 'PST', 0, 8, 0, 0); " &
                            "INSERT INTO tblTaxCodeExt VALUES ('I', 'GST', 0, 5, 1, 1); INSERT INTO tblTaxCodeExt VALUES ('I', 'PST', 0, 8, 1, 0)", cn).ExecuteNonQuery()
    End Sub

    <OneTimeTearDown>
    Public Sub CloseDatabase()
        cn.Close()
    End Sub

    ''' <summary>
    ''' Builds a line from an amount and a code, setting the amount before the code; each test
    ''' passes its own exemptions.
    ''' </summary>
    Private Function NewLine(ByVal oCodes As clTaxCodes, ByVal oExemptions As clTaxExemptions, ByVal decAmount As Decimal, ByVal strCode As String) As clTaxLine
        Dim oLine As New clTaxLine(oCodes, oExemptions)
        oLine.InputLineAmount = decAmount
        oLine.InputTaxCode = strCode
        Return oLine
    End Function

    <Test>
    Public Sub TaxAddedAndIncludedFollowTheCode()
        Dim oCodes As New clTaxCodes(modTxFunctions.PL_TaxType.Sales, cn)
        Dim oAdded As clTaxLine = NewLine(oCodes, New clTaxExemptions, 100D, "G")
        ' With G's rows carrying 5 and 8, an amount of 100 gives 5 + 8 = 13 tax and 113 in total,
        ' and GST posts to the sales account 2310.
        Assert.AreEqual(13D, oAdded.ReturnTotalTax())
        Assert.AreEqual(113D, oAdded.ReturnTotal())
        Assert.AreEqual(2310, oAdded("GST").LinkedAccount)

        Dim oIncluded As clTaxLine = NewLine(oCodes, New clTaxExemptions, 113D, "I")
        Assert.AreEqual(100D, oIncluded.ReturnSubTotal())
        Assert.AreEqual(113D, oIncluded.ReturnTotal())
    End Sub

    <Test>
    Public Sub PurchasesSeeOnlyTheirCodesAndAccounts()
        Dim oCodes As New clTaxCodes(modTxFunctions.PL_TaxType.Purchases, cn)
        ' Code I, stored with intAllowedJournals 1, is expected to be hidden from purchases, while
        ' G, stored with 0, stays visible and links PST to the purchase account 2400.
        Assert.IsFalse(oCodes.CodeExists("I"))
        Assert.AreEqual(2400, NewLine(oCodes, New clTaxExemptions, 100D, "G")("PST").LinkedAccount)
    End Sub

    <Test>
    Public Sub ExemptDefinitionIsNotTaxedAndRefusesManualTax()
        Dim oExemptions As New clTaxExemptions
        oExemptions.Add("PST")
        Dim oLine As clTaxLine = NewLine(New clTaxCodes(modTxFunctions.PL_TaxType.Sales, cn), oExemptions, 100D, "G")
        ' With PST exempt only GST is charged, 5 on 100, and entering tax by hand on the exempt
        ' PST must throw.
        Assert.AreEqual(5D, oLine.ReturnTotalTax())
        Assert.Throws(Of ArgumentException)(Sub() oLine("PST").EnterTaxAmount = 3D)
    End Sub

    <Test>
    Public Sub ExemptDefinitionIsNotRefundable()
        Dim oExemptions As New clTaxExemptions
        oExemptions.Add("GST")
        Dim oLine As clTaxLine = NewLine(New clTaxCodes(modTxFunctions.PL_TaxType.Sales, cn), oExemptions, 100D, "G")
        ' The same GST definition is expected to be refundable only while it is not exempt.
        Assert.IsFalse(oLine("GST").Refundable)
        Assert.IsTrue(NewLine(New clTaxCodes(modTxFunctions.PL_TaxType.Sales, cn), New clTaxExemptions, 100D, "G")("GST").Refundable)
    End Sub

    <Test>
    Public Sub SerializedLineCarriesItsTax()
        ' Round trip through serialization, after which the line must still total 113.
        Dim oLine As clTaxLine = modTxFunctions.TaxObjectDeserialize(modTxFunctions.TaxObjectSerialize(NewLine(New clTaxCodes(modTxFunctions.PL_TaxType.Sales, cn), New clTaxExemptions, 100D, "G")))
        Assert.AreEqual(113D, oLine.ReturnTotal())
    End Sub
End Class
