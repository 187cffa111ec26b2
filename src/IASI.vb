' Writes carriage returns, Chr(4) when invert is 1, then Chr(1) to Form1's port, and waits ten
' Timer1 ticks.
Imports IASI.Form1
Module IASI

    Public Sub Connect(ByVal invert)

        Dim r As Form1
        r = My.Forms.Form1

        r.Sout(vbCr)
        r.Sout(vbCr)
        If invert = 1 Then
            r.Sout(Chr(4))
            r.Sout(vbCr)
        End If
        r.Sout(Chr(1))
        r.Sout(vbCr)

        ' While Timer1 runs, DataReceived leaves the reply buffered for the caller's Sin.
        r.Timer1.Enabled = True
        r.t1 = 0
        While r.t1 < 10
            Application.DoEvents()
        End While

        r.Timer1.Enabled = False
        r = Nothing

    End Sub

End Module
