Option Compare Text

Imports Altevia.TaxEngine.TaxObjects
Imports Altevia.TaxEngine.pbInterfaces2

Partial Public NotInheritable Class alteviaWV1601
    Inherits alteviaTaxObject

    ''' <summary>
    ''' Built once by the shared constructor and handed to the same-named base fields by every
    ''' instance constructor.
    ''' </summary>
    Private Shared mTaxObjId As pbTaxObjId
    Private Shared mTaxObjName As String
    Private Shared mEffectiveDate As Date
    Private Shared mImplementationDate As Date
    ''' <summary>
    ''' Employee descriptions are added W/H first and City Tax second, following the order InitWH
    ''' and InitOtherTaxes run; nothing here adds to mEmperTaxDecs.
    ''' </summary>
    Private Shared mEmpTaxDecs As New TaxObjects.alteviaTaxDescriptions
    Private Shared mEmperTaxDecs As New TaxObjects.alteviaTaxDescriptions

    ''' <summary>
    ''' Read by InitWH as the W/H default rate and the Flat % prompt default, and passed to the base
    ''' with mBonusRate and mBonusRateTip.
    ''' </summary>
    Private Shared mDeftSupRate As Double
    Private Shared mBonusRate As Double
    Private Shared mBonusRateTip As String = ""
    ''' <summary>
    ''' Attached to the Exemptions prompt as its AssocValue; being Const it is usable before the
    ''' shared constructor finishes.
    ''' </summary>
    Private Const mStdAllow As Double = 2000

    ''' <summary>
    ''' Runs once before the type is first used, so the shared descriptions exist before any
    ''' instance constructor reads them.
    ''' </summary>
    Shared Sub New()
        Init()
    End Sub

    Private Shared Sub Init()
        mTaxObjId = pbTaxObjId.WestVirginiaWV
        mTaxObjName = "West Virginia"
        mEffectiveDate = ChangeDate("1-1-2016")
        mImplementationDate = ChangeDate("1-1-2016")

        ' InitWH must run first so W/H is the first employee description.
        InitWH()
        InitOtherTaxes()
    End Sub

    ''' <summary>
    ''' Builds the single W/H description: one definition with two bracket tables keyed by status
    ''' code, the status pick list, and prompts linked to that status.
    ''' </summary>
    Private Shared Sub InitWH()
        Dim aTaxDef As alteviaTaxDefinition
        Dim aPrompt As alteviaPrompt
        Dim aStatPrompt As alteviaPrompt
        Dim aPickList As alteviaPickList
        Dim aBracket As alteviaTaxBracket
        Dim aTable As alteviaTaxTable

        aTaxDef = New alteviaTaxDefinition
        aTaxDef.TaxRateType = pbTaxRateType.Aggregate1
        aTaxDef.Name = "W/H"
        aTaxDef.ReqWholeDollarRound = True
        aTaxDef.DeftRate = mDeftSupRate
        aTaxDef.PreTaxRec = New alteviaPreTaxRecognizer(True)
        aTaxDef.PreTaxRec.RecognizePlan(pbPreTaxType.Sect125) = True
        aTaxDef.PreTaxRec.RecognizePlan(pbPreTaxType.Sect125_263A) = True

        ' The key "N" matches the pick-list code "N", as "M2" matches below; "L" and "X" have no
        ' table of their own.
        aTable = aTaxDef.TaxTables.Add("N")
        aTable.Name = "1 Earner/Job"

        ' Rows run from highest floor to lowest, and each second value equals the running total of
        ' the rows below: 300 = 10000 × 0.03, 900 = 300 + 15000 × 0.04, 1575 = 900 + 15000 ×
        ' 0.045, 2775 = 1575 + 20000 × 0.06.
        aBracket = aTable.Add(60000, 2775, 0.065)
        aBracket = aTable.Add(40000, 1575, 0.06)
        aBracket = aTable.Add(25000, 900, 0.045)
        aBracket = aTable.Add(10000, 300, 0.04)
        aBracket = aTable.Add(0, 0, 0.03)

        aTable = aTaxDef.TaxTables.Add("M2")
        aTable.Name = "2 Earner/Job"

        ' Same rates with floors at 60% of the Normal table's, so the totals follow the same way:
        ' 180 = 6000 × 0.03, 540 = 180 + 9000 × 0.04, 945 = 540 + 9000 × 0.045, 1665 = 945 + 12000
        ' × 0.06.
        aBracket = aTable.Add(36000, 1665, 0.065)
        aBracket = aTable.Add(24000, 945, 0.06)
        aBracket = aTable.Add(15000, 540, 0.045)
        aBracket = aTable.Add(6000, 180, 0.04)
        aBracket = aTable.Add(0, 0, 0.03)

        Dim aTaxDesc As New alteviaTaxDescription
        aTaxDesc.ExcludeCode = pbExclude.EmpWH
        aTaxDesc.ShortName = "W/H"
        mEmpTaxDecs.Add(aTaxDesc)

        aTaxDesc.LongName = "Withholding Tax"
        aTaxDesc.TaxDefinitions = New alteviaTaxDefinitions
        aTaxDesc.TaxType = pbTaxType.SIT
        aTaxDesc.TaxDefinitions.Add(aTaxDef)

        ' These codes are what the dependent prompts below test against, and "N" is both the
        ' default status and a table key.
        aPickList = New alteviaPickList
        aPickList.Add("N", "Normal Table")
        aPickList.Add("M2", "Two Earner Table")
        aPickList.Add("L", "L-Flat %")
        aPickList.Add("X", "Exempt")
        aStatPrompt = New alteviaPrompt
        aStatPrompt.PickList = aPickList
        aStatPrompt.Desc = "Status"
        aStatPrompt.Type = pbPromptType.PickList
        aStatPrompt.ValueType = pbPromptValueType.String
        aStatPrompt.DeftValue = "N"
        aTaxDesc.UIPrompts.Add(aStatPrompt)

        ' Linked to the status prompt through the values "X" and "L", and reacts to status
        ' changes; its AssocValue carries mStdAllow (2000).
        aPrompt = New alteviaPrompt
        aPrompt.Desc = "Exemptions"
        aPrompt.Type = pbPromptType.ExemptionLookup
        aPrompt.SubType = pbPromptSubType.Dependents
        aPrompt.ValueType = pbPromptValueType.Decimal
        aPrompt.DeftValue = CDec(0)
        aPrompt.AssocValue = CDec(mStdAllow)
        aPrompt.PromptWhen = pbPromptWhen.StatValueChange
        aPrompt.DependentsOnPrompt = aStatPrompt
        aPrompt.DependentsOnValuesArray = New ArrayList(2)
        aPrompt.DependentsOnValuesArray.Add("X")
        aPrompt.DependentsOnValuesArray.Add("L")
        aTaxDesc.UIPrompts.Add(aPrompt)

        ' Linked only to status "L" and defaults to mDeftSupRate, reacting on AddValueChange
        ' rather than StatValueChange.
        aPrompt = New alteviaPrompt
        aPrompt.Desc = "Flat %"
        aPrompt.Type = pbPromptType.Number
        aPrompt.ValueType = pbPromptValueType.Percent
        aPrompt.DeftValue = mDeftSupRate
        aPrompt.PromptWhen = pbPromptWhen.AddValueChange
        aPrompt.DependentsOnPrompt = aStatPrompt
        aPrompt.DependentsOnValuesArray = New ArrayList(1)
        aPrompt.DependentsOnValuesArray.Add("L")
        aTaxDesc.UIPrompts.Add(aPrompt)

        ' Not linked to the status prompt; defaults to zero.
        aPrompt = New alteviaPrompt
        aPrompt.Desc = "Added W/H"
        aPrompt.Type = pbPromptType.Spi
        aPrompt.ValueType = pbPromptValueType.Currency
        aPrompt.DeftValue = CDec(0)
        aTaxDesc.UIPrompts.Add(aPrompt)
    End Sub

    ''' <summary>
    ''' Builds City Tax as a picker over named definitions; the prompt default "&lt;None&gt;" equals
    ''' the Name of the first definition, whose only bracket is all zeros.
    ''' </summary>
    Private Shared Sub InitOtherTaxes()
        Dim aTaxDesc As New alteviaTaxDescription
        aTaxDesc.ExcludeCode = pbExclude.EmpCityTax
        aTaxDesc.ShortName = "City Tax"
        aTaxDesc.LongName = "City Service Tax"
        aTaxDesc.TaxDefinitions = New alteviaTaxDefinitions
        aTaxDesc.TaxType = pbTaxType.EmpCityWageTax

        Dim aPrompt As New alteviaPrompt
        aPrompt.Desc = aTaxDesc.ShortName
        aPrompt.Tip = aTaxDesc.LongName & ": "
        aPrompt.Tip &= "Employee contribution; "
        aPrompt.Tip &= "normally paid monthly."
        aPrompt.Type = pbPromptType.TaxDefPickList
        aPrompt.ValueType = pbPromptValueType.String
        aPrompt.DeftValue = "<None>"
        aTaxDesc.UIPrompts.Add(aPrompt)

        mEmpTaxDecs.Add(aTaxDesc)

        Dim aTaxDef As New alteviaTaxDefinition
        Dim aBracket As alteviaTaxBracket
        Dim aTable As alteviaTaxTable

        aTable = aTaxDef.TaxTables.Add("")
        aTaxDef.Name = "<None>"
        aTaxDef.PreTaxRec = New alteviaPreTaxRecognizer(False)
        aTaxDef.TaxRateType = pbTaxRateType.PerCapita

        aBracket = aTable.Add(0, 0, 0)

        aTaxDesc.TaxDefinitions.Add(aTaxDef)

        ' Each city is PerAllowance with one bracket whose only nonzero value is the middle one
        ' (130, 104 or 156); "Charelston" must keep this exact spelling, case aside, because
        ' TaxDefCalc matches on it.
        aTaxDef = New alteviaTaxDefinition
        aTaxDef.Name = "Charelston"
        aTaxDef.PreTaxRec = New alteviaPreTaxRecognizer(False)
        aTaxDef.TaxRateType = pbTaxRateType.PerAllowance
        aTable = aTaxDef.TaxTables.Add("")
        aBracket = aTable.Add(0, 130, 0)

        aTaxDesc.TaxDefinitions.Add(aTaxDef)

        aTaxDef = New alteviaTaxDefinition
        aTaxDef.Name = "Fairmont(NR)"
        aTaxDef.PreTaxRec = New alteviaPreTaxRecognizer(False)
        aTaxDef.TaxRateType = pbTaxRateType.PerAllowance
        aTable = aTaxDef.TaxTables.Add("")
        aBracket = aTable.Add(0, 104, 0)

        aTaxDesc.TaxDefinitions.Add(aTaxDef)

        aTaxDef = New alteviaTaxDefinition
        aTaxDef.Name = "Huntington"
        aTaxDef.PreTaxRec = New alteviaPreTaxRecognizer(False)
        aTaxDef.TaxRateType = pbTaxRateType.PerAllowance
        aTable = aTaxDef.TaxTables.Add("")
        aBracket = aTable.Add(0, 156, 0)

        aTaxDesc.TaxDefinitions.Add(aTaxDef)

        aTaxDef = New alteviaTaxDefinition
        aTaxDef.Name = "Morgantown"
        aTaxDef.PreTaxRec = New alteviaPreTaxRecognizer(False)
        aTaxDef.TaxRateType = pbTaxRateType.PerAllowance
        aTable = aTaxDef.TaxTables.Add("")
        aBracket = aTable.Add(0, 156, 0)

        aTaxDesc.TaxDefinitions.Add(aTaxDef)

        aTaxDef = New alteviaTaxDefinition
        aTaxDef.Name = "Parkersburg"
        aTaxDef.PreTaxRec = New alteviaPreTaxRecognizer(False)
        aTaxDef.TaxRateType = pbTaxRateType.PerAllowance
        aTable = aTaxDef.TaxTables.Add("")
        aBracket = aTable.Add(0, 130, 0)

        aTaxDesc.TaxDefinitions.Add(aTaxDef)

        aTaxDef = New alteviaTaxDefinition
        aTaxDef.Name = "Weirton"
        aTaxDef.PreTaxRec = New alteviaPreTaxRecognizer(False)
        aTaxDef.TaxRateType = pbTaxRateType.PerAllowance
        aTable = aTaxDef.TaxTables.Add("")
        aBracket = aTable.Add(0, 104, 0)

        aTaxDesc.TaxDefinitions.Add(aTaxDef)
    End Sub

    ''' <summary>
    ''' Base fields are filled from the shared values before the inherited InitEmpTaxes and
    ''' InitEmperTaxes are called.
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
        MyBase.mDeftSupRate = mDeftSupRate
        MyBase.mBonusRate = mBonusRate
        MyBase.mBonusRateTip = mBonusRateTip

        ' Names and document addresses for the withholding form and the employer guide.
        mW4Link = "http://www.state.wv.us/taxrev/forms/2009/it104.pdf"
        mW4Name = "WV/IT-104"
        mTaxGuideLink = "http://www.state.wv.us/taxrev/uploads/It100-1-a.pdf"
        mTaxGuideName = "Employer's Guide"

        InitEmpTaxes()
        InitEmperTaxes()
    End Sub

    ''' <summary>
    ''' For Charelston only, a base result of exactly 8.67 becomes 8.66; any other value or
    ''' definition passes through unchanged, and because the test is exact Double equality a result
    ''' such as 8.6700001 is not adjusted.
    ''' </summary>
    Protected Overrides Function TaxDefCalc(ByVal sd As alteviaTaxDefinition, ByVal TheTax As alteviaTax) As Double
        If sd.Name = "Charelston" Then
            TaxDefCalc = MyBase.TaxDefCalc(sd, TheTax)
            If TaxDefCalc = 8.67 Then
                TaxDefCalc = 8.66
            End If
            Exit Function
        End If
        TaxDefCalc = MyBase.TaxDefCalc(sd, TheTax)
    End Function

    ''' <summary>
    ''' Applies the same adjustment as TaxDefCalc and also records a note in TheTax.CalcDesc when it
    ''' changes the value, so the two methods must be kept in step.
    ''' </summary>
    Protected Overrides Function TaxDefCalcDesc(ByVal sd As alteviaTaxDefinition, ByVal TheTax As alteviaTax) As Double
        If sd.Name = "Charelston" Then
            TaxDefCalcDesc = MyBase.TaxDefCalcDesc(sd, TheTax)
            If TaxDefCalcDesc = 8.67 Then
                TaxDefCalcDesc = 8.66
                TheTax.CalcDesc.Add("Charelston regulations require tax to be changed from $8.67 to $8.66")
            End If
            Exit Function
        End If
        TaxDefCalcDesc = MyBase.TaxDefCalcDesc(sd, TheTax)
    End Function

End Class
