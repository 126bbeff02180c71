' Picks which 2018 tax catalog object to create for a tax object id and a date, and publishes a
' shared list of catalog revisions ordered newest first. The shared constructor fills the revision
' list and the available-years list once, and every instance constructor then copies the list and
' its first revision code into base-class state. SelectByImplementationDate handles ids whose
' object changed partway through the year, keyed on the date the change was put in place. Any id
' it does not handle, and any New York date on or after its cutoff, goes on to
' SelectByEffectivityDate, which checks authorization and chooses by effective date. Every object
' created is given the instance's mDemo flag.
Imports Altevia.TaxEngine.TaxObjects
Imports Altevia.TaxEngine.pbInterfaces2
Imports System.Runtime.InteropServices

''' <summary>
''' ClassInterfaceType.None stops COM from generating a class interface, so COM clients reach this
''' class only through the interfaces it implements.
''' </summary>
<ClassInterface(ClassInterfaceType.None)> _
Public NotInheritable Class Selector18
Inherits TaxObjects.alteviaSelector
'
'WARNING -- Do not make any changes to this file, other than adding tax objects, unless you are
'           absolutely sure of what you are doing.
'

#Region "revision History"
''' <summary>
''' Shared by every instance and ordered by implementation date, newest first; the constructors read
''' index 0 as the current revision code, so the first entry added in AddRevisionNotes becomes
''' mRevision.
''' </summary>
Private Shared mCatalogRevisions As List(Of ICatalogRevision)
''' <summary>
''' Holds the catalog years this selector serves; AddRevisionNotes adds only mCatalogYear.
''' </summary>
Private Shared mAvailableYears As List(Of Integer)
''' <summary>
''' Every revision date and every cutoff date in both selectors is built from this year, so changing
''' it moves all of them together.
''' </summary>
Private Const mCatalogYear As Integer = 2018
''' <summary>
''' Runs once, before the first instance is built or a shared member is used, so
''' mCatalogRevisions(0) always exists when an instance constructor reads it.
''' </summary>
Shared Sub New()
    'NEW ITEMS FOR FUTURE RELEASES -- The first entry is always the most current
    'information. (Best make it TODAYS date or before)
    AddRevisionNotes()
