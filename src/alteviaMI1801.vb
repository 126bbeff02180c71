''' <summary>
''' Sets up a later Michigan object under MichiganMI, effective "1-1-2018" but implemented
''' "6-7-2018", then calls InitEmpTaxes and InitEmperTaxes.
''' </summary>
Public NotInheritable Class alteviaMI1801
    Inherits alteviaTaxObject

    Friend Sub New(ByVal IsDemo As Boolean)
        mIsDemo = IsDemo
        mDemoStatus = "N"

        mTaxObjId = pbTaxObjId.MichiganMI
        mTaxObjName = "Michigan"
        mEffectiveDate = ChangeDate("1-1-2018")
        mImplementationDate = ChangeDate("6-7-2018")

        InitEmpTaxes()
        InitEmperTaxes()
    End Sub
End Class
