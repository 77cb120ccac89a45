Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.IO.Ports


Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One Form2 is reused, so its selections carry over between dialogs and from the loaded
    ''' settings.
    ''' </summary>
    Private Form As Form2 = New Form2
    Private write As Boolean = True
    Private thRec As System.Threading.Thread
    ' The text that ReceiveData hands from its reader thread to Update_Text.
    Private dtrcv As String
    ' Reader threads take this in turn, so each reads, decodes and appends its bytes alone.
    Private ReadOnly receiveLock As New Object
    ' Keeps the bytes of a UTF-8 character that one read splits from the next.
    Private ReadOnly decoder As System.Text.Decoder = System.Text.Encoding.UTF8.GetDecoder()
    'Constants for splash screen - not changeable by user
    Private Const kSplashUpdateInterval_ms As Integer = 200
    Private Const kMinAmountOfSplashTime_ms As Integer = 3000
    Private label11 As Label
    'void main should be called first before Form1 load or any other form objects using/starting splash
    Public Shared Sub Main()
        System.Windows.Forms.Application.Run(My.Forms.Form1)
    End Sub

    'The one SplashForm object for the app
    Private Shared splash As SplashForm = Nothing
    Public Shared Sub StartSplash()
        splash = New SplashForm(kSplashUpdateInterval_ms)
        System.Windows.Forms.Application.Run(splash)
    End Sub
    'Closes the splash on its own thread, so Form1 paints again; once closed, it does nothing.
    Private Shared Sub CloseSplash()
        If splash Is Nothing Then Exit Sub
        splash.Invoke(New MethodInvoker(AddressOf splash.Close))
        splash = Nothing
    End Sub
    Private Sub SerialPort1_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived
        If (e.EventType = System.IO.Ports.SerialData.Chars) Then
            ' DataReceived is raised off the UI thread; each Chars event starts its own background
            ' reader thread, which takes whatever BytesToRead holds at that moment.
            thRec = New System.Threading.Thread(AddressOf ReceiveData)
            thRec.IsBackground = True
            thRec.Priority = Threading.ThreadPriority.Highest
            thRec.Start()
            ' Holds this event thread for 10 ms after every start, which spaces out the reader
            ' threads.
            System.Threading.Thread.Sleep(10)
        End If
    End Sub

    'Prevent our Window painting background while Splash is displayed.
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        If Not splash Is Nothing Then Exit Sub 'Do not paint
        MyBase.OnPaint(e)
    End Sub
    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
        If Not splash Is Nothing Then Exit Sub 'Do not paint
        MyBase.OnPaintBackground(e)
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Form.ComboBox1.Items.Clear()
        GetSerialPortNames(Form.ComboBox1)
        Form.ShowDialog()
        Try
            ' Empty or non-numeric text throws here; assignments made before the failing line stay
            ' applied.
            SerialPort1.PortName = Form.ComboBox1.Text
            SerialPort1.BaudRate = CType(Form.ComboBox2.Text, Integer)
            SerialPort1.DataBits = CType(Form.ComboBox3.Text, Integer)
            ' Parity and handshake are always None, whatever the dialog shows.
            SerialPort1.Parity = System.IO.Ports.Parity.None
            ' StopBits values equal the count: 1 gives One, 2 gives Two.
            SerialPort1.StopBits = CType(CInt(Form.ComboBox5.Text), System.IO.Ports.StopBits)
            SerialPort1.Handshake = System.IO.Ports.Handshake.None
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Try
            SerialPort1.Open()
            If SerialPort1.IsOpen = True Then
                ' Settings stay locked while the port is open, since PortName cannot change on an
                ' open port.
                MenuItem1.Enabled = False
                MenuItem3.Enabled = True
                MenuItem2.Enabled = False


                MsgBox(Form.ComboBox1.Text & " 已连接      ", MsgBoxStyle.Information, "消息     ")

            End If
        Catch ex As Exception
            ' A failed Open leaves the menu state unchanged.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "很抱歉!  ")
        End Try
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        MenuItem1.Enabled = True
        MenuItem3.Enabled = False
        MenuItem2.Enabled = True
        SerialPort1.Close()

    End Sub

    Public Sub GetSerialPortNames(ByRef cmb As ComboBox)
        Dim port As String
        For Each port In System.IO.Ports.SerialPort.GetPortNames()
            cmb.Items.Add(port) 'portlar comboboxın ıtemlarına ekleniyor
        Next

    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        ' The handler is removed before Close so no DataReceived arrives during teardown.
        RemoveHandler SerialPort1.DataReceived, AddressOf SerialPort1_DataReceived
        SerialPort1.Close()
        SerialPort1.Dispose()
        System.Windows.Forms.Application.Exit()
    End Sub

    Private Sub Form1_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        RemoveHandler SerialPort1.DataReceived, AddressOf SerialPort1_DataReceived
        SerialPort1.Close()
        SerialPort1.Dispose()
        System.Windows.Forms.Application.Exit()
    End Sub

    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        RemoveHandler SerialPort1.DataReceived, AddressOf SerialPort1_DataReceived
        SerialPort1.Close()
        SerialPort1.Dispose()
    End Sub


    Sub New()
        InitializeComponent()
    End Sub


    Private Sub ReceiveData()
        SyncLock receiveLock
            Dim nBytes As Integer = SerialPort1.BytesToRead
            Dim buff() As Byte
            ' When BytesToRead is 0, New Byte(-1) gives an empty array and dtrcv gets "".
            buff = New Byte(nBytes - 1) {}
            ' The byte Read below ignores this encoding. It applies to Write(Char) in Text2_KeyPress,
            ' and only after the first receive.
            SerialPort1.Encoding = System.Text.Encoding.UTF8

            Dim nBytesRead As Integer = SerialPort1.Read(buff, 0, nBytes)

            ' The bytes read are UTF-8, as sent; decoder holds back a character's first bytes until
            ' the rest arrive.
            Dim chars(decoder.GetCharCount(buff, 0, nBytesRead) - 1) As Char
            decoder.GetChars(buff, 0, nBytesRead, chars, 0)
            ' Update_Text reads dtrcv on the UI thread, and Invoke waits until the append is done.
            dtrcv = New String(chars)   'bu data 1 saniyede bir sıfırlanmıyor geçici degerlere saklanıyor yeni data gelince
            System.Windows.Forms.Application.DoEvents()
            If Text1.InvokeRequired Then
                Text1.Invoke(New EventHandler(AddressOf Update_Text))
            Else
                Text1.Text = Text1.Text & dtrcv
            End If
        End SyncLock
    End Sub
    Public Sub Update_Text(ByVal sender As Object, ByVal e As EventArgs)
        'update labels or whatever

        Text1.Text = Text1.Text & dtrcv

    End Sub


    Private Sub Text2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text2.KeyDown

    End Sub

    Private Sub Text2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text2.KeyPress
        ' Each key is sent as it is pressed, while the port is open.
        If SerialPort1.IsOpen Then SerialPort1.Write(e.KeyChar)

    End Sub

    Private Sub Text2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text2.TextChanged

    End Sub

    Private Sub Form1_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        RemoveHandler SerialPort1.DataReceived, AddressOf SerialPort1_DataReceived
        SerialPort1.Close()
        SerialPort1.Dispose()
        System.Windows.Forms.Application.Exit()
    End Sub

    'Start the Form1 startup code that uses the Splash screen.
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Form.ComboBox1.Items.Clear()
        GetSerialPortNames(Form.ComboBox1)
        If IO.File.Exists("settings.txt") Then 'eger daha once kayit edilmisse degerleri cekip combobox'lari ona gore ayarlama
            Dim Reader As System.IO.StreamReader
            Reader = System.IO.File.OpenText("settings.txt") ' cek
            Try
                ' Each of the six lines is a SelectedIndex, in ComboBox1 to ComboBox6 order.
                ' ComboBox1 indices point into the port list just filled, so they follow the order
                ' from GetPortNames.
                Form.ComboBox1.SelectedIndex = CType(Reader.ReadLine(), Integer) 'combo1
                Form.ComboBox2.SelectedIndex = CType(Reader.ReadLine(), Integer) 'combo2
                Form.ComboBox3.SelectedIndex = CType(Reader.ReadLine(), Integer) 'combo3
                Form.ComboBox4.SelectedIndex = CType(Reader.ReadLine(), Integer) 'combo4
                Form.ComboBox5.SelectedIndex = CType(Reader.ReadLine(), Integer) 'combo5
                Form.ComboBox6.SelectedIndex = CType(Reader.ReadLine(), Integer) 'combo6

            Catch ex As ArgumentOutOfRangeException
                ' An index beyond its list, as of a port since removed, leaves that choice and the
                ' ones after it unset.
            Finally
                Reader.Close()
            End Try
        End If

        ' The splash runs its own message loop on a separate thread, and splash is only assigned
        ' once that thread has constructed SplashForm.
        Dim thStartSplash As New System.Threading.Thread(AddressOf StartSplash)
        thStartSplash.Start()
        ' Load blocks for at least 1500 ms, and then until the splash is built and has been up
        ' for 3000 ms.
        System.Threading.Thread.Sleep(1500)

        'Show Splash for a minimum amount of time.
        While splash Is Nothing OrElse splash.GetUpMilliseconds < kMinAmountOfSplashTime_ms
            System.Threading.Thread.Sleep(50) 'Wait a little to avoid thrashing your processor
        End While
        CloseSplash()


    End Sub
    'If already closing, close our splash so he can receive the event.
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        CloseSplash()
        MyBase.OnClosing(e)
    End Sub

End Class
