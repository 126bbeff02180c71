''' <summary>
''' Sets up an Oregon object under OregonOR with both dates "2-1-2018", between alteviaOR1701 and
''' alteviaOR1802, then calls InitEmpTaxes and InitEmperTaxes.
''' </summary>
Public NotInheritable Class alteviaOR1801
    Inherits alteviaTaxObject

    Friend Sub New(ByVal IsDemo As Boolean)
        mIsDemo = IsDemo
        mDemoStatus = "N"

        mTaxObjId = pbTaxObjId.OregonOR
        mTaxObjName = "Oregon"
        mEffectiveDate = ChangeDate("2-1-2018")
        mImplementationDate = ChangeDate("2-1-2018")

        InitEmpTaxes()
        InitEmperTaxes()
    End Sub
End Class
