''' <summary>
''' Checks the tax objects that one shared catalog hands out, mostly West Virginia's, which is
''' selected for 1 March 2018 yet reports 1 January 2016 as both its dates. Weekly gives 1000 a
''' period over 52 periods, so W/H works on 52000 a year, and whole-dollar rounding turns 2295 / 52
''' ≈ 44.13 into 44. CityTax passes no wages, 15 periods and one allowance, so a city's yearly
''' amount is split over 15 periods. With Describe set, each Calc adds its lines to CalcDesc. An
''' unknown tax or definition throws ArgumentException, and the Nevada and Wyoming objects keep
''' their ids but know no W/H tax.
''' </summary>
Public Class TaxObjectTests

    Private Shared ReadOnly Catalog As ITaxSelector = New Selector18(False, 1)
    Private Shared ReadOnly WV As ITaxObject = Catalog.SelectByEffectivityDate(pbTaxObjId.WestVirginiaWV, New Date(2018, 3, 1))

    Private Shared Function Weekly(ByVal Status As String) As alteviaTax
        Return New alteviaTax With {.Wages = 1000, .Periods = 52, .Status = Status}
    End Function

    Private Shared Function CityTax(ByVal City As String, Optional ByVal Describe As Boolean = False) As Double
        Return WV.Calc("City Tax", City, New alteviaTax With {.Periods = 15, .Allowances = 1}, Describe)
    End Function

    <Fact>
    Public Sub WestVirginiaIsHandedOutByItsId()
        Assert.IsType(Of alteviaWV1601)(WV)
        Assert.Equal(pbTaxObjId.WestVirginiaWV, WV.TaxObjId)
        Assert.Equal("West Virginia", WV.TaxObjName)
        Assert.Equal(New Date(2016, 1, 1), WV.EffectiveDate)
        Assert.Equal(New Date(2016, 1, 1), WV.ImplementationDate)
    End Sub

    <Fact>
    Public Sub WithholdingFollowsTheStatusTableInWholeDollars()
        ' N: 1575 + (52000 - 40000) x 6% = 2295 a year; M2: 1665 + (52000 - 36000) x 6.5% = 2705.
        Assert.Equal(44.0, WV.Calc("W/H", "", Weekly("N"), False))
        Assert.Equal(52.0, WV.Calc("W/H", "W/H", Weekly("M2"), False))
        Assert.Equal(0.0, WV.Calc("W/H", "", Weekly("X"), False))
    End Sub

    <Fact>
    Public Sub CityServiceTaxIsPerAllowanceByCity()
        Assert.Equal(8.66, CityTax("Charelston"))
        Assert.Equal(10.4, CityTax("Huntington"))
        Assert.Equal(0.0, CityTax("<None>"))
    End Sub

    <Fact>
    Public Sub DescribingACalculationLeavesALine()
        Dim TheTax = Weekly("N")
        Assert.Equal(44.0, WV.Calc("W/H", "", TheTax, True))
        Assert.Single(TheTax.CalcDesc)

        ' Charelston's 130 / 15 rounds to 8.67, which its rule makes 8.66, and says so.
        TheTax = New alteviaTax With {.Periods = 15, .Allowances = 1}
        Assert.Equal(8.66, WV.Calc("City Tax", "Charelston", TheTax, True))
        Assert.Equal(2, TheTax.CalcDesc.Count)
    End Sub

    <Fact>
    Public Sub AnUnknownTaxOrDefinitionThrows()
        Assert.Throws(Of ArgumentException)(Function() WV.Calc("FICA", "", Weekly("N"), False))
        Assert.Throws(Of ArgumentException)(Function() CityTax("Wheeling"))
    End Sub

    <Fact>
    Public Sub NevadaAndWyomingHoldNoTaxUnderTheirIds()
        For Each ObjId In {pbTaxObjId.NevadaNV, pbTaxObjId.WyomingWY}
            Dim State = Catalog.SelectByEffectivityDate(ObjId, New Date(2018, 3, 1))
            Assert.Equal(ObjId, State.TaxObjId)
            Assert.Throws(Of ArgumentException)(Function() State.Calc("W/H", "", Weekly("N"), False))
        Next
    End Sub

End Class
