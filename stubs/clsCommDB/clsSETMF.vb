' Stand-in for the maker's set-product master class clsSETMF.mclsSETMF (not available): reads the components of a set from table setmf.
Namespace clsSETMF
    Public Class mclsSETMF
        Public Structure Data
            Public mlngJAN As Long
            Public mintGYO As Integer
            Public mdecKOSU, mdecDKIN, mdecDKINS, mdecUKIN, mdecUKINS As Decimal
        End Structure

        Public mintKaisya, mintTenpo As Integer
        Public mlngCd As Long
        Public mudtSETMF As Data() = New Data(0) {}
        Private ReadOnly mobjCommDB As clsCommDB.mclsCommDB

        Public Sub New(ByVal objCommDB As clsCommDB.mclsCommDB)
            mobjCommDB = objCommDB
        End Sub

        ''' <summary>Reads the components of set (mintKaisya, mintTenpo, mlngCd) by line into mudtSETMF(1..n); returns n, -1 on error.</summary>
        Public Function fncGetAll() As Integer
            Dim lst As New List(Of Data)
            Try
                Using r = mobjCommDB.fncCmd("SELECT jan, gyo, kosu, dkin, dkins, ukin, ukins FROM setmf " &
                                            "WHERE kaisya = @k AND tenpo = @t AND cd = @c ORDER BY gyo",
                                            "k", mintKaisya, "t", mintTenpo, "c", mlngCd).ExecuteReader()
                    While r.Read()
                        lst.Add(New Data With {.mlngJAN = r("jan"), .mintGYO = r("gyo"), .mdecKOSU = r("kosu"), .mdecDKIN = r("dkin"),
                                               .mdecDKINS = r("dkins"), .mdecUKIN = r("ukin"), .mdecUKINS = r("ukins")})
                    End While
                End Using
            Catch ex As Exception
                mudtSETMF = New Data(0) {}
                Return -1
            End Try
            mudtSETMF = New Data(lst.Count) {}
            lst.CopyTo(mudtSETMF, 1)
            Return lst.Count
        End Function
    End Class
End Namespace
