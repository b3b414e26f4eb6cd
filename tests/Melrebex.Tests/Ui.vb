Imports System.Reflection
Imports System.Threading

' Every test shares the program's global state (working folder, settings.inf, default forms).
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's forms on one Windows Forms thread, as the program's own UI thread does, in the
''' folder tests/work, with the account service stand-in running (test.sh starts it).
''' </summary>
Friend Module Ui

    Friend ReadOnly Repo As String = FindRepo()
    Friend ReadOnly Work As String = Path.Combine(Repo, "tests", "work")
    Friend ReadOnly AccountService As String = Path.Combine(Repo, "stubs", "ElriNor")
    Private ReadOnly Marshal As Control = StartUiThread()

    Private Function FindRepo() As String
        Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until Directory.Exists(Path.Combine(folder, "stubs"))
            folder = Path.GetDirectoryName(folder.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        Directory.CreateDirectory(Path.Combine(folder, "tests", "work"))
        Environment.CurrentDirectory = Path.Combine(folder, "tests", "work")
        ' Mono's settings provider does not read a test assembly's config (the test host has no entry
        ' assembly), so the service address that the program's App.config gives is set here.
        ProgramSettings()("MelreBex_ElriNor_ElriNor") = XDocument.Load(GetType(Main).Assembly.Location & ".config").Descendants("value").First().Value
        Return folder
    End Function

    ''' <summary>The program's My.Settings; MelreBex_ElriNor_ElriNor is the default service address.</summary>
    Private Function ProgramSettings() As Configuration.ApplicationSettingsBase
        Return CType(GetType(Main).Assembly.GetType("Melrebex.My.MySettings").GetProperty("Default").GetValue(Nothing), Configuration.ApplicationSettingsBase)
    End Function

    ''' <summary>A service address where nothing answers.</summary>
    Friend Const Unanswering As String = "http://localhost:1/Services/ElriNor.asmx"

    ''' <summary>Does the work with the default service address down, as when that server is.</summary>
    Friend Sub WithTheDefaultServiceDown(ByVal work As Action)
        Dim working As Object = ProgramSettings()("MelreBex_ElriNor_ElriNor")
        ProgramSettings()("MelreBex_ElriNor_ElriNor") = Unanswering
        Try
            work()
        Finally
            ProgramSettings()("MelreBex_ElriNor_ElriNor") = working
        End Try
    End Sub

    ''' <summary>Called by each test class first: makes tests/work the working folder.</summary>
    Friend Sub Enter()
        Assert.Equal(Work, Environment.CurrentDirectory)
    End Sub

    Private Function StartUiThread() As Control
        Dim ready As New ManualResetEventSlim()
        Dim created As Control = Nothing
        Dim thread As New Thread(Sub()
                                     created = New Control()
                                     created.CreateControl()
                                     ready.Set()
                                     Application.Run()
                                 End Sub) With {.IsBackground = True}
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()
        ready.Wait()
        Return created
    End Function

    Friend Function Run(Of T)(ByVal work As Func(Of T)) As T
        Return CType(Marshal.Invoke(work), T)
    End Function

    Friend Sub Run(ByVal work As Action)
        Marshal.Invoke(work)
    End Sub

    ''' <summary>For what opens a modal dialog: returns at once.</summary>
    Friend Sub Post(ByVal work As Action)
        Marshal.BeginInvoke(work)
    End Sub

    Friend Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 20) As Boolean
        Dim deadline As Date = Date.Now.AddSeconds(seconds)
        Do
            If Run(condition) Then Return True
            Thread.Sleep(100)
        Loop While Date.Now < deadline
        Return False
    End Function

    ''' <summary>The form's default instance on the UI thread, as My.Forms gives it to the program.</summary>
    Friend Function MyForm(ByVal name As String) As Form
        Return Run(Function()
                       Dim project As Type = GetType(Main).Assembly.GetType("Melrebex.My.MyProject")
                       Dim forms As Object = project.GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
                       Return CType(forms.GetType().GetProperty(name).GetValue(forms), Form)
                   End Function)
    End Function

    Friend Function Find(Of T As Control)(ByVal form As Form, ByVal name As String) As T
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Calls a form's private handler or method by name, on the UI thread.</summary>
    Friend Sub CallPrivate(ByVal target As Object, ByVal name As String, ParamArray args As Object())
        Run(Sub() target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(target, args))
    End Sub

    ''' <summary>
    ''' Waits for the dialog of that name to be shown and gives it. It looks from this thread: under
    ''' Mono, a message that the UI thread handles while a dialog is opening can end that dialog.
    ''' </summary>
    Friend Function OpenDialog(ByVal name As String) As Form
        Dim deadline As Date = Date.Now.AddSeconds(20)
        Do
            Dim found As Form = Application.OpenForms.Cast(Of Form).ToArray().FirstOrDefault(Function(f) f.Name = name AndAlso f.Visible)
            If found IsNot Nothing Then
                Thread.Sleep(300)
                Return found
            End If
            Thread.Sleep(100)
        Loop While Date.Now < deadline
        Throw New Xunit.Sdk.XunitException(name & " was not shown")
    End Function

    ''' <summary>
    ''' Waits for the message dialog (MSG), presses OK and gives its text. Mono needs a moment after a
    ''' dialog closes before the next one opens, or the next one can close at once.
    ''' </summary>
    Friend Function AnswerMessage() As String
        Dim dialog As Form = OpenDialog("MSG")
        Dim text As String = Run(Function() Find(Of Label)(dialog, "lblMessage").Text)
        Dismiss(dialog, "btnOK")
        Return text
    End Function

    ''' <summary>Starts afresh: no settings.inf and no phonebook, as on a first start.</summary>
    Friend Sub FreshStart()
        ' What an earlier test left open is closed first, the dialogs before Main.
        Run(Sub()
                For Each form As Form In Application.OpenForms.Cast(Of Form).Reverse().ToArray()
                    form.Close()
                Next
            End Sub)
        Thread.Sleep(700)
        File.Delete("settings.inf")
        File.Delete("melrebex.dat")
        Run(Sub() Configs.CheckConfigFile())
    End Sub

    ''' <summary>
    ''' Signs a new address up at the account service as the program does, reads the password that it
    ''' "mailed" from the outbox and, for days above 0, writes a paid-until date as billing would.
    ''' </summary>
    Friend Function NewAccount(Optional ByVal days As Integer = 0) As AccountInfo
        Dim email As String = "t" & Guid.NewGuid().ToString("N").Substring(0, 10) & "@example.com"
        Assert.Equal(Melrebex.ElriNor.SignupMessages.Successful, New Melrebex.ElriNor.ElriNor().Signup(Utils.Encrypt(email)))
        If days > 0 Then
            Dim accounts As String = Path.Combine(AccountService, "accounts.txt")
            File.WriteAllLines(accounts, File.ReadAllLines(accounts).Select(Function(line) If(line.StartsWith(email & vbTab), line.Substring(0, line.LastIndexOf(vbTab)) & vbTab & Date.Today.AddDays(days).ToString("yyyy-MM-dd"), line)))
        End If
        Return New AccountInfo With {.Username = email, .Password = MailedPassword(email)}
    End Function

    ''' <summary>The last password that the account service mailed to the address.</summary>
    Friend Function MailedPassword(ByVal email As String) As String
        Dim line As String = File.ReadAllLines(Path.Combine(AccountService, "outbox.txt")).Last(Function(l) l.StartsWith("To: " & email & vbTab))
        Return line.Substring(line.IndexOf("Password: ") + "Password: ".Length)
    End Function

    ''' <summary>Shows Main as the program does; its Shown event runs Startup.</summary>
    Friend Function ShowMain() As Main
        Dim main As Main = CType(MyForm("Main"), Main)
        Run(Sub() main.Show())
        Return main
    End Function

    Friend Function Text(ByVal form As Form, ByVal name As String) As String
        Return Run(Function() form.Controls.Find(name, True)(0).Text)
    End Function

    Friend Sub Click(ByVal form As Form, ByVal name As String)
        Run(Sub() Find(Of Button)(form, name).PerformClick())
    End Sub

    ''' <summary>Presses a button that closes its dialog, then lets Mono settle (see AnswerMessage).</summary>
    Friend Sub Dismiss(ByVal dialog As Form, ByVal button As String)
        Click(dialog, button)
        Thread.Sleep(700)
    End Sub

    ''' <summary>
    ''' Fills the named boxes (Nothing: with the form's captcha text), then presses the button; for
    ''' what answers with a message.
    ''' </summary>
    Friend Function Submit(ByVal form As Form, ByVal button As String, ParamArray boxesAndTexts As String()) As String
        Post(Sub()
                 For i As Integer = 0 To boxesAndTexts.Length - 1 Step 2
                     form.Controls.Find(boxesAndTexts(i), True)(0).Text = If(boxesAndTexts(i + 1), CStr(PrivateField(form, "CaptchaStr")).ToLower())
                 Next
                 Find(Of Button)(form, button).PerformClick()
             End Sub)
        Return AnswerMessage()
    End Function

    Friend Function PrivateField(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target)
    End Function

End Module
