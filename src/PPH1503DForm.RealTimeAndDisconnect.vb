' Draws a zoomed current-versus-time plot of buffered readings, and handles the form's run/stop,
' channel-select, resistance, averaging, timer-pause and disconnect actions for an instrument
' reached through PPH. The plot reads shared state (LeftX/RightX, RealMinY/RealMaxY, RealCurr,
' RealCycleTime) and only draws the trace once ZoomOK is set, which ButStop_Click does. Setting
' handlers send to the instrument only while IsSendOK is True, and disconnecting clears that flag.
' AllTimerClose records which timers were running in the TimerXFlag fields, and AllTimerREOpen
' restarts exactly those, so Close must run before REOpen. PictureBox1DataControl (1 or 2) picks
' the channel that the plot and the pulse-current commands use.
Imports System.Globalization

Partial Public Class PPH1503DForm
    Inherits System.Windows.Forms.Form

#Region " 宣告參數 "

    ' TIMER CONTROL FLAG

#End Region

#Region "即時IV圖"
    Public Sub DrawZoomPix(ByVal Pic As Graphics)
        Dim a As Integer
        Dim FirstSample As Integer
        Dim LastSample As Integer

        Dim MyDashpen As Pen = New Pen(Color.White, 2)

        Dim My_Brush As SolidBrush
        Dim My_Font As Font
        My_Brush = New SolidBrush(Color.Yellow)
        My_Font = New Font("Arial", 10)
        Dim XX1 As Single
        Dim XX2 As Single
        Dim YY1 As Single
        Dim YY2 As Single


        Try

            ' A new canvas sized to PictureBox1 is built on every call, so each redraw starts from
            ' a blank bitmap rather than drawing over the last frame.
            MP = New MyCanvas(PictureBox1.Width, PictureBox1.Height, PictureBox1.BackColor)
            MP.MyGraphic.Clear(PictureBox1.BackColor)
            MYpen.Color = Color.Green
            MYpen.DashStyle = Drawing2D.DashStyle.Solid
            MyDashpen.DashStyle = Drawing2D.DashStyle.Solid

            ' Rotating by -90 makes the Y-axis caption run vertically up the left edge, and the
            ' rotation is undone at once so the remaining text is horizontal.
            MP.MyGraphic.RotateTransform(-90)
            ' Readings are plotted in mA at every cycle time, as the Y range is set.
            MP.MyGraphic.DrawString("I(mA)", My_Font, My_Brush, -195, 1)

            MP.MyGraphic.RotateTransform(90)
            MP.MyGraphic.DrawString("Time(S)", My_Font, My_Brush, 270, 395)

            My_Brush = New SolidBrush(Color.GreenYellow)
            My_Font = New Font("Arial", 7)
            For a = 50 To 550 Step 50
                ' Eleven X labels at pixel a-10 for a = 50..550 split LeftX..RightX into tenths;
                ' with LeftX=0 and RightX=10, a=50 prints 0.0, a=100 prints 1.0 and a=550 prints
                ' 10.0, lining up with the grid lines drawn after the transform.
                MP.MyGraphic.DrawString(Format(Math.Round(((RightX - LeftX) / 10 * ((a / 50) - 1)) + LeftX, 1), "0.0"), My_Font, My_Brush, a - 10, 375)
            Next
            MP.MyGraphic.DrawString(Format(Math.Round(RealMaxY, 1), "0.0"), My_Font, My_Brush, 20, 15)
            For a = 35 To 330 Step 35
                ' a runs 35..315 (nine labels, 350 exceeds the bound), each placed at 365-a; with
                ' RealMinY=0 and RealMaxY=100, a=35 prints 10.0 at y=330, and the max and min
                ' labels at y=15 and y=365 close the tenths.
                MP.MyGraphic.DrawString(Format(Math.Round(((RealMaxY - RealMinY) / 10 * (a / 35)) + RealMinY, 1), "0.0"), My_Font, My_Brush, 20, 365 - a)
            Next
            MP.MyGraphic.DrawString(Format(Math.Round(RealMinY, 1), "0.0"), My_Font, My_Brush, 20, 365)

            My_Brush = New SolidBrush(Color.Yellow)
            My_Font = New Font("Arial", 8)
            ' Maxvalue and Minvalue are multiplied by 1000 to show mA; Str puts a leading space
            ' before a non-negative number.
            MP.MyGraphic.DrawString("MAX: " & Str(Maxvalue * 1000), My_Font, My_Brush, 400, 400)
            MP.MyGraphic.DrawString("MIN: " & Str(Minvalue * 1000), My_Font, My_Brush, 500, 400)
            ' After these two transforms a plot point (x, y) lands at pixel (50 + x/10, 370 - y),
            ' so the 0..5000 by 0..350 frame fills pixels 50..550 across and 20..370 down, with y
            ' growing upward.
            MP.MyGraphic.TranslateTransform(50, 370)
            MP.MyGraphic.ScaleTransform(0.1, -1)



            MP.MyGraphic.DrawRectangle(MyDashpen, 0, 0, 5000, 350)

            MyDashpen = New Pen(Color.Gray, 0.5)
            MyDashpen.DashStyle = Drawing2D.DashStyle.Dash
            For a = 500 To 4500 Step 500
                ' Vertical grid lines every 500 units (50 pixels) also run 8 units below the axis,
                ' so they double as long ticks.
                MP.MyGraphic.DrawLine(MyDashpen, a, -8, a, 350)
            Next

            For a = 250 To 4750 Step 500
                ' Shorter ticks halfway between the grid lines, from the axis 8 units downward.
                MP.MyGraphic.DrawLine(MyDashpen, a, 0, a, -8)
            Next

            For a = 50 To 4950 Step 50
                ' Minor ticks every 50 units (5 pixels), 3 units long, giving 100 divisions across
                ' the frame.
                MP.MyGraphic.DrawLine(MyDashpen, a, 0, a, -3)
            Next

            For a = 35 To 325 Step 35
                ' Nine horizontal lines every 35 units split the 350-unit height into tenths,
                ' matching the Y labels.
                MP.MyGraphic.DrawLine(MyDashpen, 0, a, 5000, a)
            Next

            If ZoomOK = True Then
                MyDashpen.Color = Color.Red
                MyDashpen.DashStyle = Drawing2D.DashStyle.Solid
                ' Sample index = seconds * 1000 / RealCycleTime, so RealCycleTime is taken in ms;
                ' with LeftX=0, RightX=1 and RealCycleTime=10, FirstSample is 0 and LastSample is
                ' 98.
                FirstSample = CInt(LeftX * 1000 / RealCycleTime)
                LastSample = (RightX * 1000 / RealCycleTime) - 2
                ' Each pass joins samples a and a+1, so the last index read is LastSample+1; in
                ' the example above, a=98 gives XX1=4900 and XX2=4950.
                For a = FirstSample To LastSample Step 1

                    ' The X position scales the sample's offset from LeftX by 5000 over the number
                    ' of samples in the window; in the example the window holds 100 samples, so
                    ' XX1 = 50a.
                    XX1 = ((a - LeftX * 1000 / RealCycleTime) * 5000) / (((RightX - LeftX) * 1000) / RealCycleTime)
                    XX2 = (((a + 1) - LeftX * 1000 / RealCycleTime) * 5000) / (((RightX - LeftX) * 1000) / RealCycleTime)

                    ' Only the top is clamped: a reading above RealMaxY (in mA) draws at the
                    ' frame's top edge, 350.
                    If RealCurr(a) * 1000 > RealMaxY Then
                        YY1 = 350
                    Else
                        YY1 = ((RealCurr(a) * 1000 - RealMinY) / (RealMaxY - RealMinY)) * 350
                    End If

                    If RealCurr(a + 1) * 1000 > RealMaxY Then
                        YY2 = 350
                    Else
                        YY2 = ((RealCurr(a + 1) * 1000 - RealMinY) / (RealMaxY - RealMinY)) * 350

                    End If

                    MP.MyGraphic.DrawLine(MyDashpen, XX1, YY1, XX2, YY2)
                Next
            End If

            ' The finished bitmap is copied to the target in one call, so the plot appears whole
            ' rather than line by line.
            Pic.DrawImage(MP.Mybmp, 0, 0)

        Catch ex As Exception
            ' Any drawing error is shown to the user, and the plot drawn so far is not copied to
            ' the target.
            MessageBox.Show(ex.Message)
        End Try

    End Sub

