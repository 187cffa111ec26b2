<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.port1 = New System.IO.Ports.SerialPort(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtNon = New System.Windows.Forms.TextBox
        Me.txtInv = New System.Windows.Forms.TextBox
        Me.cmdNon = New System.Windows.Forms.Button
        Me.cmdInv = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdOpen = New System.Windows.Forms.Button
        Me.cboPort = New System.Windows.Forms.ComboBox
        Me.cboSpeed = New System.Windows.Forms.ComboBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label5 = New System.Windows.Forms.Label
        Me.editRecieved = New System.Windows.Forms.RichTextBox
        Me.cmdSend = New System.Windows.Forms.Button
        Me.txtSend = New System.Windows.Forms.TextBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'port1
        '
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.LightGreen
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.txtNon)
        Me.Panel1.Controls.Add(Me.txtInv)
        Me.Panel1.Controls.Add(Me.cmdNon)
        Me.Panel1.Controls.Add(Me.cmdInv)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cmdOpen)
        Me.Panel1.Controls.Add(Me.cboPort)
        Me.Panel1.Controls.Add(Me.cboSpeed)
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(352, 129)
        Me.Panel1.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(9, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(207, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "IASI - Make COMM connection first"
        '
        'txtNon
        '
        Me.txtNon.Location = New System.Drawing.Point(116, 101)
        Me.txtNon.Name = "txtNon"
        Me.txtNon.Size = New System.Drawing.Size(216, 20)
        Me.txtNon.TabIndex = 10
        '
        'txtInv
        '
        Me.txtInv.Location = New System.Drawing.Point(116, 80)
        Me.txtInv.Name = "txtInv"
        Me.txtInv.Size = New System.Drawing.Size(216, 20)
        Me.txtInv.TabIndex = 9
        '
        'cmdNon
        '
        Me.cmdNon.Location = New System.Drawing.Point(6, 101)
        Me.cmdNon.Name = "cmdNon"
        Me.cmdNon.Size = New System.Drawing.Size(104, 23)
        Me.cmdNon.TabIndex = 8
        Me.cmdNon.Text = "Connect-Non-inv"
        Me.cmdNon.UseVisualStyleBackColor = True
        '
        'cmdInv
        '
        Me.cmdInv.Location = New System.Drawing.Point(6, 77)
        Me.cmdInv.Name = "cmdInv"
        Me.cmdInv.Size = New System.Drawing.Size(104, 23)
        Me.cmdInv.TabIndex = 7
        Me.cmdInv.Text = "Connect-Inv"
        Me.cmdInv.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 61)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(198, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Set port name, speed and then oprn port"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(214, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Speed"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Help
        Me.Label1.Location = New System.Drawing.Point(87, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(26, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Tag = ""
        Me.Label1.Text = "Port"
        '
        'cmdOpen
        '
        Me.cmdOpen.BackColor = System.Drawing.Color.Red
        Me.cmdOpen.Location = New System.Drawing.Point(6, 35)
        Me.cmdOpen.Name = "cmdOpen"
        Me.cmdOpen.Size = New System.Drawing.Size(75, 23)
        Me.cmdOpen.TabIndex = 3
        Me.cmdOpen.Text = "Closed"
        Me.cmdOpen.UseVisualStyleBackColor = False
        '
        'cboPort
        '
        Me.cboPort.FormattingEnabled = True
        Me.cboPort.Location = New System.Drawing.Point(87, 37)
        Me.cboPort.Name = "cboPort"
        Me.cboPort.Size = New System.Drawing.Size(121, 21)
        Me.cboPort.TabIndex = 2
        Me.cboPort.Tag = ""
        '
        'cboSpeed
        '
        Me.cboSpeed.FormattingEnabled = True
        Me.cboSpeed.Location = New System.Drawing.Point(214, 37)
        Me.cboSpeed.Name = "cboSpeed"
        Me.cboSpeed.Size = New System.Drawing.Size(121, 21)
        Me.cboSpeed.TabIndex = 1
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Khaki
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.editRecieved)
        Me.Panel2.Controls.Add(Me.cmdSend)
        Me.Panel2.Controls.Add(Me.txtSend)
        Me.Panel2.Location = New System.Drawing.Point(12, 165)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(352, 140)
        Me.Panel2.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 120)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(75, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Returned data"
        '
        'editRecieved
        '
        Me.editRecieved.Location = New System.Drawing.Point(6, 51)
        Me.editRecieved.Name = "editRecieved"
        Me.editRecieved.Size = New System.Drawing.Size(326, 66)
        Me.editRecieved.TabIndex = 3
        Me.editRecieved.Text = ""
        '
        'cmdSend
        '
        Me.cmdSend.Location = New System.Drawing.Point(6, 13)
        Me.cmdSend.Name = "cmdSend"
        Me.cmdSend.Size = New System.Drawing.Size(75, 23)
        Me.cmdSend.TabIndex = 2
        Me.cmdSend.Text = "Send"
        Me.cmdSend.UseVisualStyleBackColor = True
        '
        'txtSend
        '
        Me.txtSend.Location = New System.Drawing.Point(87, 16)
        Me.txtSend.Name = "txtSend"
        Me.txtSend.Size = New System.Drawing.Size(221, 20)
        Me.txtSend.TabIndex = 1
        '
        'Timer1
        '
        Me.Timer1.Interval = 10
        '
        'ToolTip
        '
        Me.ToolTip.AutoPopDelay = 20000
        Me.ToolTip.InitialDelay = 500
        Me.ToolTip.IsBalloon = True
        Me.ToolTip.ReshowDelay = 100
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(377, 318)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Form1"
        Me.Text = "Generic IASI"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents port1 As System.IO.Ports.SerialPort
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cboPort As System.Windows.Forms.ComboBox
    Friend WithEvents cboSpeed As System.Windows.Forms.ComboBox
    Friend WithEvents cmdOpen As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdSend As System.Windows.Forms.Button
    Friend WithEvents txtSend As System.Windows.Forms.TextBox
    Friend WithEvents editRecieved As System.Windows.Forms.RichTextBox
    Friend WithEvents cmdNon As System.Windows.Forms.Button
    Friend WithEvents cmdInv As System.Windows.Forms.Button
    Friend WithEvents txtNon As System.Windows.Forms.TextBox
    Friend WithEvents txtInv As System.Windows.Forms.TextBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label

End Class
