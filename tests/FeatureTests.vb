<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One test for each feature of the program, started and used as its users do.
''' </summary>
Public Class FeatureTests
    ''' <summary>
    ''' xUnit builds a new instance for every test, so Reset runs before each one: it deletes the
    ''' settings file and the marker and points the default web proxy at a loopback port where
    ''' nothing listens. The assembly attribute above runs the tests one at a time, because they all
    ''' share these files, that proxy setting and the registry.
    ''' </summary>
    Sub New()
        Reset()
    End Sub

    <Fact>
    Sub StartOpensTheTabsNotRunningAndALogWithItsHeader()
        ' With no settings file, the program starts with its three tabs and is not running, and
        ' its newest log begins with the date-format header.
        Run(Sub(f)
                Assert.Equal({"Status", "Enter Details", "About"}, f.TabControl1.TabPages.Cast(Of TabPage)().Select(Function(p) p.Text))
                Assert.Equal("Status: Not Running.", f.lblStatus.Text)
                Assert.StartsWith("Date format is MM-DD-YYYY", NewestLog())
            End Sub)
    End Sub

    <Fact>
    Sub SavePicksTheFilesWritesTheSettingsAndTheNextStartReadsThemBack()
        Dim script As String = MarkerScript()
        Dim wav As String = SilentWav()
        ' Each Answer is queued before its click, because PerformClick on these buttons blocks in
        ' a modal dialog, and Answer's timer keeps ticking inside that dialog's message loop.
        Run(Sub(f)
                f.TabControl1.SelectedIndex = 1
                Answer(script)
                f.btnFILE.PerformClick()
                Answer(wav)
                f.btnWAV.PerformClick()
                ' Cancelling the second file dialog must leave txtFile holding the script chosen
                ' first, as the next assertion checks.
                Answer("Cancel")
                f.btnFILE.PerformClick()
                Assert.Equal(script, f.txtFile.Text)
                f.txtINTER.Text = "5"
                Answer("OK")
                f.btnSave.PerformClick()
                ' Five minutes are saved as 5 × 60000 = 300000 ms, and the last field is n because
                ' the checks were never started.
                Assert.Equal(script & ">" & wav & ">300000>n", SavedSettings())
            End Sub)
        ' A second Run starts the program again, so these values can only come from reading back
        ' the settings file just written.
        Run(Sub(f)
                Assert.Equal({script, wav, "5"}, {f.txtFile.Text, f.txtWAV.Text, f.txtINTER.Text})
                Assert.Equal("Status: Not Running.", f.lblStatus.Text)
            End Sub)
    End Sub

    <Fact>
    Sub StartAndStopRunTheTimedChecksAndSaveTheFlag()
        ' Reset leaves no settings, so the interval is the default of ten minutes, saved as
        ' 600000. "No" declines the prompt and nothing starts, while "Yes", "Yes" answers the two
        ' dialogs that starting raises.
        Run(Sub(f)
                Answer("No")
                f.Button1.PerformClick()
                Assert.Equal("Status: Not Running.", f.lblStatus.Text)
                Assert.False(f.tmr.Enabled)
                Answer("Yes", "Yes")
                f.Button1.PerformClick()
                Assert.Equal({"Status: Running.", "Stop"}, {f.lblStatus.Text, f.Button1.Text})
                Assert.Equal(Color.LimeGreen, f.lblStatus.BackColor)
                Assert.True(f.tmr.Enabled)
                Assert.EndsWith(">600000>y", SavedSettings())
                ' WaitFor pumps the message loop, which lets the program's timer update lblTime
                ' while this thread waits.
                Assert.True(WaitFor(Function() f.lblTime.Text.StartsWith("Time remaining: 59")))
                f.Button1.PerformClick()
                Assert.Equal({"Status: Not Running.", "Start"}, {f.lblStatus.Text, f.Button1.Text})
                Assert.Equal(Color.Red, f.lblStatus.BackColor)
                Assert.False(f.tmr.Enabled)
                Assert.EndsWith(">600000>n", SavedSettings())
            End Sub)
    End Sub

    ''' <summary>
    ''' The online branch must do nothing, and the offline branch must run the file and play the
    ''' WAV. Both checks run in one program run, so both outcomes land in the same newest log.
    ''' </summary>
    <Fact>
    Sub CheckNowDoesNothingOnlineAndRunsTheFileAndTheWavOffline()
        Dim script As String = MarkerScript()
        Dim wav As String = SilentWav()
        SaveSettings(script & ">" & wav & ">600000>n")
        Run(Sub(f)
                ' The stub answers every GET with 200, so this check finds a connection.
                ProxyAt(StubPort())
                Click(f.lblStatus)
                Assert.True(WaitFor(Function() f.pgrwork.Value = 100))
                Assert.StartsWith("Internet connection found!!", f.lblcomm.Text)
                Assert.EndsWith("No action taken.", f.lblcomm.Text)
                Assert.False(File.Exists(Marker))
                ProxyAt(DeadPort())
                Click(f.lblStatus)
                Assert.True(WaitFor(Function() f.lblcomm.Text.StartsWith("Internet Connection not detected!!")))
                Assert.EndsWith("File executed. --- " & script & vbNewLine & "WAV played. --- " & wav, f.lblcomm.Text)
                ' The label can report the file as executed before the script has made the marker,
                ' so the test waits for it.
                Assert.True(WaitFor(Function() File.Exists(Marker)))
                Assert.Contains("No action taken.", NewestLog())
                Assert.Contains("WAV played. --- " & wav, NewestLog())
            End Sub)
    End Sub

    ''' <summary>
    ''' Starts the program's own executable with -auto, as the AutoStart entry does, and waits for
    ''' its first timed check, a minute later.
    ''' </summary>
    <Fact>
    Sub AutoOnTheCommandLineRunsTheTimedCheckEveryInterval()
        ' The settings hold a one-minute interval (60000 ms), no WAV and the flag n. The program
        ' runs as a separate process, so ProxyAt cannot reach it and the dead port goes in through
        ' http_proxy instead. The 90-second wait covers start-up plus that minute, and Kill ends
        ' the process, which keeps running after its check.
        SaveSettings(MarkerScript() & ">>60000>n")
        Dim program As New ProcessStartInfo("mono", "NetCheck.exe -auto")
        program.WorkingDirectory = Folder
        program.UseShellExecute = False
        program.EnvironmentVariables("http_proxy") = "http://127.0.0.1:" & DeadPort()
        Using p As Process = Process.Start(program)
            Dim ran As Boolean = WaitFor(Function() File.Exists(Marker), 90)
            p.Kill()
            Assert.True(ran)
        End Using
    End Sub

    <Fact>
    Sub ASavedYStartsScanningAtLoad()
        ' A saved flag of y starts the timer during load, and 120000 ms is shown as 120000 / 60000
        ' = 2 minutes.
        SaveSettings(">>120000>y")
        Run(Sub(f)
                Assert.Equal({"Status: Running.", "Stop", "2"}, {f.lblStatus.Text, f.Button1.Text, f.txtINTER.Text})
                Assert.True(f.tmr.Enabled)
                Assert.Equal(120000, f.tmr.Interval)
            End Sub)
    End Sub

    <Fact>
    Sub BackgroundModeHidesToTheTrayAndATrayClickBringsItBack()
        Run(Sub(f)
                ' Mono runs fmain_Load again each time it recreates the window, and a second log
                ' named to the same second would not open.
                Threading.Thread.Sleep(1000)
                f.btnBack.PerformClick()
                Assert.True(WaitFor(Function() Not f.Visible))
                ' The window must stay unmapped for the whole second, because Mono can map a form
                ' whose Visible is False.
                Assert.False(WaitFor(Function() OnScreen(f), 1))
                ' NotifyIcon has no public way to click it, so its protected OnMouseClick is
                ' invoked with a left click.
                GetType(NotifyIcon).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.notify, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
                Assert.True(WaitFor(Function() OnScreen(f) AndAlso f.Visible AndAlso f.Opacity = 1))
            End Sub)
    End Sub

    <Fact>
    Sub AutoStartWritesTheRunKeyWithOrWithoutAuto()
        Dim program As String = """" & Application.ExecutablePath & """"
        Run(Sub(f)
                f.TabControl1.SelectedIndex = 1
                ' The second answer chooses whether the Run entry gets -auto. The value is the
                ' quoted executable path, and it is deleted at the end so that no entry is left
                ' behind.
                Answer("Yes", "Yes", "OK")
                f.Button2.PerformClick()
                Assert.Equal(program & " -auto", RunKey.GetValue(Application.ProductName))
                Answer("Yes", "No", "OK")
                f.Button2.PerformClick()
                Assert.Equal(program, RunKey.GetValue(Application.ProductName))
                RunKey.DeleteValue(Application.ProductName)
            End Sub)
    End Sub

    Private Function RunKey() As Microsoft.Win32.RegistryKey
        Return Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
    End Function
End Class
