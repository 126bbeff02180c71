''' <summary>
''' Sets up a second Federal object under SpecialCassesFederal, effective "1-1-2018" like
''' alteviaFed1801 but implemented "1-16-2018", then calls InitEmpTaxes and InitEmperTaxes.
''' </summary>
Public NotInheritable Class alteviaFed1802
    Inherits alteviaTaxObject

    Friend Sub New(ByVal IsDemo As Boolean)
        mIsDemo = IsDemo
        mDemoStatus = "N"

        mTaxObjId = pbTaxObjId.SpecialCassesFederal
        mTaxObjName = "Federal"
        mEffectiveDate = ChangeDate("1-1-2018")
        mImplementationDate = ChangeDate("1-16-2018")

        InitEmpTaxes()
        InitEmperTaxes()
    End Sub
End Class
