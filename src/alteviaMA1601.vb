''' <summary>
''' Sets up the Massachusetts object (id MassachusettsMA, demo status "N", both dates "1-1-2016")
''' from IsDemo, then calls InitEmpTaxes and InitEmperTaxes.
''' </summary>
Public NotInheritable Class alteviaMA1601
    Inherits alteviaTaxObject

    Friend Sub New(ByVal IsDemo As Boolean)
        mIsDemo = IsDemo
        mDemoStatus = "N"

        mTaxObjId = pbTaxObjId.MassachusettsMA
        mTaxObjName = "Massachusetts"
        mEffectiveDate = ChangeDate("1-1-2016")
        mImplementationDate = ChangeDate("1-1-2016")

        InitEmpTaxes()
        InitEmperTaxes()
    End Sub
End Class
