''' <summary>
''' Values and routines shared by Main, FileTransfer and YesNoAll.
''' </summary>
Module Globals
    Public Connected, EditMode, Cancel, TransferFile, IgnoreResp, Check_Prms_Again, TimerFLG, Prompt As Boolean
    Public Ch, LineNumbers, EditedLineNums, LastComUsed As String
    Public WELTEZAResponse As String = ""
    Public ChASC, AryPtr, LineNum, StartPos, EndOfLine, ProbedPrm, index As Integer
    Public LineContents(255) As String 'Edited lines, from slot 1
    Public MsgReturn As MsgBoxResult

    ''' <summary>
    ''' Sends a line to the module, ended by CR as the Enter key sends it, and keeps its reply in WELTEZAResponse.
    ''' </summary>
    Public Sub SendToWELTEZA(ByVal Text As String)
        Main.ComControl.Write(Text & vbCr)
        Delay(100)
        ' Mono's ReadExisting waits for data when none has come, so it is read only when there is some.
        WELTEZAResponse = If(Main.ComControl.BytesToRead > 0, Main.ComControl.ReadExisting(), "")
    End Sub

    ''' <summary>
    ''' Waits ms milliseconds on DelayTimer while the forms go on working.
    ''' </summary>
    Public Sub Delay(ByVal ms As Integer)
        TimerFLG = False
        Main.DelayTimer.Interval = ms
        Main.DelayTimer.Enabled = True
        Do Until TimerFLG
            My.Application.DoEvents()
        Loop
    End Sub
End Module
