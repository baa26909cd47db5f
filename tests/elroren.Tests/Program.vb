''' <summary>
''' Starts the program as its start command does: the main window loads, and the trial dialog
''' that it shows is answered with Evaluate inside the trial.
''' </summary>
Public Module Program
    ''' <summary>What the trial dialog said at the last start: its message and registration key.</summary>
    Public TrialMessage, TrialKey As String

    ''' <summary>The main window, shown behind the trial check.</summary>
    Public Function Start() As elroren.frm_mdides
        ' Under the test host the app folder (BaseDirectory) lacks the closing "/" that the
        ' program's paths (BaseDirectory & "Temp\") expect; set before the program reads it.
        Dim setup As Object = GetType(AppDomain).GetProperty("SetupInformationNoCopy", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(AppDomain.CurrentDomain)
        If Not setup.ApplicationBase.EndsWith("/") Then setup.ApplicationBase &= "/"
        Dim main As elroren.frm_mdides = elroren.My.MyProject.Forms.frm_mdides
        If Not main.Visible Then
            ' Application.StartupPath (where the program keeps Logs\ and the mail report's
            ' Mail\Report\Temp.txt) is the test host's folder: there they name the app folder's.
            For Each dir As String In {"Logs", "Mail"}
                Process.Start("ln", "-sfn " & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, dir) & " " & Path.Combine(Application.StartupPath, dir)).WaitForExit()
            Next
            Ui.OnForm = Sub(f)
                            Dim reg As elroren.RegForm = TryCast(f, elroren.RegForm)
                            If reg Is Nothing Then Return
                            TrialMessage = reg.lblMessage.Text
                            TrialKey = reg.txtKey.Text
                            reg.btnEvaluate.PerformClick()
                        End Sub
            Ui.Drive(Sub() main.Show())
        End If
        Return main
    End Function

    ''' <summary>Runs the program's own start command in another process, on the given registry folder.</summary>
    Public Function Launch(ByVal registry As String, ByVal ParamArray args() As String) As Process
        Dim info As New ProcessStartInfo("mono", "elroren.exe " & String.Join(" ", args)) With {.UseShellExecute = False, .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory}
        info.EnvironmentVariables("MONO_REGISTRY_PATH") = registry
        info.EnvironmentVariables("WINDIR") = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Return Process.Start(info)
    End Function

    ''' <summary>
    ''' Starts the program in another process (for what ends the process), on a clean registry of
    ''' its own unless one is given, and gives the X window id of its trial dialog.
    ''' </summary>
    Public Function StartProcess(ByRef window As String, Optional ByVal registry As String = Nothing) As Process
        Dim p As Process = Launch(If(registry, Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())))
        window = Xdotool("search --sync --onlyvisible --name ""ELROREN Registration Form""").Split(ControlChars.Lf)(0)
        Threading.Thread.Sleep(3000)
        Return p
    End Function

    Public Function Xdotool(ByVal args As String) As String
        Return Output("timeout", "30 xdotool " & args).Trim()
    End Function

    ''' <summary>Runs a command of this machine and gives what it printed.</summary>
    Public Function Output(ByVal command As String, ByVal args As String) As String
        Dim p As Process = Process.Start(New ProcessStartInfo(command, args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim out As String = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return out
    End Function
End Module
