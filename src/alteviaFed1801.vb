''' <summary>
''' Sets up a Federal object (id SpecialCassesFederal, demo status "N", both dates "1-1-2018"), then
''' calls InitEmpTaxes and InitEmperTaxes; alteviaFed1802 shares its id.
''' </summary>
Public NotInheritable Class alteviaFed1801
    Inherits alteviaTaxObject

    Friend Sub New(ByVal IsDemo As Boolean)
        mIsDemo = IsDemo
        mDemoStatus = "N"

        mTaxObjId = pbTaxObjId.SpecialCassesFederal
        mTaxObjName = "Federal"
        mEffectiveDate = ChangeDate("1-1-2018")
        mImplementationDate = ChangeDate("1-1-2018")

        InitEmpTaxes()
        InitEmperTaxes()
    End Sub
End Class
