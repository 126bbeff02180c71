''' <summary>
''' Sets up a second Maryland object under MarylandMD, effective "7-1-2018" and implemented later,
''' "8-10-2018", then calls InitEmpTaxes and InitEmperTaxes.
''' </summary>
Public NotInheritable Class alteviaMD1802
    Inherits alteviaTaxObject

    Friend Sub New(ByVal IsDemo As Boolean)
        mIsDemo = IsDemo
        mDemoStatus = "N"

        mTaxObjId = pbTaxObjId.MarylandMD
        mTaxObjName = "Maryland"
        mEffectiveDate = ChangeDate("7-1-2018")
        mImplementationDate = ChangeDate("8-10-2018")

        InitEmpTaxes()
        InitEmperTaxes()
    End Sub
End Class
