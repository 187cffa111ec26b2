' One serial port and one form: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class StartTests

    <Fact>
    Public Sub StartsListsThePortsAndLoadsTheSpeeds()
        Dim exe = GetType(Form1).Assembly.Location
        ' The program runs as its own process under mono so that its standard output can be
        ' captured.
        Dim start As New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using program = Process.Start(start)
            ' Still running after three seconds means startup did not end the program.
            Thread.Sleep(3000)
            Assert.False(program.HasExited)
            program.Kill()
            ' Each non-empty printed line must be one port name, in the order GetPortNames returns
            ' them.
            Dim printed = program.StandardOutput.ReadToEnd().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
            Assert.Equal(SerialPort.GetPortNames(), printed)
        End Using

        PortTests.WithForm(Sub(form)
                               ' The speed list must hold 16 entries, with 9600 selected.
                               Assert.Equal(16, form.cboSpeed.Items.Count)
                               Assert.Equal("9600", form.cboSpeed.SelectedItem)
                           End Sub)
    End Sub

End Class
