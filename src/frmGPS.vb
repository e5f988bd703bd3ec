Imports System.IO.Ports
Public Class frmGPS

    Private Sub frmGPS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim myPort As String 'stores ports numbers as string
        Dim allPorts() As String 'place to store port count
        allPorts = SerialPort.GetPortNames() 'gets total number of ports on device
        'Detect number of ports on device
        cbPort.Text = "The following serial ports were found:" 'software display of following ports
        For Each myPort In allPorts 'displays serial ports count
            cbPort.Items.Add(myPort) 'add the ports numbers in combo box
        Next
        If cbPort.Items.Count > 0 Then cbPort.SelectedIndex = 0 'combo box will appear with first port selected

    End Sub
 
    Private Sub btn_Start_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Start.Click

        If btn_Start.Text = "Update" Then
            'begin the update
            btn_Start.Text = "Updating"
            If sPort.IsOpen Then Exit Sub 'an update still waiting for its next line goes on
            Dim t As New System.Threading.Thread( _
             New System.Threading.ThreadStart(AddressOf updategps))
            t.IsBackground = True 'closing the window ends the program
            t.Start() 'start the update thread
        Else
            btn_Start.Text = "Update"
        End If


    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub
  Private Sub updategps()
      Try
        ' The controls belong to the UI thread, so this thread reaches them only through Invoke. A
        ' stop pressed before this line runs stays.
        Me.Invoke(Sub() If btn_Start.Text = "Updating" Then btn_Start.Text = "&Updating")

        If sPort.IsOpen = True Then sPort.Close() 'if port located on device is open then close it
        sPort.PortName = Me.Invoke(Function() cbPort.Text) ' portname is the combo box value
        ' 4800 baud, 8 data bits, no parity and one stop bit are the NMEA 0183 serial settings.
        sPort.BaudRate = 4800 'baud rate to 4800
        sPort.Parity = Parity.None 'None parity
        sPort.StopBits = StopBits.One 'Stop bit to 1
        sPort.DataBits = 8 'databits is 8
        If sPort.IsOpen = False Then sPort.Open() 'open the serial port
        Do
            Dim Buff As String = sPort.ReadLine
            Dim Parts As String()
            Parts = Split(Buff, ",")
            Me.Invoke(Sub()
            If Microsoft.VisualBasic.Left(Parts(0), 1) = "$" Then
                ' Removing the oldest entry before adding caps the list at 27 lines.
                If listbox1.items.count >= 27 then listbox1.items.remove(listbox1.items(0))
                listbox1.items.add(buff)
            end if
            If Microsoft.VisualBasic.Left(Parts(0), 6) = "$GPGLL" Then
                ' In a GLL sentence, field 1 holds the latitude and field 3 the longitude.
                txt_Lat.Text = Parts(1)
                txt_Long.Text = Parts(3)
            End If
            End Sub)
            ' Short of an error, the loop ends only when the button text is exactly "Update", so the
            ' text doubles as the stop flag. ReadLine blocks, so a stop takes effect after the next
            ' line arrives.
            If Me.Invoke(Function() btn_Start.Text) = "Update" Then
                sPort.Close()
                Threading.Thread.CurrentThread().Abort()
            End If
            Application.DoEvents()
        Loop
      Catch ex As Exception When Not TypeOf ex Is Threading.ThreadAbortException
        ' A port that fails to open or to read, or a window closed under the update, ends it with
        ' the port closed. The error is shown while the window is there to show it.
        sPort.Close()
        If Not IsHandleCreated Then Exit Sub
        Me.BeginInvoke(Sub()
                           btn_Start.Text = "Update"
                           MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                       End Sub)
      End Try
    End Sub

 

End Class
