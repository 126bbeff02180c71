''' <summary>
''' Sets up the object named "No Tax" under id FedSTLastPayStatementWageTotal, with demo status "N"
''' and both dates "1-1-2018", then calls InitEmpTaxes and InitEmperTaxes.
''' </summary>
Public NotInheritable Class alteviaNoTaxObj
    Inherits alteviaTaxObject

    Friend Sub New(ByVal IsDemo As Boolean)
        mIsDemo = IsDemo
        mDemoStatus = "N"

        mTaxObjId = pbTaxObjId.FedSTLastPayStatementWageTotal
        mTaxObjName = "No Tax"
        mEffectiveDate = ChangeDate("1-1-2018")
        mImplementationDate = ChangeDate("1-1-2018")

        InitEmpTaxes()
        InitEmperTaxes()
    End Sub
End Class