End Sub
''' <summary>
''' The Nothing checks keep any existing lists, so each call appends the year and all revisions
''' again rather than replacing them.
''' </summary>
Private Shared Sub AddRevisionNotes()
    If mAvailableYears Is Nothing Then
        mAvailableYears = New List(Of Integer)
    End If
    If mCatalogRevisions Is Nothing Then
        mCatalogRevisions = New List(Of ICatalogRevision)
    End If

    mAvailableYears.Add(mCatalogYear)

    Dim NewRevision As AlteviaCatalogRevision

    ' Must remain first: its implementation date of 9/13 is the latest in the list, and its code
    ' "2018-D" is what every instance reports as mRevision.
    NewRevision = New AlteviaCatalogRevision With {.Note = "New top rate for state of New Jersey", _
                                                .ImplementationDate = New Date(mCatalogYear, 9, 13), .EffectiveDate = New Date(mCatalogYear, 1, 1), .ReleaseDate = New Date(mCatalogYear, 9, 13), .RevisionCode = "2018-D"}
    mCatalogRevisions.Add(NewRevision)

    ' The effective date of 9/1 matches the New Jersey cutoff in SelectByEffectivityDate, where an
    ' EffDate of 9/1 or later yields alteviaNJ1802.
    NewRevision = New AlteviaCatalogRevision With {.Note = "New top rate for state of New Jersey", _
                                                .ImplementationDate = New Date(mCatalogYear, 9, 1), .EffectiveDate = New Date(mCatalogYear, 9, 1), .ReleaseDate = New Date(mCatalogYear, 8, 10), .RevisionCode = "2018-C.9"}
    mCatalogRevisions.Add(NewRevision)

    ' Both dates match the selector: an effective date of 7/1 splits MD1801 from MD1802 by
    ' EffDate, and an implementation date of 8/10 makes the same split by ImpDate.
    NewRevision = New AlteviaCatalogRevision With {.Note = "Change to Maryland w/h calculation.", _
                                                .ImplementationDate = New Date(mCatalogYear, 8, 10), .EffectiveDate = New Date(mCatalogYear, 7, 1), .ReleaseDate = New Date(mCatalogYear, 8, 10), .RevisionCode = "2018-C.8"}
    mCatalogRevisions.Add(NewRevision)

    ' An effective date of 7/1 matches the Pennsylvania cutoff, where 6/30 yields PA1801 and 7/1
    ' yields PA1802.
    NewRevision = New AlteviaCatalogRevision With {.Note = "New rates for the city of Philadelphia, PA", _
                                               .ImplementationDate = New Date(mCatalogYear, 7, 1), .EffectiveDate = New Date(mCatalogYear, 7, 1), .ReleaseDate = New Date(mCatalogYear, 6, 26), .RevisionCode = "2018-C.7"}
    mCatalogRevisions.Add(NewRevision)

    ' Its 7/1 effective date is the second Oregon cutoff in SelectByEffectivityDate, the point at
    ' which OR1801 gives way to OR1802.
    NewRevision = New AlteviaCatalogRevision With {.Note = "New Oregon Statewide Transit Tax (7/1/18)", _
                                               .ImplementationDate = New Date(mCatalogYear, 7, 1), .EffectiveDate = New Date(mCatalogYear, 7, 1), .ReleaseDate = New Date(mCatalogYear, 5, 10), .RevisionCode = "2018-C.6"}
    mCatalogRevisions.Add(NewRevision)

    ' The 6/7 implementation date is the Michigan cutoff in SelectByImplementationDate, where 6/6
    ' yields MI1701 and 6/7 yields MI1801.
    NewRevision = New AlteviaCatalogRevision With {.Note = "Michigan standard allowance from $4,000 to $4,050", _
                                               .ImplementationDate = New Date(mCatalogYear, 6, 7), .EffectiveDate = New Date(mCatalogYear, 1, 1), .ReleaseDate = New Date(mCatalogYear, 6, 7), .RevisionCode = "2018-C.5"}
    mCatalogRevisions.Add(NewRevision)

    ' The 6/6 implementation date is the New Mexico cutoff for moving from NM1701 to NM1801.
    NewRevision = New AlteviaCatalogRevision With {.Note = "New Mexico new withholding tables; exemptiones limitied to 3.", _
                                               .ImplementationDate = New Date(mCatalogYear, 6, 6), .EffectiveDate = New Date(mCatalogYear, 1, 1), .ReleaseDate = New Date(mCatalogYear, 6, 6), .RevisionCode = "2018-C.4"}
    mCatalogRevisions.Add(NewRevision)

    ' The 5/23 implementation date is the Kentucky cutoff for moving from KY1801 to KY1802.
    NewRevision = New AlteviaCatalogRevision With {.Note = "Kentucky now flat rate (5.0%) and elimination of exemptions.", _
                                               .ImplementationDate = New Date(mCatalogYear, 5, 23), .EffectiveDate = New Date(mCatalogYear, 1, 1), .ReleaseDate = New Date(mCatalogYear, 5, 23), .RevisionCode = "2018-C.3"}
    mCatalogRevisions.Add(NewRevision)

    ' The 5/4 implementation date is the Idaho cutoff for moving from ID1701 to ID1801.
    NewRevision = New AlteviaCatalogRevision With {.Note = "New Idaho formula.", _
                                               .ImplementationDate = New Date(mCatalogYear, 5, 4), .EffectiveDate = New Date(mCatalogYear, 1, 1), .ReleaseDate = New Date(mCatalogYear, 5, 4), .RevisionCode = "2018-C.2"}
    mCatalogRevisions.Add(NewRevision)

    ' The 5/1 effective date matches the Utah cutoff, where an EffDate of 4/30 yields UT1501 and
    ' 5/1 yields UT1801.
    NewRevision = New AlteviaCatalogRevision With {.Note = "New Utah W/H formula - no more personal allowances.", _
                                               .ImplementationDate = New Date(mCatalogYear, 5, 1), .EffectiveDate = New Date(mCatalogYear, 5, 1), .ReleaseDate = New Date(mCatalogYear, 5, 1), .RevisionCode = "2018-C.1"}
    mCatalogRevisions.Add(NewRevision)

    NewRevision = New AlteviaCatalogRevision With {.Note = "Colorado no longer requires rounding.", _
                                               .ImplementationDate = New Date(mCatalogYear, 4, 13), .EffectiveDate = New Date(mCatalogYear, 1, 1), .ReleaseDate = New Date(mCatalogYear, 4, 13), .RevisionCode = "2018-C"}
    mCatalogRevisions.Add(NewRevision)

    NewRevision = New AlteviaCatalogRevision With {.Note = "Missouri change (again).", _
                                               .ImplementationDate = New Date(mCatalogYear, 4, 12), .EffectiveDate = New Date(mCatalogYear, 1, 1), .ReleaseDate = New Date(mCatalogYear, 4, 12), .RevisionCode = "2018-B.5"}
    mCatalogRevisions.Add(NewRevision)

    NewRevision = New AlteviaCatalogRevision With {.Note = "Changes for New York Family Paid Leave", _
                                               .ImplementationDate = New Date(mCatalogYear, 4, 12), .EffectiveDate = New Date(mCatalogYear, 1, 1), .ReleaseDate = New Date(mCatalogYear, 4, 12), .RevisionCode = "2018-B.4"}
    mCatalogRevisions.Add(NewRevision)

    ' The 2/28 implementation date is the North Dakota cutoff for moving from ND1701 to ND1801.
    NewRevision = New AlteviaCatalogRevision With {.Note = "Changes for North Dakota", _
                                               .ImplementationDate = New Date(mCatalogYear, 2, 28), .EffectiveDate = New Date(mCatalogYear, 1, 1), .ReleaseDate = New Date(mCatalogYear, 2, 28), .RevisionCode = "2018-B.3"}
    mCatalogRevisions.Add(NewRevision)

    ' The 2/22 implementation date is the cutoff for both Louisiana (LA1501 to LA1801) and Vermont
    ' (VT1701 to VT1801).
    NewRevision = New AlteviaCatalogRevision With {.Note = "Changes for Louisiana and Vermont", _
                                               .ImplementationDate = New Date(mCatalogYear, 2, 22), .EffectiveDate = New Date(mCatalogYear, 1, 1), .ReleaseDate = New Date(mCatalogYear, 2, 22), .RevisionCode = "2018-B.2"}
    mCatalogRevisions.Add(NewRevision)

    ' The 2/1 effective date is the first Oregon cutoff, where OR1701 gives way to OR1801.
    NewRevision = New AlteviaCatalogRevision With {.Note = "Changes for Oregon", _
                                               .ImplementationDate = New Date(mCatalogYear, 2, 1), .EffectiveDate = New Date(mCatalogYear, 2, 1), .ReleaseDate = New Date(mCatalogYear, 1, 26), .RevisionCode = "2018-B.1"}
    mCatalogRevisions.Add(NewRevision)

    ' The 1/16 implementation date is the federal cutoff, where Fed1801 gives way to Fed1802 in
    ' SelectByImplementationDate.
    NewRevision = New AlteviaCatalogRevision With {.Note = "Changes for Federal", _
                                               .ImplementationDate = New Date(mCatalogYear, 1, 16), .EffectiveDate = New Date(mCatalogYear, 1, 1), .ReleaseDate = New Date(mCatalogYear, 1, 16), .RevisionCode = "2018-B"}
    mCatalogRevisions.Add(NewRevision)

    NewRevision = New AlteviaCatalogRevision With {.Note = "Changes for Missippi", _
                                               .ImplementationDate = New Date(mCatalogYear, 1, 10), .EffectiveDate = New Date(mCatalogYear, 1, 1), .ReleaseDate = New Date(mCatalogYear, 1, 10), .RevisionCode = "2018-A.1"}
    mCatalogRevisions.Add(NewRevision)

    ' Last entry, the base release, so it sits at the end of the newest-first list; its release
    ' date is 12/15 of the previous year (mCatalogYear - 1).
    NewRevision = New AlteviaCatalogRevision With {.Note = "New Release for 2018; See Help|Revision History for details.", _
                                               .ImplementationDate = New Date(mCatalogYear, 1, 1), .EffectiveDate = New Date(mCatalogYear, 1, 1), .ReleaseDate = New Date(mCatalogYear - 1, 12, 15), .RevisionCode = "2018-A"}
    mCatalogRevisions.Add(NewRevision)

