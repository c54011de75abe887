' Stand-in for the maker's department master class clsBUMON.mclsBUMON (not available): reads table bumon.
Namespace clsBUMON
    Public Class mclsBUMON
        Public Structure Data
            Public mintKAISYA, mintCD, mintSIRTAX, mintIKUBN As Integer
            Public mdecGENKARITU As Decimal
        End Structure

        Public mudtBUMON As Data() = New Data(0) {}
        Private ReadOnly mobjCommDB As clsCommDB.mclsCommDB

        Public Sub New(ByVal objCommDB As clsCommDB.mclsCommDB)
            mobjCommDB = objCommDB
        End Sub

        ''' <summary>Reads the department keyed by mudtBUMON(0) (company, code) into mudtBUMON(0); True if it exists.</summary>
        Public Function fnc部門_get() As Boolean
            Dim d As New Data With {.mintKAISYA = mudtBUMON(0).mintKAISYA, .mintCD = mudtBUMON(0).mintCD}
            Dim blnFound As Boolean = False
            Try
                Using r = mobjCommDB.fncCmd("SELECT sirtax, ikubn, genkaritu FROM bumon WHERE kaisya = @k AND cd = @c",
                                            "k", d.mintKAISYA, "c", d.mintCD).ExecuteReader()
                    If r.Read() Then
                        blnFound = True
                        d.mintSIRTAX = r("sirtax") : d.mintIKUBN = r("ikubn") : d.mdecGENKARITU = r("genkaritu")
                    End If
                End Using
            Catch ex As Exception
                blnFound = False
            End Try
            mudtBUMON(0) = d
            Return blnFound
        End Function
    End Class
End Namespace
