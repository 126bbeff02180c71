''' <summary>
''' Sets up the Indiana object (id IndianaIN, demo status "N", both dates "1-1-2017") from IsDemo,
''' then calls InitEmpTaxes and InitEmperTaxes.
''' </summary>
Public NotInheritable Class alteviaIN1701
    Inherits alteviaTaxObject

    Friend Sub New(ByVal IsDemo As Boolean)
        mIsDemo = IsDemo
        mDemoStatus = "N"

        mTaxObjId = pbTaxObjId.IndianaIN
        mTaxObjName = "Indiana"
        mEffectiveDate = ChangeDate("1-1-2017")
        mImplementationDate = ChangeDate("1-1-2017")

        InitEmpTaxes()
        InitEmperTaxes()
    End Sub
End Class
