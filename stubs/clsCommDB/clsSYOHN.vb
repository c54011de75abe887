' Stand-in for the maker's product master class clsSYOHN.mclsSYOHN (not available): reads table syohn.
Namespace clsSYOHN
    Public Class mclsSYOHN
        Public Structure Data
            Public mintKAISYA, mintTENPO As Integer
            Public mlngCD As Long
            Public mstrNM As String
            Public mintDELDATE, mintSETKUB, mintSIRTAX, mintBUMON, mintITAK, mintSIIRE, mintMAKER As Integer
            Public mdecDKIN, mdecDKINS, mdecUKIN, mdecUKINS As Decimal
        End Structure

        Public mudtSYOHN As Data()
        Private ReadOnly mobjCommDB As clsCommDB.mclsCommDB

        Public Sub New(ByVal objCommDB As clsCommDB.mclsCommDB)
            mobjCommDB = objCommDB
            sub商品_Clear_All()
        End Sub

        Public Sub sub商品_Clear_All()
            mudtSYOHN = New Data(0) {}
        End Sub

        ''' <summary>
        ''' Reads the product keyed by mudtSYOHN(0) (company, store, code) into mudtSYOHN(0); True if it exists. With the
        ''' company's syohn_tenpo_lock 1 it is read under store 0.
        ''' </summary>
        Public Function fnc商品_get() As Boolean
            Dim k As Data = mudtSYOHN(0)
            Dim d As New Data With {.mintKAISYA = k.mintKAISYA, .mintTENPO = k.mintTENPO, .mlngCD = k.mlngCD}
            Dim blnFound As Boolean = False
            Try
                Using r = mobjCommDB.fncCmd("SELECT nm, deldate, setkub, sirtax, bumon, itak, siire, maker, dkin, dkins, ukin, ukins " &
                                            "FROM syohn WHERE kaisya = @k AND cd = @c AND tenpo = " &
                                            "CASE WHEN (SELECT syohn_tenpo_lock FROM syskanri WHERE kaisya = @k) = 1 THEN 0 ELSE @t END",
                                            "k", k.mintKAISYA, "t", k.mintTENPO, "c", k.mlngCD).ExecuteReader()
                    If r.Read() Then
                        blnFound = True
                        d.mstrNM = r("nm") : d.mintDELDATE = r("deldate") : d.mintSETKUB = r("setkub") : d.mintSIRTAX = r("sirtax")
                        d.mintBUMON = r("bumon") : d.mintITAK = r("itak") : d.mintSIIRE = r("siire") : d.mintMAKER = r("maker")
                        d.mdecDKIN = r("dkin") : d.mdecDKINS = r("dkins") : d.mdecUKIN = r("ukin") : d.mdecUKINS = r("ukins")
                    End If
                End Using
            Catch ex As Exception
                blnFound = False
            End Try
            mudtSYOHN(0) = d
            Return blnFound
        End Function
    End Class
End Namespace
