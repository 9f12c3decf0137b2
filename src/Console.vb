''' <summary>
''' Serves as a serial-port terminal form. On load it lists the machine's serial port names in a
''' combo box. Opening uses the selected port at 9600 baud, 8 data bits, no parity and one stop bit,
''' and locks the combo box until the port is closed. Incoming text is raised on a background
''' DataReceived event and passed to WriteData on the form's thread. Sent text, received text and
''' port events are all logged in txtConsole.
''' </summary>
Public Class Console
    Public Delegate Sub WriteDataDelegate(ByVal str As String)
    Private WithEvents RS232 As New System.IO.Ports.SerialPort

    Private Sub Console_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        For Each port As String In My.Computer.Ports.SerialPortNames
            tscbPorts.Items.Add(port)
        Next
        If tscbPorts.Items.Count > 0 Then
            tscbPorts.SelectedIndex = 0
        End If
    End Sub
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click

        Dim port As String
        port = tscbPorts.SelectedItem
        Try
            ' Assigning the opened port to the WithEvents field moves the DataReceived hookup to
            ' this new object, so RS232_DataReceived keeps firing for it.
            RS232 = My.Computer.Ports.OpenSerialPort(port, 9600, System.IO.Ports.Parity.None, 8, System.IO.Ports.StopBits.One)
            txtConsole.AppendText(RS232.PortName & " abierto a las " & Now.ToString & vbCrLf)
            tscbPorts.Enabled = False
        Catch exIO As System.IO.IOException
            txtConsole.AppendText("Error abriendo el puerto: " & vbCrLf & exIO.Message & vbCrLf)
        Catch exUA As UnauthorizedAccessException
            txtConsole.AppendText("El pueto ya esta abierto: " & vbCrLf & exUA.Message & vbCrLf)
        Catch ex As Exception
            txtConsole.AppendText("Error general accediendo al puerto:" & vbCrLf & ex.Message & vbCrLf)
        End Try
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        RS232.Close()
        txtConsole.AppendText(RS232.PortName & " cerrado a las " & Now.ToString & vbCrLf)
        ' Re-enabling the list lets a different port be chosen for the next open.
        tscbPorts.Enabled = True
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        If RS232.IsOpen Then
            RS232.Close()
        End If
        Me.Dispose()
    End Sub
    Private Sub RS232_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles RS232.DataReceived
        Dim str As String
        ' ReadExisting returns only what is buffered now, so one incoming line may arrive split
        ' across several events; WriteData appends the pieces as they come, adding no line breaks.
        str = RS232.ReadExisting()
        ' This handler runs off the UI thread; BeginInvoke queues WriteData to the thread that owns
        ' txtConsole without waiting, as Close on that thread waits for this handler to end.
        Me.BeginInvoke(New WriteDataDelegate(AddressOf WriteData), New Object() {str})
    End Sub
    Private Sub WriteData(ByVal str As String)
        txtConsole.AppendText(str)
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' The length test uses the untrimmed text, so input of only spaces passes and sends an
        ' empty line made of just CR LF.
        If tstxtSend.Text.Length > 0 AndAlso RS232.IsOpen Then
            ' WriteLine appends NewLine, so typing "AT" sends "AT" followed by CR and LF.
            RS232.NewLine = vbCrLf
            txtConsole.AppendText("Cadena enviada: " & tstxtSend.Text.Trim & vbCrLf)
            RS232.WriteLine(tstxtSend.Text.Trim)
        Else
            txtConsole.AppendText("Nada ha sido enviado" & vbCrLf)
        End If
    End Sub
End Class