#End Region

    Private Sub ButSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButSetting.Click
        PPH1503DSettingForm.ShowDialog(Me)
    End Sub

    Private Sub Timer4_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer4.Tick
        Try
            ' Ticks do nothing unless RealtimeStart is set; ButStop_Click clears it, which halts
            ' real-time drawing without stopping the timer.
            If RealtimeStart = True Then
                ' The Graphics comes from the control on each tick and is disposed by Using after
                ' drawing.
                Using g As Graphics = PictureBox1.CreateGraphics
                    DrawRealTime(g)
                End Using
            End If

        Catch ex As Exception
            ' The timer is stopped before the message box so a repeating error does not raise a
            ' new box on every tick.
            Timer4.Stop()
            Timer4.Enabled = False
            MessageBox.Show(ex.Message)

        End Try
    End Sub

    Private Sub ButStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButStop.Click

        RealtimeStart = False
        ButRun.Enabled = True
        ButSetting.Enabled = True
        ButData.Enabled = True

        ' The button of the channel now shown is flat and disabled, and the other stays clickable,
        ' matching the state left by the channel-select handlers.
        If PictureBox1DataControl = 1 Then

            ButtonPCWCH1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            ButtonPCWCH2.FlatStyle = System.Windows.Forms.FlatStyle.Standard
            ButtonPCWCH1.Enabled = False
            ButtonPCWCH2.Enabled = True


        Else
            ButtonPCWCH1.FlatStyle = System.Windows.Forms.FlatStyle.Standard
            ButtonPCWCH2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            ButtonPCWCH1.Enabled = True
            ButtonPCWCH2.Enabled = False

        End If

        ' Setting ZoomOK lets DrawZoomPix draw the recorded trace from now on.
        ZoomOK = True
        ' Close then REOpen restarts only the timers that were running, with their intervals
        ' counted from now.
        AllTimerClose()
        AllTimerREOpen()
        ActionToolStripMenuItem.Enabled = True


    End Sub

    Private Sub ButData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButData.Click
        PPH1503DDataForm.ShowDialog(Me)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ToolStripStatusLabel.Text = "Reading........."
        ' The channel number is joined into the command, so CH2 sends "sens2:pcur:sync off"; the
        ' 5000-sample average is set before DrawPcur reads the waveform.
        PPH.SendCMD("sens" & PictureBox1DataControl & ":pcur:sync off")
        PPH.SendCMD("SENS" & PictureBox1DataControl & ":PCUR:AVER 5000")
        cobCurrdiv.Enabled = True
        cobTimediv.Enabled = True

        DrawPcur()
        ToolStripStatusLabel.Text = "OK"

    End Sub

    Private Sub ButtonPCWCH1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPCWCH1.Click
        ButtonPCWCH1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        ButtonPCWCH2.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        ButtonPCWCH1.Enabled = False
        ButtonPCWCH2.Enabled = True

        PictureBox1DataControl = 1
        ' Only "PCURrent" picks the pulse tool; "V AND I", "LINTegration" and any other text all
        ' use the real-time tool.
        If cobType.Text = "V AND I" Then
            RealTimeCurrentTool()

        ElseIf cobType.Text = "PCURrent" Then
            PulseCurrentTool()
        ElseIf cobType.Text = "LINTegration" Then
            'Pulse Lint
            RealTimeCurrentTool()
        Else
            RealTimeCurrentTool()


        End If


        ' Data loading is allowed only in pulse-current mode.
        If cobType.Text = "PCURrent" Then
            ButtonDataload.Enabled = True
        Else
            ButtonDataload.Enabled = False
        End If


        'Group Text
        If GroupBoxPicture.Text = "CH2 Real Time Current" Then
            GroupBoxPicture.Text = "CH1 Real Time Current"

        ElseIf GroupBoxPicture.Text = "CH2 Pulse Current Waveform" Then
            GroupBoxPicture.Text = "CH1 Pulse Current Waveform"

        End If


    End Sub

    Private Sub ButtonPCWCH2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPCWCH2.Click
        ButtonPCWCH1.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        ButtonPCWCH2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        ButtonPCWCH1.Enabled = True
        ButtonPCWCH2.Enabled = False

        PictureBox1DataControl = 2
        ' Same choice as the CH1 handler but driven by cobType2.
        If cobType2.Text = "V AND I" Then
            RealTimeCurrentTool()
        ElseIf cobType2.Text = "PCURrent" Then
            PulseCurrentTool()

        ElseIf cobType2.Text = "LINTegration" Then

            RealTimeCurrentTool()
        Else
            RealTimeCurrentTool()


        End If

        If cobType2.Text = "PCURrent" Then
            ButtonDataload.Enabled = True
        Else
            ButtonDataload.Enabled = False
        End If

        ' Mirrors the CH1 handler: the CH1 form of the two known titles becomes its CH2 form.
        If GroupBoxPicture.Text = "CH1 Real Time Current" Then
            GroupBoxPicture.Text = "CH2 Real Time Current"

        ElseIf GroupBoxPicture.Text = "CH1 Pulse Current Waveform" Then
            GroupBoxPicture.Text = "CH2 Pulse Current Waveform"

        End If


    End Sub

    Private Sub SVICH1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SVICH1ToolStripMenuItem.Click
        SendSVICH(1)

    End Sub

    Private Sub SVICH2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SVICH2ToolStripMenuItem.Click
        SendSVICH(2)

    End Sub

    Public Sub SendSVICH(ByVal CH As Integer)
        ' Every polling timer is stopped before the output is turned off and the link closed, so
        ' no tick can use the connection after disconnect.
        Timer1.Enabled = False
        DVM_Timer.Enabled = False
        DVM_Timer2.Enabled = False
        Timer3.Enabled = False
        Timer4.Enabled = False
        Timer6.Enabled = False
        ' CH 1 sends "outp1 off", CH 2 "outp2 off".
        PPH.SendCMD("outp" & CH & " off")
        If CH = 1 Then
            Label12.Text = "OFF"
            Label12.ForeColor = Color.Red
            If cobType.Text = "V AND I" Then

                Timer1.Enabled = False
            End If
            LabelSourceVolt.Text = "0.000   V"
            LabelSourceCurr.Text = "0.0000  A"
        Else
            Label2.Text = "OFF"
            Label2.ForeColor = Color.Red

            If cobType2.Text = "V AND I" Then

                Timer6.Enabled = False
            End If


            LabelSourceVolt2.Text = "0.000   V"
            LabelSourceCurr2.Text = "0.0000  A"
        End If

        ' The connection is closed before the modal form opens; the channel is set with CH_Select
        ' before ShowDialog so the form opens on that channel.
        PPH.disconnect()

        PPH1503DReadForm.CH_Select(CH)
        PPH1503DReadForm.ShowDialog(Me)


    End Sub
