' Drives a live current capture from the PPH instrument, plots it as a scrolling trace and a
' zoomed window, and returns the form to its disconnected state. ButRun_Click polls "meas:curr?"
' on the UI thread, paced by the performance counter, and fills RealCurr and RealCount. Meanwhile
' Timer4 redraws through DrawRealTime for as long as RealtimeStart stays True. Because the loop
' re-checks RealtimeStart after Application.DoEvents, clearing that flag from PulseCurrentTool or
' ButStop ends a capture. ZoomOK gates DrawZoomPix, which re-plots only the samples between LeftX
' and RightX seconds.
Imports System.Threading
Imports System.Globalization

Partial Public Class PPH1503Form
    Inherits System.Windows.Forms.Form


    Public WithEvents Panel1 As System.Windows.Forms.Panel


    ''' <summary>
    ''' Stops every timer and switches the output off before disconnecting, then opens the read form
    ''' modally; this handler blocks until that form closes.
    ''' </summary>
    Private Sub SaveVANDIToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveVANDIToolStripMenuItem.Click
        Timer1.Enabled = False
        Timer2.Enabled = False
        Timer3.Enabled = False
        Timer4.Enabled = False
        PPH.SendCMD("outp off")
        Label12.Text = "OFF"
        Label12.ForeColor = Color.Red
        If cobType.Text = "V AND I" Then
            Timer1.Enabled = False
        End If

        ' The labels show zero because the output was just switched off.
        LabelSourceVolt.Text = "0.000   V"
        LabelSourceCurr.Text = "0.0000  A"
        PPH.disconnect()
        PPH1503ReadForm.ShowDialog(Me)

    End Sub
    Private Sub RealTimeCurrentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RealTimeCurrentToolStripMenuItem.Click
        RealTimeCurrentTool()
    End Sub
    ''' <summary>
    ''' Only switches the display to the black real-time view; it does not start a capture, which
    ''' ButRun does.
    ''' </summary>
    Private Sub RealTimeCurrentTool()

        GroupBoxPicture.Text = "Real Time Current"

        Panel3.Visible = True
        PictureBox1.BackColor = Color.Black
    End Sub
    Private Sub PulseCurrentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PulseCurrentToolStripMenuItem.Click
        PulseCurrentTool()
    End Sub
    Private Sub PulseCurrentTool()
        ' Clearing the flag also ends a running ButRun loop on its next pass, so the buttons that
        ' the run locked come back here.
        If RealtimeStart Then ButRun.Enabled = True : ButSetting.Enabled = True : ButData.Enabled = True : ActionToolStripMenuItem.Enabled = True
        RealtimeStart = False
        Panel3.Visible = False
        Timer4.Enabled = False
        GroupBoxPicture.Text = "Pulse Current Waveform"
        PictureBox1.BackColor = Color.White
    End Sub




    ''' <summary>
    ''' The whole capture runs inside this handler on the UI thread, and Application.DoEvents keeps
    ''' Timer4 ticks and the Stop button working. ButRun stays disabled until the run ends, so this
    ''' handler cannot start a second time during a capture.
    ''' </summary>
    Private Sub ButRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButRun.Click
        Dim str As String = ""
        Dim count As Integer
        Dim Timebeg, timeend, testtime As Long

        Try

            ' The buffer is reallocated on every run, which drops the previous capture, and it
            ' holds indices 0 to 4,320,000. RealTestTime*1000/RealCycleTime must therefore stay
            ' within that bound.
            ReDim RealCurr(0 To 4320000)
            ButRun.Enabled = False
            ButSetting.Enabled = False
            ButData.Enabled = False
            ActionToolStripMenuItem.Enabled = False

            ' RealTestTime is in seconds and RealCycleTime is in milliseconds; for example, 10 s
            ' at 50 ms gives Int(200) = 200 samples.
            count = Int(RealTestTime * 1000 / RealCycleTime)
            Timer4.Enabled = True
            Timer4.Start()
            RealtimeStart = True
            RealCount = 0
            While RealCount < count
                QueryPerformanceFrequency(PerformFreq)
                QueryPerformanceCounter(Timebeg)

                ' Leaving here skips the cleanup below. The code that cleared the flag
                ' (PulseCurrentTool or ButStop) re-enables the buttons instead, and Timer4 draws
                ' nothing while the flag is False.
                If RealtimeStart = False Then Exit Sub
                PPH.SendQuery("meas:curr?", str)
                ' Val returns 0 for a reply it cannot parse, so a bad reply is stored as a zero
                ' reading.
                RealCurr(RealCount) = Val(str)
                RealCount = RealCount + 1

                QueryPerformanceCounter(timeend)
                Application.DoEvents()
                ' Elapsed time in milliseconds; for example, 250,000 ticks at 10,000,000 ticks per
                ' second gives 25 ms.
                testtime = 1000 * (timeend - Timebeg) / PerformFreq
                ' Spins until RealCycleTime ms have passed since Timebeg, so samples start one
                ' cycle apart. If the query alone took longer than a cycle, there is no wait, and
                ' the UI does not respond during the spin.
                While (testtime < RealCycleTime)
                    QueryPerformanceCounter(timeend)
                    testtime = 1000 * (timeend - Timebeg) / PerformFreq
                End While
            End While
            Timer4.Stop()
            Timer4.Enabled = False
            RealtimeStart = False
            ' Lets DrawZoomPix plot the finished capture.
            ZoomOK = True

            ButRun.Enabled = True
            ButSetting.Enabled = True
            ButData.Enabled = True
            ActionToolStripMenuItem.Enabled = True
            MessageBox.Show("Read End!")

        Catch ex As Exception
            ' Any failure inside the run, including one from the query, lands here. Timer4 keeps
            ' ticking, but it skips drawing because RealtimeStart is now False.
            ZoomOK = False
            RealtimeStart = False
            ButRun.Enabled = True
            ButSetting.Enabled = True
            ButData.Enabled = True
            ActionToolStripMenuItem.Enabled = True
            MessageBox.Show("Connection Error!")
        End Try


    End Sub
    ''' <summary>
    ''' Renders a whole frame onto a new off-screen MyCanvas and copies it to Pic at (0,0). MAX and
    ''' MIN come only from the RealCount samples captured so far.
    ''' </summary>
    Public Sub DrawRealTime(ByVal Pic As Graphics)


        Dim i As Integer
        Dim LinePen As New Pen(Color.White, 2)
        Dim x1, y1, x2, y2 As Single
        Dim SBrush As New SolidBrush(Color.Yellow)
        Dim myfont As New Font("Arial", 10)
        Try
            MP = New MyCanvas(PictureBox1.Width, PictureBox1.Height, PictureBox1.BackColor)
            MP.MyGraphic.Clear(PictureBox1.BackColor)
            MYpen.Color = Color.Green
            MYpen.DashStyle = Drawing2D.DashStyle.Solid
            LinePen.DashStyle = Drawing2D.DashStyle.Solid
            ' Both start from the first element, even when RealCount is still 0.
            Maxvalue = RealCurr(0)
            Minvalue = RealCurr(0)
            For i = 0 To RealCount - 1
                If Maxvalue < RealCurr(i) Then
                    Maxvalue = RealCurr(i)
                End If
                If Minvalue > RealCurr(i) Then
                    Minvalue = RealCurr(i)
                End If
            Next i


            ' The -90 rotation writes the Y label vertically, and the rotation is undone before
            ' the time label is drawn.
            MP.MyGraphic.RotateTransform(-90)

            ' Readings are plotted in mA at every cycle time, as the Y range is set.
            MP.MyGraphic.DrawString("I(mA)", myfont, SBrush, -195, 1)
            MP.MyGraphic.RotateTransform(90)
            MP.MyGraphic.DrawString("Time(S)", myfont, SBrush, 270, 395)
            SBrush = New SolidBrush(Color.GreenYellow)
            myfont = New Font("Arial", 7)
            ' Eleven time labels at x = 40 to 540 divide LeftX..RightX into ten steps; for
            ' example, with LeftX 0 and RightX 10, i=100 prints "1.0".
            For i = 50 To 550 Step 50
                MP.MyGraphic.DrawString(Format(Math.Round(((RightX - LeftX) / 10) * ((i / 50) - 1) + LeftX, 1), "0.0"), myfont, SBrush, i - 10, 375)
            Next i
            MP.MyGraphic.DrawString(Format(Math.Round(RealMaxY, 1), "0.0"), myfont, SBrush, 20, 15)
            ' Nine intermediate labels (i = 35 to 315), each showing RealMinY +
            ' (RealMaxY-RealMinY)*i/350 at y = 365-i; for example, with Min 0 and Max 100, i=35
            ' prints "10.0" at y=330.
            For i = 35 To 330 Step 35
                MP.MyGraphic.DrawString(Format(Math.Round(((RealMaxY - RealMinY) / 10) * (i / 35) + RealMinY, 1), "0.0"), myfont, SBrush, 20, 365 - i)
            Next i
            MP.MyGraphic.DrawString(Format(Math.Round(RealMinY, 1), "0.0"), myfont, SBrush, 20, 365)

            SBrush = New SolidBrush(Color.Yellow)
            myfont = New Font("Arial", 8)
            ' MAX and MIN are shown in mA; Str puts a leading space before positive numbers.
            MP.MyGraphic.DrawString("MAX: " & Str(Maxvalue * 1000), myfont, SBrush, 400, 400)
            MP.MyGraphic.DrawString("MIN: " & Str(Minvalue * 1000), myfont, SBrush, 500, 400)

            ' Moves the origin to the plot's bottom-left pixel (50,370), scales X by 0.1 and flips
            ' Y. The 5000x350 box in logical units therefore covers 500x350 pixels, with y
            ' increasing upward.
            MP.MyGraphic.TranslateTransform(50, 370)
            MP.MyGraphic.ScaleTransform(0.1, -1)
            MP.MyGraphic.DrawRectangle(LinePen, 0, 0, 5000, 350)
            LinePen = New Pen(Color.Gray, 0.5)
            LinePen.DashStyle = Drawing2D.DashStyle.Dash
            ' Dashed verticals every 500 units (50 px) reach 8 units below the axis as major
            ' ticks; the loops after this one add mid ticks, 5 px minor ticks and ten horizontal
            ' divisions 35 units apart.
            For i = 500 To 4500 Step 500
                MP.MyGraphic.DrawLine(LinePen, i, -8, i, 350)
            Next i
            For i = 250 To 4750 Step 500
                MP.MyGraphic.DrawLine(LinePen, i, 0, i, -8)
            Next i
            For i = 50 To 4950 Step 50
                MP.MyGraphic.DrawLine(LinePen, i, 0, i, -3)
            Next i
            For i = 35 To 325 Step 35
                MP.MyGraphic.DrawLine(LinePen, 0, i, 5000, i)
            Next i
            If RealCount > 1 Then


                LinePen.Color = Color.Red
                LinePen.DashStyle = Drawing2D.DashStyle.Solid
                For i = 0 To RealCount - 2
                    ' Only readings above RealMaxY are clamped, to the top edge at 350.
                    If RealCurr(i) * 1000 > RealMaxY Then
                        y1 = 350
                    Else
                        ' Maps RealMinY..RealMaxY mA onto 0..350; for example, with Min 0 and Max
                        ' 100, a 0.025 A reading (25 mA) gives y = 87.5.
                        y1 = (RealCurr(i) * 1000 - RealMinY) / (RealMaxY - RealMinY) * 350
                    End If
                    If RealCurr(i + 1) * 1000 > RealMaxY Then
                        y2 = 350
                    Else
                        y2 = (RealCurr(i + 1) * 1000 - RealMinY) / (RealMaxY - RealMinY) * 350
                    End If
                    ' X spreads the expected total sample count over the full 5000 width, so a
                    ' partial run fills from the left. For example, with 200 samples, i=100 lands
                    ' at 2500, the middle. LeftX and RightX do not affect these positions.
                    x1 = ((i * 5000)) / (RealTestTime * 1000 / RealCycleTime)
                    x2 = ((i + 1) * 5000) / (RealTestTime * 1000 / RealCycleTime)
                    MP.MyGraphic.DrawLine(LinePen, x1, y1, x2, y2)
                Next i
            End If
            Pic.DrawImage(MP.Mybmp, 0, 0)

        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try


    End Sub
    ''' <summary>
    ''' Uses the same frame and scaling as DrawRealTime but does not recompute Maxvalue or Minvalue.
    ''' It shows the values from the last DrawRealTime call and draws the trace only when ZoomOK is
    ''' set.
    ''' </summary>
    Public Sub DrawZoomPix(ByVal Pic As Graphics)


        Dim i As Integer
        Dim LinePen As New Pen(Color.White, 2)
        Dim x1, y1, x2, y2 As Single
        Dim SBrush As New SolidBrush(Color.Yellow)
        Dim myfont As New Font("Arial", 10)
        Try
            MP = New MyCanvas(PictureBox1.Width, PictureBox1.Height, PictureBox1.BackColor)
            MP.MyGraphic.Clear(PictureBox1.BackColor)
            MYpen.Color = Color.Green
            MYpen.DashStyle = Drawing2D.DashStyle.Solid
            LinePen.DashStyle = Drawing2D.DashStyle.Solid

            MP.MyGraphic.RotateTransform(-90)

            ' Readings are plotted in mA at every cycle time, as the Y range is set.
            MP.MyGraphic.DrawString("I(mA)", myfont, SBrush, -195, 1)
            MP.MyGraphic.RotateTransform(90)
            MP.MyGraphic.DrawString("Time(S)", myfont, SBrush, 270, 395)
            SBrush = New SolidBrush(Color.GreenYellow)
            myfont = New Font("Arial", 7)
            For i = 50 To 550 Step 50
                MP.MyGraphic.DrawString(Format(Math.Round(((RightX - LeftX) / 10) * ((i / 50) - 1) + LeftX, 1), "0.0"), myfont, SBrush, i - 10, 375)
            Next i
            MP.MyGraphic.DrawString(Format(Math.Round(RealMaxY, 1), "0.0"), myfont, SBrush, 20, 15)
            For i = 35 To 330 Step 35
                MP.MyGraphic.DrawString(Format(Math.Round(((RealMaxY - RealMinY) / 10) * (i / 35) + RealMinY, 1), "0.0"), myfont, SBrush, 20, 365 - i)
            Next i
            MP.MyGraphic.DrawString(Format(Math.Round(RealMinY, 1), "0.0"), myfont, SBrush, 20, 365)

            SBrush = New SolidBrush(Color.Yellow)
            myfont = New Font("Arial", 8)
            MP.MyGraphic.DrawString("MAX: " & Str(Maxvalue * 1000), myfont, SBrush, 400, 400)
            MP.MyGraphic.DrawString("MIN: " & Str(Minvalue * 1000), myfont, SBrush, 500, 400)

            MP.MyGraphic.TranslateTransform(50, 370)
            MP.MyGraphic.ScaleTransform(0.1, -1)
            MP.MyGraphic.DrawRectangle(LinePen, 0, 0, 5000, 350)
            LinePen = New Pen(Color.Gray, 0.5)
            LinePen.DashStyle = Drawing2D.DashStyle.Dash
            For i = 500 To 4500 Step 500
                MP.MyGraphic.DrawLine(LinePen, i, -8, i, 350)
            Next i
            For i = 250 To 4750 Step 500
                MP.MyGraphic.DrawLine(LinePen, i, 0, i, -8)
            Next i
            For i = 50 To 4950 Step 50
                MP.MyGraphic.DrawLine(LinePen, i, 0, i, -3)
            Next i
            For i = 35 To 325 Step 35
                MP.MyGraphic.DrawLine(LinePen, 0, i, 5000, i)
            Next i
            If ZoomOK Then


                LinePen.Color = Color.Red
                LinePen.DashStyle = Drawing2D.DashStyle.Solid
                Dim FirstSample, LastSample As Integer
                ' Converts the window edges from seconds to sample indices. For example, LeftX 2,
                ' RightX 4 and 50 ms give FirstSample 40 and LastSample 78, so the segments run
                ' from sample 40 to 79.
                FirstSample = (LeftX * 1000) / RealCycleTime
                LastSample = ((RightX * 1000) / RealCycleTime - 2)
                For i = FirstSample To LastSample

                    ' Shifts each index to the window start and stretches the window to 5000
                    ' units; in the example above, 40 samples fill the width, so i=60 lands at
                    ' 2500.
                    x1 = (i - (LeftX * 1000) / RealCycleTime) * 5000 / (((RightX - LeftX) * 1000) / RealCycleTime)
                    x2 = ((i + 1) - (LeftX * 1000) / RealCycleTime) * 5000 / (((RightX - LeftX) * 1000) / RealCycleTime)

                    If RealCurr(i) * 1000 > RealMaxY Then
                        y1 = 350
                    Else
                        y1 = (RealCurr(i) * 1000 - RealMinY) / (RealMaxY - RealMinY) * 350
                    End If
                    If RealCurr(i + 1) * 1000 > RealMaxY Then
                        y2 = 350
                    Else
                        y2 = (RealCurr(i + 1) * 1000 - RealMinY) / (RealMaxY - RealMinY) * 350
                    End If

                    MP.MyGraphic.DrawLine(LinePen, x1, y1, x2, y2)
                Next i
            End If
            Pic.DrawImage(MP.Mybmp, 0, 0)

        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try


    End Sub

    Private Sub ButSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButSetting.Click
        PPH1503SettingForm.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Draws directly on the PictureBox surface on each tick while a capture runs; Using disposes
    ''' the Graphics object after each frame.
    ''' </summary>
    Private Sub Timer4_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer4.Tick

        Try

            If RealtimeStart = True Then
                Using g As Graphics = PictureBox1.CreateGraphics()
                    DrawRealTime(g)
                End Using
            End If

        Catch ex As Exception
            ' Stops the timer first, so a drawing error shows one message instead of one per tick.
            Timer4.Stop()
            Timer4.Enabled = False
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Clearing the flag ends the ButRun loop on its next pass. ZoomOK lets DrawZoomPix show the
    ''' partial data, and Timer1 restarts at 250 ms.
    ''' </summary>
    Private Sub ButStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButStop.Click
        RealtimeStart = False
        ButRun.Enabled = True
        ButSetting.Enabled = True
        ButData.Enabled = True
        ZoomOK = True
        Timer1.Enabled = True
        Timer1.Interval = 250
        Timer1.Start()

        ActionToolStripMenuItem.Enabled = True
    End Sub

    Private Sub ButData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButData.Click
        PPH1503DataForm.ShowDialog(Me)
    End Sub
    ''' <summary>
    ''' Turns pulse sync off and sets averaging to 5000 before DrawPcur reads, then enables the
    ''' current-scale and time-scale combos.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ToolStripStatusLabel.Text = "Reading........."
        PPH.SendCMD("sens:pcur:sync off")
        PPH.SendCMD("SENS:PCUR:AVER 5000")
        cobCurrdiv.Enabled = True
        cobTimediv.Enabled = True
        DrawPcur()
        ToolStripStatusLabel.Text = "OK"
    End Sub
    ''' <summary>
    ''' IsSendOK gates sending; the disconnect handler clears it, so changes made while disconnected
    ''' are not sent to the instrument.
    ''' </summary>
    Private Sub NumVIAver_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumVIAver.ValueChanged
        If IsSendOK = True Then SendAverVIDVMRead()
    End Sub

    Public Sub SendAverVIDVMRead()


        ' The value is formatted with cultureFormat rather than the current culture, and a False
        ' return from SendCMD raises the error box.
        If Not PPH.SendCMD("sens:aver " & NumVIAver.Value.ToString(cultureFormat)) Then MsgBox("Connected Error!", MsgBoxStyle.OkOnly, "Error")
    End Sub

    Public Sub ReadAverVIDVMRead()
        Dim str As String = ""
        Try
            PPH.SendQuery("sens:aver?", str)
            ' Setting Value raises ValueChanged. A reply outside the control's Minimum..Maximum
            ' range throws, and the Catch reports that as a connection error.
            NumVIAver.Value = Val(str)
        Catch ex As Exception
            MsgBox("Connected Error!")
        End Try

    End Sub

    ''' <summary>
    ''' Handles both the menu item and the toolbar button, and does nothing when PPH was never
    ''' created.
    ''' </summary>
    Private Sub DisconnectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisconnectToolStripMenuItem.Click, ToolStripButton2.Click

        If PPH Is Nothing Then Exit Sub
        ' All timers stop before the connection closes.
        Timer1.Enabled = False
        Timer2.Enabled = False
        Timer3.Enabled = False
        Timer4.Enabled = False
        PPH.disconnect()
        IsSendOK = False

        Label12.Text = "OFF"
        Label12.ForeColor = Color.Red
        LabelRear.Text = "Rear"
        LabelRear.ForeColor = Color.Red
        LabelSourceVolt.Text = "0.000  V"
        LabelSourceCurr.Text = "0.0000 A"
        LabelSourceVolt.ForeColor = Color.Yellow
        LabelSourceCurr.ForeColor = Color.Yellow
        GroupBoxPulse.Visible = False
        GroupBoxVandI.Visible = True
        GroupBoxViewDVM.Visible = False
        Panel3.Visible = False
        SaveVANDIToolStripMenuItem.Enabled = False
        ButtonSource.FlatStyle = FlatStyle.Flat
        ButtonProgram.FlatStyle = FlatStyle.Standard
        Panel1.Visible = False
        ButtonSource.Enabled = False
        ButtonProgram.Enabled = True
        DrawRect()
        Dim i As Integer
        ' Rows(i) addresses the grid's first ten rows, so the numbers 1 to 10 land on the newly
        ' added rows only when the grid started empty.
        For i = 0 To 9

            ProDataGridView.Rows.Add()
            ProDataGridView.Rows(i).Cells(0).Value = i + 1
        Next

        GroupBoxPicture.Visible = True
        GroupBoxVandI.Enabled = False
        DisableControls()
        cobProgramVolt.Enabled = False


        ch = True


    End Sub

End Class
