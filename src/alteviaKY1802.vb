''' <summary>
''' Sets up a second Kentucky object under KentuckyKY, effective "1-1-2018" like alteviaKY1801 but
''' implemented "5-23-2018", then calls InitEmpTaxes and InitEmperTaxes.
''' </summary>
Public NotInheritable Class alteviaKY1802
    Inherits alteviaTaxObject

    Friend Sub New(ByVal IsDemo As Boolean)
        mIsDemo = IsDemo
        mDemoStatus = "N"

        mTaxObjId = pbTaxObjId.KentuckyKY
        mTaxObjName = "Kentucky"
        mEffectiveDate = ChangeDate("1-1-2018")
        mImplementationDate = ChangeDate("5-23-2018")

        InitEmpTaxes()
        InitEmperTaxes()
    End Sub
End Class
