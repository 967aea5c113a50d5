Imports System.Reflection
Imports System.Threading

''' <summary>
''' Runs the signage server stand-in in this process on loopback and opens the program's main window
''' connected to it, as the connection timer's first tick does, without the licence-checked load.
''' Answers the dialogs that the program shows, as a user would.
''' </summary>
Public Module Harness
    Public ReadOnly Port As Integer = CInt(If(Environment.GetEnvironmentVariable("IPOINT_TEST_PORT"), "18765"))
    Private _started As Boolean

    Public Function Connected(Optional active As Boolean = True) As frmMain
        If Not _started Then ServerHost.Start(Port) : _started = True
        ServerHost.Reset()
        Dim f As New frmMain
        SetField(f, "_canconnect", False)
        f.Show()
        ' After Load, which reads the config file (under the test runner, argument 0 is no config).
        ServerComputerName = "localhost" : ServerPortNumber = Port
        ServerPublicMachineName = "localhost" : ServerActiveConnection = active
        Invoke(f, "ConnectServer")
        Return f
    End Function

    ''' <summary>Connected, then the loading steps that follow the licence check in GetServerData.</summary>
    Public Function Loaded(Optional active As Boolean = True) As frmMain
        Dim f As frmMain = Connected(active)
        Invoke(f, "PopulatePlayersThread") : Invoke(f, "PopulateGroupsThread")
        Invoke(f, "PopulatePlaylistsThread") : Invoke(f, "PopulateTickersThread")
        f.GetServerSettings()
        Pump()
        Return f
    End Function

    Public Function Invoke(target As Object, name As String, ParamArray args As Object()) As Object
        Dim m = target.GetType().GetMethods(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).
            First(Function(x) x.Name = name AndAlso x.GetParameters().Length = args.Length)
        Try
            Return m.Invoke(target, args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    Public Function GetField(target As Object, name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(target)
    End Function

    Public Sub SetField(target As Object, name As String, value As Object)
        target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).SetValue(target, value)
    End Sub

    ''' <summary>Lets queued BeginInvoke work and server callbacks run.</summary>
    Public Sub Pump(Optional milliseconds As Integer = 300)
        Dim until As Date = Now.AddMilliseconds(milliseconds)
        Do
            Application.DoEvents() : Thread.Sleep(10)
        Loop While Now < until
    End Sub

    Public Function WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 10) As Boolean
        Dim until As Date = Now.AddSeconds(seconds)
        Do
            Application.DoEvents()
            If condition() Then Return True
            Thread.Sleep(20)
        Loop While Now < until
        Return condition()
    End Function

    ''' <summary>The next dialog of type T that opens is handed to answer, which fills it and closes it.</summary>
    Public Sub Answer(Of T As Form)(answer As Action(Of T))
        Watch(Function(x) TypeOf x Is T, Sub(dlg) answer(DirectCast(dlg, T)))
    End Sub

    ''' <summary>The next message box is answered with result; its text goes to the returned list.</summary>
    Public Function AnswerMessage(result As DialogResult) As List(Of String)
        Dim texts As New List(Of String)
        Watch(Function(x) x.GetType().Name = "MessageBoxForm",
              Sub(dlg)
                  texts.Add(CStr(GetField(dlg, "msgbox_text")))
                  dlg.DialogResult = result
              End Sub)
        Return texts
    End Function

    Private Sub Watch(find As Func(Of Form, Boolean), act As Action(Of Form))
        Dim tmr As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler tmr.Tick, Sub()
                                 Dim dlg = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Visible AndAlso find(x))
                                 If dlg Is Nothing Then Return
                                 tmr.Stop()
                                 act(dlg)
                             End Sub
        tmr.Start()
    End Sub
End Module
