Public Class Main
    Private Sub Main_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' SelectedIndex is -1 when nothing is selected.
        My.Settings.LastComUsed = cmbComPorts.SelectedIndex
        My.Settings.LastBaudRate = cmbBaudRates.SelectedIndex
        My.Settings.LastParity = cmbParity.SelectedIndex
        My.Settings.LastDataBits = cmbDataBits.SelectedIndex
        ' Saved explicitly because End stops the program at once.
        My.Settings.Save()
        End
    End Sub 'FormClosed

    Private Sub Main_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        'Detect edit mode keys
        Dim Ch As Object 'Visual Basic character for key pressed
        Ch = e.KeyValue 'Since Form Keypreview is on, newly entered character is available here.

        Select Case Ch
            ' Arrow keys switch to edit mode only while connected.
            Case Keys.Left To Keys.Down
                If Connected Then
                    EditMode = True
                    lblEditMode.Visible = True
                End If
            Case Keys.Delete 'Detect Delete key being pressed and enter into edit mode
                If Not (EditMode) And (Connected) Then
                    EditMode = True
                    lblEditMode.Visible = True
                End If
                ' Delete raises no KeyPress, so ChASC is set here. Otherwise a leftover 13 would
                ' make rtbDisplay_TextChanged skip the deletion.
                ChASC = Ch
            ' Keys.Escape And EditMode is a bitwise And. With EditMode True (-1) the value stays
            ' Keys.Escape, and with EditMode False it becomes 0, so Esc is only caught while editing.
            Case Keys.Escape And EditMode 'User pressed Esc to indicate that rest of terminal screen should be discarded
                ClearEdits()
                e.Handled = True
            ' The same bitwise rule applies here: Enter is caught only in edit mode. Otherwise it
            ' reaches rtbDisplay_KeyPress and is sent to the module.
            Case Keys.Enter And EditMode 'User pressed enter and wants to transfer text to WELTEZA module
                If AryPtr > 1 Then 'Multiple lines have been edited, see if they are ok to change from the user
                    EditedLineNums = ""
                    For X = 1 To AryPtr 'Build a string of line numbers that have been edited
                        If X <> AryPtr Then
                            ' Val reads the leading BASIC line number, so "20 PRINT X" adds 20.
                            EditedLineNums = EditedLineNums & Val(LineContents(X)) & ","
                        Else
                            EditedLineNums = EditedLineNums & Val(LineContents(AryPtr))
                        End If
                    Next X
                    YesNoAll.Label1.Text = "Multiple line numbers have been edited: (" & EditedLineNums & ")" & vbCrLf & "Accept all changes now?"
                    YesNoAll.ShowDialog()
                    ' Cancel is read after YesNoAll closes.
                    If Cancel = True Then
                        'User declined the changes
                    Else
                        TransferFile = True
                        For X = 1 To AryPtr 'Send each edited line
                            ' Drops bytes left over from the previous line before each send.
                            ComControl.DiscardInBuffer()
                            SendToWELTEZA(LineContents(X) & vbCr)
                            My.Application.DoEvents()
                        Next X
                        TransferFile = False
                    End If
                Else
                    ' A single edited line is sent with its echo hidden by IgnoreResp while
                    ' DataTimer still drains the port; the replies after it are shown again.
                    IgnoreResp = True
                    SendToWELTEZA(LineContents(1) & vbCr)
                    IgnoreResp = False
                End If
                ' Runs whether the edits were sent or declined.
                ClearEdits()
                e.Handled = True
            ' A key does nothing while its button is disabled; Mono's PerformClick clicks it anyway.
            Case Keys.F2
                If tsbF2Stop.Enabled Then tsbF2Stop.PerformClick()
            Case Keys.F3
                If tsbF3List.Enabled Then tsbF3List.PerformClick()
            Case Keys.F4
                If tsbF4Pause.Enabled Then tsbF4Pause.PerformClick()
            Case Keys.F5
                tsbF5Clear.PerformClick()
            Case Keys.F6
                If tsbF6Reset.Enabled Then tsbF6Reset.PerformClick()
            Case Keys.F7
                If tsbF7Run.Enabled Then tsbF7Run.PerformClick()
            Case Keys.F8
                If tsbSetTime.Enabled Then tsbSetTime.PerformClick()
        End Select
    End Sub 'KeyDown

    ''' <summary>
    ''' Leaves edit mode: the highlight goes back to the normal colours and the edits are forgotten.
    ''' </summary>
    Sub ClearEdits()
        rtbDisplay.SelectionStart = 1
        rtbDisplay.SelectionLength = Len(rtbDisplay.Text)
        rtbDisplay.Select()
        rtbDisplay.SelectionBackColor = System.Drawing.SystemColors.Window
        rtbDisplay.SelectionColor = System.Drawing.Color.Black
        rtbDisplay.DeselectAll()
        rtbDisplay.SelectionStart = Len(rtbDisplay.Text)
        EditMode = False
        lblEditMode.Visible = False
        ' Clears the edit tracking so the next edit starts at slot 1.
        AryPtr = 0
        LineNum = 0
        LineNumbers = ""
        Array.Clear(LineContents, 0, LineContents.Length)
    End Sub 'ClearEdits

    Private Sub Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim sPort As String
        Dim arrPorts() As String
        'Set available Com Ports 
        arrPorts = System.IO.Ports.SerialPort.GetPortNames
        ' Names sort as strings, so COM10 comes before COM2. The saved index is a position in this
        ' list, so adding or removing a port changes which port it selects.
        Array.Sort(arrPorts)
        For Each sPort In arrPorts
            cmbComPorts.Items.Add(sPort)
        Next
        'change the title of the form
        Me.Text = "WELTEZA Commander for Windows" & Space(7) & "Version: " & My.Application.Info.Version.ToString
        AryPtr = 0 'Initialize array pointer used to store edited lines
        LineNumbers = "" 'Initialize variable that stores line numbers that have been edited
        'Enable Settings Save on program end.
        My.Application.SaveMySettingsOnExit = True
        LastComUsed = My.Settings.LastComUsed
        If Val(LastComUsed) >= cmbComPorts.Items.Count Then
            ' No port is listed at the saved index, or none at all: none is selected, and a port
            ' name can be typed.
            cmbComPorts.SelectedIndex = -1
        ElseIf LastComUsed = "" Then
            cmbComPorts.SelectedIndex = 0
        Else
            cmbComPorts.SelectedIndex = Val(My.Settings.LastComUsed)
        End If
        If My.Settings.LastBaudRate = "" Then
            ' Index 4 is 9600 in the designer's baud list.
            cmbBaudRates.SelectedIndex = 4
        Else
            cmbBaudRates.SelectedIndex = Val(My.Settings.LastBaudRate)
        End If
        If My.Settings.LastParity = "" Then
            ' Index 0 is None.
            cmbParity.SelectedIndex = 0
        Else
            cmbParity.SelectedIndex = Val(My.Settings.LastParity)
        End If
        If My.Settings.LastDataBits = "" Then
            ' Index 1 is 8 data bits.
            cmbDataBits.SelectedIndex = 1
        Else
            cmbDataBits.SelectedIndex = Val(My.Settings.LastDataBits)
        End If
        tsbF2Stop.Enabled = False
        tsbF3List.Enabled = False
        tsbF4Pause.Enabled = False
        tsbF6Reset.Enabled = False
        tsbF7Run.Enabled = False
        tsbSetTime.Enabled = False

        ToolTip.SetToolTip(cmdConnect, "Establish communications to WELTEZA" & vbCrLf & "module at the selected parameters.")
        tsbF6Reset.ToolTipText = "Clear buffer, Terminal screen" & vbCrLf & "and send 'Reset' command to WELTEZA."
        tsbF5Clear.ToolTipText = "Clear buffer and Terminal screen."
        tsbF4Pause.ToolTipText = "Toggle serial communications" & vbCrLf & "from WELTEZA module. Press again" & vbCrLf & "to resume communications."
        tsbF3List.ToolTipText = "Clear buffer, Terminal screen" & vbCrLf & "and send 'List' command to WELTEZA."
        tsbF2Stop.ToolTipText = "Send Ctrl-C, stop character, to WELTEZA."

    End Sub 'Load

    Private Sub rtbDisplay_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles rtbDisplay.KeyPress
        Ch = e.KeyChar
        ChASC = Asc(Ch)
        ' In edit mode nothing is sent; keys edit the box, and rtbDisplay_TextChanged records the
        ' changed lines.
        If Connected And Not (EditMode) Then
            'mark as handled and process locally
            Select Case ChASC
                ' These keys are marked handled so the box does not insert them; the module's echo
                ' shows them through UpdateDisplay.
                Case 32 To 127
                    e.Handled = True
                    IgnoreResp = False
                    ComControl.Write(Ch)
                Case 3, 13
                    e.Handled = True
                    IgnoreResp = False
                    ComControl.Write(Ch)
                ' Backspace is left unhandled so the box deletes locally. IgnoreResp hides the
                ' module's echo until the next key that is sent.
                Case 8 'Backspace Key
                    IgnoreResp = True
                    ComControl.Write(Ch)
            End Select

        End If
    End Sub

    Private Sub cmdConnect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdConnect.Click
        ' Any exception, such as the port failing to open, goes to errorhandler and leaves
        ' Connected False.
        On Error GoTo errorhandler
        If cmdConnect.Text = "Connect" Then
            ComControl.PortName = cmbComPorts.Text
            ' The indexes follow the designer order None, Odd, Even.
            If cmbParity.SelectedIndex = 0 Then
                ComControl.Parity = IO.Ports.Parity.None
            ElseIf cmbParity.SelectedIndex = 1 Then
                ComControl.Parity = IO.Ports.Parity.Odd
            Else
                ComControl.Parity = IO.Ports.Parity.Even
            End If
            ComControl.DataBits = Val(cmbDataBits.Text)
            ComControl.BaudRate = Val(cmbBaudRates.Text)
            ComControl.Open()
            ' TransferFile keeps DataTimer_Tick from reading the port during this exchange.
            TransferFile = True
            SendToWELTEZA(" ")
            ' A ">" in the reply is taken as the module's command prompt.
            If InStr(WELTEZAResponse, ">") > 0 Then
                Connected = True
                cmdConnect.BackColor = Color.LimeGreen
                cmdConnect.Text = "Disconnect"
                ' The terminal box is only enabled once connected.
                rtbDisplay.Enabled = True
                rtbDisplay.Focus()
                tsbF2Stop.Enabled = True
                tsbF3List.Enabled = True
                tsbF4Pause.Enabled = True
                tsbF6Reset.Enabled = True
                tsbF7Run.Enabled = True
                tsbSetTime.Enabled = True
                DataTimer.Enabled = True
            Else
                Connected = False
                MsgReturn = MsgBox("Could not connect to WELTEZA module.  WELTEZA may be running a program." & vbCrLf & "Ok to send Stop command?", MsgBoxStyle.Information + MsgBoxStyle.YesNo)
                If MsgReturn = MsgBoxResult.No Then
                    ComControl.Close()
                    Exit Sub
                End If
                ComControl.DiscardInBuffer()
                ' Ctrl-C stops a running program; then the code waits before reading the answer.
                ComControl.Write(Chr(3)) 'Ctrl-C
                Delay(100)
                ' If nothing arrives, WELTEZAResponse keeps the first reply, which had no ">", so the
                ' check below fails.
                If ComControl.BytesToRead > 0 Then WELTEZAResponse = ComControl.ReadExisting()
                ' Requires the prompt at the start of a line, a stricter test than the first
                ' attempt.
                If WELTEZAResponse.Contains(vbCrLf & ">") Then 'Found response from WELTEZA, now ok to initiate communication
                    Connected = True
                    DataTimer.Enabled = True
                    cmdConnect.BackColor = Color.LimeGreen
                    cmdConnect.Text = "Disconnect"
                    rtbDisplay.Enabled = True
                    rtbDisplay.Focus()
                    tsbF2Stop.Enabled = True
                    tsbF3List.Enabled = True
                    tsbF4Pause.Enabled = True
                    tsbF6Reset.Enabled = True
                    tsbF7Run.Enabled = True
                    tsbSetTime.Enabled = True
                Else
                    MsgBox("Can not establish communications to WELTEZA module." & vbCrLf & "Install CLR ALL jumper on both posts and try again.", MsgBoxStyle.Critical)
                    ComControl.Close()
                End If
            End If
            ' Shows the last reply whether or not the connection succeeded.
            rtbDisplay.Text = WELTEZAResponse
            TransferFile = False
            rtbDisplay.SelectionStart = Len(rtbDisplay.Text)
        Else
            cmdConnect.BackColor = System.Drawing.SystemColors.ButtonFace
            cmdConnect.Text = "Connect"
            TransferFile = True
            ComControl.Close()
            DataTimer.Enabled = False
            Connected = False
            TransferFile = False
            tsbF2Stop.Enabled = False
            tsbF3List.Enabled = False
            tsbF4Pause.Enabled = False
            tsbF6Reset.Enabled = False
            tsbF7Run.Enabled = False
            tsbSetTime.Enabled = False
            rtbDisplay.Enabled = False
        End If
        Exit Sub
errorhandler:
        MsgBox("The following error occured: " & Err.Description, MsgBoxStyle.Information)
        Connected = False
    End Sub 'cmdConnect

    Sub UpdateDisplay()
        WELTEZAResponse = ComControl.ReadExisting()
        ' ReadExisting empties the buffer even when IgnoreResp is set, so ignored echo is
        ' discarded, not deferred.
        If Not IgnoreResp Then rtbDisplay.AppendText(WELTEZAResponse)
    End Sub 'UpdateDisplay

    Private Sub rtbDisplay_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rtbDisplay.MouseClick
        index = rtbDisplay.SelectionStart
        ' A click anywhere before the end of the text enters edit mode.
        If index < Len(rtbDisplay.Text) And Connected Then
            EditMode = True
            lblEditMode.Visible = True
        End If
    End Sub

    Private Sub rtbDisplay_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtbDisplay.TextChanged
        If EditMode Then
            ' A text change caused by Enter is not recorded as an edit.
            If ChASC = 13 Then
                Exit Sub
            End If
            index = rtbDisplay.SelectionStart
            LineNum = rtbDisplay.GetLineFromCharIndex(index)
            ' AryPtr counts distinct edited lines, and LineNumbers records them as "n," entries.
            If Not ("," & LineNumbers).Contains("," & LineNum & ",") Then
                AryPtr = AryPtr + 1
                LineNumbers = LineNumbers & LineNum & ","
            End If
            StartPos = rtbDisplay.GetFirstCharIndexFromLine(LineNum) + 1
            LineContents(AryPtr) = Mid(rtbDisplay.Text, StartPos, 80)
            ' StartPos and EndOfLine are 1-based for Mid. If the line starts at index 40 and the
            ' next line at 60, StartPos is 41 and EndOfLine 61. Mid then takes 20 characters
            ' including the line break, and the highlight covers the 19 before it. The last line has
            ' no next line (index -1), so EndOfLine is put where one would start after a line break.
            EndOfLine = rtbDisplay.GetFirstCharIndexFromLine(LineNum + 1) + 1
            If EndOfLine = 0 Then EndOfLine = Len(rtbDisplay.Text) + 2
            LineContents(AryPtr) = Mid(rtbDisplay.Text, StartPos, EndOfLine - StartPos)
            rtbDisplay.SelectionStart = StartPos - 1
            rtbDisplay.SelectionLength = EndOfLine - StartPos - 1
            rtbDisplay.Select()
            rtbDisplay.SelectionBackColor = Color.Red
            rtbDisplay.SelectionColor = Color.White
            rtbDisplay.DeselectAll()
            ' Restores the caret after the highlight moved the selection.
            rtbDisplay.SelectionStart = index
        End If
    End Sub

    Private Sub radDownLoad_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radDownLoad.CheckedChanged
        If radDownLoad.Checked Then
            cmdStartLoad.Text = "Start Download"
        End If
    End Sub

    Sub radUpLoad_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radUpLoad.CheckedChanged
        Dim PrmIdx As Object
        Dim LastPrm As Object
        If radUpLoad.Checked Then
            cmdStartLoad.Text = "Start Upload"
            TransferFile = True
            LastPrm = -1 'found Start Upload radio button, begin populating available prms
            ' Probes Prm 0, 1, 2... until WELTEZAResponse contains "ERROR: PROGRAM ACCESS", so LastPrm
            ' ends on the first missing number. If programs 0 to 2 exist, the error comes at Prm 3
            ' and the list holds 0, 1, 2. The reply of an earlier probe is cleared first.
            WELTEZAResponse = ""
            Do Until InStr(WELTEZAResponse, "ERROR: PROGRAM ACCESS") > 0
                LastPrm = LastPrm + 1 'Increment next prm number
                SendToWELTEZA("Prm " & LastPrm & vbCrLf)
                My.Application.DoEvents()
            Loop
            cmbSelectPrm.Items.Clear()
            For PrmIdx = 0 To LastPrm - 1
                cmbSelectPrm.Items.Add(PrmIdx)
            Next
            lblSelectPrm.Visible = True
            cmbSelectPrm.Visible = True
            TransferFile = False
        Else
            lblSelectPrm.Visible = False
            cmbSelectPrm.Visible = False
        End If
    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        If radDownLoad.Checked = True Then 'User wants to select the file to be downloaded to the WELTEZA module
            OpenFileDialog1.DefaultExt = "*.welteza"
            ' FileName is cleared first, so cancelling the dialog leaves it empty and disables
            ' cmdStartLoad.
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.ShowDialog()
            If Not (OpenFileDialog1.FileName = "") Then
                txtFilename.Text = OpenFileDialog1.FileName
                cmdStartLoad.Enabled = True
            Else
                cmdStartLoad.Enabled = False
                txtFilename.Text = ""
            End If
        Else
            SaveFileDialog.DefaultExt = "*.welteza"
            SaveFileDialog.FileName = ""
            SaveFileDialog.ShowDialog()
            If Not (SaveFileDialog.FileName = "") Then
                txtFilename.Text = SaveFileDialog.FileName
                cmdStartLoad.Enabled = True
            Else
                cmdStartLoad.Enabled = False
                txtFilename.Text = ""
            End If
        End If
    End Sub

    Private Sub cmdStartLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStartLoad.Click
        FileTransfer.ShowDialog()
    End Sub

    Private Sub Main_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        TabControl.Width = Me.Width - 25
        TabControl.Height = Me.Height - 70
        rtbDisplay.Width = TabControl.Width - 135
        rtbDisplay.Height = TabControl.Height - 35
    End Sub

    ''' <summary>
    ''' One-shot: each tick disables the timer and sets TimerFLG.
    ''' </summary>
    Private Sub DelayTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DelayTimer.Tick
        DelayTimer.Enabled = False
        TimerFLG = True
    End Sub

    Private Sub TabControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl.Click
        If TabControl.SelectedIndex = 0 Then
            rtbDisplay.Focus()
            ' Returning to the terminal tab makes the next visit to the other tab probe the
            ' programs again.
            Check_Prms_Again = True
        Else
            ' The transfer tab needs a live connection.
            If Not Connected Then
                MsgBox("Not currently connected to WELTEZA module.", MsgBoxStyle.Information)
                TabControl.SelectedIndex = 0
                Exit Sub
            End If
            If Check_Prms_Again Then
                TransferFile = True 'User clicked on the UP/Download tab ('UpDownTab'), check if any PRMs have been loaded
                ' This is the same probe as in radUpLoad_CheckedChanged, but it starts at Prm 1.
                ProbedPrm = 0
                WELTEZAResponse = ""
                Do Until InStr(WELTEZAResponse, "ERROR: PROGRAM ACCESS") > 0
                    ProbedPrm = ProbedPrm + 1 'Increment next prm number
                    SendToWELTEZA("Prm " & ProbedPrm & vbCrLf)
                    My.Application.DoEvents()
                Loop
                Me.cmbSelectPrm.Items.Clear()
                For P = 0 To ProbedPrm - 1
                    Me.cmbSelectPrm.Items.Add(P)
                Next
                lblSelectPrm.Visible = True
                cmbSelectPrm.Visible = True
                TransferFile = False
            End If
        End If
    End Sub

    Private Sub tsbF6Reset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbF6Reset.Click
        rtbDisplay.Text = ""
        ComControl.Write("reset" & vbCrLf)
    End Sub

    Private Sub tsbF5Clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbF5Clear.Click
        rtbDisplay.Text = ""
    End Sub

    Private Sub tsbF4Pause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbF4Pause.Click
        ' The Tag holds the state: "Pause" while data flows. XOFF (19) asks the module to stop
        ' sending, and XON (17) lets it resume.
        If tsbF4Pause.Tag = "Pause" Then
            ComControl.Write(Chr(19)) 'XOFF
            tsbF4Pause.Tag = "Play"
            tsbF4Pause.Image = My.Resources.play_icon_small_
            tsbF4Pause.Text = "F4 - Paused"
            tsbF4Pause.BackColor = System.Drawing.Color.Cyan
        Else
            ComControl.Write(Chr(17)) 'XON
            tsbF4Pause.Tag = "Pause"
            tsbF4Pause.Image = My.Resources.pause_icon_small_
            tsbF4Pause.Text = "F4 - Pause"
            tsbF4Pause.BackColor = SystemColors.Control
        End If
    End Sub

    Private Sub tsbF3List_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbF3List.Click
        rtbDisplay.Text = ""
        ' Old output is dropped so the listing starts clean.
        ComControl.DiscardInBuffer()
        ComControl.Write("list" & vbCrLf)
    End Sub

    Private Sub tsbF2Stop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbF2Stop.Click
        ComControl.Write(Chr(3)) 'Send Ctrl-C
        ' Ctrl-C also releases a pause with XON so the module's reply can come through.
        If tsbF4Pause.Tag = "Play" Then
            ComControl.Write(Chr(17)) 'XON
            tsbF4Pause.Tag = "Pause"
            tsbF4Pause.Image = My.Resources.pause_icon_small_
            tsbF4Pause.Text = "F4 - Pause"
            tsbF4Pause.BackColor = SystemColors.Control
        End If
    End Sub

    Private Sub DataTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataTimer.Tick
        ' While TransferFile is True, the port input is left to the transfer code. Otherwise this
        ' timer reads every 5 ms.
        If TransferFile = True Then Exit Sub
        If ComControl.BytesToRead > 0 Then UpdateDisplay()
    End Sub

    Private Sub tsbF7Run_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbF7Run.Click
        ComControl.Write("run" & vbCrLf)
    End Sub

    Private Sub tsbSetTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSetTime.Click
        Dim TimeString As String = ""
        Dim DateString As String = ""
        ' Fields are not zero-padded, so 9:05:07 is sent as Time$="9:5:7".
        TimeString = "Time$=" & Chr(34) & TimeOfDay.Hour & ":" & TimeOfDay.Minute & ":" & TimeOfDay.Second & Chr(34)
        SendToWELTEZA(TimeString)

        ' Sends month-day-two-digit year-weekday. DayOfWeek gives 0 for Sunday through 6 for
        ' Saturday.
        DateString = "Date$=" & Chr(34) & Today.Month & "-" & Today.Day & "-" & Microsoft.VisualBasic.Right(Today.Year, 2) & "-" & Today.DayOfWeek & Chr(34)
        SendToWELTEZA(DateString)

        rtbDisplay.AppendText(vbCrLf & "Time/Date Set" & vbCrLf)
    End Sub
End Class 'Form
