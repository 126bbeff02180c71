' Does the tax engine's part and no more: opens the catalog with a licence file, then selects a tax
' object by id and date, by effective date and by implementation date.
' Usage: mono example/bin/Debug/net48/Example.exe LicencePath TaxObjId yyyy-mm-dd

Module Program

    Function Main(ByVal args As String()) As Integer
        If args.Length <> 3 Then
            Console.WriteLine("usage: Example.exe LicencePath TaxObjId yyyy-mm-dd")
            Return 2
        End If
        If Not [Enum].IsDefined(GetType(pbTaxObjId), args(1)) Then
            Console.WriteLine("Not a tax object id: " & args(1))
            Return 2
        End If
        Dim ObjId = CType([Enum].Parse(GetType(pbTaxObjId), args(1)), pbTaxObjId)
        Dim TheDate = Date.Parse(args(2), CultureInfo.InvariantCulture)

        Dim Catalog As ITaxSelector
        Try
            Catalog = New Selector18(args(0))
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Return 1
        End Try
        Console.WriteLine("Revision {0}, tax year {1}", Catalog.Revision, Catalog.TaxYear)
        Show("By effective date", Function() Catalog.SelectByEffectivityDate(ObjId, TheDate))
        Show("By implementation date", Function() Catalog.SelectByImplementationDate(ObjId, TheDate))
        Return 0
    End Function

    Private Sub Show(ByVal How As String, ByVal SelectIt As Func(Of ITaxObject))
        Try
            Dim TaxObj = SelectIt()
            Console.WriteLine("{0}: {1} ({2}), effective {3:yyyy-MM-dd}, implemented {4:yyyy-MM-dd}",
                How, TaxObj.GetType().Name, TaxObj.TaxObjName, TaxObj.EffectiveDate, TaxObj.ImplementationDate)
        Catch ex As Exception
            Console.WriteLine("{0}: {1}", How, ex.Message)
        End Try
    End Sub

End Module