#Region " Resistance設定與讀取 "
    Private Sub NumericUpDownResistance_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDownResistance.ValueChanged

        ' While IsSendOK is False, value changes, including those made by code, are not sent to
        ' the instrument and the range text is left as it is.
        If IsSendOK = True Then
            SendResistance()
            ' A resistance of 0 shows the range as "Auto"; any other value shows the fixed 5A
            ' range text.
            If NumericUpDownResistance.Value = 0 Then
                cobRang.Text = "Auto"
            Else
                cobRang.Text = "5A(5A or 10A)"
            End If
        End If
    End Sub

    Public Sub SendResistance()
        ' The value is formatted with cultureFormat rather than the machine's current culture; a
        ' False from SendCMD is reported as a connection error.
        If Not PPH.SendCMD("sour:res " & NumericUpDownResistance.Value.ToString(cultureFormat)) Then
            MsgBox("Connected Error!", , "Error")
        End If
    End Sub
    Public Sub ReadResistance()
        Dim rstring As String = ""
        ' Every error from here on is skipped, including a parsed value outside the control's
        ' Minimum..Maximum, which leaves the control unchanged.
        On Error Resume Next
        PPH.SendQuery("sour:res?", rstring)

        ' Val parses only a leading number with '.' as the decimal mark, and gives 0 for text that
        ' is not numeric. A failed query leaves rstring empty and the control as it was.
        If rstring <> "" Then NumericUpDownResistance.Value = Val(rstring)
    End Sub
