''' <summary>
''' Sets up a second New Jersey object under NewJerseyNJ with both dates "9-1-2018", later than
''' alteviaNJ1801's, then calls InitEmpTaxes and InitEmperTaxes.
''' </summary>
Public NotInheritable Class alteviaNJ1802
    Inherits alteviaTaxObject

    Friend Sub New(ByVal IsDemo As Boolean)
        mIsDemo = IsDemo
        mDemoStatus = "N"

        mTaxObjId = pbTaxObjId.NewJerseyNJ
        mTaxObjName = "New Jersey"
        mEffectiveDate = ChangeDate("9-1-2018")
        mImplementationDate = ChangeDate("9-1-2018")

        InitEmpTaxes()
        InitEmperTaxes()
    End Sub
End Class
