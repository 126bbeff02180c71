''' <summary>
''' Sets up a later Utah object under UtahUT with both dates "5-1-2018", then calls InitEmpTaxes and
''' InitEmperTaxes.
''' </summary>
Public NotInheritable Class alteviaUT1801
    Inherits alteviaTaxObject

    Friend Sub New(ByVal IsDemo As Boolean)
        mIsDemo = IsDemo
        mDemoStatus = "N"

        mTaxObjId = pbTaxObjId.UtahUT
        mTaxObjName = "Utah"
        mEffectiveDate = ChangeDate("5-1-2018")
        mImplementationDate = ChangeDate("5-1-2018")

        InitEmpTaxes()
        InitEmperTaxes()
    End Sub
End Class
