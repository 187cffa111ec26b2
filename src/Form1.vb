Imports System.IO.Ports

Public Class Form1

    ''' <summary>
    ''' Counts Timer1 ticks; Connect resets it and waits on it.
    ''' </summary>
    Public t1 As Integer

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Control.CheckForIllegalCrossThreadCalls = False
        Call Populate_Ports()
        cboSpeed.Items.Add("110")
        cboSpeed.Items.Add("300")
        cboSpeed.Items.Add("600")
        cboSpeed.Items.Add("1200")
        cboSpeed.Items.Add("2400")
        cboSpeed.Items.Add("4800")
        cboSpeed.Items.Add("9600")
        cboSpeed.Items.Add("14400")
        cboSpeed.Items.Add("19200")
        cboSpeed.Items.Add("28800")
        cboSpeed.Items.Add("38400")
        cboSpeed.Items.Add("56000")
        cboSpeed.Items.Add("57600")
        cboSpeed.Items.Add("115200")
        cboSpeed.Items.Add("128000")
        cboSpeed.Items.Add("256000")
        ' Index 6 is 9600.
        cboSpeed.SelectedIndex = 6

    End Sub

    Private Sub cmdOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpen.Click

        If port1.IsOpen Then
            cmdOpen.Text = "Closed"
            cmdOpen.BackColor = Color.LightGray
            port1.Close()
        Else
            ' The item string, such as "9600", converts implicitly to the integer rate.
            port1.BaudRate = cboSpeed.Items.Item(cboSpeed.SelectedIndex)
            Try
                port1.PortName = cboPort.Items.Item(cboPort.SelectedIndex)
                port1.Open()
            Catch ex As Exception
                ' No port chosen (index -1), or the port is in use or gone: say so, and it stays closed.
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                Exit Sub
            End Try
            ' Reached only if Open did not throw, so the button shows Open only for an open port.
            cmdOpen.Text = "Open"
            cmdOpen.BackColor = Color.LightGreen
        End If

    End Sub

    Private Sub Populate_Ports()

        Dim i As String
        Dim ports() As String = SerialPort.GetPortNames()

        ' Clearing first keeps repeated refreshes from duplicating entries.
        cboPort.Items.Clear()
        For Each i In ports
            cboPort.Items.Add(i)
            Console.WriteLine(i)
        Next
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
        Call Populate_Ports()
    End Sub

    Private Sub cmdCR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' everything about ports on form 1
        IASI.Connect(1)

    End Sub

    Private Sub cmdSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSend.Click
        Call Sout(txtSend.Text)
        ' Each command ends with a carriage return.
        Call Sout(vbCr)
    End Sub

    Public Sub Sout(ByVal t)
        ' A port that is not open takes nothing.
        If port1.IsOpen Then port1.Write(t)
    End Sub

    Public Function Sin()
        ' Returns only what is buffered now, which may be a partial reply; Nothing when the port is
        ' not open or nothing is buffered (Mono's ReadExisting would wait for data).
        If port1.IsOpen AndAlso port1.BytesToRead > 0 Then Sin = port1.ReadExisting
    End Function

    Private Sub cmdInv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInv.Click
        Call IASI.Connect(1)
        txtInv.Text = Sin()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        t1 = t1 + 1
    End Sub

    Private Sub Label1_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.MouseHover
        ToolTip.SetToolTip(Label1, "Click to refresh port list")
    End Sub

    Private Sub cmdNon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNon.Click
        Call IASI.Connect(0)
        txtNon.Text = Sin()
    End Sub

    Private Sub port1_DataReceived(ByVal sender As System.Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles port1.DataReceived
        ' Raised on a serial worker thread: the box is changed on the form's thread. While Connect
        ' waits (Timer1 on), the reply is left in the buffer for Connect to read.
        BeginInvoke(Sub() If Not Timer1.Enabled Then editRecieved.Text += Sin())
    End Sub
End Class
