Imports System.Reflection
Imports Npgsql

''' <summary>
''' Starts the program's form the way Sub Main does, on the test database, and answers the dialogs it opens:
''' each is recorded (a message box by its text, any other form by its name) and answered by the next queued
''' answer, or closed with OK (message boxes) or Cancel (other forms).
''' </summary>
Public NotInheritable Class FormDriver
    Implements IDisposable

    Public Shared ReadOnly Database As String = If(Environment.GetEnvironmentVariable("H0703MT_TEST_DB"), "h0703mt_test")
    Public Shared ReadOnly ConnectionString As String = "Host=localhost;Port=5432;Database=" & Database & ";Username=h0703mt;Password=h0703mt"
    Public Shared ReadOnly Folder As String = IO.Path.GetDirectoryName(GetType(FormDriver).Assembly.Location)

    Public ReadOnly Form As frmH0703MT
    Public ReadOnly Dialogs As New List(Of String)
    Private ReadOnly mAnswers As New Queue(Of Action(Of Form))
    Private ReadOnly mAnswered As New HashSet(Of Form)
    Private WithEvents mTimer As New Timer With {.Interval = 30}

    ''' <summary>
    ''' Recreates the tables from the shipped schema, then runs the case's SQL; points clsCommDB's settings at the
    ''' test database with the given elements changed ("Xml伝票変更Pass=1"), and restores the screen settings file.
    ''' </summary>
    Public Shared Sub Prepare(Optional ByVal strSql As String = "", Optional ByVal strSettings() As String = Nothing)
        Using cnn As New NpgsqlConnection(ConnectionString)
            cnn.Open()
            Using cmd As New NpgsqlCommand(IO.File.ReadAllText(IO.Path.Combine(Folder, "schema.sql")) & strSql, cnn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Dim xml As New Xml.XmlDocument
        xml.Load(IO.Path.Combine(Folder, "clsCommDB.template.xml"))
        xml.SelectSingleNode("//Database").InnerText = Database
        For Each strSetting As String In If(strSettings, {})
            Dim strPair() As String = strSetting.Split("="c)
            xml.SelectSingleNode("//" & strPair(0)).InnerText = strPair(1)
        Next
        xml.Save(IO.Path.Combine(Folder, "INI", "clsCommDB.xml"))
        IO.File.Copy(IO.Path.Combine(Folder, "screen.template.xml"), IO.Path.Combine(Folder, "INI", "H0703MT_棚卸入力.xml"), True)
    End Sub

    Public Shared Function Scalar(ByVal strSql As String) As Object
        Using cnn As New NpgsqlConnection(ConnectionString)
            cnn.Open()
            Using cmd As New NpgsqlCommand(strSql, cnn)
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    Public Sub New()
        gobjCommDB = Nothing
        Form = New frmH0703MT()
        mTimer.Start()
        Form.Show()
        Pump(400)
    End Sub

    Public Sub Pump(Optional ByVal intMs As Integer = 100)
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop While sw.ElapsedMilliseconds < intMs
    End Sub

    ''' <summary>The next dialog is answered by this action.</summary>
    Public Sub Answer(ByVal act As Action(Of Form))
        mAnswers.Enqueue(act)
    End Sub

    Public Sub AnswerWith(ByVal result As DialogResult)
        Answer(Sub(f) f.DialogResult = result)
    End Sub

    Private Sub mTimer_Tick(sender As Object, e As EventArgs) Handles mTimer.Tick
        mAnswered.RemoveWhere(Function(f) Not f.Visible)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If f Is Form OrElse Not f.Visible OrElse Not f.Modal OrElse mAnswered.Contains(f) Then Continue For
            mAnswered.Add(f)
            Dim fld As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            Dialogs.Add(If(fld Is Nothing, f.Name, CStr(fld.GetValue(f))))
            mTimer.Stop()
            If mAnswers.Count > 0 Then
                mAnswers.Dequeue()(f)
            Else
                f.DialogResult = If(fld Is Nothing, DialogResult.Cancel, DialogResult.OK)
            End If
            mTimer.Start()
            Exit For
        Next
    End Sub

    Public Function Ctl(Of T As Control)(ByVal strName As String) As T
        Return DirectCast(Form.Controls.Find(strName, True)(0), T)
    End Function

    Public ReadOnly Property Keys As cntFkeyPanel.cntFkeyPanel
        Get
            Return Ctl(Of cntFkeyPanel.cntFkeyPanel)("CntFP")
        End Get
    End Property

    ''' <summary>A function key as the form's KeyDown hands it to the key panel (1 = F1 … 12 = F12).</summary>
    Public Sub FKey(ByVal intSlot As Integer)
        Keys.cntFkey_Down_Chk(intSlot)
        Pump()
    End Sub

    ''' <summary>Raises KeyDown on the control as a key press does.</summary>
    Public Sub Press(ByVal ctl As Control, ByVal key As System.Windows.Forms.Keys)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, {New KeyEventArgs(key)})
        Pump()
    End Sub

    ''' <summary>Focuses the field, types the text and presses Enter.</summary>
    Public Sub Enter(ByVal strName As String, ByVal strText As String)
        Dim txt As Control = Ctl(Of Control)(strName)
        txt.Focus()
        Pump(30)
        txt.Text = strText
        Press(txt, System.Windows.Forms.Keys.Return)
    End Sub

    Public ReadOnly Property Grid As GrapeCity.Win.MultiRow.GcMultiRow
        Get
            Return Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)("mrsMEISAI")
        End Get
    End Property

    ''' <summary>Types the text into the grid's current cell and presses Enter (the grid's MoveToNextCell).</summary>
    Public Sub GridEnter(ByVal strText As String)
        Grid.EditingControl.Text = strText
        GrapeCity.Win.MultiRow.SelectionActions.MoveToNextCell.Execute(Grid)
        Pump()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not Form.IsDisposed Then
            Form.Close()
            Form.Dispose()
        End If
        Pump(50)
        mTimer.Stop()
    End Sub
End Class