End Sub
#End Region

#Region "Constructors"
''' <summary>
''' Calls Init with an empty license path, so LicCheck is given an empty string.
''' </summary>
Public Sub New()
    MyBase.New()
    Me.Init("")
End Sub
''' <summary>
''' VB adds an implicit MyBase.New() call here, so this constructor and the default one differ only
''' in the license path given to LicCheck.
''' </summary>
Public Sub New(ByVal LicPath As String)
    Init(LicPath)
End Sub

''' <summary>
''' Builds an instance without calling Init, so no LicCheck is created, mHelpFile is not set and
''' Initialize is not called; PbInitialize is called instead, and mRegion and mDemo come straight
''' from the caller.
''' </summary>
Public Sub New(ByVal Demo As Boolean, ByVal region As Integer)
    'Used For Testing Purposes
    mRegion = region
    mDemo = Demo
    MyBase.PbInitialize()
    ' Reads the newest revision code, "2018-D", which is safe to do here because the shared
    ' constructor has already filled the list.
    mRevision = mCatalogRevisions(0).RevisionCode
    MyBase.mCatalogRevisions = mCatalogRevisions
    mTaxYear = mCatalogYear
End Sub
''' <summary>
''' Creates the license object before calling Initialize, then copies the shared revision list, the
''' newest revision code and the catalog year into base-class fields.
''' </summary>
Private Sub Init(ByVal LicPath As String)
    mLic = New LicCheck(LicPath)
    mHelpFile = "TheHelpFile"
    Initialize()
    MyBase.mCatalogRevisions = mCatalogRevisions
    mRevision = mCatalogRevisions(0).RevisionCode
    mTaxYear = mCatalogYear
