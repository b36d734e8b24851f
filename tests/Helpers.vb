Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Answers the modal dialogs that the code under test opens, from a background thread, so that no
''' test waits for a person. A text step "input>Button" or "Button" waits for an open modal form
''' with that button, types the input into its focused text box, clicks the button and records the
''' form's label texts in Seen. An OnForm(Of T) reply runs its action on the top modal form once it is a T.
''' A modal form left open when no step is left, or that no step takes for 10 seconds, is closed
''' and recorded as unexpected.
''' </summary>
Public Class Answers
    Public ReadOnly Seen As New List(Of String)
    Private ReadOnly pending As New Queue(Of Object)
    Private idleSince As DateTime = DateTime.Now
    Private stopped As Boolean

    Public Class Reply
        Public Match As Func(Of Form, Boolean)
        Public Act As Action(Of Form)
    End Class

    Public Shared Function OnForm(Of T As Form)(act As Action(Of T), Optional title As String = Nothing) As Reply
        Return New Reply With {.Match = Function(f) TypeOf f Is T AndAlso (title Is Nothing OrElse f.Text = title), .Act = Sub(f) act(DirectCast(f, T))}
    End Function

    Sub New(ParamArray steps As Object())
        For Each s In steps : pending.Enqueue(s) : Next
        Dim poller As New Thread(AddressOf Poll) With {.IsBackground = True}
        poller.Start()
    End Sub

    Public ReadOnly Property Done As Boolean
        Get
            SyncLock pending
                Return pending.Count = 0
            End SyncLock
        End Get
    End Property

    ''' <summary>Pumps the test thread's messages until every step is taken.</summary>
    Public Sub Wait()
        Dim limit As DateTime = DateTime.Now.AddSeconds(30)
        Do Until Done OrElse DateTime.Now > limit
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Thread.Sleep(300)
        Application.DoEvents()
        stopped = True
        Assert.True(Done, "Steps left: " & pending.Count & ". Seen: " & String.Join(" / ", Seen))
    End Sub

    Private Sub Poll()
        Do Until stopped
            Thread.Sleep(150)
            Try
                Dim top As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not f.IsDisposed)
                If top Is Nothing Then idleSince = DateTime.Now : Continue Do
                SyncLock pending
                    If DateTime.Now - idleSince > TimeSpan.FromSeconds(If(pending.Count = 0, 3, 10)) Then
                        Seen.Add("unexpected: " & top.Invoke(Function() Texts(top)))
                        top.BeginInvoke(New Action(AddressOf top.Close))
                        idleSince = DateTime.Now
                        Continue Do
                    End If
                    If pending.Count = 0 Then Continue Do
                    Dim nextStep As Object = pending.Peek()
                    If TypeOf nextStep Is Reply Then
                        Dim s As Reply = nextStep
                        If Not s.Match(top) Then Continue Do
                        pending.Dequeue()
                        idleSince = DateTime.Now
                        top.BeginInvoke(New Action(Sub()
                                                       Try
                                                           s.Act(top)
                                                       Catch ex As Exception
                                                           Seen.Add("error: " & ex.Message)
                                                       End Try
                                                   End Sub))
                    Else
                        Dim parts As String() = CStr(nextStep).Split(">"c)
                        Dim button As Button = top.Invoke(Function() All(top).OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = parts.Last))
                        If button Is Nothing Then Continue Do
                        Seen.Add(top.Invoke(Function() Texts(top)))
                        pending.Dequeue()
                        idleSince = DateTime.Now
                        top.BeginInvoke(New Action(Sub()
                                                       If parts.Length > 1 Then All(top).OfType(Of TextBox).First(Function(t) t.Visible).Text = parts(0)
                                                       button.PerformClick()
                                                   End Sub))
                        ' The next step waits until this dialog is gone, so it can't take it too.
                        Dim limit As DateTime = DateTime.Now.AddSeconds(2)
                        Do While top.Visible AndAlso Not top.IsDisposed AndAlso DateTime.Now < limit
                            Thread.Sleep(50)
                        Loop
                    End If
                End SyncLock
                Thread.Sleep(300)
            Catch ex As Exception When TypeOf ex Is InvalidOperationException OrElse TypeOf ex Is ObjectDisposedException
                ' The open forms changed while they were read; look again.
            End Try
        Loop
    End Sub

    Public Shared Function All(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(All(c)))
    End Function

    Private Shared Function Texts(f As Form) As String
        Return String.Join(" | ", All(f).OfType(Of Label).Select(Function(l) l.Text).Where(Function(t) t <> ""))
    End Function
End Class

''' <summary>
''' Each test runs on a database of its own: the application data folder is a new temporary one.
''' </summary>
Public MustInherit Class WorkDayTest
    Protected ReadOnly AppData As String = Path.Combine(Path.GetTempPath(), "workday-test-" & Guid.NewGuid().ToString("N"))

    Sub New()
        Directory.CreateDirectory(AppData)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", AppData)
        ' No update service unless a test starts one: the check at start fails quietly.
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("127.0.0.1", 1)
    End Sub

    Protected Shared ReadOnly Property Main As WorkDay.frmMain
        Get
            Return WorkDay.My.MyProject.Forms.frmMain
        End Get
    End Property

    ''' <summary>Creates and upgrades the database as the first start does.</summary>
    Protected Function NewDatabase() As WorkDay.sqlHelper
        Dim answers As New Answers("OK", "OK")
        WorkDay.cmnFunc.generateDB()
        WorkDay.cmnFunc.updateDB()
        answers.Wait()
        Return New WorkDay.sqlHelper(WorkDay.cmnFunc.getDB())
    End Function

    Protected Shared Function AddEmployee(db As WorkDay.sqlHelper, name As String, Optional password As String = "") As Integer
        db.Insert("Employees", New Dictionary(Of String, String) From {{"fullname", name}, {"password", WorkDay.cmnFunc.GenerateHash(password)}, {"ssn", "123"}})
        Return CInt(db.ExecuteScalar("SELECT max(id) FROM Employees"))
    End Function

    ''' <summary>Opens an employee's time window, as Log in and Show timetable do.</summary>
    Protected Shared Function OpenTimeWindow(id As Integer) As WorkDay.frmTimestamp
        Dim frm As New WorkDay.frmTimestamp
        frm.initiateUser(id)
        frm.Show()
        Return frm
    End Function

    ''' <summary>The form in which WorkDay stores times.</summary>
    Protected Shared Function Stamp(time As DateTime) As String
        Return time.ToString("yyyy-MM-dd HH:mm:ss")
    End Function

    ''' <summary>Runs an event handler that a test can't raise, such as a double-click.</summary>
    Protected Shared Function CallPrivate(target As Object, name As String, ParamArray args As Object()) As Object
        Return target.GetType().GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, args)
    End Function

    ''' <summary>
    ''' Puts a program of the given name on PATH that writes the arguments it is started with to a
    ''' file, whose path is returned.
    ''' </summary>
    Protected Function FakeProgram(name As String) As String
        Dim folder As String = Path.Combine(AppData, "bin")
        Directory.CreateDirectory(folder)
        Dim record As String = Path.Combine(folder, name & ".txt")
        File.WriteAllText(Path.Combine(folder, name), "#!/bin/sh" & vbLf & "echo ""$*"" > '" & record & "'" & vbLf)
        Diagnostics.Process.Start("chmod", "+x """ & Path.Combine(folder, name) & """").WaitForExit()
        Environment.SetEnvironmentVariable("PATH", folder & ":" & Environment.GetEnvironmentVariable("PATH"))
        Return record
    End Function
End Class

''' <summary>
''' A one-request HTTP server on 127.0.0.1: it keeps the request line and body that it gets and
''' answers with the given status and body.
''' </summary>
Public Class OneRequestServer
    Public ReadOnly Port As Integer
    Public RequestLine As String = ""
    Public Body As String = ""
    Private ReadOnly listener As New TcpListener(IPAddress.Loopback, 0)

    Sub New(status As String, answer As String)
        ServicePointManager.Expect100Continue = False
        listener.Start()
        Port = CType(listener.LocalEndpoint, IPEndPoint).Port
        Dim t As New Thread(Sub() Serve(status, answer)) With {.IsBackground = True}
        t.Start()
    End Sub

    Private Sub Serve(status As String, answer As String)
        Using client = listener.AcceptTcpClient(), stream = client.GetStream()
            Dim head As New StringBuilder
            Do Until head.ToString().EndsWith(vbCrLf & vbCrLf)
                head.Append(ChrW(stream.ReadByte()))
            Loop
            Dim lines As String() = head.ToString().Split({vbCrLf}, StringSplitOptions.None)
            RequestLine = lines(0)
            Dim length As Integer = CInt(lines.First(Function(l) l.StartsWith("Content-Length:", StringComparison.OrdinalIgnoreCase)).Substring(15))
            Dim data(length - 1) As Byte
            Dim read As Integer = 0
            Do While read < length
                read += stream.Read(data, read, length - read)
            Loop
            Body = Encoding.UTF8.GetString(data)
            Dim reply As Byte() = Encoding.UTF8.GetBytes("HTTP/1.1 " & status & vbCrLf & "Content-Length: " &
                Encoding.UTF8.GetByteCount(answer) & vbCrLf & "Connection: close" & vbCrLf & vbCrLf & answer)
            stream.Write(reply, 0, reply.Length)
        End Using
        listener.Stop()
    End Sub
End Class

''' <summary>
''' Runs the tests' bodies one after another on one thread, as the program runs its forms on one UI
''' thread; default instances such as frmMain stay on that thread from test to test.
''' </summary>
Public Module UiThread
    Private ReadOnly bodies As New Concurrent.BlockingCollection(Of Action)
    Private worker As Thread

    Public Sub Run(body As Action)
        If worker Is Nothing Then
            worker = New Thread(Sub()
                                    For Each queued In bodies.GetConsumingEnumerable()
                                        queued()
                                    Next
                                End Sub) With {.IsBackground = True}
            worker.SetApartmentState(ApartmentState.STA)
            worker.Start()
        End If
        Dim failure As Exception = Nothing
        Dim finished As New ManualResetEvent(False)
        bodies.Add(Sub()
                       Try
                           Application.DoEvents()
                           body()
                       Catch ex As Exception
                           failure = ex
                       End Try
                       finished.Set()
                   End Sub)
        finished.WaitOne()
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub
End Module
