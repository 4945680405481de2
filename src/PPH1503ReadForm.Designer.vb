<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PPH1503ReadForm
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.LabelVoltage = New System.Windows.Forms.Label
        Me.LabelCurrent = New System.Windows.Forms.Label
        Me.ButtonSave = New System.Windows.Forms.Button
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Voltage :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Current :"
        '
        'LabelVoltage
        '
        Me.LabelVoltage.Location = New System.Drawing.Point(100, 20)
        Me.LabelVoltage.Name = "LabelVoltage"
        Me.LabelVoltage.Size = New System.Drawing.Size(120, 17)
        Me.LabelVoltage.TabIndex = 2
        '
        'LabelCurrent
        '
        Me.LabelCurrent.Location = New System.Drawing.Point(100, 48)
        Me.LabelCurrent.Name = "LabelCurrent"
        Me.LabelCurrent.Size = New System.Drawing.Size(120, 17)
        Me.LabelCurrent.TabIndex = 3
        '
        'ButtonSave
        '
        Me.ButtonSave.Location = New System.Drawing.Point(40, 84)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(70, 25)
        Me.ButtonSave.TabIndex = 4
        Me.ButtonSave.Text = "Save"
        '
        'ButtonClose
        '
        Me.ButtonClose.Location = New System.Drawing.Point(140, 84)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(70, 25)
        Me.ButtonClose.TabIndex = 5
        Me.ButtonClose.Text = "Close"
        '
        'PPH1503ReadForm
        '
        Me.ClientSize = New System.Drawing.Size(250, 125)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LabelVoltage)
        Me.Controls.Add(Me.LabelCurrent)
        Me.Controls.Add(Me.ButtonSave)
        Me.Controls.Add(Me.ButtonClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PPH1503ReadForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Save V AND I"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabelVoltage As System.Windows.Forms.Label
    Friend WithEvents LabelCurrent As System.Windows.Forms.Label
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
End Class
