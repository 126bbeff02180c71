Imports System.IO

Public Class SelectorTests

    ''' <summary>
    ''' Built once, when the class is first used, and shared by every test that reads Catalog.
    ''' </summary>
    Private Shared ReadOnly Catalog As ITaxSelector = New Selector18(False, 1)

    ''' <summary>
    ''' Only the type name of the selected object comes back, so tests name the expected class as a
    ''' string. The year is fixed at 2018, so (MarylandMD, 7, 1) selects for 1 July 2018.
    ''' </summary>
    Private Shared Function ByEffDate(ByVal ObjId As pbTaxObjId, ByVal Month As Integer, ByVal Day As Integer) As String
        Return Catalog.SelectByEffectivityDate(ObjId, New Date(2018, Month, Day)).GetType().Name
    End Function

    Private Shared Function ByImpDate(ByVal ObjId As pbTaxObjId, ByVal Month As Integer, ByVal Day As Integer) As String
        Return Catalog.SelectByImplementationDate(ObjId, New Date(2018, Month, Day)).GetType().Name
    End Function

    <Fact>
    Public Sub OpeningWithoutALicenceFileThrows()
        ' A fresh GUID name in the temp folder, so no file exists at this path.
        Dim LicPath = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".altevia")
        Dim Err = Assert.Throws(Of Exception)(Function() New Selector18(LicPath))
        ' The message names TaxCat18.altevia whatever path was passed. xUnit's Assert.Throws(Of
        ' Exception) also requires the thrown type to be Exception itself, not a subclass.
        Assert.Equal("Your TaxCat18.altevia License file is missing.", Err.Message)
    End Sub

    <Fact>
    Public Sub ALicenceFileThatFailsTheCheckOpensTheCatalogUnlicensed()
        ' GetTempFileName already creates the file, so the missing-file error cannot arise; only
        ' its content is meant to fail the check.
        Dim LicPath = Path.GetTempFileName()
        Try
            File.WriteAllBytes(LicPath, New Byte(1999) {})
            Dim Unlicensed As ITaxSelector = New Selector18(LicPath)

            Assert.Equal("2018-D", Unlicensed.Revision)
            Assert.Equal(2018, Unlicensed.TaxYear)
            ' A failed check leaves the stub's region at 0, for which IsValid accepts no id; the
            ' two federal ids below are still served.
            Dim Err = Assert.Throws(Of Exception)(Function() Unlicensed.SelectByEffectivityDate(pbTaxObjId.WestVirginiaWV, New Date(2018, 3, 1)))
            Assert.Equal("Not Authorized", Err.Message)
            Assert.IsType(Of alteviaFed1802)(Unlicensed.SelectByEffectivityDate(pbTaxObjId.SpecialCassesFederal, New Date(2018, 3, 1)))
            Assert.IsType(Of alteviaNoTaxObj)(Unlicensed.SelectByEffectivityDate(pbTaxObjId.FedSTLastPayStatementWageTotal, New Date(2018, 3, 1)))
        Finally
            File.Delete(LicPath)
        End Try
    End Sub

    <Fact>
    Public Sub SelectionByEffectiveDateSplitsOnTheChangeDate()
        ' Each pair pins the last day of one object and the first day of the next: Maryland
        ' changes on 1 July, Oregon on 1 February and 1 July, Utah on 1 May.
        Assert.Equal("alteviaMD1801", ByEffDate(pbTaxObjId.MarylandMD, 6, 30))
        Assert.Equal("alteviaMD1802", ByEffDate(pbTaxObjId.MarylandMD, 7, 1))
        Assert.Equal("alteviaOR1701", ByEffDate(pbTaxObjId.OregonOR, 1, 31))
        Assert.Equal("alteviaOR1801", ByEffDate(pbTaxObjId.OregonOR, 2, 1))
        Assert.Equal("alteviaOR1801", ByEffDate(pbTaxObjId.OregonOR, 6, 30))
        Assert.Equal("alteviaOR1802", ByEffDate(pbTaxObjId.OregonOR, 7, 1))
        Assert.Equal("alteviaUT1501", ByEffDate(pbTaxObjId.UtahUT, 4, 30))
        Assert.Equal("alteviaUT1801", ByEffDate(pbTaxObjId.UtahUT, 5, 1))
    End Sub

    <Fact>
    Public Sub AnIdWithNoCaseIsInvalid()
        ' 999 names no enum member, but VB lets it be cast. The expected message is not Not
        ' Authorized, so an id with no case gets its own error.
        Dim Err = Assert.Throws(Of Exception)(Function() Catalog.SelectByEffectivityDate(CType(999, pbTaxObjId), New Date(2018, 3, 1)))
        Assert.Equal("Invalid Tax Object Id", Err.Message)
    End Sub

    <Fact>
    Public Sub SelectionByImplementationDateSplitsMidYearAndElseFallsBack()
        Assert.Equal("alteviaFed1801", ByImpDate(pbTaxObjId.SpecialCassesFederal, 1, 15))
        Assert.Equal("alteviaFed1802", ByImpDate(pbTaxObjId.SpecialCassesFederal, 1, 16))
        Assert.Equal("alteviaAL1501", ByImpDate(pbTaxObjId.AlabamaAlabama, 3, 1))
    End Sub

    <Fact>
    Public Sub NewYorkBeforeMarch13IsANewYorkObject()
        Dim NY = Catalog.SelectByImplementationDate(pbTaxObjId.NewYorkNY, New Date(2018, 3, 12))
        Assert.IsType(Of alteviaNY1801)(NY)
        Assert.Equal(pbTaxObjId.NewYorkNY, NY.TaxObjId)
        Assert.Equal("alteviaNY1802", ByImpDate(pbTaxObjId.NewYorkNY, 3, 13))
    End Sub

    <Fact>
    Public Sub RevisionHistoryIsNewestFirstForOneYear()
        Dim Revisions = Selector18.CatalogRevisions
        Assert.Equal("2018-D", Revisions(0).RevisionCode)
        Assert.Equal("2018-A", Revisions(Revisions.Count - 1).RevisionCode)
        ' Assert.Equal on sequences compares element by element, so the list must already be
        ' newest first. OrderByDescending is stable, so ties keep their listed order.
        Assert.Equal(Revisions.OrderByDescending(Function(r) r.ImplementationDate), Revisions)
        Assert.Equal({2018}, Selector18.AvailableYears)
    End Sub

End Class
