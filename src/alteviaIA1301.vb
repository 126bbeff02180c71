''' <summary>
''' Sets up the Iowa object (id IowaIA, demo status "N", both dates "1-1-2013") from IsDemo, then
''' calls InitEmpTaxes and InitEmperTaxes.
''' </summary>
Public NotInheritable Class alteviaIA1301
    Inherits alteviaTaxObject

    Friend Sub New(ByVal IsDemo As Boolean)
        mIsDemo = IsDemo
        mDemoStatus = "N"

        mTaxObjId = pbTaxObjId.IowaIA
        mTaxObjName = "Iowa"
        mEffectiveDate = ChangeDate("1-1-2013")
        mImplementationDate = ChangeDate("1-1-2013")

        InitEmpTaxes()
        InitEmperTaxes()
    End Sub
End Class
