''' <summary>
''' Sets up a second Illinois object under IllinoisIL, effective "1-1-2018" like alteviaIL1801 but
''' implemented "9-13-2018", then calls InitEmpTaxes and InitEmperTaxes.
''' </summary>
Public NotInheritable Class alteviaIL1802
    Inherits alteviaTaxObject

    Friend Sub New(ByVal IsDemo As Boolean)
        mIsDemo = IsDemo
        mDemoStatus = "N"

        mTaxObjId = pbTaxObjId.IllinoisIL
        mTaxObjName = "Illinois"
        mEffectiveDate = ChangeDate("1-1-2018")
        mImplementationDate = ChangeDate("9-13-2018")

        InitEmpTaxes()
        InitEmperTaxes()
    End Sub
End Class
