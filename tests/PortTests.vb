Imports System.Reflection

' The port jobs through the stand-in device on /dev/ttyUSB9 (stubs/with-device.sh).
Public Class PortTests

    Private Const Device = "/dev/ttyUSB9"

    Friend Shared Sub WithForm(job As Action(Of Form1))
        Dim form = Global.IASI.My.Forms.Form1
        Try
            form.Show()
            job(form)
        Finally
            form.Close()
        End Try
    End Sub

    Private Shared Sub Open(form As Form1)
        form.cboPort.SelectedItem = Device
        ' Mono's ReadExisting waits for data when none is buffered: a missing reply fails, not hangs.
        form.port1.ReadTimeout = 2000
        form.cmdOpen.PerformClick()
    End Sub

    Private Shared Function Reply(form As Form1) As String
        Thread.Sleep(300)
        Return form.Sin()
    End Function

    Private Shared Sub Raise(target As Object, method As String, args As Object)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {args.GetType()}, Nothing).Invoke(target, {args})
    End Sub

    <Fact>
    Public Sub OpenButtonOpensAndClosesThePort()
        WithForm(Sub(form)
                     ' No port chosen: Open throws and the button stays closed.
                     Assert.ThrowsAny(Of ArgumentException)(Sub() form.cmdOpen.PerformClick())
                     Assert.Equal("Closed", form.cmdOpen.Text)
                     Assert.False(form.port1.IsOpen)

                     Open(form)
                     Assert.True(form.port1.IsOpen)
                     Assert.Equal(9600, form.port1.BaudRate)
                     Assert.Equal("Open", form.cmdOpen.Text)
                     Assert.Equal(Color.LightGreen, form.cmdOpen.BackColor)

                     form.cmdOpen.PerformClick()
                     Assert.False(form.port1.IsOpen)
                     Assert.Equal("Closed", form.cmdOpen.Text)
                 End Sub)
    End Sub

    <Fact>
    Public Sub ConnectButtonsShowTheAnswerForTheirMode()
        WithForm(Sub(form)
                     Open(form)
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
                     ' The empty box sends a bare CR, which the device ignores: the only reply is the echo.
                     form.cmdSend.PerformClick()
                     form.txtSend.Text = "STATUS?"
                     form.cmdSend.PerformClick()
                     Assert.Equal("STATUS?" & vbCrLf, Reply(form))
                 End Sub)
    End Sub

    <Fact>
    Public Sub ReturnedDataIsAppendedToTheBox()
        WithForm(Sub(form)
                     Open(form)
                     form.txtSend.Text = "DATA"
                     form.cmdSend.PerformClick()
                     Thread.Sleep(300)
                     Dim args = Activator.CreateInstance(GetType(SerialDataReceivedEventArgs), BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {SerialData.Chars}, Nothing)
                     Dim eventThread As New Thread(Sub() Raise(form.port1, "OnDataReceived", args))
                     eventThread.Start()
                     eventThread.Join()
                     Assert.StartsWith("DATA", form.editRecieved.Text)
                 End Sub)
    End Sub

    <Fact>
    Public Sub PortLabelRefreshesTheListAndSaysSo()
        Const Appeared = "/dev/ttyUSB8"
        WithForm(Sub(form)
                     Try
                         Process.Start("ln", "-s " & Device & " " & Appeared).WaitForExit()
                         Raise(form.Label1, "OnClick", EventArgs.Empty)
                         Dim ports = form.cboPort.Items.Cast(Of String)().ToList()
                         Assert.Contains(Appeared, ports)
                         Assert.Equal(ports.Distinct().Count(), ports.Count)

                         Raise(form.Label1, "OnMouseHover", EventArgs.Empty)
                         Assert.Equal("Click to refresh port list", form.ToolTip.GetToolTip(form.Label1))
                     Finally
                         IO.File.Delete(Appeared)
                     End Try
                 End Sub)
    End Sub

End Class
