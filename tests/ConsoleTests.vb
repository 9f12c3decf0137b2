''' <summary>
''' The form's jobs on the stand-in device of stubs/device.sh, which sets STUB_PORT (the program's
''' end) and STUB_DEVICE (the device's end).
''' </summary>
Public Class ConsoleTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so every test gets its own form,
    ''' shown in the constructor and closed in Dispose.
    ''' </summary>
    Private ReadOnly StubPort As String = Environment.GetEnvironmentVariable("STUB_PORT")
    Private ReadOnly form As New CommSerialPort.Console()

    Public Sub New()
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The fourth button closes the port and the form; the test that clicks it itself leaves
        ' the form disposed, and the check avoids clicking again.
        If Not form.IsDisposed Then form.ToolStripButton4.PerformClick()
    End Sub

    Private Sub Iniciar()
        ' Choosing the stub's end before clicking the first button makes Iniciar open it rather
        ' than whichever port is listed first.
        form.tscbPorts.SelectedItem = StubPort
        form.ToolStripButton1.PerformClick()
    End Sub

    ' The program's port object, behind WithEvents RS232.
    Private Function Port() As SerialPort
        ' The field is read anew on each call, so every check sees the object the form holds at
        ' that moment.
        Return GetType(CommSerialPort.Console).GetField("_RS232", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)
    End Function

    Private Function OpenDevice() As SerialPort
        ' The 5000 ms timeout makes ReadTo throw instead of hanging the test when nothing arrives.
        Dim device As New SerialPort(Environment.GetEnvironmentVariable("STUB_DEVICE")) With {.ReadTimeout = 5000}
        device.Open()
        Return device
    End Function

    <Fact>
    Public Sub LoadListsThePortsAndSelectsTheFirst()
        ' The combo must hold the system's port names in the same order, and the stub's end must
        ' be among them.
        Assert.Equal(SerialPort.GetPortNames(), form.tscbPorts.Items.Cast(Of String)())
        Assert.Contains(StubPort, form.tscbPorts.Items.Cast(Of String)())
        Assert.Equal(0, form.tscbPorts.SelectedIndex)
    End Sub

    <Fact>
    Public Sub IniciarOpensTheChosenPort()
        Iniciar()
        Assert.Contains(StubPort & " abierto a las ", form.txtConsole.Text)
        Assert.False(form.tscbPorts.Enabled)
        Assert.True(Port().IsOpen)
        Assert.Equal(9600, Port().BaudRate)
    End Sub

    <Fact>
    Public Sub IniciarOnAMissingPortLogsTheError()
        ' No test creates this path, so opening it fails and the error branch runs.
        Dim missing As String = IO.Path.Combine(IO.Path.GetTempPath(), "puerto-ausente")
        form.tscbPorts.Items.Add(missing)
        form.tscbPorts.SelectedItem = missing
        form.ToolStripButton1.PerformClick()
        Assert.StartsWith("Error abriendo el puerto: " & vbCrLf, form.txtConsole.Text)
        Assert.True(form.tscbPorts.Enabled)
    End Sub

    <Fact>
    Public Sub EnviarSendsTheTextWithCrLf()
        ' The device's end is opened before the program's so it is already listening when the text
        ' is sent.
        Using device As SerialPort = OpenDevice()
            Iniciar()
            form.tstxtSend.Text = "hola"
            form.ToolStripButton3.PerformClick()
            ' Reading up to the line feed returns "hola" plus the carriage return, which shows the
            ' terminator is CR followed by LF.
            Assert.Equal("hola" & vbCr, device.ReadTo(vbLf))
        End Using
        Assert.Contains("Cadena enviada: hola" & vbCrLf, form.txtConsole.Text)
    End Sub

    <Fact>
    Public Sub EnviarSendsNothingWithoutTextOrOpenPort()
        form.tstxtSend.Text = "hola"
        form.ToolStripButton3.PerformClick()
        Iniciar()
        form.tstxtSend.Text = ""
        form.ToolStripButton3.PerformClick()
        ' Splitting on the message yields one piece more than it occurs, so 3 pieces minus 1 is 2
        ' logs: one for the closed port and one for the empty text.
        Assert.Equal(2, form.txtConsole.Text.Split({"Nada ha sido enviado" & vbCrLf}, StringSplitOptions.None).Length - 1)
    End Sub

    <Fact>
    Public Sub ReceivedBytesAppearInTheConsole()
        Iniciar()
        Using device As SerialPort = OpenDevice()
            device.Write("respuesta")
        End Using
        Dim waited As Integer = 0
        ' The loop polls every 50 ms, for at most 5000 ms, until all 9 bytes of "respuesta" are
        ' buffered.
        While Port().BytesToRead < "respuesta".Length AndAlso waited < 5000
            Threading.Thread.Sleep(50)
            waited += 50
        End While
        ' Mono never raises DataReceived itself; here a thread of the test plays the port's event
        ' thread, and the UI thread waits for it as Detener's and Cerrar's Close do on .NET.
        Dim args As Object = Activator.CreateInstance(GetType(SerialDataReceivedEventArgs), BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, New Object() {SerialData.Chars}, Nothing)
        Dim eventThread As New Threading.Thread(Sub() GetType(SerialPort).GetMethod("OnDataReceived", BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {GetType(SerialDataReceivedEventArgs)}, Nothing).Invoke(Port(), New Object() {args}))
        eventThread.Start()
        ' If the handler stays blocked, Join gives up after 5000 ms and fails the test instead of
        ' deadlocking.
        Assert.True(eventThread.Join(5000), "DataReceived waits on the UI thread")
        ' Runs the UI work the handler queued, so the received text is in the console before the
        ' check.
        Application.DoEvents()
        Assert.EndsWith("respuesta", form.txtConsole.Text)
    End Sub

    <Fact>
    Public Sub DetenerClosesThePort()
        Iniciar()
        form.ToolStripButton2.PerformClick()
        Assert.Contains(StubPort & " cerrado a las ", form.txtConsole.Text)
        Assert.True(form.tscbPorts.Enabled)
        Assert.False(Port().IsOpen)
    End Sub

    <Fact>
    Public Sub CerrarClosesThePortAndTheForm()
        Iniciar()
        ' The object is captured before the click so the check looks at the very port Iniciar
        ' opened.
        Dim opened As SerialPort = Port()
        form.ToolStripButton4.PerformClick()
        Assert.False(opened.IsOpen)
        Assert.True(form.IsDisposed)
    End Sub
End Class
