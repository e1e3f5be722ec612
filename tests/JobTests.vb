''' <summary>One test a job of the program, run as its user runs it, then the rules they rest on.</summary>
Public Class JobTests
    Private Shared ReadOnly Lines() As String = {"10 PRINT ""A""", "20 PRINT ""B""", "30 END"}

    ''' <summary>
    ''' Writes the values in the order port, baud rate, parity, data bits, so it needs at least
    ''' four. The next RunProgram start is expected to pick them up.
    ''' </summary>
    Private Shared Sub SaveSettings(ByVal ParamArray Values() As String)
        With CysaTix.My.MySettings.Default
            .LastComUsed = Values(0)
            .LastBaudRate = Values(1)
            .LastParity = Values(2)
            .LastDataBits = Values(3)
        End With
    End Sub

    <Fact>
    Sub StartChoosesDefaultsOrSavedSettings()
        ' Empty values are expected to fall back to 9600 baud, no parity and 8 data bits.
        SaveSettings("", "", "", "")
        RunProgram(Sub(M)
            Assert.StartsWith("WELTEZA Commander for Windows       Version: ", M.Text)
            Assert.Equal({"9600", "None", "8"}, {M.cmbBaudRates.Text, M.cmbParity.Text, M.cmbDataBits.Text})
        End Sub)
        ' The last three values are list positions: baud 6, parity 2 and data bits 0 are expected
        ' to show as 38400, Even and 7.
        SaveSettings("0", "6", "2", "0")
        RunProgram(Sub(M) Assert.Equal({"38400", "Even", "7"}, {M.cmbBaudRates.Text, M.cmbParity.Text, M.cmbDataBits.Text}))
        ' A port position of 99 is expected to leave no port chosen (-1), while the empty baud
        ' value still gives position 4, the 9600 default.
        SaveSettings("99", "", "", "")
        RunProgram(Sub(M) Assert.Equal({-1, 4}, {M.cmbComPorts.SelectedIndex, M.cmbBaudRates.SelectedIndex}))
    End Sub

    <Fact>
    Sub ClosingTheWindowSavesTheChoices()
        ' A fresh XDG_DATA_HOME gives the separately started program its own settings folder, so
        ' exactly one user.config turns up there for Single.
        Dim Home As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
        Dim Start As New ProcessStartInfo("mono", IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CysaTix.exe")) With {.UseShellExecute = False}
        Start.EnvironmentVariables("XDG_DATA_HOME") = Home
        Using Program = Process.Start(Start)
            Dim Search As New ProcessStartInfo("xdotool", "search --sync --onlyvisible --name ""^WELTEZA Commander for Windows""") With {.UseShellExecute = False, .RedirectStandardOutput = True}
            ' The --sync option makes xdotool wait until the visible main window exists and print
            ' its id, which CloseWindow needs.
            CloseWindow(CLng(Process.Start(Search).StandardOutput.ReadLine()))
            Assert.True(Program.WaitForExit(20000))
        End Using
        Dim Saved As String = IO.File.ReadAllText(IO.Directory.GetFiles(Home, "user.config", IO.SearchOption.AllDirectories).Single())
        ' The untouched defaults are saved as list positions: 4 for 9600 baud and 1 for 8 data
        ' bits. The [^/]* keeps each match inside its own setting, before its closing tag.
        Assert.Matches("LastBaudRate""[^/]*<value>4</value>", Saved)
        Assert.Matches("LastDataBits""[^/]*<value>1</value>", Saved)
    End Sub

    <Fact>
    Sub ConnectAndDisconnect()
        RunConnected(Sub(M, Line)
            Assert.Equal("Disconnect", M.cmdConnect.Text)
            Assert.Equal(Color.LimeGreen, M.cmdConnect.BackColor)
            Assert.True(M.rtbDisplay.Enabled And M.tsbF2Stop.Enabled And M.tsbF7Run.Enabled)
            Assert.EndsWith(">", M.rtbDisplay.Text)
            M.cmdConnect.PerformClick()
            Assert.Equal("Connect", M.cmdConnect.Text)
            Assert.False(M.ComControl.IsOpen Or M.rtbDisplay.Enabled Or M.tsbF2Stop.Enabled Or M.tsbF7Run.Enabled Or M.tsbSetTime.Enabled)
            ' Function keys pressed while disconnected must be ignored quietly, because any
            ' exception from a handler comes back through Raise and fails the test.
            For Each Key In {Keys.F2, Keys.F3, Keys.F4, Keys.F6, Keys.F7, Keys.F8}
                Raise(M, "OnKeyDown", New KeyEventArgs(Key))
            Next
        End Sub)
    End Sub

    ''' <summary>A line where even Stop gets no prompt is closed again.</summary>
    <Fact>
    Sub ConnectToARunningModuleSendsStopOnYesOnly()
        RunProgram(Sub(M)
            Dim Silent As String = "/tmp/ttySILENT-" & Guid.NewGuid().ToString("N").Substring(0, 8)
            ' socat opens a pseudo-terminal that discards all it receives. It is linked at a
            ' random path, which the spin wait watches for.
            Using Sink = Process.Start("socat", "PTY,link=" & Silent & ",raw,echo=0 ""SYSTEM:cat >/dev/null""")
                Threading.SpinWait.SpinUntil(Function() IO.File.Exists(Silent), 30000)
                ' Both clickers are armed before connecting because PerformClick returns only
                ' after the dialogs are done. Yes answers the running-module question, and OK
                ' dismisses the message that follows when no prompt comes.
                Answer("Yes")
                Answer("OK")
                M.cmbComPorts.Text = Silent
                M.cmdConnect.PerformClick()
                Sink.Kill()
                Assert.False(M.ComControl.IsOpen)
            End Using
            Using Line As New ModuleLine("--running", ProgramFile("10 PRINT ""HI""", "20 GOTO 10"))
                Answer("No")
                Connect(M, Line)
                Assert.False(M.ComControl.IsOpen)
                Assert.Equal("Connect", M.cmdConnect.Text)
                Answer("Yes")
                Connect(M, Line)
                Assert.Equal("Disconnect", M.cmdConnect.Text)
                Assert.EndsWith(vbCrLf & ">", M.rtbDisplay.Text)
            End Using
        End Sub)
    End Sub

    <Fact>
    Sub ConnectToAPortThatCannotOpenShowsTheError()
        RunProgram(Sub(M)
            ' Answer's timer stops only after it has clicked, so a disabled timer shows that the
            ' error box appeared and was dismissed.
            Dim Dialog = Answer("OK")
            M.cmbComPorts.Text = "/tmp/no-such-welteza-line"
            M.cmbDataBits.Text = "7" 'Set on the port before it opens
            M.cmdConnect.PerformClick()
            Assert.False(Dialog.Enabled)
            Assert.Equal(7, M.ComControl.DataBits)
            Assert.Equal("Connect", M.cmdConnect.Text)
            Assert.False(CysaTix.Globals.Connected)
        End Sub)
    End Sub

    <Fact>
    Sub TerminalSendsTypedLinesAndShowsTheAnswer()
        RunConnected(Sub(M, Line)
            Type(M, "lisx" & Chr(8) & "t" & vbCr)
            ' LIST ends with the BYTES size line, so its arrival means the whole listing is on
            ' screen.
            Assert.True(WaitFor(Function() M.rtbDisplay.Text.Contains("BYTES")))
            Assert.Contains("20 PRINT ""B""", M.rtbDisplay.Text)
            Assert.Contains("list", Line.Executed())
        End Sub, ProgramFile(Lines))
    End Sub

    <Fact>
    Sub RunPauseAndStop()
        RunConnected(Sub(M, Line)
            Raise(M, "OnKeyDown", New KeyEventArgs(Keys.F7))
            Assert.True(WaitFor(Function() M.rtbDisplay.Text.Contains("HI")))
            M.tsbF4Pause.PerformClick()
            Assert.Equal("F4 - Paused", M.tsbF4Pause.Text)
            Pump(300)
            Dim Held As Integer = M.rtbDisplay.TextLength
            Pump(500)
            Assert.Equal(Held, M.rtbDisplay.TextLength)
            M.tsbF4Pause.PerformClick()
            Assert.Equal("F4 - Pause", M.tsbF4Pause.Text)
            ' Resuming must release the held text, so the display grows again.
            Assert.True(WaitFor(Function() M.rtbDisplay.TextLength > Held))
            M.tsbF4Pause.PerformClick()
            ' Stopping while paused is expected to reset the pause button's Tag and still bring
            ' the prompt back. No growth afterwards shows that the loop has ended.
            M.tsbF2Stop.PerformClick()
            Assert.Equal("Pause", M.tsbF4Pause.Tag)
            Assert.True(WaitFor(Function() M.rtbDisplay.Text.EndsWith(">")))
            Held = M.rtbDisplay.TextLength
            Pump(300)
            Assert.Equal(Held, M.rtbDisplay.TextLength)
        End Sub, ProgramFile("10 PRINT ""HI""", "20 GOTO 10"))
    End Sub

    <Fact>
    Sub ListClearAndReset()
        RunConnected(Sub(M, Line)
            M.tsbF3List.PerformClick()
            Assert.True(WaitFor(Function() M.rtbDisplay.Text.Contains("BYTES")))
            Assert.StartsWith("list", M.rtbDisplay.Text)
            Assert.Contains("30 END", M.rtbDisplay.Text)
            M.tsbF5Clear.PerformClick()
            Assert.Equal("", M.rtbDisplay.Text)
            M.tsbF6Reset.PerformClick()
            Assert.True(WaitFor(Function() M.rtbDisplay.Text.EndsWith(">")))
            Assert.Contains("WELTEZA module stand-in", M.rtbDisplay.Text)
            Assert.Contains("reset", Line.Executed())
        End Sub, ProgramFile(Lines))
    End Sub

    <Fact>
    Sub SetTimeSendsThePcClock()
        RunConnected(Sub(M, Line)
            ' Before is taken ahead of the click and the upper bound after it, with a second's
            ' slack on each side.
            Dim Before As Date = Now
            M.tsbSetTime.PerformClick()
            ' Single requires exactly one Time$ line, and the value is the text between its first
            ' pair of quotes.
            Dim Sent As String = Line.Executed().Single(Function(L) L.StartsWith("Time$=")).Split(""""c)(1)
            Assert.InRange(Date.Parse(Sent), Before.AddSeconds(-1), Now.AddSeconds(1))
            Assert.Contains("Date$=""" & Today.Month & "-" & Today.Day & "-" & Today.ToString("yy") & "-" & Today.DayOfWeek & """", Line.Executed())
            Type(M, "print time$" & vbCr)
            Assert.True(WaitFor(Function() M.rtbDisplay.Text.Contains(Sent & vbCrLf)))
        End Sub)
    End Sub

    ''' <summary>Lists the program and enters edit mode as the arrow keys do.</summary>
    Private Shared Sub ListForEditing(ByVal M As CysaTix.Main)
        M.tsbF3List.PerformClick()
        ' Waiting for the final prompt makes sure the listing is complete before Up enters edit
        ' mode.
        Assert.True(WaitFor(Function() M.rtbDisplay.Text.EndsWith(">")))
        Raise(M, "OnKeyDown", New KeyEventArgs(Keys.Up))
        Assert.True(M.lblEditMode.Visible)
    End Sub

    <Fact>
    Sub EditOneLineAndPressEnter()
        RunConnected(Sub(M, Line)
            ListForEditing(M)
            TypeOver(M, """A""", """Z""")
            Raise(M, "OnKeyDown", New KeyEventArgs(Keys.Enter))
            Assert.Contains("10 PRINT ""Z""", Line.Executed())
            Assert.False(M.lblEditMode.Visible Or CysaTix.Globals.EditMode)
            ' A second listing and edit check that Up works again after the first edit and sends
            ' the new text.
            M.tsbF3List.PerformClick()
            Assert.True(WaitFor(Function() M.rtbDisplay.Text.Contains("BYTES")))
            Raise(M, "OnKeyDown", New KeyEventArgs(Keys.Up))
            TypeOver(M, """Z""", """W""")
            Raise(M, "OnKeyDown", New KeyEventArgs(Keys.Enter))
            Assert.Contains("10 PRINT ""W""", Line.Executed())
        End Sub, ProgramFile(Lines))
    End Sub

    ''' <summary>Line 110 is edited before line 10, so its display line number holds the other's.</summary>
    <Fact>
    Sub EditTwoLinesSendsBothOnYesAndNoneOnNo()
        RunConnected(Sub(M, Line)
            ListForEditing(M)
            TypeOver(M, """L11""", """K""")
            TypeOver(M, """L1""", """J""")
            ' Two edited lines bring up a Yes/No question before anything is sent, and Yes sends
            ' both.
            Answer("Yes")
            Raise(M, "OnKeyDown", New KeyEventArgs(Keys.Enter))
            Assert.Contains("110 PRINT ""K""", Line.Executed())
            Assert.Contains("10 PRINT ""J""", Line.Executed())
            Raise(M, "OnKeyDown", New KeyEventArgs(Keys.Up))
            TypeOver(M, """K""", """Q""")
            TypeOver(M, """J""", """R""")
            ' No sends neither line. Pump gives any line that was sent time to reach the log
            ' before the check.
            Answer("No")
            Raise(M, "OnKeyDown", New KeyEventArgs(Keys.Enter))
            Pump(300)
            Assert.DoesNotContain(Line.Executed(), Function(L) L.Contains("""Q""") Or L.Contains("""R"""))
            Assert.False(CysaTix.Globals.EditMode)
        End Sub, ProgramFile(Enumerable.Range(1, 11).Select(Function(N) N * 10 & " PRINT ""L" & N & """").ToArray()))
    End Sub

    <Fact>
    Sub EscLeavesEditModeWithNothingSent()
        RunConnected(Sub(M, Line)
            ListForEditing(M)
            TypeOver(M, """A""", """Z""")
            TypeOver(M, ">", ">40 END")
            Raise(M, "OnKeyDown", New KeyEventArgs(Keys.Escape))
            Pump(300)
            Assert.False(M.lblEditMode.Visible Or CysaTix.Globals.EditMode)
            Assert.DoesNotContain(Line.Executed(), Function(L) L.Contains("""Z""") Or L.Contains("40 END"))
        End Sub, ProgramFile(Lines))
    End Sub

    ''' <summary>Clicks a tab: 0 is the terminal, 1 Upload/Download.</summary>
    Private Shared Sub ClickTab(ByVal M As CysaTix.Main, ByVal Index As Integer)
        ' Setting SelectedIndex does not raise Click, so Click is raised by reflection to run the
        ' program's tab handling.
        M.TabControl.SelectedIndex = Index
        Raise(M.TabControl, "OnClick", EventArgs.Empty)
    End Sub

    <Fact>
    Sub UpDownTabNeedsAConnectionAndListsThePrograms()
        RunProgram(Sub(M)
            Dim Dialog = Answer("OK")
            ClickTab(M, 1)
            Assert.False(Dialog.Enabled)
            Assert.Equal(0, M.TabControl.SelectedIndex)
        End Sub)
        RunConnected(Sub(M, Line)
            ClickTab(M, 1)
            M.radUpLoad.Checked = True
            Assert.Equal({0, 1, 2}, M.cmbSelectPrm.Items.Cast(Of Integer)())
            ' Revisiting the tab and toggling the radio buttons must rebuild the list rather than
            ' add to it.
            For Visit = 1 To 2
                ClickTab(M, 0)
                ClickTab(M, 1)
                Assert.Equal({0, 1, 2}, M.cmbSelectPrm.Items.Cast(Of Integer)())
            Next
            M.radDownLoad.Checked = True
            M.radUpLoad.Checked = True
            Assert.Equal({0, 1, 2}, M.cmbSelectPrm.Items.Cast(Of Integer)())
        End Sub, ProgramFile(Lines), ProgramFile(Lines), ProgramFile(Lines))
    End Sub

    <Fact>
    Sub DownloadSendsTheFileButItsRemLinesAndStopsOnCancel()
        RunConnected(Sub(M, Line)
            ClickTab(M, 1)
            M.txtFilename.Text = ProgramFile("REM a test", "10 PRINT ""D""", "20 END")
            M.cmdStartLoad.Enabled = True
            M.cmdStartLoad.PerformClick()
            Assert.Contains("20 END", Line.Executed())
            Assert.DoesNotContain(Line.Executed(), Function(L) L.Contains("REM"))
            IO.File.WriteAllText(M.txtFilename.Text, "")
            M.tsbF3List.PerformClick()
            Assert.True(WaitFor(Function() M.rtbDisplay.Text.Contains("BYTES")))
            Assert.Contains("10 PRINT ""D""", M.rtbDisplay.Text)
            M.txtFilename.Text = ProgramFile(Enumerable.Range(1, 50).Select(Function(N) N & " END").ToArray())
            Dim Clock As New Windows.Forms.Timer With {.Interval = 500, .Enabled = True}
            AddHandler Clock.Tick, Sub()
                                       Clock.Stop()
                                       CysaTix.My.MyProject.Forms.FileTransfer.Cancel_Button.PerformClick()
                                   End Sub
            M.cmdStartLoad.PerformClick()
            Assert.DoesNotContain("50 END", Line.Executed())
            IO.File.WriteAllText(M.txtFilename.Text, "")
            M.tsbF3List.PerformClick()
            ' The listing after a cancelled transfer checks that the module still answers.
            Assert.True(WaitFor(Function() M.rtbDisplay.Text.Contains("BYTES")))
        End Sub)
    End Sub

    <Fact>
    Sub UploadSavesTheChosenProgram()
        RunConnected(Sub(M, Line)
            ClickTab(M, 1)
            M.radUpLoad.Checked = True
            ' Position 1 is the second program, the shared three-line one, so the saved file must
            ' match it rather than the P0 program. Blank lines are ignored in the comparison.
            M.cmbSelectPrm.SelectedIndex = 1
            M.txtFilename.Text = IO.Path.GetTempFileName()
            M.cmdStartLoad.Enabled = True
            M.cmdStartLoad.PerformClick()
            Assert.Equal(Lines, IO.File.ReadAllLines(M.txtFilename.Text).Where(Function(L) L <> ""))
        End Sub, ProgramFile("10 PRINT ""P0"""), ProgramFile(Lines))
    End Sub
End Class
