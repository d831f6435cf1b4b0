Imports System.Net
Imports System.Net.WebRequest
Imports Microsoft.Win32

Public Class fmain
    Private Function CheckNet() As Boolean
        Dim request As System.Net.WebRequest
        Dim response As System.Net.WebResponse

        request = System.Net.WebRequest.Create(New Uri("http://www.google.com/"))
        ' A server that does not answer within 15 seconds counts as no connection, because the
        ' timeout exception is caught below.
        request.Timeout = 15000 'millisecond
        Try
            response = request.GetResponse()
            ' Closing the response frees the connection for the next check.
            response.Close()
            request = Nothing
            Return True
        Catch e As Exception
            request = Nothing
            Return False
        End Try
    End Function

    Dim file As String
    Dim WAV As String
    Dim yn As String
    Dim a_file As Boolean
    Dim a_wav As Boolean
    Dim back As Boolean
    Dim auto As Boolean
    Dim INTER As Long
    Dim status As Boolean = False 'false = not running; true = running
    Dim st As New Stopwatch 'for checking time remaining
    ''' <summary>
    ''' Ends with a backslash, so log file names are appended to it directly.
    ''' </summary>
    Dim dir As String = Application.StartupPath & "\" & "NetSNSOR!-logs\" 'to write logs
    Dim logwriter As System.IO.StreamWriter
    Dim dash As String = "--------------------------------------------------" & vbNewLine
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'start/stop button
        If status Then
            'if running
            'REM: button was used previously shows button text says stop
            save("n", 0) 'to say that on startup NEXT TIME... DONT START automatically...
            tmr.Stop() 'stop the timer
            tmr.Enabled = False 'carefully stop again
            tmrCalc.Stop()
            tmrCalc.Enabled = False 'carefullt stop the visual label calculator
            lblStatus.BackColor = Color.Red
            lblStatus.Text = "Status: Not Running."
            status = False
            Button1.Text = "Start"
        Else
            'REM: we have to start the scanning : button was used before as well.
            If Not save("y", 1) Then Exit Sub 'to say that on startup NEXT TIME...DO START automatically scanning..
            pgrwork.Value = 0
            lblStatus.BackColor = Color.LimeGreen
            status = True
            Button1.Text = "Stop"
            tmr.Interval = INTER
            tmr.Enabled = True
            tmr.Start()
            lblStatus.Text = "Status: Running."
            tmrCalc.Enabled = True
            tmrCalc.Start()
            st.Reset()
            st.Start() 'for calculating remaining time...
        End If

    End Sub

    Private Sub fmain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Compares the whole argument string. "-auto" is the form written to the Run key by
        ' Button2_Click, and a command line holding anything else will not match.
        If (Command().ToLower = "/auto" Or Command().ToLower = "-auto" Or Command().ToLower = "auto") Then
            auto = True
        Else
            auto = False
        End If
        notify.Icon = Me.Icon
        back = False
        Me.BackColor = ControlPaint.Light(Color.Yellow, 0.4!)
        TextBox1.BackColor = ControlPaint.Light(ControlPaint.Light(Color.Red, 1.5!), 1.5!)
        TabControl1.TabPages(0).BackColor = ControlPaint.Light(ControlPaint.Light(Color.Blue, 0.9!), 0.9!)
        TabControl1.TabPages(1).BackColor = ControlPaint.Light(ControlPaint.Light(Color.ForestGreen, 0.9!), 0.1!)
        TabControl1.TabPages(2).BackColor = ControlPaint.Light(Color.Red, 0.4!)
        showme()
        If My.Computer.FileSystem.FileExists(Application.StartupPath & "\" & "NetSNSORsetts.nck") Then

            Dim sep1, sep2, sep3 As Integer
            Dim saved As String
            saved = dec(My.Computer.FileSystem.ReadAllText(Application.StartupPath & "\" & "NetSNSORsetts.nck"))
            sep1 = InStr(1, saved, ">", CompareMethod.Text)
            file = Mid(saved, 1, sep1 - 1)
            sep2 = InStr(sep1 + 1, saved, ">", CompareMethod.Text)
            WAV = Mid(saved, sep1 + 1, sep2 - sep1 - 1)
            sep3 = InStr(sep2 + 1, saved, ">", CompareMethod.Text)
            Try
                INTER = CLng(Mid(saved, sep2 + 1, sep3 - sep2 - 1))
                ' Turns the saved milliseconds back into the minutes shown in txtINTER, so 600000
                ' becomes 10. The division yields a Double that is rounded into the Long, so 90000
                ' becomes 2, not 1.
                INTER = INTER / 60000
            Catch ex As Exception
                'REM: if any error then default = 10 minutes
                INTER = 10
            End Try
            ' Whatever follows the third '>' is the auto-scan flag, "y" when scanning was started
            ' and "n" when it was stopped.
            yn = Mid(saved, sep3 + 1, saved.Length - sep3) 'read the remaining as y or n
            If Not file = "" Then
                txtFile.Text = file
                a_file = True
            Else
                txtFile.Text = "Not specified yet."
            End If
            If Not WAV = "" Then
                txtWAV.Text = WAV
                a_wav = True
            Else
                txtWAV.Text = "Not specified yet."
            End If
            If INTER > 0 Then
                txtINTER.Text = INTER
            Else
                txtINTER.Text = "10"
            End If
            ' A "y" flag from the last Start, or any of the auto switches on the command line,
            ' starts scanning right away.
            If yn = "y" Or auto Then 'REM: if auto startup not y and we loaded automatically then we are not doing it...
                'write log
                My.Computer.FileSystem.CreateDirectory(dir) 'to create directory if not exist
                logwriter = New System.IO.StreamWriter(dir & datetime() & ".txt") 'to create a file; cannot create directory
                logwriter.AutoFlush = True 'lol for the automatic flush
                logwriter.WriteLine("Date format is MM-DD-YYYY" & vbNewLine & dash)
                pgrwork.Value = 0
                lblStatus.BackColor = Color.LimeGreen
                status = True
                Button1.Text = "Stop"
                If Not txtINTER.Text = "" Then
                    ' txtINTER holds minutes, and the timer needs milliseconds, so 10 becomes
                    ' 600000.
                    INTER = CInt(txtINTER.Text) * 60 * 1000
                Else
                    INTER = 600000
                End If
                If INTER <= 0 Then
                    INTER = 600000
                    txtINTER.Text = "10"
                End If
                tmr.Interval = INTER
                tmr.Enabled = True
                tmr.Start()
                lblStatus.Text = "Status: Running."
                lblStatus.BackColor = Color.LimeGreen
                tmrCalc.Enabled = True
                tmrCalc.Start()
                st.Reset()
                st.Start() 'for calculating remaining time...
                ' Skips the second log file creation below, because the writer is already open.
                ' Both paths must open logwriter, since writelog uses it after every check.
                Exit Sub
            Else
                lblStatus.Text = "Status: Not Running."
                lblStatus.BackColor = Color.Red
            End If
        End If
        lblStatus.Text = "Status: Not Running."
        lblStatus.BackColor = Color.Red
        'write log
        My.Computer.FileSystem.CreateDirectory(dir) 'to create directory if not exist
        logwriter = New System.IO.StreamWriter(dir & datetime() & ".txt") 'to create a file; cannot create directory
        logwriter.AutoFlush = True 'lol for the automatic flush
        logwriter.WriteLine("Date format is MM-DD-YYYY" & vbNewLine & dash)
    End Sub

    Private Sub lblStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblStatus.Click
        'to manually check if internet is connected or not.
        'REM: for backgroundworker process
        Try
            Me.lblcomm.Text = "Starting the detection..." & vbNewLine & "Please wait atleast 30 seconds." & vbNewLine & "This time is required to be sure of the state."
            ' RunWorkerAsync throws while a check is still running, and the empty Catch then drops
            ' this request instead of starting a second check.
            backy.RunWorkerAsync()
            pgrwork.Style = ProgressBarStyle.Marquee
        Catch exc As Exception
        End Try

    End Sub


    Private Sub tmr_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr.Tick
        'To automatically trigger on the time set by user, by the timer... default = 10 minutes = 600000 milliseconds = INTER
        Try

            ' Start on a running stopwatch changes nothing. The countdown is restarted in
            ' backy_ProgressChanged once the check has finished.
            st.Start()
            Me.lblcomm.Text = "Starting the detection..." & vbNewLine & "Please wait atleast 30 seconds." & vbNewLine & "This time is required to be sure of the state."
            backy.RunWorkerAsync()
            pgrwork.Style = ProgressBarStyle.Marquee
        Catch exc As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs off the UI thread, so it only reports the result. All control updates happen in
    ''' backy_ProgressChanged.
    ''' </summary>
    Private Sub backy_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles backy.DoWork
        If CheckNet() Then
            ' The progress value is used as a flag, where 1 means connected and 0 means not
            ' connected. It is not a percentage.
            backy.ReportProgress(1)
        Else
            backy.ReportProgress(0)
        End If
    End Sub

    Private Sub backy_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles backy.ProgressChanged

        If e.ProgressPercentage = 1 Then
            'Internet connection found
            Me.lblcomm.Text = "Internet connection found!!     ---   " & Now & vbNewLine & vbNewLine & "No action taken."
        Else
            'connection error...
            Me.lblcomm.Text = "Internet Connection not detected!!     ---   " & Now
            ' a_file and a_wav are set only when the path existed at load or at save, so a path
            ' that was never checked is not run.
            If a_file Then
                'file has been specified
                Try
                    'proceed to execute the file
                    Process.Start(file)
                    Me.lblcomm.Text = Me.lblcomm.Text & vbNewLine & "File executed. --- " & file
                Catch e1 As Exception
                    Me.lblcomm.Text = Me.lblcomm.Text & vbNewLine & "Cannot execute: --- " & file
                    'REM: error in executing file...
                End Try
            Else
                Me.lblcomm.Text = Me.lblcomm.Text & vbNewLine & "File not executed."
            End If
            If a_wav Then
                'wav file specified
                Try
                    'proceed to play
                    My.Computer.Audio.Play(WAV)
                    Me.lblcomm.Text = Me.lblcomm.Text & vbNewLine & "WAV played. --- " & WAV
                Catch e2 As Exception
                    Me.lblcomm.Text = Me.lblcomm.Text & vbNewLine & "Cannot play: --- " & WAV
                    'REM: error in playing the file...
                End Try
            Else
                Me.lblcomm.Text = Me.lblcomm.Text & vbNewLine & "WAV not played."
            End If
        End If
        ' Needs logwriter, which is opened in fmain_Load, to already exist.
        writelog(Me.lblcomm.Text)
        pgrwork.Style = ProgressBarStyle.Blocks
        pgrwork.Value = 100
        ' Restarts the countdown only after the result is in, so the time spent on the check is
        ' not counted.
        st.Reset()
        st.Start()
    End Sub

    Private Sub txtFile_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtFile.MouseClick
        txtFile.SelectAll()
    End Sub

    Private Sub txtINTER_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtINTER.MouseClick
        txtINTER.SelectAll()
    End Sub

    Private Sub txtWAV_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtWAV.MouseClick
        txtWAV.SelectAll()
    End Sub

    Private Sub btnFILE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFILE.Click
        open.Title = "Select file to execute:"
        open.FileName = "" 'a cancel then leaves it empty
        open.Filter = "All files|*.*"
        open.ShowDialog()
        If Not open.FileName = "" Then
            txtFile.Text = open.FileName
        Else
            'REM: user clicked cancel or error..
        End If
    End Sub
    Private Sub btnWAV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWAV.Click
        open.Title = "Select WAV file to play:"
        open.FileName = "" 'a cancel then leaves it empty
        open.Filter = "WAV files|*.wav"
        open.ShowDialog()
        If Not open.FileName = "" Then
            txtWAV.Text = open.FileName
        Else
            'REM: user clicked cancel or error...
        End If
    End Sub

    Private Sub tmrCalc_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCalc.Tick
        'gives remaining time.
        lblTime.Text = "Time remaining: " & Int((INTER - st.ElapsedMilliseconds) / 1000)
    End Sub
    ''' <summary>
    ''' Shifts each character down by an amount set by its 1-based position. With "AB", 'A' (65) at
    ''' position 1 becomes 44 (',') and 'B' (66) at position 2 becomes 40 ('('). Any change here has
    ''' to be mirrored in dec, or saved settings will no longer read back.
    ''' </summary>
    Function enc(ByVal plain As String) As String
        'input: string to be encoded
        Dim length As Integer = plain.Length
        Dim coded As String
        Dim codes(length + 10) As Integer, chars(length + 10) As String
        Dim i As Integer
        coded = ""
        For i = 1 To length
            codes(i) = Asc(Mid$(plain, i, 1))
            If i Mod 4 = 0 Then
                chars(i) = Chr(codes(i) - 10)
            ElseIf i Mod 3 = 0 Then
                chars(i) = Chr(codes(i) - 5)
            ElseIf i Mod 2 = 0 Then
                chars(i) = Chr(codes(i) - 26)
            Else
                chars(i) = Chr(codes(i) - 21)
            End If
            coded = coded & chars(i)
        Next
        enc = coded
    End Function
    ''' <summary>
    ''' Reverses enc position by position, so the tests must stay in the same order (mod 4, then mod
    ''' 3, then mod 2) with the same amounts added back. Position 12 is caught by mod 4 and gets
    ''' +10, and position 6 is caught by mod 3 and gets +5.
    ''' </summary>
    Function dec(ByVal coded As String) As String
        Dim length As Integer = coded.Length
        Dim plain As String = ""
        Dim codes(length + 10) As Integer, chars(length + 10) As String
        For i = 1 To length

            codes(i) = Asc(Mid(coded, i, 1))
            If i Mod 4 = 0 Then
                chars(i) = Chr(codes(i) + 10)

            ElseIf i Mod 3 = 0 Then
                chars(i) = Chr(codes(i) + 5)

            ElseIf i Mod 2 = 0 Then
                chars(i) = Chr(codes(i) + 26)

            Else
                chars(i) = Chr(codes(i) + 21)

            End If
            plain = plain & chars(i)
        Next
        dec = plain
    End Function
    Private Sub writelog(ByVal s As String)
        Try
            logwriter.WriteLine(s)
            logwriter.WriteLine(dash)
        Catch ex As Exception
            ' A failed write only warns the user. Later checks still try to log.
            MsgBox("Log writing failed. Please re-start me.")
            Exit Sub
        End Try
    End Sub
    Private Function datetime() As String
        ' Uses '-' between the time parts because ':' is not allowed in Windows file names. There
        ' is no zero padding, so 9 o'clock is written as 9, not 09.
        Return Now.Month & "." & Now.Day & "." & Now.Year & " " & Now.Hour & "-" & Now.Minute & "-" & Now.Second
    End Function
    Private Sub notify_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles notify.MouseClick
        'when icon is clicked, we need to make me visible
        showme()
    End Sub
    Dim loc As Point

    Private Sub tmrVisualEffects_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrVisual.Tick
        'this is used for the window opening coming of form using effects.
        Static i As Integer
        ' Called every 30 ms, adding 10% per tick, so the fade-in takes about 300 ms. i is Static
        ' and is reset to 0 so the next fade starts from transparent.
        Me.Opacity = i / 100
        i = i + 10
        If i >= 100 Then
            tmrVisual.Stop()
            i = 0
            tmrVisual.Enabled = False
            Me.Opacity = 1
        End If
    End Sub
    ''' <summary>
    ''' Does nothing unless the form was hidden by tmrBack_Tick, so the call from fmain_Load and
    ''' repeated tray clicks have no effect.
    ''' </summary>
    Private Sub showme()
        'when tray icon is clicked, we need to show window as well...
        If back = True Then
            'just a simple check to not interfere by multiple clicking on tray icon to make the window visible.
            Me.Location = loc
            Me.ShowInTaskbar = True
            Me.ShowIcon = True
            Try
                Me.Opacity = 0
                Me.Show()
                tmrVisual.Enabled = True 'fade in the window
                tmrVisual.Start()
                back = False
            Catch
                'Case when window fade in might fail...
                back = False
                Me.Opacity = 1
                Me.Show()
            End Try
            Me.Activate()
        End If
    End Sub
    Private Sub fmain_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LocationChanged
        'save location for animated show and hide of tray for window
        loc = Me.Location
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        'Saves the details.. for next boot
        If save(If(status, "y", "n"), 1) Then 'keeps the auto-scan flag of a running scan
            MsgBox("Saved.")
        End If
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        'background
        hideme()
    End Sub
    Private Sub tmrBack_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrBack.Tick
        Static percent As Integer = 100
        Me.Opacity = percent / 100
        percent = percent - 10
        If percent <= 0 Then
            tmrVisual.Stop()
            ' percent is Static, so it must be set back to 100 or the next fade-out would begin
            ' from 0.
            percent = 100 'initializing it again; .............
            tmrBack.Enabled = False
            Me.ShowIcon = False
            Me.ShowInTaskbar = False
            Me.Hide()
            ' This lets showme bring the window back.
            back = True
            Me.Opacity = 1
            notify.ShowBalloonTip(50, "NetSNSOR!", "Click to bring back...", ToolTipIcon.Info)
        End If
    End Sub
    Private Sub hideme()
        If Not Me.Disposing Then
            'Disposing is to prevent accidental errors when the timer has not been disabled....
            Try
                tmrBack.Enabled = True
                tmrBack.Start()
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Returns True only when the settings were written. Declining either "Continue anyway?" prompt
    ''' leaves the Function default, False, so "Saved." is not shown. With check = 0, no prompts
    ''' appear and a missing path keeps the previous value.
    ''' </summary>
    Private Function save(ByVal yesno As String, ByVal check As Integer) As Boolean
        'check = 0 it will not check if file exists; default = 1 which willcheck file existence for tmr_tick cycle.
        If My.Computer.FileSystem.FileExists(txtFile.Text) Then
            file = txtFile.Text
            a_file = True
        Else
            If check = 1 Then
                If MsgBox("The FILE TO BE EXECUTED doesnot exist." & vbNewLine & "Continue anyway?", MsgBoxStyle.YesNo) = vbYes Then
                    file = ""
                    a_file = False
                Else
                    txtFile.SelectAll()
                    txtFile.Focus()
                    Exit Function
                End If
            End If
        End If
        If My.Computer.FileSystem.FileExists(txtWAV.Text) Then
            WAV = txtWAV.Text
            a_wav = True
        Else
            If check = 1 Then
                If MsgBox("The WAV FILE doesnot exist." & vbNewLine & "Continue anyway?", MsgBoxStyle.YesNo) = vbYes Then
                    WAV = ""
                    a_wav = False
                Else
                    txtWAV.SelectAll()
                    txtWAV.Focus()
                    Exit Function
                End If
            End If
        End If
        If Not txtINTER.Text = "" Then
            Try
                INTER = CInt(txtINTER.Text) * 60 * 1000
            Catch ex As Exception
                INTER = 0
            End Try
        Else
            INTER = 600000
        End If
        ' A zero or negative interval, text that is not a number, or more minutes than the timer
        ' can hold falls back to 600000 ms, which is 10 minutes.
        If INTER <= 0 Then
            INTER = 600000
            txtINTER.Text = "10"
        End If
        'proceed to save
        Dim sav As String = ""
        ' The layout is file>WAV>interval>y/n, and fmain_Load splits it on the first three '>'
        ' characters. The interval is stored in milliseconds, so 10 minutes is written as 600000.
        sav = file & ">" & WAV & ">" & INTER.ToString & ">" & yesno
        My.Computer.FileSystem.WriteAllText(Application.StartupPath & "\" & "NetSNSORsetts.nck", enc(sav), False)
        Return True
    End Function

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        'auto startup
        Dim rg As RegistryKey
        Try
            If MsgBox("Do you want to automatically start with windows?", MsgBoxStyle.YesNo) = vbYes Then
                If MsgBox("Start scanning at startup?", MsgBoxStyle.YesNo) = vbYes Then
                    ' CurrentUser\...\Run starts the program for this user only. CreateSubKey
                    ' opens the key if it already exists.
                    rg = My.Computer.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Run")
                    ' Quotes the path so that a folder name with spaces is not split. The value
                    ' name is ProductName, so choosing again replaces the earlier entry.
                    rg.SetValue(Application.ProductName, """" & Application.ExecutablePath & """ -auto")
                Else
                    rg = My.Computer.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Run")
                    rg.SetValue(Application.ProductName, """" & Application.ExecutablePath & """")
                End If
                rg.Close()
                MsgBox("DONE!")
            Else
            End If
        Catch exct As Exception
            MsgBox("Permission not granted. Something is preventing registry access.")
        End Try

    End Sub
End Class
