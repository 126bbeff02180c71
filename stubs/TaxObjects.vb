' Stand-in for the tax engine's library TaxObjects, which can't be had: the base classes that a tax
' catalog builds on, with only the members that the catalog calls.

Imports System.Globalization
Imports Altevia.TaxEngine.pbInterfaces2

Namespace TaxObjects

    Public Module DateChange
        ''' <summary>Reads a date written as m-d-yyyy, whatever the machine's culture.</summary>
        Public Function ChangeDate(ByVal TheDate As String) As Date
            Return Date.ParseExact(TheDate, "M-d-yyyy", CultureInfo.InvariantCulture)
        End Function
    End Module

    Public Class AlteviaCatalogRevision
        Implements ICatalogRevision

        Public Property Note As String Implements ICatalogRevision.Note
        Public Property ImplementationDate As Date Implements ICatalogRevision.ImplementationDate
        Public Property EffectiveDate As Date Implements ICatalogRevision.EffectiveDate
        Public Property ReleaseDate As Date Implements ICatalogRevision.ReleaseDate
        Public Property RevisionCode As String Implements ICatalogRevision.RevisionCode
    End Class

    ''' <summary>
    ''' Runs the catalog's own check of its licence file; a file that fails it leaves the catalog
    ''' unlicensed: region 0, demo.
    ''' </summary>
    Public MustInherit Class alteviaLicCheck
        Protected mYear As Integer
        Protected mRegion As Integer
        Protected mDemo As Boolean = True

        Protected Sub New(ByVal LicPath As String)
            If Not CheckLic(LicPath) Then
                mRegion = 0
                mDemo = True
            End If
        End Sub

        Protected MustOverride Function CheckLic(ByVal LicPath As String) As Boolean

        Public ReadOnly Property Region As Integer
            Get
                Return mRegion
            End Get
        End Property

        Public ReadOnly Property Demo As Boolean
            Get
                Return mDemo
            End Get
        End Property
    End Class

    Public MustInherit Class alteviaSelector
        Implements ITaxSelector

        Protected mLic As alteviaLicCheck
        Protected mRegion As Integer
        Protected mDemo As Boolean
        Protected mHelpFile As String
        Protected mRevision As String
        Protected mTaxYear As Integer
        Protected mCatalogRevisions As List(Of ICatalogRevision)

        ''' <summary>Takes region and demo from the licence, then sets the selector up.</summary>
        Protected Sub Initialize()
            mRegion = mLic.Region
            mDemo = mLic.Demo
            PbInitialize()
        End Sub

        ''' <summary>The engine's own set-up of a selector; the stand-in has none to do.</summary>
        Protected Sub PbInitialize()
        End Sub

        ''' <summary>
        ''' A negative region licenses the one id -region, a positive region every id, region 0 none.
        ''' </summary>
        Protected Function IsValid(ByVal ObjId As pbTaxObjId) As Boolean
            If mRegion < 0 Then Return ObjId = -mRegion
            Return mRegion > 0
        End Function

        Public MustOverride Function SelectByEffectivityDate(ByVal ObjId As pbTaxObjId, ByVal EffDate As Date) As ITaxObject Implements ITaxSelector.SelectByEffectivityDate
        Public MustOverride Function SelectByImplementationDate(ByVal ObjId As pbTaxObjId, ByVal ImpDate As Date) As ITaxObject Implements ITaxSelector.SelectByImplementationDate

        Public ReadOnly Property Revision As String Implements ITaxSelector.Revision
            Get
                Return mRevision
            End Get
        End Property

        Public ReadOnly Property TaxYear As Integer Implements ITaxSelector.TaxYear
            Get
                Return mTaxYear
            End Get
        End Property
    End Class

    ''' <summary>The pay period's figures that a tax is calculated on.</summary>
    Public Class alteviaTax
        Public Property Wages As Double
        Public Property Periods As Integer
        Public Property Status As String = ""
        Public Property Allowances As Double
        Public ReadOnly Property CalcDesc As New List(Of String)
    End Class

    Public MustInherit Class alteviaTaxObject
        Implements ITaxObject

        Protected mIsDemo As Boolean
        Protected mDemoStatus As String
        Protected mTaxObjId As pbTaxObjId
        Protected mTaxObjName As String
        Protected mEffectiveDate As Date
        Protected mImplementationDate As Date
        Protected mEmpTaxDecs As New alteviaTaxDescriptions
        Protected mEmperTaxDecs As New alteviaTaxDescriptions
        Protected mDeftSupRate As Double
        Protected mBonusRate As Double
        Protected mBonusRateTip As String
        Protected mW4Link As String
        Protected mW4Name As String
        Protected mTaxGuideLink As String
        Protected mTaxGuideName As String

        ''' <summary>The taxes that Calc can calculate.</summary>
        Private ReadOnly mTaxes As New alteviaTaxDescriptions

        Protected Sub InitEmpTaxes()
            mTaxes.AddRange(mEmpTaxDecs)
        End Sub

        Protected Sub InitEmperTaxes()
            mTaxes.AddRange(mEmperTaxDecs)
        End Sub

        Public ReadOnly Property TaxObjId As pbTaxObjId Implements ITaxObject.TaxObjId
            Get
                Return mTaxObjId
            End Get
        End Property

        Public ReadOnly Property TaxObjName As String Implements ITaxObject.TaxObjName
            Get
                Return mTaxObjName
            End Get
        End Property

        Public ReadOnly Property EffectiveDate As Date Implements ITaxObject.EffectiveDate
            Get
                Return mEffectiveDate
            End Get
        End Property

        Public ReadOnly Property ImplementationDate As Date Implements ITaxObject.ImplementationDate
            Get
                Return mImplementationDate
            End Get
        End Property

        ''' <summary>
        ''' Calculates the registered tax named TaxName by its definition DefName (the first one
        ''' when DefName is "").
        ''' </summary>
        Public Function Calc(ByVal TaxName As String, ByVal DefName As String, ByVal TheTax As alteviaTax, ByVal Describe As Boolean) As Double Implements ITaxObject.Calc
            Dim aTaxDesc = mTaxes.Find(Function(t) t.ShortName = TaxName)
            If aTaxDesc Is Nothing Then Throw New ArgumentException("Unknown tax: " & TaxName)
            Dim sd = aTaxDesc.TaxDefinitions.Find(Function(d) DefName = "" OrElse d.Name = DefName)
            If sd Is Nothing Then Throw New ArgumentException("Unknown tax definition: " & DefName)
            If Describe Then Return TaxDefCalcDesc(sd, TheTax)
            Return TaxDefCalc(sd, TheTax)
        End Function

        ''' <summary>
        ''' The table for the tax's status (else the one with code ""), the bracket with the highest
        ''' floor not above the annual wages, then the year's tax by the rate type, per period.
        ''' </summary>
        Protected Overridable Function TaxDefCalc(ByVal sd As alteviaTaxDefinition, ByVal TheTax As alteviaTax) As Double
            Dim aTable = sd.TaxTables.Find(Function(t) t.Code = TheTax.Status)
            If aTable Is Nothing Then aTable = sd.TaxTables.Find(Function(t) t.Code = "")
            If aTable Is Nothing Then Return 0

            Dim Annual As Double = TheTax.Wages * TheTax.Periods
            Dim aBracket As alteviaTaxBracket = Nothing
            For Each b In aTable
                If b.Floor <= Annual AndAlso (aBracket Is Nothing OrElse b.Floor > aBracket.Floor) Then aBracket = b
            Next
            If aBracket Is Nothing Then Return 0

            Dim Yearly As Double
            Select Case sd.TaxRateType
                Case pbTaxRateType.Aggregate1
                    Yearly = aBracket.Base + (Annual - aBracket.Floor) * aBracket.Rate
                Case pbTaxRateType.PerAllowance
                    Yearly = aBracket.Base * TheTax.Allowances
                Case Else
                    Yearly = aBracket.Base
            End Select
            Return Math.Round(Yearly / TheTax.Periods, If(sd.ReqWholeDollarRound, 0, 2), MidpointRounding.AwayFromZero)
        End Function

        ''' <summary>The plain calculation, told in one line of TheTax.CalcDesc.</summary>
        Protected Overridable Function TaxDefCalcDesc(ByVal sd As alteviaTaxDefinition, ByVal TheTax As alteviaTax) As Double
            TaxDefCalcDesc = MyClass.TaxDefCalc(sd, TheTax)
            TheTax.CalcDesc.Add(String.Format(CultureInfo.InvariantCulture,
                "{0}: {1}, status {2}, {3} allowances, {4:0.00} a period over {5} periods: {6:0.00}",
                sd.Name, sd.TaxRateType, TheTax.Status, TheTax.Allowances, TheTax.Wages, TheTax.Periods, TaxDefCalcDesc))
        End Function
    End Class

End Namespace