End Sub
#End Region

#Region "Shared Properties"
''' <summary>
''' Returns the shared list itself rather than a copy, so any change a caller makes is seen by every
''' instance and by later reads.
''' </summary>
Public Shared ReadOnly Property AvailableYears() As List(Of Integer)
    Get
        Return mAvailableYears
    End Get
End Property
''' <summary>
''' Also returns the shared list itself; callers that reorder it change which entry is at index 0,
''' the entry read by the next constructor.
''' </summary>
Public Shared ReadOnly Property CatalogRevisions() As List(Of ICatalogRevision)
    Get
        Return mCatalogRevisions
    End Get
End Property
#End Region

#Region "Methods"
''' <summary>
''' Checks authorization first and then returns a new object for ObjId on every call; ids with a
''' dated split compare EffDate with strict &lt;, so the cutoff day itself, and any time on it, gets
''' the newer object.
''' </summary>
Public Overrides Function SelectByEffectivityDate(ByVal ObjId As pbInterfaces2.pbTaxObjId, ByVal EffDate As Date) As pbInterfaces2.ITaxObject
    ' Neither federal id is passed to IsValid, so only these two are never checked; every other id
    ' throws "Not Authorized" before the Select Case runs if IsValid returns False.
    If ObjId <> pbInterfaces2.pbTaxObjId.SpecialCassesFederal And _
        ObjId <> pbInterfaces2.pbTaxObjId.FedSTLastPayStatementWageTotal Then
        'Some FED has date specific relationships that must be examined on a case by case basis
        'In these instances if there is more than one object there will be no default added.
        If Not IsValid(ObjId) Then Throw New Exception("Not Authorized")
    End If
    Select Case ObjId
        Case pbInterfaces2.pbTaxObjId.SpecialCassesFederal
            ' Always returns Fed1802 whatever the date; the earlier Fed1801 object can be reached
            ' only through SelectByImplementationDate with an ImpDate before 1/16.
            Return New TaxCatalog18.alteviaFed1802(mDemo)
        Case pbInterfaces2.pbTaxObjId.AlabamaAlabama
            Return New TaxCatalog18.alteviaAL1501(mDemo)
        Case pbInterfaces2.pbTaxObjId.AlaskaAK
            Return New TaxCatalog18.alteviaAK1801(mDemo)
        Case pbInterfaces2.pbTaxObjId.ArizonaAZ
            Return New TaxCatalog18.alteviaAZ1501(mDemo)
        Case pbInterfaces2.pbTaxObjId.ArkansasAR
            Return New TaxCatalog18.alteviaAR1502(mDemo)
        Case pbInterfaces2.pbTaxObjId.CaliforniaCA
            Return New TaxCatalog18.alteviaCA1801(mDemo)
        Case pbInterfaces2.pbTaxObjId.ColoradoCO
            Return New TaxCatalog18.alteviaCO1801(mDemo)
        Case pbInterfaces2.pbTaxObjId.ConnecticutCT
            Return New TaxCatalog18.alteviaCT1801(mDemo)
        Case pbInterfaces2.pbTaxObjId.DelawareDE
            Return New TaxCatalog18.alteviaDE1401(mDemo)
        Case pbInterfaces2.pbTaxObjId.DistrictOfColumbiaDC
            Return New TaxCatalog18.alteviaDC1801(mDemo)
        Case pbInterfaces2.pbTaxObjId.FloridaFL
            Return New TaxCatalog18.alteviaFL0701(mDemo)
        Case pbInterfaces2.pbTaxObjId.GeorgiaGA
            Return New TaxCatalog18.alteviaGA1501(mDemo)
        Case pbInterfaces2.pbTaxObjId.HawaiiHI
            Return New TaxCatalog18.alteviaHI1801(mDemo)
        Case pbInterfaces2.pbTaxObjId.IdahoID
            Return New TaxCatalog18.alteviaID1801(mDemo)
        Case pbInterfaces2.pbTaxObjId.IllinoisIL
            Return New TaxCatalog18.alteviaIL1802(mDemo)
        Case pbInterfaces2.pbTaxObjId.IndianaIN
            Return New TaxCatalog18.alteviaIN1701(mDemo)
        Case pbInterfaces2.pbTaxObjId.IowaIA
            Return New TaxCatalog18.alteviaIA1301(mDemo)
        Case pbInterfaces2.pbTaxObjId.KansasKS
            Return New TaxCatalog18.alteviaKS1701(mDemo)
        Case pbInterfaces2.pbTaxObjId.KentuckyKY
            Return New TaxCatalog18.alteviaKY1802(mDemo)
        Case pbInterfaces2.pbTaxObjId.LouisianaLA
            Return New TaxCatalog18.alteviaLA1801(mDemo)
        Case pbInterfaces2.pbTaxObjId.MaineME
            Return New TaxCatalog18.alteviaME1801(mDemo)
        Case pbInterfaces2.pbTaxObjId.MarylandMD
            ' For example, an EffDate of 6/30 yields MD1801, while 7/1 fails the < test and yields
            ' MD1802.
            If EffDate < New Date(mCatalogYear, 7, 1) Then
                Return New TaxCatalog18.alteviaMD1801(mDemo)
            Else
                Return New TaxCatalog18.alteviaMD1802(mDemo)
            End If
        Case pbInterfaces2.pbTaxObjId.MassachusettsMA
            Return New TaxCatalog18.alteviaMA1601(mDemo)
        Case pbInterfaces2.pbTaxObjId.MichiganMI
            Return New TaxCatalog18.alteviaMI1801(mDemo)
        Case pbInterfaces2.pbTaxObjId.MinnesotaMN
            Return New TaxCatalog18.alteviaMN1801(mDemo)
        Case pbInterfaces2.pbTaxObjId.MississippiMS
            Return New TaxCatalog18.alteviaMS1801(mDemo)
        Case pbInterfaces2.pbTaxObjId.MissouriMO
            Return New TaxCatalog18.alteviaMO1802(mDemo)
        Case pbInterfaces2.pbTaxObjId.MontanaMT
            Return New TaxCatalog18.alteviaMT1501(mDemo)
        Case pbInterfaces2.pbTaxObjId.NebraskaNE
            Return New TaxCatalog18.alteviaNE1701(mDemo)
        Case pbInterfaces2.pbTaxObjId.NevadaNV
            Return New TaxCatalog18.alteviaNV0701(mDemo)
        Case pbInterfaces2.pbTaxObjId.NewHampshireNH
            Return New TaxCatalog18.alteviaNH0701(mDemo)
        Case pbInterfaces2.pbTaxObjId.NewJerseyNJ
            ' For example, an EffDate of 8/31 yields NJ1801, and 9/1 or any later date yields
            ' NJ1802.
            If EffDate < New Date(mCatalogYear, 9, 1) Then
                Return New TaxCatalog18.alteviaNJ1801(mDemo)
            Else
                Return New TaxCatalog18.alteviaNJ1802(mDemo)
            End If
        Case pbInterfaces2.pbTaxObjId.NewMexicoNM
            Return New TaxCatalog18.alteviaNM1801(mDemo)
        Case pbInterfaces2.pbTaxObjId.NewYorkNY
            Return New TaxCatalog18.alteviaNY1802(mDemo)
        Case pbInterfaces2.pbTaxObjId.NorthCarolinaNC
            Return New TaxCatalog18.alteviaNC1701(mDemo)
        Case pbInterfaces2.pbTaxObjId.NorthDakotaND
            Return New TaxCatalog18.alteviaND1801(mDemo)
        Case pbInterfaces2.pbTaxObjId.OhioOH
            Return New TaxCatalog18.alteviaOH1801(mDemo)
        Case pbInterfaces2.pbTaxObjId.OklahomaOK
            Return New TaxCatalog18.alteviaOK1801(mDemo)
        Case pbInterfaces2.pbTaxObjId.OregonOR
            ' Three-way split: an EffDate of 1/15 yields OR1701, 5/15 yields OR1801, and 7/1 or
            ' later yields OR1802.
            If EffDate < New Date(mCatalogYear, 2, 1) Then
                Return New TaxCatalog18.alteviaOR1701(mDemo)
            ElseIf EffDate < New Date(mCatalogYear, 7, 1) Then
                Return New TaxCatalog18.alteviaOR1801(mDemo)
            Else
                Return New TaxCatalog18.alteviaOR1802(mDemo)
            End If
        Case pbInterfaces2.pbTaxObjId.PennsylvaniaPA
            ' For example, an EffDate of 6/30 yields PA1801 and 7/1 yields PA1802.
            If EffDate < New Date(mCatalogYear, 7, 1) Then
                Return New TaxCatalog18.alteviaPA1801(mDemo)
            Else
                Return New TaxCatalog18.alteviaPA1802(mDemo)
            End If
        Case pbInterfaces2.pbTaxObjId.PuertoRicoPR
            Return New TaxCatalog18.alteviaPR1501(mDemo)
        Case pbInterfaces2.pbTaxObjId.RhodeIslandRI
            Return New TaxCatalog18.alteviaRI1801(mDemo)
        Case pbInterfaces2.pbTaxObjId.SouthDakotaSD
            Return New TaxCatalog18.alteviaSD0701(mDemo)
        Case pbInterfaces2.pbTaxObjId.SouthCarolinaSC
            Return New TaxCatalog18.alteviaSC1801(mDemo)
        Case pbInterfaces2.pbTaxObjId.TennesseeTN
            Return New TaxCatalog18.alteviaTN0701(mDemo)
        Case pbInterfaces2.pbTaxObjId.TexasTX
            Return New TaxCatalog18.alteviaTX0701(mDemo)
        Case pbInterfaces2.pbTaxObjId.UtahUT
            ' The single-line If returns early only before 5/1; on 5/1 and after, control reaches
            ' the UT1801 line.
            If EffDate < New Date(mCatalogYear, 5, 1) Then Return New TaxCatalog18.alteviaUT1501(mDemo)
            Return New TaxCatalog18.alteviaUT1801(mDemo)
        Case pbInterfaces2.pbTaxObjId.VermontVT
            Return New TaxCatalog18.alteviaVT1801(mDemo)
        Case pbInterfaces2.pbTaxObjId.VirginiaVA
            Return New TaxCatalog18.alteviaVA1501(mDemo)
        Case pbInterfaces2.pbTaxObjId.WashingtonWA
            Return New TaxCatalog18.alteviaWA0701(mDemo)
        Case pbInterfaces2.pbTaxObjId.WestVirginiaWV
            Return New TaxCatalog18.alteviaWV1601(mDemo)
        Case pbInterfaces2.pbTaxObjId.WisconsinWI
            Return New TaxCatalog18.alteviaWI1501(mDemo)
        Case pbInterfaces2.pbTaxObjId.WyomingWY
            Return New TaxCatalog18.alteviaWY0701(mDemo)
        Case pbInterfaces2.pbTaxObjId.FedSTLastPayStatementWageTotal
            ' This id gets alteviaNoTaxObj, whatever EffDate is, and it never passes through
            ' IsValid.
            Return New TaxCatalog18.alteviaNoTaxObj(mDemo)
        Case Else
            ' Reached only by an id that passed IsValid but has no case above.
            Throw New Exception("Invalid Tax Object Id")
    End Select
End Function
''' <summary>
''' Handles only the ids listed here, comparing ImpDate with a cutoff by strict &lt;; every other
''' id, and a New York ImpDate on or after 3/13, falls through to SelectByEffectivityDate with
''' ImpDate used as its effective date, which also brings that method's authorization check and its
''' exception for unknown ids.
''' </summary>
Public Overrides Function SelectByImplementationDate(ByVal ObjId As pbInterfaces2.pbTaxObjId, ByVal ImpDate As Date) As pbInterfaces2.ITaxObject
    'This is for mid year changes
    Select Case ObjId
        Case pbInterfaces2.pbTaxObjId.SpecialCassesFederal
            ' For example, an ImpDate of 1/15 yields Fed1801 and 1/16 yields Fed1802.
            If ImpDate < New Date(mCatalogYear, 1, 16) Then
                Return New TaxCatalog18.alteviaFed1801(mDemo)
            Else
                Return New TaxCatalog18.alteviaFed1802(mDemo)
            End If
        Case pbInterfaces2.pbTaxObjId.IdahoID
            If ImpDate < New Date(mCatalogYear, 5, 4) Then
                Return New TaxCatalog18.alteviaID1701(mDemo)
            Else
                Return New TaxCatalog18.alteviaID1801(mDemo)
            End If
        Case pbInterfaces2.pbTaxObjId.IllinoisIL
            ' For example, an ImpDate of 9/12 yields IL1801 and 9/13 yields IL1802.
            If ImpDate < New Date(mCatalogYear, 9, 13) Then
                Return New TaxCatalog18.alteviaIL1801(mDemo)
            Else
                Return New TaxCatalog18.alteviaIL1802(mDemo)
            End If
        Case pbInterfaces2.pbTaxObjId.KentuckyKY
            If ImpDate < New Date(mCatalogYear, 5, 23) Then
                Return New TaxCatalog18.alteviaKY1801(mDemo)
            Else
                Return New TaxCatalog18.alteviaKY1802(mDemo)
            End If
        Case pbInterfaces2.pbTaxObjId.LouisianaLA
            If ImpDate < New Date(mCatalogYear, 2, 22) Then
                Return New TaxCatalog18.alteviaLA1501(mDemo)
            Else
                Return New TaxCatalog18.alteviaLA1801(mDemo)
            End If
        Case pbInterfaces2.pbTaxObjId.MichiganMI
            If ImpDate < New Date(mCatalogYear, 6, 7) Then
                Return New TaxCatalog18.alteviaMI1701(mDemo)
            Else
                Return New TaxCatalog18.alteviaMI1801(mDemo)
            End If
        Case pbInterfaces2.pbTaxObjId.MarylandMD
            ' Uses the 8/10 implementation date, not the 7/1 effective date, so for an ImpDate of
            ' 7/20 this method returns MD1801 while SelectByEffectivityDate with the same date
            ' returns MD1802.
            If ImpDate < New Date(mCatalogYear, 8, 10) Then
                Return New TaxCatalog18.alteviaMD1801(mDemo)
            Else
                Return New TaxCatalog18.alteviaMD1802(mDemo)
            End If
        Case pbInterfaces2.pbTaxObjId.MissouriMO
            ' For example, an ImpDate of 3/12 yields MO1801 and 3/13 yields MO1802.
            If ImpDate < New Date(mCatalogYear, 3, 13) Then
                Return New TaxCatalog18.alteviaMO1801(mDemo)
            Else
                Return New TaxCatalog18.alteviaMO1802(mDemo)
            End If
        Case pbInterfaces2.pbTaxObjId.NorthDakotaND
            If ImpDate < New Date(mCatalogYear, 2, 28) Then
                Return New TaxCatalog18.alteviaND1701(mDemo)
            Else
                Return New TaxCatalog18.alteviaND1801(mDemo)
            End If
        Case pbInterfaces2.pbTaxObjId.NewYorkNY
            ' There is no Else, so an ImpDate of 3/13 or later leaves the Select Case and goes to
            ' SelectByEffectivityDate, which returns NY1802 once IsValid passes.
            If ImpDate < New Date(mCatalogYear, 3, 13) Then
                Return New TaxCatalog18.alteviaNY1801(mDemo)
            End If
        Case pbInterfaces2.pbTaxObjId.NewMexicoNM
            If ImpDate < New Date(mCatalogYear, 6, 6) Then
                Return New TaxCatalog18.alteviaNM1701(mDemo)
            Else
                Return New TaxCatalog18.alteviaNM1801(mDemo)
            End If
        Case pbInterfaces2.pbTaxObjId.VermontVT
            If ImpDate < New Date(mCatalogYear, 2, 22) Then
                Return New TaxCatalog18.alteviaVT1701(mDemo)
            Else
                Return New TaxCatalog18.alteviaVT1801(mDemo)
            End If
    End Select
    'Default to the effective date selector
    Return SelectByEffectivityDate(ObjId, ImpDate)
End Function
#End Region

End Class
