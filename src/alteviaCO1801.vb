''' <summary>
''' Sets up the Colorado object (id ColoradoCO, demo status "N", both dates "1-1-2018") from IsDemo,
''' then calls InitEmpTaxes and InitEmperTaxes.
''' </summary>
Public NotInheritable Class alteviaCO1801
    Inherits alteviaTaxObject

    Friend Sub New(ByVal IsDemo As Boolean)
        mIsDemo = IsDemo
        mDemoStatus = "N"

        mTaxObjId = pbTaxObjId.ColoradoCO
        mTaxObjName = "Colorado"
        mEffectiveDate = ChangeDate("1-1-2018")
        mImplementationDate = ChangeDate("1-1-2018")

        InitEmpTaxes()
        InitEmperTaxes()
    End Sub
End Class
