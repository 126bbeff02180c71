''' <summary>
''' Sets up a New York object (id NewYorkNY, demo status "N", both dates "1-1-2018"), then calls
''' InitEmpTaxes and InitEmperTaxes; alteviaNY1802 shares its id.
''' </summary>
Public NotInheritable Class alteviaNY1801
    Inherits alteviaTaxObject

    Friend Sub New(ByVal IsDemo As Boolean)
        mIsDemo = IsDemo
        mDemoStatus = "N"

        mTaxObjId = pbTaxObjId.NewYorkNY
        mTaxObjName = "New York"
        mEffectiveDate = ChangeDate("1-1-2018")
        mImplementationDate = ChangeDate("1-1-2018")

        InitEmpTaxes()
        InitEmperTaxes()
    End Sub
End Class
