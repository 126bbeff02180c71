''' <summary>
''' Sets up the Washington object (id WashingtonWA, demo status "N", both dates "1-1-2007") from
''' IsDemo, then calls InitEmpTaxes and InitEmperTaxes.
''' </summary>
Public NotInheritable Class alteviaWA0701
    Inherits alteviaTaxObject

    Friend Sub New(ByVal IsDemo As Boolean)
        mIsDemo = IsDemo
        mDemoStatus = "N"

        mTaxObjId = pbTaxObjId.WashingtonWA
        mTaxObjName = "Washington"
        mEffectiveDate = ChangeDate("1-1-2007")
        mImplementationDate = ChangeDate("1-1-2007")

        InitEmpTaxes()
        InitEmperTaxes()
    End Sub
End Class
