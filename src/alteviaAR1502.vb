''' <summary>
''' Sets up the Arkansas object (id ArkansasAR, demo status "N", both dates "1-1-2015") from IsDemo,
''' then calls InitEmpTaxes and InitEmperTaxes.
''' </summary>
Public NotInheritable Class alteviaAR1502
    Inherits alteviaTaxObject

    Friend Sub New(ByVal IsDemo As Boolean)
        mIsDemo = IsDemo
        mDemoStatus = "N"

        mTaxObjId = pbTaxObjId.ArkansasAR
        mTaxObjName = "Arkansas"
        mEffectiveDate = ChangeDate("1-1-2015")
        mImplementationDate = ChangeDate("1-1-2015")

        InitEmpTaxes()
        InitEmperTaxes()
    End Sub
End Class
