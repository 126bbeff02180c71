' Stand-in for the tax engine's library pbInterfaces2, which can't be had: only the members that the
' catalog calls.

Namespace pbInterfaces2

    ''' <summary>Each value fits in the one byte that a one-state licence holds.</summary>
    Public Enum pbTaxObjId
        SpecialCassesFederal = 1
        FedSTLastPayStatementWageTotal
        AlabamaAlabama
        AlaskaAK
        ArizonaAZ
        ArkansasAR
        CaliforniaCA
        ColoradoCO
        ConnecticutCT
        DelawareDE
        DistrictOfColumbiaDC
        FloridaFL
        GeorgiaGA
        HawaiiHI
        IdahoID
        IllinoisIL
        IndianaIN
        IowaIA
        KansasKS
        KentuckyKY
        LouisianaLA
        MaineME
        MarylandMD
        MassachusettsMA
        MichiganMI
        MinnesotaMN
        MississippiMS
        MissouriMO
        MontanaMT
        NebraskaNE
        NevadaNV
        NewHampshireNH
        NewJerseyNJ
        NewMexicoNM
        NewYorkNY
        NorthCarolinaNC
        NorthDakotaND
        OhioOH
        OklahomaOK
        OregonOR
        PennsylvaniaPA
        PuertoRicoPR
        RhodeIslandRI
        SouthCarolinaSC
        SouthDakotaSD
        TennesseeTN
        TexasTX
        UtahUT
        VermontVT
        VirginiaVA
        WashingtonWA
        WestVirginiaWV
        WisconsinWI
        WyomingWY
    End Enum

    Public Enum pbTaxRateType
        Aggregate1
        PerCapita
        PerAllowance
    End Enum

    Public Enum pbPreTaxType
        Sect125
        Sect125_263A
    End Enum

    Public Enum pbExclude
        EmpWH
        EmpCityTax
    End Enum

    Public Enum pbTaxType
        SIT
        EmpCityWageTax
    End Enum

    Public Enum pbPromptType
        PickList
        ExemptionLookup
        Number
        Spi
        TaxDefPickList
    End Enum

    Public Enum pbPromptSubType
        Dependents
    End Enum

    Public Enum pbPromptValueType
        [String]
        [Decimal]
        Percent
        Currency
    End Enum

    Public Enum pbPromptWhen
        StatValueChange
        AddValueChange
    End Enum

    Public Interface ICatalogRevision
        ReadOnly Property Note As String
        ReadOnly Property ImplementationDate As Date
        ReadOnly Property EffectiveDate As Date
        ReadOnly Property ReleaseDate As Date
        ReadOnly Property RevisionCode As String
    End Interface

    ''' <summary>How the engine reaches a catalog's selector.</summary>
    Public Interface ITaxSelector
        Function SelectByEffectivityDate(ByVal ObjId As pbTaxObjId, ByVal EffDate As Date) As ITaxObject
        Function SelectByImplementationDate(ByVal ObjId As pbTaxObjId, ByVal ImpDate As Date) As ITaxObject
        ReadOnly Property Revision As String
        ReadOnly Property TaxYear As Integer
    End Interface

    Public Interface ITaxObject
        ReadOnly Property TaxObjId As pbTaxObjId
        ReadOnly Property TaxObjName As String
        ReadOnly Property EffectiveDate As Date
        ReadOnly Property ImplementationDate As Date
        Function Calc(ByVal TaxName As String, ByVal DefName As String, ByVal TheTax As TaxObjects.alteviaTax, ByVal Describe As Boolean) As Double
    End Interface

End Namespace
