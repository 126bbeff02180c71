' Builds the Nevada tax object. A shared constructor sets the class-wide identity and dates once,
' and each instance constructor copies those values and both description collections onto the base
' class. It then calls the employee and employer tax setup.
Option Compare Text

Imports Altevia.TaxEngine.pbInterfaces2

Public NotInheritable Class alteviaNV0701
    Inherits TaxObjects.alteviaTaxObject
    Shared mTaxObjId As pbTaxObjId
    Shared mTaxObjName As String
    Shared mEffectiveDate As Date
    Shared mImplementationDate As Date

    Shared mEmpTaxDecs As New TaxObjects.alteviaTaxDescriptions
    Shared mEmperTaxDecs As New TaxObjects.alteviaTaxDescriptions

    Shared mDeftSupRate As Double
    Shared mBonusRate As Double
    Shared mBonusRateTip As String = ""

    Shared Sub New()
        'to ensure Init is called
        Init()
    End Sub

    Private Shared Sub Init()
        mTaxObjId = pbTaxObjId.NevadaNV
        mTaxObjName = "Nevada"
        ' Both dates are parsed from the same string, so the effective and implementation dates
        ' are always equal.
        mEffectiveDate = DateChange.ChangeDate("1-1-2007")
        mImplementationDate = DateChange.ChangeDate("1-1-2007")

        'wh related init
        InitWH()

        'other taxes init
        InitOtherTaxes()
    End Sub

    Private Shared Sub InitWH()

    End Sub

    Private Shared Sub InitOtherTaxes()

    End Sub

#Region "alteviaCode code block"
    Friend Sub New(ByVal IsDemo As Boolean)
        mIsDemo = IsDemo
        ' The base fields are filled before InitEmpTaxes and InitEmperTaxes run, so both calls see
        ' Nevada's identity and dates.
        MyBase.mImplementationDate = mImplementationDate
        MyBase.mTaxObjId = mTaxObjId
        MyBase.mTaxObjName = mTaxObjName
        MyBase.mEffectiveDate = mEffectiveDate

        MyBase.mEmpTaxDecs = mEmpTaxDecs
        MyBase.mEmperTaxDecs = mEmperTaxDecs

        InitEmpTaxes()
        InitEmperTaxes()

    End Sub


#End Region
End Class
