Imports System.Reflection

' The port jobs through the stand-in device on /dev/ttyUSB9 (stubs/with-device.sh).
Public Class PortTests

    ''' <summary>
    ''' Every test that needs an open port opens this path through Open, and the label test links a
    ''' new port name to it.
    ''' </summary>
    Private Const Device = "/dev/ttyUSB9"

    ''' <summary>
    ''' Closing in Finally means a failed assertion still closes the form. The method is Friend so
    ''' StartTests can use it too.
    ''' </summary>
    Friend Shared Sub WithForm(job As Action(Of Form1))
        ' This is the My.Forms default instance. Closing a shown form disposes it, so the next
        ' call gets a new form.
        Dim form = Global.IASI.My.Forms.Form1
        Try
            form.Show()
            job(form)
        Finally
            form.Close()
        End Try
    End Sub

    Private Shared Sub Open(form As Form1)
        ' The device is picked from the port list before the click, because the open button works
        ' on the selected entry.
        form.cboPort.SelectedItem = Device
        ' Mono's ReadExisting waits for data when none is buffered: a missing reply fails, not hangs.
        form.port1.ReadTimeout = 2000
        form.cmdOpen.PerformClick()
    End Sub

    ''' <summary>
    ''' The 300 ms pause gives the device time to send back its reply before Sin reads what has been
    ''' buffered.
    ''' </summary>
    Private Shared Function Reply(form As Form1) As String
        Thread.Sleep(300)
        Return form.Sin()
    End Function

    ' Clicks, and closes the message box that the click shows; says whether one was shown.
    Private Shared Function ShowsMessage(form As Form1, button As Button) As Boolean
        Dim shown = False
        ' A Windows Forms timer ticks only while messages are pumped. A message box runs its own
        ' loop inside PerformClick, so the tick fires and closes it. If no box appears, the click
        ' returns before any tick, and shown stays False.
        Using closer As New Windows.Forms.Timer With {.Interval = 200, .Enabled = True}
            AddHandler closer.Tick, Sub()
                                        ' ToList copies the forms first, because closing one
                                        ' removes it from OpenForms during the loop.
                                        For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot form).ToList()
                                            shown = True
                                            box.Close()
                                        Next
                                    End Sub
            button.PerformClick()
        End Using
        Return shown
    End Function

    ' What the serial port does when data comes in.
    Private Shared Sub DataArrives(form As Form1)
        ' SerialDataReceivedEventArgs has no public constructor, so it is built through non-public
        ' binding. The port's non-public OnDataReceived is then invoked to fire DataReceived as if
        ' characters had arrived.
        Raise(form.port1, "OnDataReceived", Activator.CreateInstance(GetType(SerialDataReceivedEventArgs), BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {SerialData.Chars}, Nothing))
    End Sub

    Private Shared Sub Raise(target As Object, method As String, args As Object)
        ' The method is matched by name and by a single parameter of the argument's runtime type.
        ' If no method matches, GetMethod returns Nothing and Invoke throws.
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {args.GetType()}, Nothing).Invoke(target, {args})
    End Sub

    <Fact>
    Public Sub OpenButtonOpensAndClosesThePort()
        WithForm(Sub(form)
                     ' No port chosen, then a port that is gone: a message, and the port stays closed.
                     Assert.True(ShowsMessage(form, form.cmdOpen))
                     ' SelectedItem selects only an entry already in Items, so the missing port's
                     ' name is added first.
                     form.cboPort.Items.Add("/dev/ttyUSB7")
                     form.cboPort.SelectedItem = "/dev/ttyUSB7"
                     Assert.True(ShowsMessage(form, form.cmdOpen))
                     Assert.Equal("Closed", form.cmdOpen.Text)
                     Assert.False(form.port1.IsOpen)

                     Open(form)
                     Assert.True(form.port1.IsOpen)
                     ' 9600 is also the speed StartTests expects selected by default.
                     Assert.Equal(9600, form.port1.BaudRate)
                     Assert.Equal("Open", form.cmdOpen.Text)
                     Assert.Equal(Color.LightGreen, form.cmdOpen.BackColor)

                     ' A second click on the same button closes the port again.
                     form.cmdOpen.PerformClick()
                     Assert.False(form.port1.IsOpen)
                     Assert.Equal("Closed", form.cmdOpen.Text)
                 End Sub)
    End Sub

    <Fact>
    Public Sub ConnectButtonsShowTheAnswerForTheirMode()
        WithForm(Sub(form)
                     ' Not open yet: nothing is sent or read.
                     form.cmdInv.PerformClick()
                     Assert.Equal("", form.txtInv.Text)

                     Open(form)
                     ' Data that comes in while Connect waits is left for Connect to read.
                     AddHandler form.Timer1.Tick, Sub() If form.t1 = 8 Then DataArrives(form)
                     form.cmdInv.PerformClick()
                     Assert.StartsWith("Connected, inverted", form.txtInv.Text)
                     form.cmdNon.PerformClick()
                     Assert.StartsWith("Connected, non-inverted", form.txtNon.Text)
                 End Sub)
    End Sub

    <Fact>
    Public Sub SendEndsTheCommandWithCarriageReturn()
        WithForm(Sub(form)
                     Open(form)
                     ' The empty box sends a bare CR, which the device ignores: nothing to read, then the echo.
                     form.cmdSend.PerformClick()
                     Assert.Null(Reply(form))
                     form.txtSend.Text = "STATUS?"
                     form.cmdSend.PerformClick()
                     ' The echo ends in CR LF, which shows the command went out with its closing
                     ' carriage return.
                     Assert.Equal("STATUS?" & vbCrLf, Reply(form))
                 End Sub)
    End Sub

    <Fact>
    Public Sub ReturnedDataIsAppendedToTheBox()
        WithForm(Sub(form)
                     Open(form)
                     form.txtSend.Text = "DATA"
                     form.cmdSend.PerformClick()
                     ' Waiting lets the echo reach the port buffer, so the DataReceived handler
                     ' has "DATA" to read.
                     Thread.Sleep(300)
                     Dim changedOn As Thread = Nothing
                     AddHandler form.editRecieved.TextChanged, Sub() changedOn = Thread.CurrentThread
                     ' Join blocks the form's thread, so the box can only change once DoEvents
                     ' pumps the update queued by the handler.
                     Dim eventThread As New Thread(Sub() DataArrives(form))
                     eventThread.Start()
                     eventThread.Join()
                     Application.DoEvents()
                     Assert.StartsWith("DATA", form.editRecieved.Text)
                     ' Changed on the form's thread, not the serial one.
                     Assert.Same(Thread.CurrentThread, changedOn)
                 End Sub)
    End Sub

    <Fact>
    Public Sub PortLabelRefreshesTheListAndSaysSo()
        Const Appeared = "/dev/ttyUSB8"
        WithForm(Sub(form)
                     Try
                         ' The symbolic link makes a new port name appear. WaitForExit ensures the
                         ' link exists before the refresh.
                         Process.Start("ln", "-s " & Device & " " & Appeared).WaitForExit()
                         Raise(form.Label1, "OnClick", EventArgs.Empty)
                         Dim ports = form.cboPort.Items.Cast(Of String)().ToList()
                         Assert.Contains(Appeared, ports)
                         ' Equal counts show the refresh does not duplicate names already in the
                         ' list.
                         Assert.Equal(ports.Distinct().Count(), ports.Count)

                         Raise(form.Label1, "OnMouseHover", EventArgs.Empty)
                         Assert.Equal("Click to refresh port list", form.ToolTip.GetToolTip(form.Label1))
                     Finally
                         ' Delete removes the link itself, and it runs even when an assertion
                         ' fails.
                         IO.File.Delete(Appeared)
                     End Try
                 End Sub)
    End Sub

End Class