#End Region


#Region " DVM read average設定與讀取 "
    Private Sub NumVIAver_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumVIAver.ValueChanged
        ' Each NumericUpDown sends only its own channel, and only while IsSendOK is True.
        If IsSendOK = True Then SendAverVIDVMRead(1)
    End Sub
    Private Sub NumVIAver2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumVIAver2.ValueChanged
        If IsSendOK = True Then SendAverVIDVMRead(2)
    End Sub
    Public Sub SendAverVIDVMRead(ByVal CH As Integer)
        If CH = 1 Then
            ' CH 1 uses the "sens:" prefix with no number, CH 2 uses "sens2:".
            If Not PPH.SendCMD("sens:aver " & NumVIAver.Value.ToString(cultureFormat)) Then
                MsgBox("Connected Error!", , "Error")
            End If
        Else
            If Not PPH.SendCMD("sens2:aver " & NumVIAver2.Value.ToString(cultureFormat)) Then
                MsgBox("Connected Error!", , "Error")
            End If
        End If
    End Sub
    Public Sub ReadAverVIDVMRead(ByVal CH As Integer)
        Dim rstring As String = ""
        Try

            If CH = 1 Then
                PPH.SendQuery("sens:aver?", rstring)
                ' Val gives 0 for an empty or non-numeric reply; if that or any parsed value is
                ' outside the control's range, the exception lands in the Catch and is treated as
                ' a lost connection.
                NumVIAver.Value = Val(rstring)
            Else
                PPH.SendQuery("sens2:aver?", rstring)
                NumVIAver2.Value = Val(rstring)
            End If


        Catch ex As Exception
            ' Any failure disconnects and clears IsSendOK, so later value changes stop sending
            ' until the flag is set again.
            PPH.disconnect()

            IsSendOK = False

            MsgBox("Connected Error!")
        End Try
    End Sub
