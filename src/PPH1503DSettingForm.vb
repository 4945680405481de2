''' <summary>
''' The real-time current settings of the dual-channel panel, the twin of PPH1503SettingForm.
''' </summary>
Public Class PPH1503DSettingForm

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Test time is in seconds and cycle time in ms, so the cycle must be shorter than the
        ' whole test.
        If NumericUpDown2.Value * 1000 > NumericUpDown1.Value Then
            RealCycleTime = NumericUpDown1.Value
            RealTestTime = NumericUpDown2.Value
        Else
            MessageBox.Show("Time Setting Error!")
        End If

        If NumericUpDown3.Value > NumericUpDown4.Value Then
            RealMaxY = NumericUpDown3.Value
            RealMinY = NumericUpDown4.Value
        Else
            MessageBox.Show("Current Setting Error!")
        End If

        RightX = RealTestTime
        LeftX = 0
        PPH1503DForm.DrawZoomPix(PPH1503DForm.PictureBox1.CreateGraphics)
        Me.Close()
    End Sub

    Private Sub SettingForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Owner = PPH1503DForm
        Me.NumericUpDown1.Value = RealCycleTime
        Me.NumericUpDown2.Value = RealTestTime
        Me.NumericUpDown3.Value = RealMaxY
        Me.NumericUpDown4.Value = RealMinY
    End Sub
End Class
