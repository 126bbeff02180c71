''' <summary>
''' Sets up the Arizona object (id ArizonaAZ, demo status "N", both dates "1-1-2015") from IsDemo,
''' then calls InitEmpTaxes and InitEmperTaxes.
''' </summary>
Public NotInheritable Class alteviaAZ1501
    Inherits alteviaTaxObject

    Friend Sub New(ByVal IsDemo As Boolean)
        mIsDemo = IsDemo
        mDemoStatus = "N"

        mTaxObjId = pbTaxObjId.ArizonaAZ
        mTaxObjName = "Arizona"
        mEffectiveDate = ChangeDate("1-1-2015")
        mImplementationDate = ChangeDate("1-1-2015")

        InitEmpTaxes()
        InitEmperTaxes()
    End Sub
End Class
