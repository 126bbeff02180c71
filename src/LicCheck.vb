Option Compare Text

Imports Altevia.TaxEngine.pbInterfaces2
Imports System.IO
''' <summary>
''' Validates a license file by reading single bytes at fixed positions and checking them against
''' fixed values, then sets the inherited mRegion and mDemo fields from the result.
''' </summary>
Friend NotInheritable Class LicCheck
    Inherits Altevia.TaxEngine.TaxObjects.alteviaLicCheck

    Friend Sub New(ByVal LicPath As String)
        MyBase.New(LicPath)
        ' Assigned only after MyBase.New has returned.
        mYear = 2018
    End Sub

    ''' <summary>
    ''' Returns True only when all four byte checks pass; an unrecognised byte returns False with
    ''' the file closed, while a missing file throws instead. Under Option Compare Text the
    ''' empty-path test is also true for Nothing, so both fall back to the file in the application's
    ''' own folder.
    ''' </summary>
    Protected Overrides Function CheckLic(ByVal LicPath As String) As Boolean
        If LicPath = "" Then
            LicPath = My.Application.Info.DirectoryPath
            LicPath &= "\TaxCat18.altevia"
        End If

        Dim SignTest As Byte
        Dim FireStation As Integer
        Dim RegionOffset As Integer
        Dim RegionMask As Integer
        Dim RegionMask2 As Byte
        Dim ErrMsg As String

        If Not File.Exists(LicPath) Then
            ErrMsg = "Your TaxCat18.altevia License file is missing."
            Throw New Exception(ErrMsg)
        End If

        Dim FileNum As Integer = FreeFile()
        FileOpen(FileNum, LicPath, OpenMode.Binary, OpenAccess.Read, OpenShare.Shared)

        ' In Binary mode FileGet positions are 1-based byte offsets; this first byte picks the
        ' three further offsets to test and the region value to store.
        FileGet(FileNum, SignTest, 1398)
        Select Case SignTest
            Case 41
                mRegion = 32
                RegionMask = 2008
                FireStation = 1189
                RegionOffset = 1992
            Case 15
                mRegion = 8
                RegionMask = 1886
                FireStation = 1025
                RegionOffset = 2024
            Case 65
                mRegion = 1
                RegionMask = 2008
                FireStation = 1068
                RegionOffset = 1886
            Case 114
                mRegion = 16
                RegionMask = 1970
                FireStation = 1307
                RegionOffset = 1985
            Case 36
                mRegion = 4
                RegionMask = 2006
                FireStation = 1042
                RegionOffset = 2040
            Case 86
                mRegion = 2
                RegionMask = 1950
                FireStation = 1266
                RegionOffset = 2025
            Case 7
                mRegion = 64
                RegionMask = 1980
                FireStation = 1141
                RegionOffset = 2019
            ' Here the region is read from a second byte and stored negated, so a stored byte of 5
            ' gives mRegion = -5.
            Case 85 'Special Case
                FileGet(FileNum, RegionMask2, 1714)
                mRegion = -RegionMask2
                RegionMask = 1742
                FireStation = 1037
                RegionOffset = 1734
            ' Any other leading byte rejects the file with mRegion and mDemo left unchanged.
            Case Else
                FileClose(FileNum)
                CheckLic = False
                Exit Function
        End Select

        ' The three follow-up reads reuse SignTest, and each byte must equal its own fixed value;
        ' the first mismatch closes the file and returns False.
        FileGet(FileNum, SignTest, FireStation)

        If SignTest <> 71 Then
            FileClose(FileNum)
            CheckLic = False
            Exit Function
        End If

        FileGet(FileNum, SignTest, RegionMask)

        If SignTest <> 80 Then
            FileClose(FileNum)
            CheckLic = False
            Exit Function
        End If

        FileGet(FileNum, SignTest, RegionOffset)

        If SignTest <> 73 Then
            FileClose(FileNum)
            CheckLic = False
            Exit Function
        End If

        FileClose(FileNum)
        ' mDemo is cleared only on this fully matched path.
        mDemo = False

        CheckLic = True
    End Function

End Class
