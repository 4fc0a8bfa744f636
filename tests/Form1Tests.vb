' The port for the tests: a pseudo-terminal made by socat and linked under a name that the form's
' port list shows, whose other side appends every byte it receives to a file.
Public Class PortFixture
    Implements IDisposable

    Public ReadOnly PortName As String
    Public ReadOnly Received As String = Path.GetTempFileName()
    Private ReadOnly socat As Process

    Public Sub New()
        Me.New("/dev/ttyUSB7")
    End Sub

    Friend Sub New(portName As String)
        Me.PortName = portName
        ' A link that a killed socat left behind may point at another pseudo-terminal.
        File.Delete(portName)
        socat = Process.Start("socat", "-u PTY,link=" & portName & ",raw,echo=0 OPEN:" & Received & ",append")
        Do Until File.Exists(PortName)
            Thread.Sleep(50)
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        socat.Kill()
        File.Delete(Received)
    End Sub
End Class

Public Class Form1Tests
    Implements IClassFixture(Of PortFixture), IDisposable

    Private ReadOnly port As PortFixture
    Private ReadOnly form As New Form1

    Public Sub New(port As PortFixture)
        Me.port = port
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
    End Sub

    ' Lets the form handle its messages, its timer's ticks among them, for a while.
    Private Sub Pump(milliseconds As Integer)
        Dim until As Date = Date.Now.AddMilliseconds(milliseconds)
        Do While Date.Now < until
            Application.DoEvents()
            Thread.Sleep(1)
        Loop
    End Sub

    Private Function ReceivedLength() As Long
        Return New FileInfo(port.Received).Length
    End Function

    ' Chooses the test port in the list and presses Conectar, lets it send for a while and returns
    ' what the other side of the port received meanwhile.
    Private Function ConnectAndReceive() As Byte()
        Dim before As Long = ReceivedLength()
        form.ComboBox1.SelectedIndex = form.ComboBox1.Items.IndexOf(port.PortName)
        form.Button1.PerformClick()
        Pump(300)
        Return File.ReadAllBytes(port.Received).Skip(CInt(before)).ToArray()
    End Function

    Private Shared Function Frames(ParamArray bytes As Byte()()) As Byte()
        Return bytes.SelectMany(Function(b) b).ToArray()
    End Function

    <Fact>
    Public Sub OpeningListsTheSerialPortsPresent()
        Assert.Equal(IO.Ports.SerialPort.GetPortNames(), form.ComboBox1.Items.Cast(Of String)())
        Assert.Contains(port.PortName, form.ComboBox1.Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub ConectarOpensOnlyAChosenPortThatOpens()
        form.Button1.PerformClick()
        Assert.Equal("No conectado", form.Label1.Text)
        Assert.False(form.Timer1.Enabled)

        Dim before As Long = ReceivedLength()
        form.ComboBox1.Items.Add("/dev/ttyUSB-none")
        form.ComboBox1.SelectedIndex = form.ComboBox1.Items.Count - 1
        form.Button1.PerformClick()
        Pump(100)
        Assert.Equal("Error. No Conectado ", form.Label1.Text)
        Assert.True(form.Button1.Enabled)
        Assert.False(form.Timer1.Enabled)
        Assert.Equal(before, ReceivedLength())

        Assert.NotEmpty(ConnectAndReceive())
        Assert.Equal("Conectado", form.Label1.Text)
        Assert.False(form.Button1.Enabled)
        Assert.True(form.SerialPort1.IsOpen)
    End Sub

    <Fact>
    Public Sub SendingWritesBothBarsFramesEachTick()
        form.TrackBar2.Value = 0
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Dim received As Byte() = ConnectAndReceive()
        Dim tick As Byte() = Frames(New Byte() {9, 0, &H80, 9, 1, 5, &H20, &H31, &H30, &H30, 0},
                                    New Byte() {7, 0, &H80, 9, 0, 3, &H20, &H30, 0})
        Assert.True(received.Length >= 2 * tick.Length, "less than two ticks sent")
        ' 9600 baud with a start and a stop bit carry 960 bytes a second.
        Assert.True(received.Length <= 960 * watch.Elapsed.TotalSeconds + tick.Length, "more sent than 9600 baud carry")
        Assert.Equal(Frames(tick, tick), received.Take(2 * tick.Length))
        Assert.Equal("0", form.lbl_tb1.Text)
        Assert.Equal("-100", form.lbl_tb2.Text)
    End Sub

    <Fact>
    Public Sub SendingStopsAfterOneTicksErrorsWhenTheLinkFails()
        Dim link As New PortFixture("/dev/ttyUSB8")
        form.ComboBox1.SelectedIndex = form.ComboBox1.Items.Add(link.PortName)
        form.Button1.PerformClick()
        Pump(100)
        link.Dispose()
        ' Closes each error box as it opens and counts them; one tick's two writes open two at most.
        ' Past two it stops the form's timer itself, so that the test ends where boxes keep opening.
        Dim boxes As New HashSet(Of Form)
        Dim closer As New Windows.Forms.Timer With {.Interval = 50, .Enabled = True}
        AddHandler closer.Tick, Sub()
                                    For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot form AndAlso boxes.Add(f)).ToList()
                                        box.BeginInvoke(New MethodInvoker(AddressOf box.Close))
                                    Next
                                    If boxes.Count > 2 Then form.Timer1.Enabled = False
                                End Sub
        Pump(1500)
        closer.Dispose()
        Assert.InRange(boxes.Count, 1, 2)
        Assert.False(form.Timer1.Enabled)
    End Sub

    <Fact>
    Public Sub DesconectarClosesThePortAndStopsSending()
        ConnectAndReceive()
        form.Button7.PerformClick()
        Assert.Equal("Desconectado", form.Label1.Text)
        Assert.False(form.SerialPort1.IsOpen)
        Assert.False(form.Timer1.Enabled)
        Assert.True(form.Button1.Enabled)
        Pump(100)
        Dim stopped As Long = ReceivedLength()
        Pump(200)
        Assert.Equal(stopped, ReceivedLength())
    End Sub

    <Fact>
    Public Sub ResetCentresBothBars()
        form.TrackBar1.Value = 30
        form.TrackBar2.Value = 170
        form.Button8.PerformClick()
        Assert.Equal(100, form.TrackBar1.Value)
        Assert.Equal(100, form.TrackBar2.Value)
    End Sub

    <Fact>
    Public Sub IgualarMakesTheSecondBarFollowTheFirst()
        form.TrackBar1.Value = 150
        form.CheckBox1.Checked = True
        Assert.Equal(150, form.TrackBar2.Value)
        Assert.False(form.TrackBar2.Enabled)

        form.TrackBar1.Value = 30
        Dim received As Byte() = ConnectAndReceive()
        Assert.Equal(Frames(New Byte() {8, 0, &H80, 9, 1, 4, &H20, &H33, &H30, 0},
                            New Byte() {8, 0, &H80, 9, 0, 4, &H20, &H33, &H30, 0}), received.Take(20))
        Assert.Equal(30, form.TrackBar2.Value)

        form.CheckBox1.Checked = False
        Assert.True(form.TrackBar2.Enabled)
    End Sub
End Class