#End Region


#Region " Timer4 控制 "

    Public Sub AllTimerClose()

        ' Each flag records 1 if its timer was running, else 0; AllTimerREOpen reads these, so it
        ' must follow this call.
        If Timer1.Enabled = True Then
            Timer1Flag = 1
        Else
            Timer1Flag = 0
        End If

        If Timer3.Enabled = True Then
            Timer3Flag = 1
        Else
            Timer3Flag = 0
        End If

        If Timer4.Enabled = True Then
            Timer4Flag = 1
        Else
            Timer4Flag = 0
        End If

        If Timer6.Enabled = True Then
            Timer6Flag = 1
        Else
            Timer6Flag = 0
        End If
        If DVM_Timer.Enabled = True Then
            DVM_TimerFlag = 1
        Else
            DVM_TimerFlag = 0
        End If


        If DVM_Timer2.Enabled = True Then
            DVM_Timer2Flag = 1
        Else
            DVM_Timer2Flag = 0
        End If

        ' All six timers are disabled only after every state has been recorded.
        Timer1.Enabled = False
        Timer3.Enabled = False
        Timer4.Enabled = False
        Timer6.Enabled = False
        DVM_Timer.Enabled = False
        DVM_Timer2.Enabled = False

    End Sub


    Public Sub AllTimerREOpen()

        If Timer1Flag = 1 Then
            ' Start after Enabled=True restarts the countdown, so the first tick comes a full
            ' interval after REOpen.
            Timer1.Enabled = True
            Timer1.Start()
        Else
            Timer1.Enabled = False
        End If
        If Timer3Flag = 1 Then
            Timer3.Enabled = True
            Timer3.Start()
        Else
            Timer3.Enabled = False
        End If
        If Timer4Flag = 1 Then
            Timer4.Enabled = True
            Timer4.Start()
        Else
            Timer4.Enabled = False
        End If
        If Timer6Flag = 1 Then
            Timer6.Enabled = True
            Timer6.Start()
        Else
            Timer6.Enabled = False
        End If
        If DVM_TimerFlag = 1 Then
            DVM_Timer.Enabled = True
            DVM_Timer.Start()
        Else
            DVM_Timer.Enabled = False
        End If
        If DVM_Timer2Flag = 1 Then
            DVM_Timer2.Enabled = True
            DVM_Timer2.Start()
        Else
            DVM_Timer2.Enabled = False
        End If

    End Sub
#End Region

