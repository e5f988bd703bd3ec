' frmGPS's jobs, run through the program's own Main under Xvfb, fed through a pseudo-terminal of
' the GPS stand-in's kind (socat sending what the test writes), with stubs/pty_modem.so preloaded.
Public Class FrmGPSTests
    Implements IDisposable

    ''' <summary>
    ''' The link path socat gives its pseudo-terminal, which the tests pick in cbPort as if it were
    ''' a serial port.
    ''' </summary>
    Private Const FeedPort As String = "/dev/ttyUSB8"
    Private ReadOnly feed As Process
    Private ReadOnly form As frmGPS

    Public Sub New()
        ' With -u socat copies only from its standard input into the pty, and rawer keeps the pty
        ' from echoing or altering the written lines.
        Dim info As New ProcessStartInfo("socat", "-u STDIN pty,link=" & FeedPort & ",rawer")
        info.UseShellExecute = False
        info.RedirectStandardInput = True
        feed = Process.Start(info)
        ' The form is started only after the link exists, so that its port list can include the
        ' link.
        WaitFor(Function() IO.File.Exists(FeedPort))
        Dim ui As New Threading.Thread(AddressOf frmGPS.Main)
        ' Main runs the form on this thread, so every later read or click on its controls goes
        ' through Invoke.
        ui.Start()
        WaitFor(Function() Application.OpenForms.Count = 1 AndAlso Application.OpenForms(0).Visible)
        form = Application.OpenForms(0)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The form is closed on its own thread, and this step is skipped when a test has already
        ' closed it.
        If Not form.IsDisposed Then form.Invoke(Sub() form.Close())
        ' Closing socat's input ends its copy, so socat exits and WaitForExit returns.
        feed.StandardInput.Close()
        feed.WaitForExit()
    End Sub

    Private Shared Sub WaitFor(ByVal done As Func(Of Boolean))
        ' A condition that stays false fails the test through Assert after ten seconds of polling
        ' every 20 ms.
        Dim until As Date = Now.AddSeconds(10)
        Do Until done()
            Assert.True(Now < until, "timed out")
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    Private Sub Send(ByVal ParamArray lines() As String)
        For Each line As String In lines
            feed.StandardInput.Write(line & vbLf)
        Next
        ' Flushing sends the lines to socat at once rather than when the buffer fills.
        feed.StandardInput.Flush()
    End Sub

    Private Function Listed() As String()
        Return form.Invoke(Function() form.ListBox1.Items.Cast(Of String)().ToArray())
    End Function

    Private Sub StartUpdate()
        form.Invoke(Sub() form.cbPort.SelectedItem = FeedPort)
        form.Invoke(Sub() form.btn_Start.PerformClick())
        ' Waiting for the open port makes sure that lines sent afterwards are read.
        WaitFor(Function() form.sPort.IsOpen)
    End Sub

    Private Sub PressAfterLastLine()
        ' Lets the update thread finish with the line it listed and wait for the next one.
        Threading.Thread.Sleep(200)
        form.Invoke(Sub() form.btn_Start.PerformClick())
    End Sub

    Private Sub StopUpdate()
        PressAfterLastLine()
        ' A press takes effect only after the next line arrives, so this line is what lets the
        ' port close.
        Send("$GPGGA,last")
        WaitFor(Function() Not form.sPort.IsOpen)
    End Sub

    <Fact>
    Public Sub LoadListsSerialPortsWithFirstSelected()
        Dim items As String() = form.Invoke(Function() form.cbPort.Items.Cast(Of String)().ToArray())
        Assert.Equal(IO.Ports.SerialPort.GetPortNames(), items)
        Assert.Contains(FeedPort, items)
        Assert.Equal(0, form.Invoke(Function() form.cbPort.SelectedIndex))
    End Sub

    <Fact>
    Public Sub UpdateListsDollarLinesCappedAndShowsLatestGllPosition()
        StartUpdate()
        ' With the first GLL line, these 28 lines and the two later dollar lines, 31 lines are
        ' listable; the expected list keeps the last 27, dropping that GLL line and $GPGGA,1 to 3.
        Dim gga = Enumerable.Range(1, 28).Select(Function(i) "$GPGGA," & i).ToArray()
        Send("$GPGLL,1111.111,N,02222.222,E,1,A")
        Send(gga)
        ' The line without a dollar sign is never listed.
        Send("no dollar", "$GPGLL,4807.038,N,01131.000,E,2,A", "$GPRMC,3,A,9999.999,N,08888.888,E")
        WaitFor(Function() Listed().Contains("$GPRMC,3,A,9999.999,N,08888.888,E"))
        Dim expected = gga.Skip(3).Concat({"$GPGLL,4807.038,N,01131.000,E,2,A", "$GPRMC,3,A,9999.999,N,08888.888,E"})
        Assert.Equal(expected, Listed())
        ' The position comes from the last GLL line, and the RMC line after it leaves both boxes
        ' unchanged.
        Assert.Equal("4807.038", form.Invoke(Function() form.txt_Lat.Text))
        Assert.Equal("01131.000", form.Invoke(Function() form.txt_Long.Text))
        StopUpdate()
    End Sub

    <Fact>
    Public Sub PressingAgainStopsAfterNextLineAndUpdateStartsAgain()
        StartUpdate()
        Send("$GPGGA,1")
        WaitFor(Function() Listed().Length = 1)
        StopUpdate()
        Assert.Equal("Update", form.Invoke(Function() form.btn_Start.Text))
        Send("$GPGGA,after")
        ' This gives a line sent after the stop time to be listed, which must not happen.
        Threading.Thread.Sleep(500)
        Assert.Equal({"$GPGGA,1", "$GPGGA,last"}, Listed())
        StartUpdate()
        Send("$GPGGA,again")
        WaitFor(Function() Listed().Contains("$GPGGA,again"))
        ' Pressed twice before the next line, the update that was waiting for it goes on alone.
        PressAfterLastLine()
        form.Invoke(Sub() form.btn_Start.PerformClick())
        Send("$GPGGA,on")
        WaitFor(Function() Listed().Contains("$GPGGA,on"))
        Assert.Equal("Updating", form.Invoke(Function() form.btn_Start.Text))
        StopUpdate()
    End Sub

    <Fact>
    Public Sub UpdateOnMissingPortShowsTheErrorAndCanStartAgain()
        ' A path that cannot be opened makes the click show a message box, which becomes the
        ' second open form.
        form.Invoke(Sub() form.cbPort.Text = "/dev/ttyNONE")
        form.Invoke(Sub() form.btn_Start.PerformClick())
        WaitFor(Function() Application.OpenForms.Count = 2)
        Dim box As Form = Application.OpenForms(1)
        box.Invoke(Sub() box.Close())
        WaitFor(Function() form.Invoke(Function() form.btn_Start.Text) = "Update")
        form.Invoke(Sub() form.cbPort.Text = FeedPort)
        StartUpdate()
        StopUpdate()
    End Sub

    <Fact>
    Public Sub OkClosesTheWindowWhileUpdating()
        StartUpdate()
        ' The update thread is still waiting on the port, so it closes the port only after one
        ' more line arrives.
        form.Invoke(Sub() form.btnOK.PerformClick())
        WaitFor(Function() form.IsDisposed)
        Send("$GPGGA,closed")
        WaitFor(Function() Not form.sPort.IsOpen)
    End Sub
End Class
