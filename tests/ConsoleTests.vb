''' <summary>
''' The form's jobs, as the program makes the form.
''' </summary>
Public Class ConsoleTests
    Implements IDisposable

    Private ReadOnly form As New CommSerialPort.Console()

    Public Sub New()
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not form.IsDisposed Then form.ToolStripButton4.PerformClick()
    End Sub

    <Fact>
    Public Sub LoadListsThePortsAndSelectsTheFirst()
        Assert.Equal(SerialPort.GetPortNames(), form.tscbPorts.Items.Cast(Of String)())
        Assert.Equal(0, form.tscbPorts.SelectedIndex)
    End Sub
End Class
