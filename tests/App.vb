' Starts NetCheck as its users do, through My.Application and its main form, and drives it as a
' user would, from the program's own UI thread.
Friend Module App
    Friend ReadOnly Folder As String = Application.StartupPath
    Friend ReadOnly Settings As String = Path.Combine(Folder, "NetSNSORsetts.nck")
    Friend ReadOnly Logs As String = Path.Combine(Folder, "NetSNSOR!-logs")
    Friend ReadOnly Marker As String = Path.Combine(Folder, "marker")

    ''' <summary>
    ''' Forgets saved settings and points every check at a loopback port where nothing listens.
    ''' </summary>
    Sub Reset()
        File.Delete(Settings)
        File.Delete(Marker)
        ProxyAt(DeadPort())
    End Sub

    Sub ProxyAt(ByVal port As Integer)
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("127.0.0.1", port)
    End Sub

    Function DeadPort() As Integer
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        DeadPort = CType(listener.LocalEndpoint, Net.IPEndPoint).Port
        listener.Stop()
    End Function

    ''' <summary>
    ''' Starts the stand-in web server on a free loopback port and returns that port.
    ''' </summary>
    Function StubPort() As Integer
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        Dim serve As New Threading.Thread(Sub() WebStub.WebServer.Serve(listener))
        serve.IsBackground = True
        serve.Start()
        Return CType(listener.LocalEndpoint, Net.IPEndPoint).Port
    End Function

    ''' <summary>
    ''' Starts the program, runs the steps once its window is shown, then closes the window.
    ''' </summary>
    Sub Run(ByVal steps As Action(Of fmain))
        ' Log files are named to the second, and an earlier run's log may still be open.
        Threading.Thread.Sleep(1000)
        Dim failure As Exception = Nothing
        Dim shown As New Timer With {.Interval = 100}
        AddHandler shown.Tick, Sub()
                                   Dim main As fmain = Application.OpenForms.OfType(Of fmain)().FirstOrDefault()
                                   If main Is Nothing OrElse Not main.Visible Then Exit Sub
                                   shown.Stop()
                                   Try
                                       steps(main)
                                   Catch ex As Exception
                                       failure = ex
                                   End Try
                                   main.Close()
                                   ' Mono leaves the tray balloon of Background Mode open past the
                                   ' form, and closing it at exit, once the display is gone, crashes
                                   ' the test program. A second Dispose closes it now.
                                   main.notify.Dispose()
                               End Sub
        shown.Start()
        NetCheck.My.MyApplication.Main(New String() {})
        shown.Dispose()
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>
    ''' Clicks a control that is not a button, such as the status label.
    ''' </summary>
    Sub Click(ByVal control As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Whether the window is mapped on the display: Mono can map a form whose Visible is False.
    ''' </summary>
    Function OnScreen(ByVal window As Form) As Boolean
        Dim xplat As Type = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUI")
        Return CBool(xplat.GetMethod("IsVisible", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).Invoke(Nothing, {window.Handle}))
    End Function

    ''' <summary>
    ''' Pumps the message loop until the condition holds or the seconds have passed.
    ''' </summary>
    Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 20) As Boolean
        Dim clock As Stopwatch = Stopwatch.StartNew()
        Do Until condition() OrElse clock.Elapsed.TotalSeconds > seconds
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return condition()
    End Function

    ''' <summary>
    ''' Answers the next dialogs in order: a button's text for a message box, a path or Cancel for
    ''' the file dialog.
    ''' </summary>
    Sub Answer(ByVal ParamArray answers As String())
        Dim left As New Queue(Of String)(answers)
        Dim answered As Form = Nothing
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim dialog As Form = Application.OpenForms.OfType(Of Form)().FirstOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso f IsNot answered)
                               If dialog Is Nothing Then Exit Sub
                               answered = dialog
                               Dim reply As String = left.Dequeue()
                               If left.Count = 0 Then t.Dispose()
                               Dim name As ComboBox = dialog.Controls.OfType(Of ComboBox)().FirstOrDefault(Function(c) c.Focused)
                               If name IsNot Nothing AndAlso reply <> "Cancel" Then
                                   name.Text = reply
                                   reply = "Open"
                               End If
                               dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = reply).PerformClick()
                           End Sub
        t.Start()
    End Sub

    ''' <summary>
    ''' Reads a file that the program may still hold open for writing.
    ''' </summary>
    Function ReadShared(ByVal path As String) As String
        Using reader As New StreamReader(New FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            Return reader.ReadToEnd()
        End Using
    End Function

    Function NewestLog() As String
        Return ReadShared(New DirectoryInfo(Logs).GetFiles().OrderBy(Function(f) f.LastWriteTimeUtc).Last().FullName)
    End Function

    ''' <summary>
    ''' An executable script that leaves the marker file when it runs.
    ''' </summary>
    Function MarkerScript() As String
        Dim script As String = Path.Combine(Folder, "marker.sh")
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "touch '" & Marker & "'" & vbLf)
        Process.Start("chmod", "+x '" & script & "'").WaitForExit()
        Return script
    End Function

    ''' <summary>
    ''' A tenth of a second of silence as an 8 kHz, 8-bit, mono PCM WAV file.
    ''' </summary>
    Function SilentWav() As String
        Dim wav As String = Path.Combine(Folder, "silence.wav")
        Using w As New BinaryWriter(File.Create(wav))
            w.Write(Text.Encoding.ASCII.GetBytes("RIFF"))
            w.Write(36 + 800)
            w.Write(Text.Encoding.ASCII.GetBytes("WAVEfmt "))
            w.Write(16)
            w.Write(CShort(1))
            w.Write(CShort(1))
            w.Write(8000)
            w.Write(8000)
            w.Write(CShort(1))
            w.Write(CShort(8))
            w.Write(Text.Encoding.ASCII.GetBytes("data"))
            w.Write(800)
            w.Write(Enumerable.Repeat(CByte(128), 800).ToArray())
        End Using
        Return wav
    End Function

    ''' <summary>
    ''' Writes a settings file with the program's own enc.
    ''' </summary>
    Sub SaveSettings(ByVal plain As String)
        Using f As New fmain
            File.WriteAllText(Settings, f.enc(plain))
        End Using
    End Sub

    Function SavedSettings() As String
        Using f As New fmain
            Return f.dec(File.ReadAllText(Settings))
        End Using
    End Function
End Module
