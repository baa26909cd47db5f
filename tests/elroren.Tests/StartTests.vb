Imports Microsoft.Win32
Imports elroren

''' <summary>
''' Most tests start the program in this process and reach its forms directly. The rest launch it as
''' a separate process and click it through xdotool. All of them share one registry, so a test that
''' changes trial values puts them back before it ends.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartShowsTheMainWindowAndTheTemplateFormBehindTheTrial()
        ' Program.Start returns the main MDI window, so the test can reach that window's children
        ' and menu items.
        Dim main As frm_mdides = Program.Start()
        Assert.True(main.Visible)
        Assert.True(main.Enabled)
        Dim shown As frmOpenTemplate = Assert.IsType(Of frmOpenTemplate)(main.ActiveMdiChild)
        ' After Evaluate the template form takes clicks and typing.
        Assert.True(shown.lblOpentemplate.Enabled AndAlso shown.lblSelectData.Enabled AndAlso shown.txtAddtoFile.Enabled)
        Assert.Equal("This is day 1 of 30 days evaluation period", Program.TrialMessage)
        Assert.Equal(WARegistry.GetRegistrationKey("WA", "ELROREN"), Program.TrialKey)
        Assert.NotEqual("", Program.TrialKey)
    End Sub

    <Fact>
    Public Sub ASecondStartTheSameDayIsDayOneAgain()
        Program.Start()
        Dim reg As New RegForm()
        ' The trial began today, so the dialog reports day 1 rather than a later day.
        Assert.False(reg.registered())
        Assert.Equal("This is day 1 of 30 days evaluation period", reg.lblMessage.Text)
        Assert.True(reg.btnEvaluate.Enabled)
    End Sub

    <Fact>
    Public Sub AWrongUnlockCodeIsRefused()
        Program.Start()
        Dim reg As New RegForm()
        reg.registered()
        reg.Show()
        ' A short code and a ten-character code must both be refused. Messages is cleared after
        ' each round, so the wait in Drive and the call to Last only see the box raised by that
        ' round's click.
        For Each code As String In {"ABC", "ABCDEFGHIJ"}
            reg.txtUnlockCode.Text = code
            Ui.Drive(Sub() reg.btnOk.PerformClick(), Function() Ui.Messages.Count > 0)
            Assert.Equal("Invalid Unlock Code", Ui.Messages.Last())
            Ui.Messages.Clear()
        Next
        Assert.False(WARegistry.IsRegistered("ELROREN"))
        ' After a refused code, exitMe is still true.
        Assert.True(reg.exitMe)
        reg.Hide()
    End Sub

    <Fact>
    Public Sub ATrialStartedMoreThanThirtyDaysAgoHasExpired()
        Program.Start()
        ' The current start date and the G value are saved so that the Finally block can write
        ' them back.
        Dim today As String = WARegistry.getKeyValue("WA\ELROREN", "t1")
        Dim used As String = WARegistry.getKeyValue("WA\ELROREN", "G")
        ' Forty days back is more than the 30-day period, so registered() must report the trial as
        ' expired.
        Dim old As String = WARegistry.Encrypt(Date.Now.Date.AddDays(-40).ToString)
        Try
            ' Both stores say the trial began 40 days ago, as they would on that machine.
            For Each store As String In {"ELROREN", "WA\ELROREN"}
                WARegistry.setKeyValue(store, "t1", old)
            Next
            ' updateNode gets the same value here, and the Finally block calls it the same way
            ' when restoring.
            WARegistry.updateNode("t1", old)
            Dim reg As New RegForm()
            reg.registered()
            Assert.Equal(" Your 30 days evaluation period has expired.", reg.lblMessage.Text)
            Assert.False(reg.btnEvaluate.Enabled)
            Assert.True(reg.productExpired)
        Finally
            For Each store As String In {"ELROREN", "WA\ELROREN"}
                WARegistry.setKeyValue(store, "t1", today)
                WARegistry.setKeyValue(store, "P", WARegistry.Encrypt("30"))
                WARegistry.setKeyValue(store, "G", used)
            Next
            WARegistry.updateNode("t1", today)
            WARegistry.updateNode("P", WARegistry.Encrypt("30"))
            WARegistry.updateNode("G", used)
        End Try
    End Sub

    <Fact>
    Public Sub PurchaseHandsThePaymentAddressToTheOpenerAndTheDialogStillAnswers()
        Program.Start()
        ' The opener's log gains a line for each address it is given. Counting the lines first
        ' lets Drive wait for a new entry, not match an old one.
        Dim log As String = Environment.GetEnvironmentVariable("XDG_OPEN_LOG")
        Dim before As Integer = If(File.Exists(log), File.ReadAllLines(log).Length, 0)
        Dim reg As New RegForm()
        reg.registered()
        reg.Show()
        Ui.Drive(Sub() reg.btnPurchase.PerformClick(), Function() File.Exists(log) AndAlso File.ReadAllLines(log).Length > before)
        Assert.StartsWith("https://www.paypal.com/cgi-bin/webscr?cmd=_xclick&", File.ReadAllLines(log).Last())
        ' After the purchase click, Evaluate still hides the dialog and leaves the product
        ' unregistered.
        reg.btnEvaluate.PerformClick()
        Assert.False(reg.Visible)
        Assert.False(WARegistry.IsRegistered("ELROREN"))
    End Sub

    <Fact>
    Public Sub HelpAboutShowsTheAboutBox()
        Dim main As frm_mdides = Program.Start()
        main.AboutUsToolStripMenuItem.PerformClick()
        ' The about box is open without blocking, and it is closed here so it cannot interfere
        ' with later tests.
        Assert.True(elroren.My.MyProject.Forms.dlgAbout.Visible)
        elroren.My.MyProject.Forms.dlgAbout.Close()
    End Sub
    ''' <summary>Clicks a button of the trial dialog in another process, as a user would.</summary>
    Private Sub ClickTrialDialog(ByVal window As String, ByVal button As Button)
        ' With --shell, xdotool prints WINDOW, X, Y, WIDTH and HEIGHT lines, so items 3 and 4 hold
        ' the width and height.
        Dim geometry() As String = Program.Xdotool("getwindowgeometry --shell " & window).Split(ControlChars.Lf)
        Dim width As Integer = CInt(geometry(3).Split("="c)(1)), height As Integer = CInt(geometry(4).Split("="c)(1))
        Dim design As New RegForm()
        ' This scales the button's centre from the design client size to the real window size. For
        ' example, a button with Left 100 and Width 80 has its centre at 140. With a design width
        ' of 400 and a real width of 500, the click lands at x 175.
        Dim x As Integer = (button.Left + button.Width \ 2) * width \ design.ClientSize.Width
        Dim y As Integer = (button.Top + button.Height \ 2) * height \ design.ClientSize.Height
        Program.Xdotool("mousemove --window " & window & " " & x & " " & y & " click 1")
    End Sub

    <Fact>
    Public Sub CancelOnTheTrialDialogEndsTheProgram()
        Dim window As String = Nothing
        Dim p As Process = Program.StartProcess(window)
        ClickTrialDialog(window, New RegForm().btnCancel)
        ' The program must exit within 20 seconds of the Cancel click.
        Assert.True(p.WaitForExit(20000))
    End Sub

    <Fact>
    Public Sub ExitEndsTheProgramAndDeletesItsTempFiles()
        ' The file is put in the program's Temp folder so the test can check that Exit deletes it.
        Dim temp As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Temp", "exit-test.xml")
        File.WriteAllText(temp, "<x />")
        Dim window As String = Nothing
        Dim p As Process = Program.StartProcess(window)
        ClickTrialDialog(window, New RegForm().btnEvaluate)
        ' The menu bar of that process: X gives each client's windows the same id base.
        Dim menu As String = Program.Xdotool("search --sync --onlyvisible --name ""^MenuStrip$""").Split(ControlChars.Lf).First(Function(w) CLng(w) >> 21 = CLng(window) >> 21)
        Threading.Thread.Sleep(2000)
        ' A main window built in this process has the same layout as the one in the other process.
        ' Its Exit item bounds give the click position inside that process's menu bar window.
        Dim item As Drawing.Rectangle = Program.Start().ExitToolStripMenuItem1.Bounds
        Program.Xdotool("mousemove --window " & menu & " " & (item.X + item.Width \ 2) & " " & (item.Y + item.Height \ 2) & " click 1")
        Assert.True(p.WaitForExit(20000))
        Assert.False(File.Exists(temp))
    End Sub

    <Fact>
    Public Sub AnUninstallArgumentHandsThePackageToTheInstallerAndRemovesTheKey()
        ' Each run uses a new random folder, passed to both launches. Under it, the program's key
        ' shows up as the directory LocalMachine/software/elroren.
        Dim registry As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Dim key As String = Path.Combine(registry, "LocalMachine", "software", "elroren")
        ' A first start makes the program's key, as on the machine it was installed on.
        Dim window As String = Nothing
        Dim p As Process = Program.StartProcess(window, registry)
        ClickTrialDialog(window, New RegForm().btnCancel)
        Assert.True(p.WaitForExit(20000))
        Assert.True(Directory.Exists(key))
        ' The /u argument with a package name must reach the installer as "/x elroren.msi", which
        ' MSIEXEC_LOG records. The program's key must also be removed.
        p = Program.Launch(registry, "/u=elroren.msi")
        Assert.True(p.WaitForExit(20000))
        Assert.Equal("/x elroren.msi", File.ReadAllLines(Environment.GetEnvironmentVariable("MSIEXEC_LOG")).Last())
        Assert.False(Directory.Exists(key))
    End Sub
End Class
