''' <summary>
''' Sets up a later Louisiana object under LouisianaLA, effective "1-1-2018" but implemented
''' "2-22-2018", then calls InitEmpTaxes and InitEmperTaxes.
''' </summary>
Public NotInheritable Class alteviaLA1801
    Inherits alteviaTaxObject

    Friend Sub New(ByVal IsDemo As Boolean)
        mIsDemo = IsDemo
        mDemoStatus = "N"

        mTaxObjId = pbTaxObjId.LouisianaLA
        mTaxObjName = "Louisiana"
        mEffectiveDate = ChangeDate("1-1-2018")
        mImplementationDate = ChangeDate("2-22-2018")

        InitEmpTaxes()
        InitEmperTaxes()
    End Sub
End Class
