' Stand-in for the WELTEZA module, a BASIC coprocessor on a serial line that is not here.
' It reads the line byte by byte on standard input and answers on standard output, as far as
' WELTEZA Commander needs: echo, prompt, program lines, LIST, PRM, RUN, RESET, TIME$ and DATE$,
' Ctrl-C, XON and XOFF. Each line it carries out is logged to standard error.
' Start: WeltezaModule.exe [--running] [program files]; each file is one program, from PRM 0.
Imports System.IO
Imports System.Text
Imports System.Threading

Module WeltezaModule
    Private ReadOnly Programs As New List(Of SortedDictionary(Of Integer, String))
    Private ReadOnly Out As Stream = Console.OpenStandardOutput()
    Private ReadOnly Held As New StringBuilder()
    Private Selected As Integer
    Private TimeValue As String = "0:0:0"
    Private DateValue As String = "1-1-00-0"
    Private Paused As Boolean
    Private Running As Boolean
    Private Runner As Thread

    Sub Main(ByVal args() As String)
        For Each arg In args
            If arg = "--running" Then Continue For
            Dim Lines As New SortedDictionary(Of Integer, String)
            For Each Entry In File.ReadAllLines(arg)
                Dim Number As String = Digits(Entry.Trim())
                If Number <> "" Then Lines(CInt(Number)) = Entry.Trim()
            Next
            Programs.Add(Lines)
        Next
        If Programs.Count = 0 Then Programs.Add(New SortedDictionary(Of Integer, String))
        If args.Contains("--running") Then StartProgram()

        Dim Input As Stream = Console.OpenStandardInput()
        Dim Line As New StringBuilder()
        Do
            Dim B As Integer = Input.ReadByte()
            Select Case B
                Case -1
                    Exit Do
                Case 3 'Ctrl-C
                    StopProgram()
                    Line.Clear()
                    Send(vbCrLf & ">")
                Case 17 'XON
                    SyncLock Held
                        Paused = False
                        Write(Held.ToString())
                        Held.Clear()
                    End SyncLock
                Case 19 'XOFF
                    Paused = True
                Case Else
                    If Running Or B = 10 Then Continue Do
                    If B = 13 Then
                        Send(vbCrLf)
                        Execute(Line.ToString().Trim())
                        Line.Clear()
                    ElseIf B = 8 Then
                        If Line.Length > 0 Then Line.Length -= 1
                        Send(Chr(8))
                    Else
                        Line.Append(Chr(B))
                        Send(Chr(B))
                    End If
            End Select
        Loop
    End Sub

    ''' <summary>Carries out one line typed at the prompt.</summary>
    Private Sub Execute(ByVal Line As String)
        Console.Error.WriteLine(Line)
        Dim Word As String = Line.Split(" "c, "="c)(0).ToUpperInvariant()
        If Line = "" Then
        ElseIf Char.IsDigit(Line(0)) Then
            Dim Number As Integer = CInt(Digits(Line))
            If Line.Substring(Digits(Line).Length).Trim() = "" Then
                Programs(Selected).Remove(Number)
            Else
                Programs(Selected)(Number) = Line
            End If
        ElseIf Word = "LIST" Then
            Dim Size As Integer = 0
            For Each Entry In Programs(Selected).Values
                Send(Entry & vbCrLf)
                Size += Entry.Length + 2
            Next
            Send(String.Format("{0,6} BYTES", Size) & vbCrLf)
        ElseIf Word = "PRM" Then
            Dim Number As Integer = CInt(Val(Line.Substring(3)))
            If Number >= 0 And Number < Programs.Count Then
                Selected = Number
            Else
                Send("ERROR: PROGRAM ACCESS" & vbCrLf)
            End If
        ElseIf Word = "RUN" And Programs(Selected).Count > 0 Then
            StartProgram()
            Exit Sub
        ElseIf Word = "RESET" Then
            Selected = 0
            Send("WELTEZA module stand-in" & vbCrLf)
        ElseIf Word = "TIME$" Then
            TimeValue = Line.Substring(Line.IndexOf("="c) + 1).Trim().Trim(""""c)
        ElseIf Word = "DATE$" Then
            DateValue = Line.Substring(Line.IndexOf("="c) + 1).Trim().Trim(""""c)
        ElseIf Not PrintStatement(Line) Then
            Send("ERROR: SYNTAX" & vbCrLf)
        End If
        Send(">")
    End Sub

    ''' <summary>Sends what a PRINT statement shows; False when the line is no PRINT that it knows.</summary>
    Private Function PrintStatement(ByVal Statement As String) As Boolean
        Dim Upper As String = Statement.ToUpperInvariant()
        If Upper = "PRINT TIME$" Then
            Send(TimeValue & vbCrLf)
        ElseIf Upper = "PRINT DATE$" Then
            Send(DateValue & vbCrLf)
        ElseIf Upper.StartsWith("PRINT """) Then
            Send(Statement.Substring(6).Trim(""""c) & vbCrLf)
        Else
            Return False
        End If
        Return True
    End Function

    ''' <summary>Runs the selected program on its own thread, one statement about every 50 ms.</summary>
    Private Sub StartProgram()
        Running = True
        Runner = New Thread(
            Sub()
                Dim Lines = Programs(Selected)
                Dim Number As Integer = Lines.Keys.FirstOrDefault()
                Do While Running And Lines.ContainsKey(Number)
                    Thread.Sleep(50)
                    Do While Paused And Running
                        Thread.Sleep(10)
                    Loop
                    Dim Statement As String = Lines(Number).Substring(Digits(Lines(Number)).Length).Trim()
                    Dim Upper As String = Statement.ToUpperInvariant()
                    If Upper = "END" Then Exit Do
                    If Upper.StartsWith("GOTO") Then
                        Number = CInt(Val(Statement.Substring(4)))
                        Continue Do
                    End If
                    If Running Then PrintStatement(Statement)
                    Number = Lines.Keys.FirstOrDefault(Function(N) N > Number)
                Loop
                If Running Then Send(">")
                Running = False
            End Sub)
        Runner.IsBackground = True
        Runner.Start()
    End Sub

    ''' <summary>The line number that a program line starts with, or "".</summary>
    Private Function Digits(ByVal Text As String) As String
        Return New String(Text.TakeWhile(AddressOf Char.IsDigit).ToArray())
    End Function

    Private Sub StopProgram()
        If Not Running Then Exit Sub
        Running = False
        Runner.Join()
    End Sub

    ''' <summary>Sends text to the line, or holds it while XOFF is in force.</summary>
    Private Sub Send(ByVal Text As String)
        SyncLock Held
            If Paused Then
                Held.Append(Text)
            Else
                Write(Text)
            End If
        End SyncLock
    End Sub

    Private Sub Write(ByVal Text As String)
        Dim Bytes As Byte() = Encoding.GetEncoding(28591).GetBytes(Text)
        Out.Write(Bytes, 0, Bytes.Length)
        Out.Flush()
    End Sub
End Module
