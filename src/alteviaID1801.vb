''' <summary>
''' Sets up a later Idaho object under IdahoID, effective "1-1-2018" but implemented "5-4-2018",
''' then calls InitEmpTaxes and InitEmperTaxes.
''' </summary>
Public NotInheritable Class alteviaID1801
    Inherits alteviaTaxObject

    Friend Sub New(ByVal IsDemo As Boolean)
        mIsDemo = IsDemo
        mDemoStatus = "N"

        mTaxObjId = pbTaxObjId.IdahoID
        mTaxObjName = "Idaho"
        mEffectiveDate = ChangeDate("1-1-2018")
        mImplementationDate = ChangeDate("5-4-2018")

        InitEmpTaxes()
        InitEmperTaxes()
    End Sub
End Class
