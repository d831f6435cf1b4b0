''' <summary>
''' The rules that the features rest on: the settings file's enc/dec, the interval, Save!'s prompts and
''' the check's branches.
''' </summary>
Public Class RuleTests
    ''' <summary>
    ''' Every test starts with no saved settings and with checks pointed at a dead loopback port.
    ''' </summary>
    Sub New()
        Reset()
    End Sub

    <Fact>
    Sub EncShiftsEachCharacterByItsPositionAndDecShiftsItBack()
        Using f As New fmain
            ' Twelve identical characters do not encode to twelve identical characters, so enc
            ' depends on position; dec must return the input exactly.
            Assert.Equal(",'<7,<,7<',7", f.enc("AAAAAAAAAAAA"))
            Assert.Equal("AAAAAAAAAAAA", f.dec(",'<7,<,7<',7"))
        End Using
    End Sub

    <Fact>
    Sub SaveTurnsMinutesIntoMillisecondsAndFallsBackToTen()
        Dim script As String = MarkerScript()
        Dim wav As String = SilentWav()
        Run(Sub(f)
                f.TabControl1.SelectedIndex = 1
                f.txtFile.Text = script
                f.txtWAV.Text = wav
                ' Empty, zero and unreadable input all save the ten-minute default. So does 99999,
                ' since 99999 × 60000 = 5,999,940,000 ms, which is past the Integer limit of
                ' 2,147,483,647. After each save the box is rewritten to "10".
                For Each minutes As String In {"", "0", "x", "99999"}
                    f.txtINTER.Text = minutes
                    Answer("OK")
                    f.btnSave.PerformClick()
                    Assert.Equal(script & ">" & wav & ">600000>n", SavedSettings())
                Next
                Assert.Equal("10", f.txtINTER.Text)
            End Sub)
    End Sub

    <Theory>
    <InlineData("x")>
    <InlineData("0")>
    Sub AnUnreadableOrZeroSavedIntervalLoadsAsTenMinutes(ByVal saved As String)
        ' Even when the interval falls back to ten minutes, the flag y still starts the timer at
        ' load.
        SaveSettings(">>" & saved & ">y")
        Run(Sub(f)
                Assert.Equal("10", f.txtINTER.Text)
                Assert.Equal(600000, f.tmr.Interval)
                Assert.True(f.tmr.Enabled)
            End Sub)
    End Sub

    <Fact>
    Sub SaveAsksFirstWhenAPathDoesNotExist()
        Run(Sub(f)
                f.TabControl1.SelectedIndex = 1
                f.txtFile.Text = Path.Combine(Folder, "missing")
                f.txtWAV.Text = Path.Combine(Folder, "missing.wav")
                ' "No" at the first prompt stops the save, and no settings file is written.
                ' Answering "Yes" twice and then "OK" saves, but with empty file and WAV fields.
                Answer("No")
                f.btnSave.PerformClick()
                Assert.False(File.Exists(Settings))
                Answer("Yes", "Yes", "OK")
                f.btnSave.PerformClick()
                Assert.Equal(">>600000>n", SavedSettings())
            End Sub)
    End Sub

    <Fact>
    Sub ACheckWithoutAFileOrAWavSaysSoAndLogsIt()
        Run(Sub(f)
                ' Reset left the proxy dead, so this check takes the offline branch with nothing
                ' configured to run or play.
                Click(f.lblStatus)
                Assert.True(WaitFor(Function() f.pgrwork.Value = 100))
                Assert.EndsWith("File not executed." & vbNewLine & "WAV not played.", f.lblcomm.Text)
                Assert.Contains("WAV not played.", NewestLog())
            End Sub)
    End Sub
End Class
