''' <summary>
''' Sets up the Alabama object (id AlabamaAlabama, demo status "N", both dates "1-1-2015") from
''' IsDemo, then calls InitEmpTaxes and InitEmperTaxes.
''' </summary>
Public NotInheritable Class alteviaAL1501
    Inherits alteviaTaxObject

    Friend Sub New(ByVal IsDemo As Boolean)
        mIsDemo = IsDemo
        mDemoStatus = "N"

        mTaxObjId = pbTaxObjId.AlabamaAlabama
        mTaxObjName = "Alabama"
        mEffectiveDate = ChangeDate("1-1-2015")
        mImplementationDate = ChangeDate("1-1-2015")

        InitEmpTaxes()
        InitEmperTaxes()
    End Sub
End Class
