' Stand-in for the tax engine's library TaxObjects, which can't be had: the data holders that
' describe a tax object's taxes, with only the members that the catalog uses.

Imports Altevia.TaxEngine.pbInterfaces2

Namespace TaxObjects

    Public Class alteviaTaxDescriptions
        Inherits List(Of alteviaTaxDescription)
    End Class

    Public Class alteviaTaxDefinitions
        Inherits List(Of alteviaTaxDefinition)
    End Class

    Public Class alteviaTaxDescription
        Public Property ExcludeCode As pbExclude
        Public Property ShortName As String
        Public Property LongName As String
        Public Property TaxDefinitions As alteviaTaxDefinitions
        Public Property TaxType As pbTaxType
        Public ReadOnly Property UIPrompts As New List(Of alteviaPrompt)
    End Class

    Public Class alteviaTaxDefinition
        Public Property TaxRateType As pbTaxRateType
        Public Property Name As String
        Public Property ReqWholeDollarRound As Boolean
        Public Property DeftRate As Double
        Public Property PreTaxRec As alteviaPreTaxRecognizer
        Public ReadOnly Property TaxTables As New alteviaTaxTables
    End Class

    Public Class alteviaTaxTables
        Inherits List(Of alteviaTaxTable)

        Public Overloads Function Add(ByVal Code As String) As alteviaTaxTable
            Dim aTable As New alteviaTaxTable With {.Code = Code}
            Add(aTable)
            Return aTable
        End Function
    End Class

    ''' <summary>A table's brackets, each from its floor of annual wages up.</summary>
    Public Class alteviaTaxTable
        Inherits List(Of alteviaTaxBracket)

        Public Property Code As String
        Public Property Name As String

        Public Overloads Function Add(ByVal Floor As Double, ByVal Base As Double, ByVal Rate As Double) As alteviaTaxBracket
            Dim aBracket As New alteviaTaxBracket With {.Floor = Floor, .Base = Base, .Rate = Rate}
            Add(aBracket)
            Return aBracket
        End Function
    End Class

    Public Class alteviaTaxBracket
        Public Property Floor As Double
        Public Property Base As Double
        Public Property Rate As Double
    End Class

    ''' <summary>Which pre-tax plans reduce the wages a tax is taken on.</summary>
    Public Class alteviaPreTaxRecognizer
        Private ReadOnly mDefault As Boolean
        Private ReadOnly mPlans As New Dictionary(Of pbPreTaxType, Boolean)

        Public Sub New(ByVal RecognizeByDefault As Boolean)
            mDefault = RecognizeByDefault
        End Sub

        Public Property RecognizePlan(ByVal Plan As pbPreTaxType) As Boolean
            Get
                Dim Recognized As Boolean
                Return If(mPlans.TryGetValue(Plan, Recognized), Recognized, mDefault)
            End Get
            Set(ByVal value As Boolean)
                mPlans(Plan) = value
            End Set
        End Property
    End Class

    ''' <summary>Codes and their descriptions, for a prompt's choices.</summary>
    Public Class alteviaPickList
        Inherits Dictionary(Of String, String)
    End Class

    Public Class alteviaPrompt
        Public Property PickList As alteviaPickList
        Public Property Desc As String
        Public Property Tip As String
        Public Property Type As pbPromptType
        Public Property SubType As pbPromptSubType
        Public Property ValueType As pbPromptValueType
        Public Property DeftValue As Object
        Public Property AssocValue As Object
        Public Property PromptWhen As pbPromptWhen
        Public Property DependentsOnPrompt As alteviaPrompt
        Public Property DependentsOnValuesArray As ArrayList
    End Class

End Namespace
