Imports System.Reflection
Imports System.Threading
Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Runs the program's forms for the tests: on an STA thread, over a fresh database made from the
' shipped script, with the modal boxes that the code opens answered.
Friend Module FormHarness

    Private ReadOnly work As New System.Collections.Concurrent.BlockingCollection(Of Action)
    Private ReadOnly formThread As Thread = StartFormThread()

    ' Every test's forms run on this one STA thread: Mono's WinForms posts the completion of an
    ' asynchronous download to the thread that first used its synchronization context.
    Private Function StartFormThread() As Thread
        Dim worker As New Thread(Sub()
                                     For Each item As Action In work.GetConsumingEnumerable()
                                         item()
                                     Next
                                 End Sub)
        worker.IsBackground = True
        worker.SetApartmentState(ApartmentState.STA)
        worker.Start()
        Return worker
    End Function

    Sub RunSta(ByVal body As Action)
        Dim failure As Exception = Nothing
        Dim finished As New ManualResetEventSlim
        work.Add(Sub()
                     Try
                         body()
                     Catch ex As Exception
                         failure = ex
                     End Try
                     finished.Set()
                 End Sub)
        If Not finished.Wait(TimeSpan.FromSeconds(90)) Then Throw New TimeoutException("the form's thread did not end")
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ' |DataDirectory| of the connection string points at a new folder holding MasterProDB.sql's database.
    Sub FreshDatabase()
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        AppDomain.CurrentDomain.SetData("DataDirectory", folder)
        Execute(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "MasterProDB.sql")))
    End Sub

    Function Execute(ByVal sql As String) As Object
        Dim file As String = Path.Combine(AppDomain.CurrentDomain.GetData("DataDirectory"), "MasterProDB.db")
        Using con As New SqliteConnection("Data Source=" & file)
            con.Open()
            Using cmd As New SqliteCommand(sql, con)
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ' Opens the main form as Module1.Main creates it; its Load shows the About box, which is answered.
    Function OpenMainForm() As SyneTix.formview
        Dim view As New SyneTix.formview
        view.Show()
        Return view
    End Function

    Function PumpUntil(ByVal done As Func(Of Boolean), Optional ByVal seconds As Integer = 20) As Boolean
        Dim deadline As DateTime = DateTime.Now.AddSeconds(seconds)
        Do
            Application.DoEvents()
            If done() Then Return True
            Thread.Sleep(10)
        Loop While DateTime.Now < deadline
        Return False
    End Function

    Function GetField(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target)
    End Function

    Sub SetField(ByVal target As Object, ByVal name As String, ByVal value As Object)
        target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(target, value)
    End Sub

    Function CallPrivate(ByVal target As Object, ByVal name As String, ParamArray args As Object()) As Object
        Return target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
    End Function

    ' The state btnSearch_Click leaves the form in once the trial check has passed: then it downloads
    ' the first results page, and Timer1 carries the search on.
    Sub StartSearch(ByVal view As SyneTix.formview, ByVal lastName As String, Optional ByVal firstName As String = "",
                    Optional ByVal perI As Integer = 0)
        view.txtFname.Text = firstName
        view.txtLname.Text = lastName
        SetField(view, "enableSearch", True)
        SetField(view, "perI", perI)
        Grid(view)
        SetField(view, "checkNumeric", view.cbPhoneNumeric.Checked)
        SetField(view, "stateCode", If(view.cbState.SelectedValue = "O", "", view.cbState.SelectedValue.ToString()))
        view.GroupBox1.Enabled = False
        view.Panel1.Enabled = False
        SetField(view, "contSearch", True)
        SetField(view, "initialRecord", 0)
        SyneTix.formview.pagesource = ""
        view.getHtml1("http://whitepages.anywho.com/results.php?ReportType=34&qf=" & firstName & "&qi=0&qk=10&qn=" &
                      lastName & "&qs=" & GetField(view, "stateCode"))
    End Sub

    ' The grid's table, with the columns btnSearch_Click gives it when it has none.
    Function Grid(ByVal view As SyneTix.formview) As DataTable
        Dim dt As DataTable = GetField(view, "dt")
        If dt.Columns.Count = 0 Then
            dt.Columns.Add("NAME", GetType(String))
            dt.Columns.Add("ADDRESS", GetType(String))
            dt.Columns.Add("PHONE", GetType(String))
        End If
        Return dt
    End Function

    Function Rows(ByVal view As SyneTix.formview) As List(Of String())
        Dim dt As DataTable = GetField(view, "dt")
        Return dt.Rows.Cast(Of DataRow).Select(Function(r) r.ItemArray.Select(Function(v) v.ToString()).ToArray()).ToList()
    End Function

End Module

' Answers each modal box that opens, on whatever thread, and keeps its text.
Friend Class Answerer
    Implements IDisposable

    Public ReadOnly Seen As New List(Of String)
    Public Answer As DialogResult = DialogResult.Yes
    Private ReadOnly answered As New HashSet(Of Form)
    Private ReadOnly poll As System.Threading.Timer

    Sub New()
        poll = New System.Threading.Timer(AddressOf Tick, Nothing, 200, 100)
    End Sub

    Private Sub Tick(ByVal state As Object)
        Try
            For Each box As Form In Application.OpenForms.Cast(Of Form).ToArray()
                If Not box.Modal OrElse Not box.IsHandleCreated OrElse answered.Contains(box) Then Continue For
                Dim text As FieldInfo = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                SyncLock Seen
                    Seen.Add(If(text Is Nothing, box.GetType().Name, text.GetValue(box)))
                End SyncLock
                answered.Add(box)
                Dim result As DialogResult = Answer
                box.BeginInvoke(New MethodInvoker(Sub() box.DialogResult = result))
            Next
        Catch ex As InvalidOperationException
        End Try
    End Sub

    Function Saw(ByVal text As String) As Boolean
        Return Count(Function(s) s.Contains(text)) > 0
    End Function

    Function Count(ByVal match As Func(Of String, Boolean)) As Integer
        SyncLock Seen
            Return Enumerable.Count(Seen, match)
        End SyncLock
    End Function

    Sub Dispose() Implements IDisposable.Dispose
        poll.Dispose()
    End Sub

End Class
