Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program as its user does: on one thread that owns its forms, through the default
''' instance Main that the program's own code uses, against the module stand-in on its own line.
''' </summary>
Friend Module Harness
    Private ReadOnly Work As New Concurrent.BlockingCollection(Of Action)
    Private ReadOnly FormThread As Thread = StartFormThread()
    Friend ReadOnly Root As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../.."))

    Private Function StartFormThread() As Thread
        Dim T As New Thread(Sub()
                                For Each Job In Work.GetConsumingEnumerable()
                                    Job()
                                Next
                            End Sub)
        T.SetApartmentState(ApartmentState.STA)
        T.IsBackground = True
        T.Start()
        Return T
    End Function

    ''' <summary>Runs a test on the form thread with a freshly started program, closed after it.</summary>
    Sub RunProgram(ByVal Test As Action(Of CysaTix.Main))
        Dim Failure As Runtime.ExceptionServices.ExceptionDispatchInfo = Nothing
        Using Done As New ManualResetEventSlim()
            Work.Add(Sub()
                         Try
                             For Each Field In GetType(CysaTix.Globals).GetFields()
                                 If Not Field.FieldType.IsArray Then Field.SetValue(Nothing, If(Field.FieldType.IsValueType, Activator.CreateInstance(Field.FieldType), Nothing))
                             Next
                             CysaTix.My.MyProject.Forms.Main.Show()
                             Pump(100)
                             Test(CysaTix.My.MyProject.Forms.Main)
                         Catch ex As Exception
                             Failure = Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex)
                         Finally
                             CysaTix.My.MyProject.Forms.Main = Nothing
                             Done.Set()
                         End Try
                     End Sub)
            Done.Wait()
        End Using
        If Failure IsNot Nothing Then Failure.Throw()
    End Sub

    ''' <summary>Runs a test with the program connected to a module stand-in that starts with Args.</summary>
    Sub RunConnected(ByVal Test As Action(Of CysaTix.Main, ModuleLine), ByVal ParamArray Args() As String)
        RunProgram(Sub(M)
                       Using Line As New ModuleLine(Args)
                           Connect(M, Line)
                           Test(M, Line)
                       End Using
                   End Sub)
    End Sub

    ''' <summary>Lets the forms and their timers work for a while.</summary>
    Sub Pump(ByVal Milliseconds As Integer)
        WaitFor(Function() False, Milliseconds)
    End Sub

    Function WaitFor(ByVal Condition As Func(Of Boolean), Optional ByVal Milliseconds As Integer = 3000) As Boolean
        Dim Clock = Diagnostics.Stopwatch.StartNew()
        Do Until Condition()
            If Clock.ElapsedMilliseconds > Milliseconds Then Return False
            Application.DoEvents()
            Thread.Sleep(5)
        Loop
        Return True
    End Function

    Sub Connect(ByVal M As CysaTix.Main, ByVal Line As ModuleLine)
        M.cmbComPorts.Text = Line.Link
        M.cmdConnect.PerformClick()
    End Sub

    ''' <summary>Raises a control's event as a key press would, e.g. Raise(M, "OnKeyDown", New KeyEventArgs(Keys.F3)).</summary>
    Sub Raise(ByVal Target As Control, ByVal Method As String, ByVal Args As EventArgs)
        GetType(Control).GetMethod(Method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Target, {Args})
    End Sub

    ''' <summary>Types text into the terminal; a Chr(13) is Enter.</summary>
    Sub Type(ByVal M As CysaTix.Main, ByVal Text As String)
        For Each C In Text
            Raise(M.rtbDisplay, "OnKeyPress", New KeyPressEventArgs(C))
        Next
    End Sub

    ''' <summary>Replaces the first Old in the terminal with New, as typing over it in edit mode does.</summary>
    Sub TypeOver(ByVal M As CysaTix.Main, ByVal Old As String, ByVal NewText As String)
        Type(M, NewText(0))
        M.rtbDisplay.Select(M.rtbDisplay.Text.IndexOf(Old), Old.Length)
        M.rtbDisplay.SelectedText = NewText
    End Sub

    ''' <summary>Clicks the button with this text in the next dialog that opens; the timer stops once it has.</summary>
    Function Answer(ByVal ButtonText As String) As Windows.Forms.Timer
        Dim Clock As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler Clock.Tick,
            Sub()
                For Each Dialog As Form In Application.OpenForms
                    For Each Button In Dialog.Controls.OfType(Of Button)()
                        If Dialog.Visible And Button.Text.Replace("&", "") = ButtonText Then
                            Clock.Stop()
                            Button.PerformClick()
                            Exit Sub
                        End If
                    Next
                Next
            End Sub
        Clock.Start()
        Return Clock
    End Function

    <Runtime.InteropServices.DllImport("libX11.so.6")>
    Private Function XOpenDisplay(ByVal Name As IntPtr) As IntPtr
    End Function
    <Runtime.InteropServices.DllImport("libX11.so.6")>
    Private Function XInternAtom(ByVal Display As IntPtr, ByVal Name As String, ByVal OnlyIfExists As Boolean) As Long
    End Function
    <Runtime.InteropServices.DllImport("libX11.so.6")>
    Private Function XSendEvent(ByVal Display As IntPtr, ByVal Window As Long, ByVal Propagate As Boolean, ByVal Mask As Long, ByVal ClientMessage() As Long) As Integer
    End Function
    <Runtime.InteropServices.DllImport("libX11.so.6")>
    Private Function XCloseDisplay(ByVal Display As IntPtr) As Integer
    End Function

    ''' <summary>Asks a window to close, as its close box does (WM_DELETE_WINDOW).</summary>
    Sub CloseWindow(ByVal Window As Long)
        Dim Display As IntPtr = XOpenDisplay(IntPtr.Zero)
        Dim ClientMessage(23) As Long 'An XClientMessageEvent, as long as an XEvent
        ClientMessage(0) = 33 'ClientMessage
        ClientMessage(4) = Window
        ClientMessage(5) = XInternAtom(Display, "WM_PROTOCOLS", False)
        ClientMessage(6) = 32 'format
        ClientMessage(7) = XInternAtom(Display, "WM_DELETE_WINDOW", False)
        XSendEvent(Display, Window, False, 0, ClientMessage)
        XCloseDisplay(Display)
    End Sub

    ''' <summary>Writes a temporary program file.</summary>
    Function ProgramFile(ParamArray Lines() As String) As String
        Dim Path As String = IO.Path.GetTempFileName()
        IO.File.WriteAllLines(Path, Lines)
        Return Path
    End Function
End Module

''' <summary>The module stand-in on a line of its own, started through stubs/welteza-line.sh.</summary>
Friend Class ModuleLine
    Implements IDisposable
    Friend ReadOnly Link As String = "/tmp/ttyWELTEZA-" & Guid.NewGuid().ToString("N").Substring(0, 8)
    ReadOnly Log As New List(Of String)
    ReadOnly Line As Process

    Sub New(ParamArray Args() As String)
        Dim Start As New ProcessStartInfo("bash", String.Join(" ", {IO.Path.Combine(Root, "stubs/welteza-line.sh"), Link}.Concat(Args))) With {
            .UseShellExecute = False, .RedirectStandardError = True}
        Line = Process.Start(Start)
        AddHandler Line.ErrorDataReceived, Sub(sender, e)
                                               SyncLock Log
                                                   If e.Data IsNot Nothing Then Log.Add(e.Data)
                                               End SyncLock
                                           End Sub
        Line.BeginErrorReadLine()
        SpinWait.SpinUntil(Function() IO.File.Exists(Link), 30000)
    End Sub

    ''' <summary>The lines that the module has carried out.</summary>
    Function Executed() As String()
        SyncLock Log
            Return Log.ToArray()
        End SyncLock
    End Function

    Sub Dispose() Implements IDisposable.Dispose
        Line.Kill()
        Line.WaitForExit()
        IO.File.Delete(Link)
    End Sub
End Class
