' Stand-in for the maker's common database class clsCommDB.mclsCommDB (not available): the settings file
' INI\clsCommDB.xml beside clsCommDB.dll, the PostgreSQL connection shared by all data classes, and the slip-number sequence.
Namespace clsCommDB

    ''' <summary>The settings file INI\clsCommDB.xml (root element CommDBSettings).</summary>
    Public Class CommDBSettings
        Public Host As String
        Public Port As Integer
        Public Database As String
        Public Username As String
        Public Password As String
        Public SYS_TYPE As Integer
        Public 伝票Pass As Integer
        Public 初期設定 As XmlIni
    End Class

    ''' <summary>The program's start values (element 初期設定), written back at the end.</summary>
    Public Class XmlIni
        Public Xml会社, Xml店舗, Xml処理店舗, Xml端末, Xml担当者, Xml担当Level As String
        Public Xml伝票変更Pass, Xml伝票削除Pass, Xml実行chk, XmlCSV_WRITE_PATHLast As String
    End Class

    Public Class mclsCommDB
        Public mcnnMate As Npgsql.NpgsqlConnection
        Public gintSYS_TYPE As Integer
        Public gint伝票Pass As Integer
        Public Xml初期設定 As XmlIni
        Public mintTnatzSEQ_999 As Integer

        Private ReadOnly mstrPath As String
        Private ReadOnly mobjSettings As CommDBSettings

        ''' <summary>Reads the settings file and creates (does not open) the connection.</summary>
        Public Sub New()
            mstrPath = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(mclsCommDB).Assembly.Location), "INI", "clsCommDB.xml")
            Using sr As New IO.StreamReader(mstrPath, Text.Encoding.UTF8)
                mobjSettings = CType(New Xml.Serialization.XmlSerializer(GetType(CommDBSettings)).Deserialize(sr), CommDBSettings)
            End Using
            With mobjSettings
                Dim csb As New Npgsql.NpgsqlConnectionStringBuilder
                csb.Host = .Host : csb.Port = .Port : csb.Database = .Database : csb.Username = .Username : csb.Password = .Password
                mcnnMate = New Npgsql.NpgsqlConnection(csb.ConnectionString)
                gintSYS_TYPE = .SYS_TYPE
                gint伝票Pass = .伝票Pass
                Xml初期設定 = If(.初期設定, New XmlIni)
            End With
        End Sub

        ''' <summary>Common shutdown: writes the settings file back with Xml初期設定 as it is now.</summary>
        Public Sub psb共通終了()
            mobjSettings.初期設定 = Xml初期設定
            Dim ns As New Xml.Serialization.XmlSerializerNamespaces
            ns.Add("", "")
            Using sw As New IO.StreamWriter(mstrPath, False, New Text.UTF8Encoding(False))
                Call New Xml.Serialization.XmlSerializer(GetType(CommDBSettings)).Serialize(sw, mobjSettings, ns)
                sw.WriteLine()
            End Using
        End Sub

        ''' <summary>Next free slip number of this company (Xml会社) into mintTnatzSEQ_999; 0 on a database error.</summary>
        Public Sub pfcGetTnatzSEQ_999()
            Try
                Dim intDenp As Integer
                Do
                    intDenp = CInt(fncCmd("SELECT nextval('tnatz_denp_seq')").ExecuteScalar())
                Loop While CLng(fncCmd("SELECT count(*) FROM tnatz WHERE kaisya = @k AND denp = @d",
                                       "k", CInt(Val(Xml初期設定.Xml会社)), "d", intDenp).ExecuteScalar()) > 0
                mintTnatzSEQ_999 = intDenp
            Catch ex As Exception
                mintTnatzSEQ_999 = 0
            End Try
        End Sub

        ''' <summary>A command on mcnnMate (opened if closed); objNV holds parameter names and values in turn.</summary>
        Friend Function fncCmd(ByVal strSQL As String, ByVal ParamArray objNV() As Object) As Npgsql.NpgsqlCommand
            If mcnnMate.State = System.Data.ConnectionState.Closed Then mcnnMate.Open()
            Dim cmd As New Npgsql.NpgsqlCommand(strSQL, mcnnMate)
            For i As Integer = 0 To objNV.Length - 2 Step 2
                cmd.Parameters.AddWithValue(CStr(objNV(i)), objNV(i + 1))
            Next
            Return cmd
        End Function
    End Class
End Namespace
