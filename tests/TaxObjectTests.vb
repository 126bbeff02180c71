Public Class TaxObjectTests

    <Fact>
    Public Sub WestVirginiaIsHandedOutByItsId()
        Dim Catalog As ITaxSelector = New Selector18(False, 1)
        Dim WV = Catalog.SelectByEffectivityDate(pbTaxObjId.WestVirginiaWV, New Date(2018, 3, 1))
        Assert.IsType(Of alteviaWV1601)(WV)
        Assert.Equal("West Virginia", WV.TaxObjName)
    End Sub

End Class
