<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PPH1503DDataForm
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
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.Time = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Current = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Button1 = New System.Windows.Forms.Button
        Me.StopTB = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.CycleTB = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.AverTB = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.MinTB = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.MaxTB = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Time, Me.Current})
        Me.DataGridView1.Location = New System.Drawing.Point(2, 91)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowTemplate.Height = 23
        Me.DataGridView1.Size = New System.Drawing.Size(328, 348)
        Me.DataGridView1.TabIndex = 0
        '
        'Time
        '
        Me.Time.HeaderText = "Time(ms)"
        Me.Time.Name = "Time"
        Me.Time.ReadOnly = True
        Me.Time.Width = 120
        '
        'Current
        '
        Me.Current.HeaderText = "Current(mA)"
        Me.Current.Name = "Current"
        Me.Current.ReadOnly = True
        Me.Current.Width = 150
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(381, 134)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(84, 37)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Save"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'StopTB
        '
        Me.StopTB.Location = New System.Drawing.Point(95, 12)
        Me.StopTB.Name = "StopTB"
        Me.StopTB.ReadOnly = True
        Me.StopTB.Size = New System.Drawing.Size(67, 22)
        Me.StopTB.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Test Time(S)"
        '
        'CycleTB
        '
        Me.CycleTB.Location = New System.Drawing.Point(270, 12)
        Me.CycleTB.Name = "CycleTB"
        Me.CycleTB.ReadOnly = True
        Me.CycleTB.Size = New System.Drawing.Size(60, 22)
        Me.CycleTB.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(175, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 12)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Cycle Time(ms)"
        '
        'AverTB
        '
        Me.AverTB.Location = New System.Drawing.Point(408, 52)
        Me.AverTB.Name = "AverTB"
        Me.AverTB.ReadOnly = True
        Me.AverTB.Size = New System.Drawing.Size(78, 22)
        Me.AverTB.TabIndex = 13
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(331, 61)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 12)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Average(mA)"
        '
        'MinTB
        '
        Me.MinTB.Location = New System.Drawing.Point(237, 52)
        Me.MinTB.Name = "MinTB"
        Me.MinTB.ReadOnly = True
        Me.MinTB.Size = New System.Drawing.Size(78, 22)
        Me.MinTB.TabIndex = 11
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(173, 61)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 12)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "MIN(mA)"
        '
        'MaxTB
        '
        Me.MaxTB.Location = New System.Drawing.Point(84, 52)
        Me.MaxTB.Name = "MaxTB"
        Me.MaxTB.ReadOnly = True
        Me.MaxTB.Size = New System.Drawing.Size(78, 22)
        Me.MaxTB.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 55)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 12)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "MAX(mA)"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(381, 204)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(84, 37)
        Me.Button2.TabIndex = 14
        Me.Button2.Text = "Load"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(381, 356)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(84, 36)
        Me.Button3.TabIndex = 15
        Me.Button3.Text = "Close"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Enabled = False
        Me.Button4.Location = New System.Drawing.Point(381, 282)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(84, 37)
        Me.Button4.TabIndex = 16
        Me.Button4.Text = "Draw"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'PPH1503DDataForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(502, 439)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.AverTB)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.MinTB)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.MaxTB)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.CycleTB)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.StopTB)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.DataGridView1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PPH1503DDataForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Data"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents StopTB As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CycleTB As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents AverTB As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents MinTB As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents MaxTB As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Time As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Current As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Button4 As System.Windows.Forms.Button
End Class
