Imports Altevia.TaxEngine.TaxObjects
Imports Altevia.TaxEngine.pbInterfaces2

''' <summary>
''' Wyoming tax object whose InitWH and InitOtherTaxes add nothing, so both shared description
''' collections stay empty.
''' </summary>
Public NotInheritable Class alteviaWY0701
    Inherits alteviaTaxObject

    Private Shared mTaxObjId As pbTaxObjId
    Private Shared mTaxObjName As String
    Private Shared mEffectiveDate As Date
    Private Shared mImplementationDate As Date
    Private Shared mEmpTaxDecs As New TaxObjects.alteviaTaxDescriptions
    Private Shared mEmperTaxDecs As New TaxObjects.alteviaTaxDescriptions

    Private Shared mDeftSupRate As Double
    Private Shared mBonusRate As Double
    Private Shared mBonusRateTip As String = ""

    ''' <summary>
    ''' Sets only the identity and dates before the empty setup routines run.
    ''' </summary>
    Shared Sub New()
        Init()
    End Sub

    Private Shared Sub Init()
        mTaxObjId = pbTaxObjId.WyomingWY
        mTaxObjName = "Wyoming"
        mEffectiveDate = ChangeDate("1-1-2007")
        mImplementationDate = ChangeDate("1-1-2007")

        InitWH()
        InitOtherTaxes()
    End Sub

    Private Shared Sub InitWH()
    End Sub

    Private Shared Sub InitOtherTaxes()
    End Sub

    ''' <summary>
    ''' Passes identity, dates and the empty collections to the base before the inherited
    ''' InitEmpTaxes and InitEmperTaxes; unlike the West Virginia class, the rate and link fields
    ''' are not assigned.
    ''' </summary>
    Friend Sub New(ByVal IsDemo As Boolean)
        mIsDemo = IsDemo
        mDemoStatus = "N"

        MyBase.mImplementationDate = mImplementationDate
        MyBase.mTaxObjId = mTaxObjId
        MyBase.mTaxObjName = mTaxObjName
        MyBase.mEffectiveDate = mEffectiveDate
        MyBase.mEmpTaxDecs = mEmpTaxDecs
        MyBase.mEmperTaxDecs = mEmperTaxDecs

        InitEmpTaxes()
        InitEmperTaxes()
    End Sub


End Class
