' Part of the main form that handles channel-1 and channel-2 measurement settings, draws the
' programmed voltage and current steps on Pic1, and runs and plots real-time current captures. The
' program plot is built from the D and DA arrays, which the program-range combo handlers rescale
' from DataAll before redrawing through DrawProgram. ButRun_Click polls the displayed channel
' through PPH into RealCurr at a fixed cycle time, and the shared RealtimeStart flag lets Stop or
' a mode switch end it between samples. DrawRealTime then scales RealCurr onto PictureBox1. The
' setting handlers here send commands only while IsSendOK is True, and the auto-time checkboxes
' snap back when it is False.
Partial Public Class PPH1503DForm
    Inherits System.Windows.Forms.Form


    Private Sub ButtonReload2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReload2.Click
        Dim r As String
        r = ""
        'Read From DVM
        System.Windows.Forms.Application.DoEvents()
        ' Clearing the label first keeps an old reading from showing while the query waits; on any
        ' exception the label shows TimeOUT instead.
        LabelSourceDVM2.Text = "0.0000 A"
        Try
            ' The query timeout comes from the channel-2 pulse delay control, scaled by 1000, so a
            ' longer delay allows a longer wait for the reading.
            TimeOutS = NumPulseDelay2.Value * 1000
            PPH.SendQuery("meas2:lint?", r)
            ' The reply is parsed with Val, rounded to four decimals and shown in amperes; a
            ' non-numeric reply parses as 0.
            LabelSourceDVM2.Text = Format(Math.Round(Val(r), 4), "0.0000") & " A"
        Catch ex As Exception
            LabelSourceDVM2.Text = "TimeOUT"
        End Try
    End Sub

    Private Sub NumPulseAver_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumPulseAver.ValueChanged
        ' Averaging changes reach channel 1 only while IsSendOK is True, so values set from code
        ' with the flag cleared are not sent.
        If IsSendOK = True Then
            SendAverRead(1)
        End If
    End Sub

    Private Sub NumPulseAver2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumPulseAver2.ValueChanged
        If IsSendOK = True Then
            SendAverRead(2)
        End If
    End Sub

    Private Sub Pic1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Pic1.Paint
        DrawProgram(e.Graphics)
    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        ' Undoing a change while disconnected raises this event again, which has nothing to undo.
        Static Reverting As Boolean
        If Reverting Then Exit Sub

        ' Checking the box switches channel 1 to automatic integration time for the current
        ' measurement type; unchecking sends the manual time again, and the manual time control is
        ' enabled only while auto is off.
        If CheckBox2.Checked = True Then
            If IsSendOK = True Then
                NumPulseintTime.Enabled = False
                If cobType.Text = "LINTegration" Then
                    PPH.SendCMD("SENS:LINT:TIME:AUTO")
                    ' IsSendOK is cleared around the pulse-mode reset so any handler that checks
                    ' the flag sends nothing for this change made from code.
                    IsSendOK = False
                    cobPulseMode.SelectedIndex = 0
                    IsSendOK = True
                Else
                    PPH.SendCMD("SENS:PCUR:TIME:AUTO")
                End If
            Else
                ' With sending blocked, the check is undone so the box keeps its previous state.
                Reverting = True : CheckBox2.Checked = False : Reverting = False
            End If

        Else
            If IsSendOK = True Then
                NumPulseintTime.Enabled = True
                If cobType.Text = "LINTegration" Then
                    SendLintIntT(1)
                Else
                    SendIntTime(1)
                End If
            Else
                Reverting = True : CheckBox2.Checked = True : Reverting = False
            End If
        End If
    End Sub

    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        Static Reverting As Boolean
        If Reverting Then Exit Sub
        ' Channel-2 counterpart of CheckBox2_CheckedChanged, using SENS2 commands and the
        ' channel-2 controls.
        If CheckBox3.Checked = True Then
            If IsSendOK = True Then
                NumPulseintTime2.Enabled = False
                If cobType2.Text = "LINTegration" Then
                    PPH.SendCMD("SENS2:LINT:TIME:AUTO")
                    IsSendOK = False
                    cobPulseMode2.SelectedIndex = 0
                    IsSendOK = True
                Else
                    PPH.SendCMD("SENS2:PCUR:TIME:AUTO")
                End If
            Else
                Reverting = True : CheckBox3.Checked = False : Reverting = False
            End If
        Else
            If IsSendOK = True Then
                NumPulseintTime2.Enabled = True
                If cobType2.Text = "LINTegration" Then
                    SendLintIntT(2)
                Else
                    SendIntTime(2)
                End If
            Else
                Reverting = True : CheckBox3.Checked = True : Reverting = False
            End If
        End If
    End Sub

    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        ' TimerOK is set before redrawing; if it is False once the redraw returns, the timer is
        ' stopped.
        TimerOK = True
        ' Only the channel shown in the picture box is checked; the timer stops itself once that
        ' channel's type is no longer PCURrent.
        If PictureBox1DataControl = 1 Then
            If cobType.Text = "PCURrent" Then
                ReDrawPcur()
            Else
                Timer3.Enabled = False
            End If

        Else
            If cobType2.Text = "PCURrent" Then
                ReDrawPcur()
            Else
                Timer3.Enabled = False
            End If
        End If

        If TimerOK = False Then
            Timer3.Enabled = False
        End If


    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        AboutBox.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Renders the program plot on a fresh off-screen canvas and copies it to Pic with one
    ''' DrawImage; the grid is always drawn, while axis labels and curves appear only when LastData
    ''' is True.
    ''' </summary>
    Sub DrawProgram(ByVal Pic As System.Drawing.Graphics)
        Dim xi, j, ri As Integer
        Dim pn2 As New Pen(Color.White, 1)
        Dim pnA As New Pen(Color.GreenYellow, 1)
        Dim Hstr As String
        Hstr = ""
        MP = New MyCanvas(Pic1.Width, Pic1.Height, Color.Black)
        MP.MyGraphic.Clear(Color.Black)
        MYpen.Color = Color.White
        MYpen.DashStyle = Drawing2D.DashStyle.Solid
        pn2.DashStyle = Drawing2D.DashStyle.Solid
        If LastData = True Then
            Dim ss As String
            ' Sum picks the time unit: above 1 the axis is in seconds, otherwise in milliseconds.
            ' With Sum = 20, ss = 2.00 and the labels read 0, 2, ... 20; with Sum = 0.5, ss = 50.0
            ' and they read 0 to 500.
            If Sum > 1 Then
                ss = FormatNumber(Sum / 10, 2, , , False)
            Else
                ss = FormatNumber(Sum * 100, 1, , , False)
            End If
            Dim SSB As New SolidBrush(Color.White)
            Dim SBR, SBA As SolidBrush
            Dim FT As New Font("Arial", 8)
            ' Labels sit every 30 pixels, matching the ten vertical divisions of the
            ' 300-pixel-wide plot.
            For xi = 0 To 300 Step 30
                MP.MyGraphic.DrawString(xi / 30 * Val(ss), FT, SSB, xi + 30, 230)
            Next xi
            If Sum > 1 Then
                Hstr = "T(s)"
            Else
                Hstr = "T(ms)"
            End If
            MP.MyGraphic.DrawString(Hstr, FT, SSB, 333 - 3, 247)
            SBR = New SolidBrush(Color.Red)
            For xi = 0 To 200 Step 25
                ' Voltage labels rise by the combo value for each 25-pixel division, from 0 at the
                ' bottom to eight divisions at the top.
                MP.MyGraphic.DrawString(Val(cobProgramVolt.Text) * xi / 25, FT, SBR, 20, 200 - xi + 20)
            Next xi
            If Val(cobProgramVolt.Text) > 5 Then
                Hstr = "V(mv)"
            Else
                Hstr = "V(v)"
            End If
            MP.MyGraphic.DrawString(Hstr, FT, SBR, 10, 5)
            SBA = New SolidBrush(Color.GreenYellow)
            For xi = 0 To 200 Step 25
                MP.MyGraphic.DrawString(Val(cobProgramCurr.Text) * xi / 25, FT, SBA, 340 + 5, 200 - xi + 20)
            Next xi
            If Val(cobProgramCurr.Text) > 5 Then
                Hstr = "I(mA)"
            Else
                Hstr = "I(A)"
            End If
            MP.MyGraphic.DrawString(Hstr, FT, SBA, 340 + 2, 5)
        End If

        ' The origin moves to the lower left corner of the 300 by 200 plot box and Y is flipped,
        ' so curve values grow upward in pixels.
        MP.MyGraphic.TranslateTransform(40, 225)
        MP.MyGraphic.ScaleTransform(1, -1)
        MP.MyGraphic.DrawRectangle(pn2, 0, 0, 300, 200)
        pn2 = New Pen(Color.Gray, 0.1)
        pn2.DashStyle = Drawing2D.DashStyle.Dash
        For xi = 30 To 270 Step 30
            MP.MyGraphic.DrawLine(pn2, xi, 0, xi, 200)
        Next xi
        For j = 25 To 175 Step 25
            MP.MyGraphic.DrawLine(pn2, 0, j, 300, j)
        Next j
        '绘制曲线
        If LastData = True Then
            pn2.Color = Color.Red
            pn2.DashStyle = Drawing2D.DashStyle.Solid
            pnA.DashStyle = Drawing2D.DashStyle.Solid
            Dim k As Integer
            k = 0
            ' Values above 200 are capped at the top of the box; DrawStep is the last index drawn
            ' and has to stay within the bounds of D, DA and Tim.
            For ri = 0 To DrawStep Step 1
                If D(ri) > 200 Then
                    D(ri) = 200
                End If
            Next ri
            For ri = 0 To DrawStep
                If DA(ri) > 200 Then
                    DA(ri) = 200
                End If
            Next ri
            For ri = 0 To DrawStep
                ' Each step becomes a horizontal segment Tim(ri) pixels wide at its level, then a
                ' vertical riser to the next step's level, with k holding the running x position;
                ' the last step gets a zero-length riser.
                MP.MyGraphic.DrawLine(pn2, k, D(ri), k + Tim(ri), D(ri))
                MP.MyGraphic.DrawLine(pnA, k, DA(ri), k + Tim(ri), DA(ri))
                If ri < DrawStep Then
                    MP.MyGraphic.DrawLine(pn2, k + Tim(ri), D(ri), k + Tim(ri), D(ri + 1))
                    MP.MyGraphic.DrawLine(pnA, k + Tim(ri), DA(ri), k + Tim(ri), DA(ri + 1))
                Else
                    MP.MyGraphic.DrawLine(pn2, k + Tim(ri), D(ri), k + Tim(ri), D(ri))
                    MP.MyGraphic.DrawLine(pnA, k + Tim(ri), DA(ri), k + Tim(ri), DA(ri))
                End If

                k = k + Tim(ri)
            Next ri

        End If
        Pic.DrawImage(MP.Mybmp, 0, 0)

    End Sub

    Private Sub cobProgramVolt_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cobProgramVolt.SelectedIndexChanged
        Dim n As Integer
        Dim tempPGV As Single
        ' The selected value is treated as the voltage per 25-pixel grid division, with indexes 4
        ' and 5 mapped to fixed values instead of the combo text.
        Select Case cobProgramVolt.SelectedIndex
            Case 4
                tempPGV = 0.05
            Case 5
                tempPGV = 0.01
            Case Else
                tempPGV = Val(cobProgramVolt.Text)
        End Select
        ReDim D(numStep.Value - 1)
        For n = 0 To numStep.Value - 1
            ' Each step's voltage becomes a pixel height: at 0.5 per division, a step of 2 gives 2
            ' * 25 / 0.5 = 100 pixels. D is resized to numStep entries first.
            D(n) = DataAll(1, n) * 25 / tempPGV
        Next

        ' Drawing through CreateGraphics updates the picture at once; the Using block disposes the
        ' Graphics afterwards.
        Using g As Graphics = Pic1.CreateGraphics
            DrawProgram(g)
        End Using
    End Sub

    Private Sub cobProgramCurr_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cobProgramCurr.SelectedIndexChanged
        Dim n As Integer
        Dim tempPGC As Single
        ' Current uses the same scaling into DA from DataAll row 2, with indexes 3 and 4 mapped to
        ' fixed per-division values.
        Select Case cobProgramCurr.SelectedIndex
            Case 3
                tempPGC = 0.05
            Case 4
                tempPGC = 0.01
            Case Else
                tempPGC = Val(cobProgramCurr.Text)
        End Select

        ReDim DA(numStep.Value - 1)
        For n = 0 To numStep.Value - 1
            DA(n) = DataAll(2, n) * 25 / tempPGC
        Next
        Using g As Graphics = Pic1.CreateGraphics
            DrawProgram(g)
        End Using

    End Sub

    Private Sub ContentsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContentsToolStripMenuItem.Click
        Help.ShowHelp(Me, "Help.chm")
    End Sub


    Private Sub ReadToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Every timer is stopped and the connection is closed before the read dialog opens
        ' modally.
        Timer1.Enabled = False
        Timer3.Enabled = False
        Timer4.Enabled = False
        DVM_Timer.Enabled = False
        DVM_Timer2.Enabled = False
        Timer6.Enabled = False
        PPH.disconnect()
        PPH1503DReadForm.ShowDialog(Me)
    End Sub

    Private Sub RealTimeCurrentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RealTimeCurrentToolStripMenuItem.Click
        RealTimeCurrentTool()
    End Sub

    Private Sub RealTimeCurrentTool()

        ' The title names the channel in PictureBox1DataControl; showing Panel3 on a black
        ' background is the real-time view that PulseCurrentTool reverses.
        Me.GroupBoxPicture.Text = "CH" & PictureBox1DataControl & " Real Time Current"
        Me.Panel3.Visible = True
        PictureBox1.BackColor = Color.Black
    End Sub

    Private Sub PulseCurrentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PulseCurrentToolStripMenuItem.Click
        PulseCurrentTool()
    End Sub

    Private Sub PulseCurrentTool()
        ' Clearing RealtimeStart ends a running capture in ButRun_Click at its next sample, so
        ' Stop's handler gives back what the capture locked.
        If RealtimeStart Then ButStop_Click(ButStop, EventArgs.Empty)
        RealtimeStart = False
        Me.Panel3.Visible = False
        ' Timer4 is stopped as well, and the white background marks the pulse waveform view.
        Timer4.Enabled = False
        Me.GroupBoxPicture.Text = "CH" & PictureBox1DataControl & " Pulse Current Waveform"
        PictureBox1.BackColor = Color.White

    End Sub


    Private Sub ButRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButRun.Click

        Dim rstr As String
        Dim StartCount, EndCount, ElapsedMs As Long

        rstr = ""
        Try
            ' Storage for up to 4,320,001 readings is allocated again on each run, dropping the
            ' previous capture.
            ReDim RealCurr(4320000)
            ButRun.Enabled = False
            ButSetting.Enabled = False
            ButData.Enabled = False
            ActionToolStripMenuItem.Enabled = False
            ButtonPCWCH1.FlatStyle = FlatStyle.Flat
            ButtonPCWCH2.FlatStyle = FlatStyle.Flat
            ButtonPCWCH1.Enabled = False
            ButtonPCWCH2.Enabled = False
            Dim SampleCount As Integer
            ' Number of readings in the run: a test time of 10 with a cycle time of 50 gives
            ' Int(10 * 1000 / 50) = 200 samples.
            SampleCount = Int(RealTestTime * 1000 / RealCycleTime)

            Timer4.Enabled = True
            Timer4.Start()
            ' RealtimeStart True marks a capture in progress; clearing it elsewhere ends the loop
            ' before the next query.
            RealtimeStart = True
            RealCount = 0
            Do While RealCount < SampleCount
                QueryPerformanceFrequency(PerformFreq) ' 获取时钟频率 
                QueryPerformanceCounter(StartCount) ' 获取起始时钟数 
                If RealtimeStart = False Then Exit Sub
                ' The query targets meas1 or meas2 according to the displayed channel, and each
                ' reply is parsed with Val, so a non-numeric reply stores 0.
                PPH.SendQuery("meas" & PictureBox1DataControl & ":curr?", rstr)
                RealCurr(RealCount) = Val(rstr)
                RealCount = RealCount + 1

                QueryPerformanceCounter(EndCount) ' 获取终止时钟数 
                ' DoEvents lets Timer4 ticks and Stop clicks run between samples.
                System.Windows.Forms.Application.DoEvents()
                ' Elapsed time in milliseconds since this sample began. With a counter frequency
                ' of 10,000,000 and a 500,000-tick difference, ElapsedMs = 50.
                ElapsedMs = 1000 * (EndCount - StartCount) / PerformFreq
                ' Busy-waits until the sample's full cycle time has passed, so readings are spaced
                ' RealCycleTime milliseconds apart unless a query takes longer; no events are
                ' processed during this wait.
                Do While ElapsedMs < RealCycleTime
                    QueryPerformanceCounter(EndCount)  ' 获取终止时钟数 
                    ElapsedMs = 1000 * (EndCount - StartCount) / PerformFreq
                Loop
            Loop

            Timer4.Stop()
            Timer4.Enabled = False
            RealtimeStart = False
            ' ZoomOK marks a completed capture; afterwards the button for the channel just
            ' captured stays disabled and the other one is enabled.
            ZoomOK = True
            ButRun.Enabled = True
            ButSetting.Enabled = True
            ButData.Enabled = True
            ActionToolStripMenuItem.Enabled = True
            If PictureBox1DataControl = 1 Then
                ButtonPCWCH1.FlatStyle = FlatStyle.Flat
                ButtonPCWCH2.FlatStyle = FlatStyle.Standard
                ButtonPCWCH1.Enabled = False
                ButtonPCWCH2.Enabled = True

            Else
                ButtonPCWCH1.FlatStyle = FlatStyle.Standard
                ButtonPCWCH2.FlatStyle = FlatStyle.Flat
                ButtonPCWCH1.Enabled = True
                ButtonPCWCH2.Enabled = False
            End If
            MessageBox.Show("Read End!")
        Catch ex As Exception
            ' Stop's handler gives back the buttons; the failed run keeps no data and no timer.
            ButStop_Click(ButStop, EventArgs.Empty)
            ZoomOK = False
            RealtimeStart = False
            Timer4.Enabled = False
            ButRun.Enabled = True
            ButSetting.Enabled = True
            ActionToolStripMenuItem.Enabled = True
            MessageBox.Show("Connection Error!")
        End Try
    End Sub

    ''' <summary>
    ''' Draws the captured RealCurr readings with their grid, range labels, maximum and minimum on
    ''' an off-screen canvas and then copies it to Pic; any drawing error is shown in a message box.
    ''' </summary>
    Sub DrawRealTime(ByVal Pic As System.Drawing.Graphics)
        Dim xi As Integer
        Dim pn As New Pen(Color.White, 2)
        Dim XX1, XX2, YY1, YY2 As Single
        Dim SBY As SolidBrush
        Dim FD As Font
        SBY = New SolidBrush(Color.Yellow)
        FD = New Font("Arial", 10)

        Try
            MP = New MyCanvas(PictureBox1.Width, PictureBox1.Height, PictureBox1.BackColor)
            MP.MyGraphic.Clear(PictureBox1.BackColor)
            MYpen.Color = Color.Green
            MYpen.DashStyle = Drawing2D.DashStyle.Solid
            pn.DashStyle = Drawing2D.DashStyle.Solid


            ' Maximum and minimum are taken over the RealCount stored readings; with RealCount 0
            ' both stay at RealCurr(0).
            Maxvalue = RealCurr(0)
            Minvalue = RealCurr(0)
            For xi = 0 To RealCount - 1
                If Maxvalue < RealCurr(xi) Then
                    Maxvalue = RealCurr(xi)
                End If
                If Minvalue > RealCurr(xi) Then
                    Minvalue = RealCurr(xi)
                End If

            Next

            ' Rotating by -90 degrees draws the Y caption vertically, and rotating back restores
            ' normal text for the rest.
            MP.MyGraphic.RotateTransform(-90)
            ' Readings are plotted in mA at every cycle time, as the Y range is set.
            MP.MyGraphic.DrawString("I(mA)", FD, SBY, -195, 1)
            MP.MyGraphic.RotateTransform(90)
            MP.MyGraphic.DrawString("Time(S)", FD, SBY, 270, 395)
            SBY = New SolidBrush(Color.GreenYellow)
            FD = New Font("Arial", 7)
            For xi = 50 To 550 Step 50
                ' Eleven X labels every 50 pixels split LeftX to RightX into tenths: with LeftX 0
                ' and RightX 10 they read 0.0, 1.0, ... 10.0.
                MP.MyGraphic.DrawString(Format(Math.Round(((RightX - LeftX) / 10) * (xi / 50 - 1) + LeftX, 1), "0.0"), FD, SBY, xi - 10, 375)
            Next

            MP.MyGraphic.DrawString(Format(Math.Round(RealMaxY, 1), "0.0"), FD, SBY, 20, 15)
            For xi = 35 To 330 Step 35
                ' Y labels every 35 pixels rise by a tenth of RealMaxY - RealMinY above RealMinY,
                ' with both end values drawn separately.
                MP.MyGraphic.DrawString(Format(Math.Round(((RealMaxY - RealMinY) / 10) * (xi / 35) + RealMinY, 1), "0.0"), FD, SBY, 20, 365 - xi)
            Next
            MP.MyGraphic.DrawString(Format(Math.Round(RealMinY, 1), "0.0"), FD, SBY, 20, 365)
            SBY = New SolidBrush(Color.Yellow)
            FD = New Font("Arial", 8)
            ' Maximum and minimum are shown in milliamperes, multiplied by 1000 from the stored
            ' amperes.
            MP.MyGraphic.DrawString("MAX: " & Str(Maxvalue * 1000), FD, SBY, 400, 400)
            MP.MyGraphic.DrawString("MIN: " & Str(Minvalue * 1000), FD, SBY, 500, 400)

            MP.MyGraphic.TranslateTransform(50, 370)
            ' After moving the origin to (50, 370) and flipping Y, X is scaled by 0.1, so the
            ' 5000-unit-wide box spans 500 pixels and is 350 high.
            MP.MyGraphic.ScaleTransform(0.1, -1)
            MP.MyGraphic.DrawRectangle(pn, 0, 0, 5000, 350)
            pn = New Pen(Color.Gray, 0.5)
            pn.DashStyle = Drawing2D.DashStyle.Dash
            For xi = 500 To 4500 Step 500
                MP.MyGraphic.DrawLine(pn, xi, -8, xi, 350)
            Next
            For xi = 250 To 4750 Step 500
                MP.MyGraphic.DrawLine(pn, xi, 0, xi, -8)
            Next
            For xi = 50 To 4950 Step 50
                MP.MyGraphic.DrawLine(pn, xi, 0, xi, -3)
            Next
            For xi = 35 To 325 Step 35
                MP.MyGraphic.DrawLine(pn, 0, xi, 5000, xi)
            Next
            If RealCount > 1 Then
                pn.Color = Color.Red
                pn.DashStyle = Drawing2D.DashStyle.Solid

                For xi = 0 To RealCount - 2
                    ' Readings above RealMaxY are held at the top edge, and the rest map linearly:
                    ' with RealMinY 0 and RealMaxY 100, 0.05 A is 50 mA and lands at 175.
                    If RealCurr(xi) * 1000 > RealMaxY Then
                        YY1 = 350
                    Else
                        YY1 = ((RealCurr(xi) * 1000 - RealMinY) / (RealMaxY - RealMinY)) * 350
                    End If
                    If RealCurr(xi + 1) * 1000 > RealMaxY Then
                        YY2 = 350
                    Else
                        YY2 = ((RealCurr(xi + 1) * 1000 - RealMinY) / (RealMaxY - RealMinY)) * 350
                    End If
                    ' X spreads the planned sample count across 5000 units: with 200 planned
                    ' samples, sample 100 sits at 2500, which is 250 pixels after scaling.
                    XX1 = (xi * 5000) / ((RealTestTime * 1000) / RealCycleTime)
                    XX2 = ((xi + 1) * 5000) / ((RealTestTime * 1000) / RealCycleTime)
                    MP.MyGraphic.DrawLine(pn, XX1, YY1, XX2, YY2)


                Next
            End If
            Pic.DrawImage(MP.Mybmp, 0, 0)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub


End Class
