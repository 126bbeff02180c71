''' <summary>
''' Sets up a later New Mexico object under NewMexicoNM, effective "1-1-2018" but implemented
''' "6-6-2018", then calls InitEmpTaxes and InitEmperTaxes.
''' </summary>
Public NotInheritable Class alteviaNM1801
    Inherits alteviaTaxObject

    Friend Sub New(ByVal IsDemo As Boolean)
        mIsDemo = IsDemo
        mDemoStatus = "N"

        mTaxObjId = pbTaxObjId.NewMexicoNM
        mTaxObjName = "New Mexico"
        mEffectiveDate = ChangeDate("1-1-2018")
        mImplementationDate = ChangeDate("6-6-2018")

        InitEmpTaxes()
        InitEmperTaxes()
    End Sub
End Class
