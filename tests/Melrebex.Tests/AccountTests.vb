Public Class AccountTests

    Public Sub New()
        ' xUnit builds a new instance for each test, so Enter runs before every test.
        Enter()
    End Sub

    <Fact>
    Public Sub UpdatingServersKeepsAListedSelectionElseTakesTheFirst()
        FreshStart()
        Dim updater As New Utils()
        Dim completed As Integer = 0
        ' Counts the ServerUpdateCompleted events; the first two updates must raise one each, as
        ' checked after the second.
        AddHandler updater.ServerUpdateCompleted, Sub() completed += 1
        Configs.SetSelectedServer("DE-Frankfurt")
        ' A checksum the service never gives, so the assertion after the run shows that the update
        ' stored the service's own.
        Configs.SetServersCheckSum("an older list")
        Run(Sub() updater.UpdateServers())
        ' DE-Frankfurt is in the served list, so the update keeps the selection.
        Assert.Equal("DE-Frankfurt", Configs.GetSelectedServer())
        Assert.Equal(Utils.GetServersCheckSum(), Configs.GetServersCheckSum())

        Configs.SetSelectedServer("XX-Gone")
        Configs.SetServersCheckSum("an older list")
        Run(Sub() updater.UpdateServers())
        ' XX-Gone is not served, so the update falls back to the first served server, US-NewYork.
        Assert.Equal("US-NewYork", Configs.GetSelectedServer())
        Assert.Equal(2, completed)

        ' A list that the service fails to give leaves the old checksum, so it is asked for again.
        Dim data As String = Path.Combine(AccountService, "data.txt")
        Dim served As String = File.ReadAllText(data)
        File.AppendAllText(data, "server" & vbTab & "XX-Broken" & vbLf)
        Try
            Configs.SetServersCheckSum("an older list")
            Run(Sub() updater.UpdateServers())
            Assert.Equal("an older list", Configs.GetServersCheckSum())
        Finally
            ' Restored in Finally so that later tests see the full list even when the assertion
            ' fails.
            File.WriteAllText(data, served)
        End Try
    End Sub

    <Fact>
    Public Sub AnUnansweringSelectedAddressFallsBackToAStoredOne()
        FreshStart()
        Dim working As String = Configs.GetSelectedURL()
        ' The unanswering address comes first with Id 1, so the search must pass over it to reach
        ' the working one.
        Configs.SetServiceURLs(New List(Of ServiceURLInfo) From {New ServiceURLInfo With {.Id = 1, .ServiceUrl = Unanswering}, New ServiceURLInfo With {.Id = 2, .ServiceUrl = working}})
        Configs.SetSelectedURL(Unanswering)
        ' Reset so that a True afterwards can only come from this run.
        Main.FoundaUrl = False
        Run(Sub() Utils.FindaWorkingURL())
        Assert.True(Main.FoundaUrl)
        Assert.Equal(working, Configs.GetSelectedURL())
    End Sub

    <Fact>
    Public Sub ChoosingAServerOrATypeInTheListsIsSavedWithAMessage()
        FreshStart()
        Dim main As Main = ShowMain()
        ' Setting SelectedItem raises the list's change handler, whose message AnswerMessage reads
        ' and dismisses before the stored value is checked.
        Post(Sub() Find(Of ComboBox)(main, "cmbServers").SelectedItem = "GB-London")
        Assert.Equal("The new server has been set and ready to use.", AnswerMessage())
        Assert.Equal("GB-London", Configs.GetSelectedServer())
        Post(Sub() Find(Of ComboBox)(main, "cmbType").SelectedItem = "L2TP")
        Assert.Equal("The server type has been set.", AnswerMessage())
        Assert.Equal("L2TP", Configs.GetSelectedMode())
        Run(Sub() main.Close())
    End Sub

    <Fact>
    Public Sub LoginInformationRefusesABadAddressAndStoresAGoodOne()
        FreshStart()
        Dim account As AccountInfo = NewAccount(30)
        Dim main As Main = ShowMain()
        Assert.Equal("Please Sign up or Enter Your Account Information.", Text(main, "lblRemainingDays"))
        ' The private click handler is called by name to open the dialog as a click on the link
        ' would.
        Post(Sub() CallPrivate(main, "lbllnkAccount_Click", Nothing, EventArgs.Empty))
        Dim dialog As Form = OpenDialog("LoginInformation")
        ' Submit takes the button name, then pairs of text box name and value, and gives back the
        ' message that the click shows.
        Assert.Equal("The Email address is not Valid.", Submit(dialog, "btnSave", "txtEmail", "not an address", "txtPassword", "x"))
        Post(Sub()
                 Find(Of TextBox)(dialog, "txtEmail").Text = account.Username
                 Find(Of TextBox)(dialog, "txtPassword").Text = account.Password
                 Find(Of Button)(dialog, "btnSave").PerformClick()
             End Sub)
        ' The dialog hides only after a valid address has been saved.
        Assert.True(WaitFor(Function() Not dialog.Visible))
        Assert.Equal(account.Password, Configs.GetAccount().Password)
        Assert.Equal("Your Account Expires after 30 Days.", Text(main, "lblRemainingDays"))
        Run(Sub() main.Close())
    End Sub

    <Fact>
    Public Sub TheRemainingDaysLineFollowsTheAccount()
        FreshStart()
        Dim main As Main = ShowMain()
        Dim label As Label = Find(Of Label)(main, "lblRemainingDays")
        ' Stores the account, refreshes the label on the form's thread, then checks its text and
        ' colour.
        Dim shows = Sub(account As AccountInfo, text As String, colour As Color)
                        Configs.StoreAccount(account)
                        Run(Sub() main.SetRemainingDays())
                        Assert.Equal(text, Run(Function() label.Text))
                        Assert.Equal(colour, Run(Function() label.ForeColor))
                    End Sub
        shows(New AccountInfo With {.Username = "nobody@example.com", .Password = "x"}, "Please Sign up or Enter Your Account Information.", Color.Red)
        shows(NewAccount(), "Your account has already expired.", Color.Red)
        ' A 30-day account shows black, while the 7-day and 1-day ones below show red, and 1 takes
        ' the singular Day.
        shows(NewAccount(30), "Your Account Expires after 30 Days.", Color.Black)
        shows(NewAccount(7), "Your Account Expires after 7 Days.", Color.Red)
        shows(NewAccount(1), "Your Account Expires after 1 Day.", Color.Red)
        Run(Sub() main.Close())
    End Sub

    <Fact>
    Public Sub SignupGivesEachOutcomeItsMessageAndMailsAPasswordThatLogsIn()
        FreshStart()
        Dim existing As AccountInfo = NewAccount()
        ' A new address each run, since accounts.txt outlives the test and a repeated address
        ' would come back AlreadySignedUp.
        Dim email As String = "s" & Guid.NewGuid().ToString("N").Substring(0, 10) & "@example.com"
        Dim working As String = Configs.GetSelectedURL()
        Dim main As Main = ShowMain()
        Post(Sub() CallPrivate(main, "lbllnkSignup_Click", Nothing, EventArgs.Empty))
        Dim dialog As Form = OpenDialog("Signup")
        Dim signUp = Function(address As String, confirm As String, captcha As String) Submit(dialog, "btnSignup", "txtEmail", address, "txtConfirmEmail", confirm, "txtCaptcha", captcha)
        ' Signup goes to the selected address, which works while the default one is down.
        WithTheDefaultServiceDown(Sub()
                                      Assert.Equal("The Entered Captcha is not correct.", signUp(email, email, "WRONG"))
                                      Assert.Equal("The entered email addresses are not the same.", signUp(email, "x" & email, Nothing))
                                      Assert.Equal("The entered email address is not valid.", signUp("not an address", "not an address", Nothing))
                                      Assert.StartsWith("The email address is already signed up", signUp(existing.Username, existing.Username, Nothing))
                                      ' With the selected address not answering, the signup fails
                                      ' with the general error even though the address itself is
                                      ' valid.
                                      Configs.SetSelectedURL(Unanswering)
                                      Assert.Equal("There was an error creating your account please try again later.", signUp(email, email, Nothing))
                                      Configs.SetSelectedURL(working)
                                      Assert.StartsWith("Your account has been successfully created", signUp(email, email, Nothing))
                                  End Sub)
        Assert.True(WaitFor(Function() dialog.IsDisposed))
        ' A new account is paid until today, so the password read from the outbox logs in and
        ' gives 0 days.
        Assert.Equal(0, Utils.GetRemainingDays(email, MailedPassword(email)))
        Run(Sub() main.Close())
    End Sub

    <Fact>
    Public Sub TheCaptchaImageShowsItsTextOverTheNoise()
        Dim image As Bitmap = New CaptchaImage("AB12CD", 210, 55).Image
        Dim black As Integer = 0
        For x As Integer = 0 To image.Width - 1
            For y As Integer = 0 To image.Height - 1
                Dim pixel As Color = image.GetPixel(x, y)
                ' A pixel counts as black only when all three channels are below 40.
                If pixel.R < 40 AndAlso pixel.G < 40 AndAlso pixel.B < 40 Then black += 1
            Next
        Next
        ' The noise dots alone blacken about 250 pixels; the text about 2,000 more.
        Assert.True(black > 1000, black & " black pixels")
    End Sub

    <Fact>
    Public Sub ForgotPasswordGivesEachOutcomeItsMessageAndMailsThePasswordAgain()
        FreshStart()
        Dim account As AccountInfo = NewAccount()
        Dim main As Main = ShowMain()
        Post(Sub() CallPrivate(main, "lbllnkAccount_Click", Nothing, EventArgs.Empty))
        Dim login As Form = OpenDialog("LoginInformation")
        Post(Sub() CallPrivate(login, "lnkForgotPassword_LinkClicked", Nothing, Nothing))
        Dim dialog As Form = OpenDialog("ForgotPassword")
        Dim send = Function(address As String, captcha As String) Submit(dialog, "btnSendPassword", "txtEmail", address, "txtCaptcha", captcha)
        Assert.Equal("The captcha is not correct, please enter the correct captcha.", send(account.Username, "WRONG"))
        Assert.Equal("The Email Address is not in a correct format.", send("not an address", Nothing))
        ' A random address that is in no account makes the service answer false.
        Assert.Equal("There was an error or your email address is not correct.", send("nobody" & Guid.NewGuid().ToString("N") & "@example.com", Nothing))
        Assert.Equal("We have sent the password to your email.", send(account.Username, Nothing))
        ' Two outbox lines for the address: the password just sent and the one already there for
        ' the account.
        Assert.Equal(2, File.ReadAllLines(Path.Combine(AccountService, "outbox.txt")).Count(Function(l) l.StartsWith("To: " & account.Username & vbTab)))
        Assert.True(WaitFor(Function() dialog.IsDisposed AndAlso Not login.Visible))
        Run(Sub() main.Close())
    End Sub

    <Fact>
    Public Sub ChangePasswordChecksTheNewPasswordsAndTheCurrentOne()
        FreshStart()
        Dim account As AccountInfo = NewAccount()
        ' Stored so that the change dialog works on this account's current password.
        Configs.StoreAccount(account)
        Dim main As Main = ShowMain()
        Post(Sub() CallPrivate(main, "lbllnkPassword_Click", Nothing, EventArgs.Empty))
        Dim dialog As Form = OpenDialog("ChangePassword")
        Dim change = Function(current As String, newPassword As String, confirm As String) Submit(dialog, "btnSave", "txtCurrentPassword", current, "txtNewPassword", newPassword, "txtConfirmPassword", confirm)
        Dim working As String = Configs.GetSelectedURL()
        ' The change goes to the selected address, which works while the default one is down; with
        ' no service answering, the form stays usable.
        WithTheDefaultServiceDown(Sub()
                                      Assert.Equal("Your New Passwords Doesn't Match.", change(account.Password, "new-1", "new-2"))
                                      Assert.StartsWith("The provided information probably the", change("wrong", "new-1", "new-1"))
                                      Configs.SetSelectedURL(Unanswering)
                                      ' The right current password with no service answering gives
                                      ' the same message as a wrong one.
                                      Assert.StartsWith("The provided information probably the", change(account.Password, "new-1", "new-1"))
                                      ' After a failed call both buttons must be usable again.
                                      Assert.True(Run(Function() Find(Of Button)(dialog, "btnSave").Enabled AndAlso Find(Of Button)(dialog, "btnCancel").Enabled))
                                      Configs.SetSelectedURL(working)
                                      Assert.Equal("Password Successfully Changed.", change(account.Password, "new-1", "new-1"))
                                  End Sub)
        Assert.Equal("new-1", Configs.GetAccount().Password)
        ' The service now takes the new password; 0 days because a new account is paid until today
        ' only.
        Assert.Equal(0, Utils.GetRemainingDays(account.Username, "new-1"))
        Run(Sub() main.Close())
    End Sub

    <Fact>
    Public Sub TheBannerTimerRunsFromTheStartAndTheServiceGivesAPage()
        FreshStart()
        Dim main As Main = ShowMain()
        ' BrowserTimer is not public, so it is read through reflection.
        Assert.True(Run(Function() CType(main.GetType().GetProperty("BrowserTimer", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(main), Timer).Enabled))
        Assert.Contains("Banner", New Net.WebClient().DownloadString(Utils.GetBrowserUrl("", "")))
        Run(Sub() main.Close())
    End Sub

End Class
