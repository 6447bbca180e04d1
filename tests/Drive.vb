''' <summary>Starts Form1 as the program does, with the site stand-in running and the engine stand-in in use, and
''' works its controls as the mouse would.</summary>
Module Drive
    Public ReadOnly Site As String = "http://127.0.0.1:" & (18000 + Process.GetCurrentProcess().Id Mod 1000)
    Private Serving As Threading.Thread

    Function Start() As Form1
        If Serving Is Nothing Then
            ' The site starts once per process on a background thread, so its accounts and
            ' recorded downloads are shared by every test in the process.
            Serving = New Threading.Thread(Sub() FileIceSite.Site.Main({New Uri(Site).Port.ToString(), "ann:pw1", "bob:pw2", "cy:pw3"})) With {.IsBackground = True}
            Serving.Start()
            Environment.SetEnvironmentVariable("MONO_BROWSER_ENGINE", "webkit")
            Environment.SetEnvironmentVariable("MONO_WEBKIT_MAP", "https://fileice.net=" & Site)
            ' Main starts the listener on the other thread, and this pause gives it time to start
            ' before the first page is fetched.
            Threading.Thread.Sleep(1000)
        End If
        Dim App As Object = Global.FileIce.My.MyProject.Application, Flags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance
        ' Each call has the application create a new Form1, which is then read back from the
        ' non-public MainForm property.
        App.GetType().GetMethod("OnCreateMainForm", Flags).Invoke(App, Nothing)
        Dim F As Form1 = App.GetType().GetProperty("MainForm", Flags).GetValue(App)
        F.Show()
        Application.DoEvents()
        Return F
    End Function

    Sub Mouse(C As Control, Name As String, X As Integer, Y As Integer)
        ' Name is a protected Control handler such as OnMouseDown, called with a left-button event
        ' at client point X, Y.
        GetType(Control).GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(C, {New MouseEventArgs(MouseButtons.Left, 1, X, Y, 0)})
    End Sub

    Sub Click(C As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(C, {EventArgs.Empty})
    End Sub

    Sub Login(F As Form1, User As String, Pass As String)
        F.TextBox1.Text = User
        F.TextBox2.Text = Pass
        Click(F.SytarixButton1)
    End Sub

    ''' <summary>Lets the form's timers run until Check holds or the time is up.</summary>
    Function Until(Check As Func(Of Boolean), Optional Seconds As Integer = 10) As Boolean
        Dim Ends As Date = Now.AddSeconds(Seconds)
        ' Messages are pumped every 20 ms so the form's WinForms timers can tick on this thread,
        ' and Check is tested once more at the end.
        Do Until Check() OrElse Now > Ends
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return Check()
    End Function
End Module
