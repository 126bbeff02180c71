''' <summary>
''' Sets up a later North Dakota object under NorthDakotaND, effective "1-1-2018" but implemented
''' "2-28-2018", then calls InitEmpTaxes and InitEmperTaxes.
''' </summary>
Public NotInheritable Class alteviaND1801
    Inherits alteviaTaxObject

    Friend Sub New(ByVal IsDemo As Boolean)
        mIsDemo = IsDemo
        mDemoStatus = "N"

        mTaxObjId = pbTaxObjId.NorthDakotaND
        mTaxObjName = "North Dakota"
        mEffectiveDate = ChangeDate("1-1-2018")
        mImplementationDate = ChangeDate("2-28-2018")

        InitEmpTaxes()
        InitEmperTaxes()
    End Sub
End Class
