''' <summary>
''' Sets up the Delaware object (id DelawareDE, demo status "N", both dates "1-1-2014") from IsDemo,
''' then calls InitEmpTaxes and InitEmperTaxes.
''' </summary>
Public NotInheritable Class alteviaDE1401
    Inherits alteviaTaxObject

    Friend Sub New(ByVal IsDemo As Boolean)
        mIsDemo = IsDemo
        mDemoStatus = "N"

        mTaxObjId = pbTaxObjId.DelawareDE
        mTaxObjName = "Delaware"
        mEffectiveDate = ChangeDate("1-1-2014")
        mImplementationDate = ChangeDate("1-1-2014")

        InitEmpTaxes()
        InitEmperTaxes()
    End Sub
End Class
