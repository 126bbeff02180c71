''' <summary>
''' Sets up the latest Oregon object under OregonOR with both dates "7-1-2018", then calls
''' InitEmpTaxes and InitEmperTaxes after setting IsDemo and status.
''' </summary>
Public NotInheritable Class alteviaOR1802
    Inherits alteviaTaxObject

    Friend Sub New(ByVal IsDemo As Boolean)
        mIsDemo = IsDemo
        mDemoStatus = "N"

        mTaxObjId = pbTaxObjId.OregonOR
        mTaxObjName = "Oregon"
        mEffectiveDate = ChangeDate("7-1-2018")
        mImplementationDate = ChangeDate("7-1-2018")

        InitEmpTaxes()
        InitEmperTaxes()
    End Sub
End Class
