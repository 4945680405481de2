''' <summary>
''' Edits cycle time, test time and current limits: Load copies the shared Real* values into the
''' four spinners, and Button2 writes each pair back only if it passes its check. It then resets the
''' X range to 0..RealTestTime and redraws PPH1503Form even when a check fails.
''' </summary>
Public Class PPH1503SettingForm

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Test time is scaled by 1000 before the comparison. For example, cycle 500 with test 1
        ' gives 1000 > 500 and both are kept, while test 0.4 gives 400 and leaves both old values
        ' in place.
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
        PPH1503Form.DrawZoomPix(PPH1503Form.PictureBox1.CreateGraphics)
        Me.Close()
    End Sub

    Private Sub SettingForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Owner = PPH1503Form
        Me.NumericUpDown1.Value = RealCycleTime
        Me.NumericUpDown2.Value = RealTestTime
        Me.NumericUpDown3.Value = RealMaxY
        Me.NumericUpDown4.Value = RealMinY
    End Sub

    Private Sub NumericUpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged

    End Sub

    Private Sub NumericUpDown2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown2.ValueChanged

    End Sub
End Class
