<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PPH1503ConnectForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.lanRB = New System.Windows.Forms.RadioButton
        Me.gpibRB = New System.Windows.Forms.RadioButton
        Me.usbRB = New System.Windows.Forms.RadioButton
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(103, 33)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(136, 22)
        Me.TextBox1.TabIndex = 15
        Me.TextBox1.Text = "172.16.131.170"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(217, 60)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(52, 21)
        Me.Button2.TabIndex = 14
        Me.Button2.Text = "Cancel"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(145, 60)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(52, 21)
        Me.Button1.TabIndex = 13
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 12)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Label1"
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(103, 32)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(91, 20)
        Me.ComboBox1.TabIndex = 11
        '
        'lanRB
        '
        Me.lanRB.AutoSize = True
        Me.lanRB.Location = New System.Drawing.Point(192, 12)
        Me.lanRB.Name = "lanRB"
        Me.lanRB.Size = New System.Drawing.Size(46, 16)
        Me.lanRB.TabIndex = 10
        Me.lanRB.TabStop = True
        Me.lanRB.Text = "LAN"
        Me.lanRB.UseVisualStyleBackColor = True
        '
        'gpibRB
        '
        Me.gpibRB.AutoSize = True
        Me.gpibRB.Location = New System.Drawing.Point(108, 12)
        Me.gpibRB.Name = "gpibRB"
        Me.gpibRB.Size = New System.Drawing.Size(49, 16)
        Me.gpibRB.TabIndex = 9
        Me.gpibRB.TabStop = True
        Me.gpibRB.Text = "GPIB"
        Me.gpibRB.UseVisualStyleBackColor = True
        '
        'usbRB
        '
        Me.usbRB.AutoSize = True
        Me.usbRB.Location = New System.Drawing.Point(22, 12)
        Me.usbRB.Name = "usbRB"
        Me.usbRB.Size = New System.Drawing.Size(45, 16)
        Me.usbRB.TabIndex = 8
        Me.usbRB.TabStop = True
        Me.usbRB.Text = "USB"
        Me.usbRB.UseVisualStyleBackColor = True
        '
        'PPH1503ConnectForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(285, 93)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.lanRB)
        Me.Controls.Add(Me.gpibRB)
        Me.Controls.Add(Me.usbRB)
        Me.MaximizeBox = False
        Me.Name = "PPH1503ConnectForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Connect"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents lanRB As System.Windows.Forms.RadioButton
    Friend WithEvents gpibRB As System.Windows.Forms.RadioButton
    Friend WithEvents usbRB As System.Windows.Forms.RadioButton
End Class
