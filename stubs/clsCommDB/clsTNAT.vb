' Stand-in for the maker's stocktaking-slip class clsTNAT.ClsTNAT (not available): reads and writes a slip in
' tables tnatz (header) and tnatm (lines with bara 0, set components with bara 1).
Namespace clsTNAT
    Public Class ClsTNAT
        Public Structure Data_Key
            Public intKAISYA, intTENPO, intKUBN, intHTNO, intDENP, intSEQ As Integer
        End Structure

        Public Structure Data_M
            Public intLine, intMKUBN, intBGYO, intSDATE, intSTIME, intTANA As Integer
            Public lngTANTO As Long
            Public intSIIRE, intMAKER, intBUMON, intITAK As Integer
            Public lngJAN As Long
            Public intTAXKUBN As Integer
            Public decKOSU, decDKIN, decDKINS, decUKIN, decUKINS, decDKEI, decDKEIS, decUKEI, decUKEIS As Decimal
            Public intSKUBN, intTNAERR, intchkDelete, intGYO As Integer
        End Structure

        Public mudtKey As Data_Key
        Public mudtM As Data_M() = New Data_M(0) {}
        Public mudtMB As Data_M() = New Data_M(0) {}
        Public mintM_udt_Max, mintMB_udt_Max, mintM_Raed_Max, mintTNMTNO, mintKaisya As Integer
        Public mlngTANTO As Long
        Public mstrPGMID As String = ""
        Private ReadOnly mobjCommDB As clsCommDB.mclsCommDB

        ' The columns of tnatm after seq, bara and gyo.
        Private Const cM As String = "line,mkubn,bgyo,sdate,stime,tana,tanto,siire,maker,bumon,itak,jan,taxkubn," &
                                     "kosu,dkin,dkins,ukin,ukins,dkei,dkeis,ukei,ukeis,skubn,tnaerr"
        ' Slips matching mudtKey; terminal 0 matches any terminal.
        Private Const cWhere As String = " FROM tnatz WHERE kaisya = @k AND tenpo = @t AND kubn = @u AND denp = @d AND (@h = 0 OR htno = @h)"

        Public Sub New(ByVal objCommDB As clsCommDB.mclsCommDB)
            mobjCommDB = objCommDB
        End Sub

        Private Function fncKeyCmd(ByVal strSQL As String) As Npgsql.NpgsqlCommand
            With mudtKey
                Return mobjCommDB.fncCmd(strSQL, "k", .intKAISYA, "t", .intTENPO, "u", .intKUBN, "d", .intDENP, "h", .intHTNO)
            End With
        End Function

        ''' <summary>Number of slips matching mudtKey; -1 on error.</summary>
        Public Function FncTNATZ_Check_SEQ() As Integer
            Try
                Return CInt(fncKeyCmd("SELECT count(*)" & cWhere).ExecuteScalar())
            Catch ex As Exception
                Return -1
            End Try
        End Function

        ''' <summary>Fills mudtKey.intSEQ and intHTNO from the single slip matching mudtKey; False if none or several.</summary>
        Public Function FncTNATZ_SEQ_Get() As Boolean
            Try
                Using r = fncKeyCmd("SELECT seq, htno" & cWhere & " ORDER BY seq LIMIT 2").ExecuteReader()
                    If Not r.Read() Then Return False
                    Dim intSeq As Integer = r("seq"), intHtno As Integer = r("htno")
                    If r.Read() Then Return False
                    mudtKey.intSEQ = intSeq : mudtKey.intHTNO = intHtno
                    Return True
                End Using
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>Reads the slip mudtKey.intSEQ (resolved from the key when 0): key from its header, lines into mudtM(1..n).</summary>
        Public Function FncTNATZ_DATA_Get() As Boolean
            If mudtKey.intSEQ = 0 AndAlso Not FncTNATZ_SEQ_Get() Then Return False
            Try
                Using r = mobjCommDB.fncCmd("SELECT kaisya, tenpo, kubn, htno, denp FROM tnatz WHERE seq = @s", "s", mudtKey.intSEQ).ExecuteReader()
                    If Not r.Read() Then Return False
                    mudtKey.intKAISYA = r("kaisya") : mudtKey.intTENPO = r("tenpo") : mudtKey.intKUBN = r("kubn")
                    mudtKey.intHTNO = r("htno") : mudtKey.intDENP = r("denp")
                End Using
                Dim lst As New List(Of Data_M)
                Using r = mobjCommDB.fncCmd("SELECT gyo," & cM & " FROM tnatm WHERE seq = @s AND bara = 0 ORDER BY gyo",
                                            "s", mudtKey.intSEQ).ExecuteReader()
                    While r.Read()
                        lst.Add(New Data_M With {.intLine = lst.Count + 1, .intGYO = r("gyo"), .intMKUBN = r("mkubn"), .intBGYO = r("bgyo"),
                            .intSDATE = r("sdate"), .intSTIME = r("stime"), .intTANA = r("tana"), .lngTANTO = r("tanto"),
                            .intSIIRE = r("siire"), .intMAKER = r("maker"), .intBUMON = r("bumon"), .intITAK = r("itak"),
                            .lngJAN = r("jan"), .intTAXKUBN = r("taxkubn"), .decKOSU = r("kosu"), .decDKIN = r("dkin"),
                            .decDKINS = r("dkins"), .decUKIN = r("ukin"), .decUKINS = r("ukins"), .decDKEI = r("dkei"),
                            .decDKEIS = r("dkeis"), .decUKEI = r("ukei"), .decUKEIS = r("ukeis"), .intSKUBN = r("skubn"),
                            .intTNAERR = r("tnaerr")})
                    End While
                End Using
                mudtM = New Data_M(lst.Count) {}
                lst.CopyTo(mudtM, 1)
                mintM_Raed_Max = lst.Count
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>Inserts the header mudtKey and its lines and components as a new slip, in one transaction.</summary>
        Public Function FncTNATZ_Insert_Syori() As Boolean
            Try
                Dim intSeq As Integer
                Using tr = fncBegin()
                    With mudtKey
                        intSeq = CInt(mobjCommDB.fncCmd("INSERT INTO tnatz (kaisya, tenpo, kubn, htno, denp, tnmtno, tanto, pgmid) " &
                                                         "VALUES (@k, @t, @u, @h, @d, @n, @a, @p) RETURNING seq",
                                                         "k", .intKAISYA, "t", .intTENPO, "u", .intKUBN, "h", .intHTNO, "d", .intDENP,
                                                         "n", mintTNMTNO, "a", mlngTANTO, "p", mstrPGMID).ExecuteScalar())
                    End With
                    subInsertLines(intSeq)
                    tr.Commit()
                End Using
                mudtKey.intSEQ = intSeq
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>Rewrites the slip named by mudtKey: header operator/workstation/program, lines and components again, in one transaction.</summary>
        Public Function FncTNATZ_Update_Syori() As Boolean
            Try
                If mudtKey.intSEQ = 0 AndAlso Not FncTNATZ_SEQ_Get() Then Return False
                Using tr = fncBegin()
                    If mobjCommDB.fncCmd("UPDATE tnatz SET tanto = @a, tnmtno = @n, pgmid = @p WHERE seq = @s",
                                         "a", mlngTANTO, "n", mintTNMTNO, "p", mstrPGMID, "s", mudtKey.intSEQ).ExecuteNonQuery() <> 1 Then Return False
                    mobjCommDB.fncCmd("DELETE FROM tnatm WHERE seq = @s", "s", mudtKey.intSEQ).ExecuteNonQuery()
                    subInsertLines(mudtKey.intSEQ)
                    tr.Commit()
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>Removes the slip named by mudtKey, header and lines.</summary>
        Public Function FncTNATZ_Delete_Syori() As Boolean
            Try
                If mudtKey.intSEQ = 0 AndAlso Not FncTNATZ_SEQ_Get() Then Return False
                Using tr = fncBegin()
                    mobjCommDB.fncCmd("DELETE FROM tnatm WHERE seq = @s", "s", mudtKey.intSEQ).ExecuteNonQuery()
                    If mobjCommDB.fncCmd("DELETE FROM tnatz WHERE seq = @s", "s", mudtKey.intSEQ).ExecuteNonQuery() <> 1 Then Return False
                    tr.Commit()
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Private Function fncBegin() As Npgsql.NpgsqlTransaction
            If mobjCommDB.mcnnMate.State = System.Data.ConnectionState.Closed Then mobjCommDB.mcnnMate.Open()
            Return mobjCommDB.mcnnMate.BeginTransaction()
        End Function

        ' Lines mudtM(1..mintM_udt_Max) not ticked (intchkDelete = 1) as bara 0, gyo 1, 2, ...; components mudtMB(1..mintMB_udt_Max)
        ' as bara 1, their line pointing at the stored line of their set.
        Private Sub subInsertLines(ByVal intSeq As Integer)
            Dim dicLine As New Dictionary(Of Integer, Integer)
            Dim intGyo As Integer = 0
            For i As Integer = 1 To mintM_udt_Max
                If mudtM(i).intchkDelete = 1 Then Continue For
                intGyo += 1
                dicLine(mudtM(i).intLine) = intGyo
                subInsertLine(intSeq, 0, intGyo, intGyo, mudtM(i))
            Next
            For i As Integer = 1 To mintMB_udt_Max
                Dim intLine As Integer
                If Not dicLine.TryGetValue(mudtMB(i).intLine, intLine) Then intLine = mudtMB(i).intLine
                subInsertLine(intSeq, 1, i, intLine, mudtMB(i))
            Next
        End Sub

        Private Sub subInsertLine(ByVal intSeq As Integer, ByVal intBara As Integer, ByVal intGyo As Integer, ByVal intLine As Integer, ByVal m As Data_M)
            Dim objV() As Object = {intLine, m.intMKUBN, m.intBGYO, m.intSDATE, m.intSTIME, m.intTANA, m.lngTANTO, m.intSIIRE, m.intMAKER,
                                    m.intBUMON, m.intITAK, m.lngJAN, m.intTAXKUBN, m.decKOSU, m.decDKIN, m.decDKINS, m.decUKIN, m.decUKINS,
                                    m.decDKEI, m.decDKEIS, m.decUKEI, m.decUKEIS, m.intSKUBN, m.intTNAERR}
            Dim cmd = mobjCommDB.fncCmd("INSERT INTO tnatm (seq, bara, gyo, " & cM & ") VALUES (@seq, @bara, @gyo, @" & cM.Replace(",", ", @") & ")",
                                        "seq", intSeq, "bara", intBara, "gyo", intGyo)
            Dim strCol() As String = cM.Split(","c)
            For i As Integer = 0 To strCol.Length - 1
                cmd.Parameters.AddWithValue(strCol(i), objV(i))
            Next
            cmd.ExecuteNonQuery()
        End Sub
    End Class
End Namespace
