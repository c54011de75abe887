' Stand-in for the maker's operator master class clsTANTO.mclsTANTO (not available): reads table tanto.
Namespace clsTANTO
    Public Class mclsTANTO
        Public mintKAISYA As Integer
        Public mlngCD As Long
        Public mstrTANTO_Name As String = ""
        Public mintLevel, mintPassWord As Integer
        Private ReadOnly mobjCommDB As clsCommDB.mclsCommDB

        Public Sub New(ByVal objCommDB As clsCommDB.mclsCommDB)
            mobjCommDB = objCommDB
        End Sub

        ''' <summary>Reads operator (mintKAISYA, mlngCD) into name, level and password (0 = none); False and cleared when missing.</summary>
        Public Function fncTANTO_Check() As Boolean
            mstrTANTO_Name = "" : mintLevel = 0 : mintPassWord = 0
            Try
                Using r = mobjCommDB.fncCmd("SELECT nm, level, password FROM tanto WHERE kaisya = @k AND cd = @c",
                                            "k", mintKAISYA, "c", mlngCD).ExecuteReader()
                    If Not r.Read() Then Return False
                    mstrTANTO_Name = r("nm") : mintLevel = r("level") : mintPassWord = r("password")
                    Return True
                End Using
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class
End Namespace
