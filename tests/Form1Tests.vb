''' <summary>
''' The program's jobs, through Form1 as Main starts it. Each test has its own working directory
''' for settings.txt and its own socat pair: one end linked at Port, the other on the test's pipes
''' as the remote partner.
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' The link path socat creates for its pseudo-terminal; StartRestoresTheSavedChoices looks it
    ''' up in SerialPort.GetPortNames to get the index ComboBox1 should restore.
    ''' </summary>
    Private Const Port As String = "/dev/ttyUSB8"
    ''' <summary>
    ''' Taken before the constructor switches to a fresh temporary directory, so Dispose can switch
    ''' back; settings.txt is read and written relative to the current directory.
    ''' </summary>
    Private ReadOnly oldDirectory As String = Directory.GetCurrentDirectory()
    Private ReadOnly peer As Process
    Private ReadOnly form As New Form1
    ''' <summary>
    ''' Counts the modal windows other than Form2 that the Answering timer closed, over the whole
    ''' test.
    ''' </summary>
    Private boxes As Integer

    Public Sub New()
        ' A random subdirectory of the temp path, so each test starts without a settings.txt and
        ' runs never see each other's files.
        Directory.SetCurrentDirectory(Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName)
        File.Delete(Port)   ' a killed socat leaves its link behind
        ' socat joins a raw pseudo-terminal with echo off, linked at Port, to its own stdin and
        ' stdout: writing StandardInput plays the remote sending, and StandardOutput shows what
        ' the form sent.
        peer = Process.Start(New ProcessStartInfo("socat", "PTY,link=" & Port & ",raw,echo=0 STDIO") With {
            .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True})
        ' socat makes the link asynchronously, so the port is not touched until the link exists,
        ' or five seconds pass.
        WaitFor(Function() File.Exists(Port))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        peer.Kill()
        peer.WaitForExit()
        File.Delete(Port)
        Directory.SetCurrentDirectory(oldDirectory)
    End Sub

    ''' <summary>
    ''' Polls done every 20 ms for at most 5000 ms, pumping the message loop so timers and Invoke
    ''' calls on this thread still run; on time-out it returns quietly and the next assertion fails.
    ''' </summary>
    Private Shared Sub WaitFor(ByVal done As Func(Of Boolean))
        Dim watch = Stopwatch.StartNew()
        While Not done() AndAlso watch.ElapsedMilliseconds < 5000
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ' Answers the modal windows that the next click opens: a WinForms timer ticks inside their
    ' modal loop, fills Form2 through fill and presses 确定, and dismisses message boxes, counting them.
    Private Function Answering(Optional ByVal fill As Action(Of Form2) = Nothing) As Timer
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                ' ToArray takes a copy first, because closing a window changes
                ' Application.OpenForms; only modal, visible windows count, so the main form and a
                ' hidden Form2 are left alone.
                For Each open In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso f.Visible).ToArray()
                    If TypeOf open Is Form2 Then
                        fill(open)
                        CType(open, Form2).Button1.PerformClick()
                    Else
                        boxes += 1
                        open.Close()
                    End If
                Next
            End Sub
        ' Started before the click, since PerformClick does not return until the modal window
        ' closes; the callers' Using disposes the timer afterwards.
        timer.Start()
        Return timer
    End Function

    Private Sub Connect(ByVal portName As String)
        form.SerialPort1.PortName = portName
        ' Connecting brings a message box whether or not the port opens; it is closed and counted
        ' in boxes.
        Using Answering()
            form.MenuItem2.PerformClick()
        End Using
    End Sub

    ''' <summary>
    ''' In the order settings, connect, disconnect, as the tests click them.
    ''' </summary>
    Private Function Menus() As Boolean()
        Return {form.MenuItem1.Enabled, form.MenuItem2.Enabled, form.MenuItem3.Enabled}
    End Function

    Private Function Dialog() As Form2
        ' Form1 keeps its Form2 in a non-public instance field named Form, so it is read by
        ' reflection.
        Return GetType(Form1).GetField("Form", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)
    End Function

    <Fact>
    Public Sub StartShowsTheSplashForThreeSecondsThenTheWindow()
        Dim watch = Stopwatch.StartNew()
        form.Show()
        ' Show does not return until the 3000 ms splash is over; after it no SplashForm is open
        ' and Form1's shared splash field is cleared.
        Assert.True(watch.ElapsedMilliseconds >= 3000)
        Assert.Empty(Application.OpenForms.OfType(Of SplashForm)())
        Assert.Null(GetType(Form1).GetField("splash", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing))
    End Sub

    <Fact>
    Public Sub StartRestoresTheSavedChoices()
        ' One SelectedIndex per combo box, ComboBox1 first, in the one-per-line format Form2's
        ' Button1_Click writes.
        Dim saved = {Array.IndexOf(SerialPort.GetPortNames(), Port), 3, 3, 2, 1, 1}
        File.WriteAllLines("settings.txt", saved.Select(Function(i) i.ToString()))
        form.Show()
        Dim d = Dialog()
        Assert.Equal(saved, {d.ComboBox1, d.ComboBox2, d.ComboBox3, d.ComboBox4, d.ComboBox5, d.ComboBox6}.Select(Function(c) c.SelectedIndex))
    End Sub

    <Fact>
    Public Sub StartWithASavedPortSinceRemovedStillShowsTheWindow()
        ' 99 is past the end of ComboBox1's list; loading must still show the window and leave the
        ' box unselected.
        File.WriteAllLines("settings.txt", {"99", "3", "3", "2", "1", "1"})
        form.Show()
        Assert.True(form.Visible)
        Assert.Equal(-1, Dialog().ComboBox1.SelectedIndex)
    End Sub

    <Fact>
    Public Sub SettingsAppliesTheChoicesToThePortAndSavesThem()
        Dim index As Integer
        ' ComboBox4 and ComboBox6 are left alone, so they save as -1; 9600, 8 and 2 save as index
        ' 3, 3 and 1 of their lists.
        Using Answering(Sub(d)
                            index = d.ComboBox1.Items.IndexOf(Port)
                            d.ComboBox1.SelectedIndex = index
                            d.ComboBox2.SelectedItem = "9600"
                            d.ComboBox3.SelectedItem = "8"
                            d.ComboBox5.SelectedItem = "2"
                        End Sub)
            form.MenuItem1.PerformClick()
        End Using
        Assert.Equal(0, boxes)
        Assert.Equal(Port, form.SerialPort1.PortName)
        Assert.Equal(9600, form.SerialPort1.BaudRate)
        Assert.Equal(8, form.SerialPort1.DataBits)
        Assert.Equal(StopBits.Two, form.SerialPort1.StopBits)
        Assert.Equal({index.ToString(), "3", "3", "-1", "1", "-1"}, File.ReadAllLines("settings.txt"))
    End Sub

    <Fact>
    Public Sub SettingsWithoutABaudRateShowsTheErrorAndKeepsTheRate()
        ' Only a port is chosen: one message box comes up, the port name is applied, and BaudRate
        ' keeps 2400.
        Using Answering(Sub(d) d.ComboBox1.SelectedItem = Port)
            form.MenuItem1.PerformClick()
        End Using
        Assert.Equal(1, boxes)
        Assert.Equal(Port, form.SerialPort1.PortName)
        Assert.Equal(2400, form.SerialPort1.BaudRate)
    End Sub

    <Fact>
    Public Sub ConnectOpensThePortAndLocksTheSettings()
        ' The open fails, a box is shown, and all three menus stay enabled.
        Connect("COM5")   ' not there
        Assert.Equal(1, boxes)
        Assert.Equal({True, True, True}, Menus())
        Connect(Port)
        Assert.Equal(2, boxes)
        Assert.True(form.SerialPort1.IsOpen)
        Assert.Equal({False, False, True}, Menus())
    End Sub

    <Fact>
    Public Sub DisconnectClosesThePortAndTurnsTheMenusBack()
        Connect(Port)
        form.MenuItem3.PerformClick()
        Assert.False(form.SerialPort1.IsOpen)
        Assert.Equal({True, True, False}, Menus())
    End Sub

    <Fact>
    Public Sub KeysTypedInText2GoToThePeer()
        Dim onKeyPress = GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance)
        ' OnKeyPress is protected, so it is invoked by reflection to raise Text2's KeyPress as
        ' typing would; this x must not reach the peer, whose first two bytes are expected to be h
        ' and i.
        onKeyPress.Invoke(form.Text2, {New KeyPressEventArgs("x"c)})   ' not connected yet: not sent
        Connect(Port)
        For Each key In "hi"
            onKeyPress.Invoke(form.Text2, {New KeyPressEventArgs(key)})
        Next
        ' Read on a task so that a missing byte ends in a failed Wait after five seconds instead
        ' of a hung test.
        Dim received = Task.Run(Function() ChrW(peer.StandardOutput.Read()) & ChrW(peer.StandardOutput.Read()))
        Assert.True(received.Wait(5000))
        Assert.Equal("hi", received.Result)
    End Sub

    <Fact>
    Public Sub TextFromThePeerIsAppendedToText1()
        Connect(Port)
        ' A window handle, as when shown: the reader thread then hands the text over through Invoke.
        Assert.NotEqual(IntPtr.Zero, form.Text1.Handle)
        ' Mono never raises DataReceived on Linux: raise it as the port would, once the bytes are in.
        Dim onDataReceived = GetType(SerialPort).GetMethod("OnDataReceived", BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {GetType(SerialDataReceivedEventArgs)}, Nothing)
        ' SerialDataReceivedEventArgs has no public constructor, hence Activator with non-public
        ' binding.
        Dim chars = Activator.CreateInstance(GetType(SerialDataReceivedEventArgs), BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {SerialData.Chars}, Nothing)
        Dim receive = Sub(bytes As Byte(), events As Integer, shown As String)
                          peer.StandardInput.BaseStream.Write(bytes, 0, bytes.Length)
                          peer.StandardInput.BaseStream.Flush()
                          ' All bytes must be in the port's input buffer before the events are
                          ' raised, so one event can meet them all.
                          WaitFor(Function() form.SerialPort1.BytesToRead = bytes.Length)
                          For i = 1 To events
                              onDataReceived.Invoke(form.SerialPort1, {chars})
                          Next
                          WaitFor(Function() form.Text1.Text = shown)
                      End Sub
        ' "ab" and the first two of the three UTF-8 bytes of 你, met by two events at once, then its
        ' last byte.
        receive({&H61, &H62, &HE4, &HBD}, 2, "ab")
        ' A0 completes E4 BD A0, so 你 appears only now; before it, the two partial bytes must show
        ' nothing beyond "ab".
        receive({&HA0}, 1, "ab你")
        Assert.Equal("ab你", form.Text1.Text)
    End Sub

    <Fact>
    Public Sub ExitClosesThePortAndEndsTheMessageLoop()
        Connect(Port)
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub() form.MenuItem4.PerformClick()
            timer.Start()
            ' Run blocks until the message loop ends; the timer clicks MenuItem4 from inside it,
            ' so Run returns only if Exit ends the loop, and the port must be closed by then.
            Application.Run(form)
        End Using
        Assert.False(form.SerialPort1.IsOpen)
    End Sub
End Class