#Region " CURRENT RANGE後面數字 "
    Public Function Current_Range_name() As String
        ' Returns the current-range text for the model and, as a side effect, sets CH2_Current and
        ' CH1_Voltage; an unknown model returns "" and leaves both fields unchanged.
        Current_Range_name = ""
        If PPH_model = "PPH-1503D" Then
            'PPH-1503D
            CH2_Current = 1.7
            ' For the first model the range text is "1.5" with CH2_Current 1.7; the other two give
            ' "3" and 3.2, and all three set CH1_Voltage to 9.2.
            Current_Range_name = "1.5"
            CH1_Voltage = 9.2

        ElseIf PPH_model = "PPH-1506D" Then
            CH2_Current = 3.2
            Current_Range_name = "3"
            CH1_Voltage = 9.2

        ElseIf PPH_model = "PPH-1510D" Then
            CH2_Current = 3.2
            Current_Range_name = "3"
            CH1_Voltage = 9.2

        End If
    End Function


    '取得REAR電壓
    Public Sub REAR_Voltage_Range()

        ' Unlike Current_Range_name, the third model gets 4.5 here, so CH1_Voltage ends up with
        ' whichever of the two routines ran last.
        If PPH_model = "PPH-1503D" Then
            CH1_Voltage = 9.2

        ElseIf PPH_model = "PPH-1506D" Then
            CH1_Voltage = 9.2

        ElseIf PPH_model = "PPH-1510D" Then
            CH1_Voltage = 4.5

        End If
    End Sub
#End Region

    Private Sub DisconnectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisconnectToolStripMenuItem.Click, ToolStripButton2.Click
        ' With no connection object, nothing is reset and the UI is left as it is.
        If IsNothing(PPH) Then Exit Sub

        ' The timers are stopped before disconnect so no tick uses the closed link.
        Timer1.Enabled = False
        Timer6.Enabled = False
        DVM_Timer.Enabled = False
        DVM_Timer2.Enabled = False
        Timer3.Enabled = False
        Timer4.Enabled = False

        'Set Disconnect
        PPH.disconnect()
        ' Clearing IsSendOK stops the value-change handlers from sending while disconnected.
        IsSendOK = False

        Label2.Text = "OFF"

        Label2.ForeColor = Color.Red
        Label12.Text = "OFF"

        Label12.ForeColor = Color.Red


        LabelRear.Text = "Rear"
        LabelRear.ForeColor = Color.Red


        LabelSourceVolt.Text = "0.000  V"
        LabelSourceVolt2.Text = "0.000  V"
        LabelSourceCurr.Text = "0.0000 A"
        LabelSourceCurr2.Text = "0.0000 A"

        LabelSourceVolt.ForeColor = Color.Chartreuse
        LabelSourceCurr.ForeColor = Color.Chartreuse
        LabelSourceVolt2.ForeColor = Color.Cyan
        LabelSourceCurr2.ForeColor = Color.Cyan
        GroupBoxPulse.Visible = False
        GroupBoxVandI.Visible = True
        GroupBoxViewDVM.Visible = False
        GroupBoxPulse2.Visible = False
        GroupBoxVandI2.Visible = True
        GroupBoxViewDVM2.Visible = False
        ' CH1_Voltage goes back to 9.2 regardless of model.
        CH1_Voltage = 9.2

        Panel3.Visible = False
        SaveVANDIToolStripMenuItem.Enabled = True
        SVICH1ToolStripMenuItem.Enabled = False
        SVICH2ToolStripMenuItem.Enabled = False
        ButtonSource.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        ButtonProgram.FlatStyle = System.Windows.Forms.FlatStyle.Standard

        Panel1.Visible = False


        ButtonSource.Enabled = False
        ButtonProgram.Enabled = True


        ButtonPCWCH2.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        ' The UI returns to CH1 on the plot, matching ButtonPCWCH1_Click's button state.
        ButtonPCWCH1.FlatStyle = System.Windows.Forms.FlatStyle.Flat

        ButtonPCWCH1.Enabled = False
        ButtonPCWCH2.Enabled = True

        DrawRect()

        ' Ten rows are appended on each disconnect, and Rows(0)..Rows(9) get the numbers 1 to 10
        ' in column 0.
        For a As Integer = 0 To 9

            ProDataGridView.Rows.Add()
            ProDataGridView.Rows(a).Cells(0).Value = (a + 1)

        Next
        GroupBoxPicture.Visible = True


        GroupBoxVandI.Enabled = False
        GroupBoxVandI2.Enabled = False

        DisableControls()
        cobProgramVolt.Enabled = False
        cobProgramCurr.Enabled = False
        ' Both ch and ch2 are set True as part of the disconnected state.
        ch = True
        ch2 = True


    End Sub

#Region "No use"
    Private Sub LabelSourceDVM2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelSourceDVM2.Click

    End Sub
#End Region


    Private Sub LabelSourceVolt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelSourceVolt.Click
    End Sub

End Class
