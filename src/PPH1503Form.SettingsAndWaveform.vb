' Keeps the instrument's settings controls in step with the instrument over PPH, and draws a
' waveform from the PD buffer and a stepped program preview. ReadVI fills the controls from
' queries. Each control's change handler calls a Send routine, which writes the new value back
' only while IsSendOK is True, so values loaded while it is False are not echoed back. The time
' and current division lists set the shared window state (Nzoom, Zoomin, Hvalue, Vvalue,
' CurrDivValue) that the scroll bars move and ReDrawPcur reads. The mouse wheel changes the
' LeftX..RightX span for the zoom view, and DrawProgram renders D and Tim as a step plot into a
' fresh bitmap.
Partial Public Class PPH1503Form
    Inherits System.Windows.Forms.Form

    Sub ReadVI()
        Dim bufvp, BUF, BUF2, BUF3, bufovp As String
        bufvp = ""
        BUF = ""
        BUF2 = ""
        BUF3 = ""
        bufovp = ""
        PPH.SendQuery("sens:nplc?", bufvp)
        ' Val reads the leading number of the reply, or 0 if there is none. Assigning a control
        ' here raises its change handler, which sends the value back when IsSendOK is True; a
        ' reply outside the control's Minimum..Maximum makes the assignment throw.
        NumintRate.Value = Val(bufvp)
        PPH.SendQuery("curr:type?", BUF)
        cobLimMode.Text = Trim(BUF)
        PPH.SendQuery("syst:pos?", BUF2)
        cobPowOnSetup.Text = Trim(BUF2)

        PPH.SendQuery("outp:rel?", BUF3)
        cobRelaycon.Text = Trim(BUF3)

        PPH.SendQuery("outp:ovp:stat?", bufovp)
        ' InStr returns the match position, so any reply containing OFF counts as off. Every other
        ' reply, including an empty one, takes the on branch and queries the level.
        If InStr(bufovp, "OFF") Then 'readstatus
            CheckBoxOVP.Checked = False
            CheckBoxOVP.Text = "OFF"
            CheckBoxOVP.ForeColor = Color.Red
            numOVP.Enabled = False
        Else
            CheckBoxOVP.Checked = True
            CheckBoxOVP.Text = "ON"
            CheckBoxOVP.ForeColor = Color.Green
            PPH.SendQuery("outp:ovp?", bufovp)
            numOVP.Value = Val(bufovp)
            numOVP.Enabled = True
        End If
    End Sub
    Sub SendPLC()
        If IsSendOK Then
            ' The number is formatted with cultureFormat rather than the current culture. A failed
            ' send shows one message box and leaves the control at its new value.
            If Not PPH.SendCMD("sens:nplc " + NumintRate.Value.ToString(cultureFormat)) Then
                MsgBox("Connect Error!")
                Exit Sub
            End If
        End If
    End Sub
    Sub Sendlimmode()
        If IsSendOK Then
            ' The combo box text is sent as it stands; only SendCMD's Boolean result is checked,
            ' and the same pattern holds for Sendpos and Sendrel.
            If Not PPH.SendCMD("curr:type " + cobLimMode.Text) Then
                MsgBox("Connect Error!")
                Exit Sub
            End If
        End If
    End Sub
    Sub Sendpos()
        If IsSendOK Then
            If Not PPH.SendCMD("syst:pos " + cobPowOnSetup.Text) Then
                MsgBox("Connect Error!")
                Exit Sub
            End If
        End If
    End Sub
    Sub Sendrel()
        If IsSendOK Then
            If Not PPH.SendCMD("outp:rel " + cobRelaycon.Text) Then
                MsgBox("Connect Error!")
                Exit Sub
            End If
        End If
    End Sub
    Sub SendovpOK()
        Dim bufvp As String = ""
        If IsSendOK Then
            If CheckBoxOVP.Checked Then
                ' The on state is sent before the level is read back. Assigning numOVP.Value
                ' raises numOVP_ValueChanged, which sends outp:ovp again only if the read value
                ' differs from the current one.
                If Not PPH.SendCMD("outp:ovp:stat on") Then
                    MsgBox("Connect Error!")
                    Exit Sub
                End If
                CheckBoxOVP.Text = "ON"
                CheckBoxOVP.ForeColor = Color.Green
                PPH.SendQuery("outp:ovp?", bufvp)
                numOVP.Value = Val(bufvp)
                numOVP.Enabled = True
            Else
                If Not PPH.SendCMD("outp:ovp:stat off") Then
                    MsgBox("Connect Error!")
                    Exit Sub
                End If
                CheckBoxOVP.Text = "OFF"
                CheckBoxOVP.ForeColor = Color.Red
                numOVP.Enabled = False
            End If
        End If
    End Sub
    Sub Sendovp()
        If IsSendOK Then
            If Not PPH.SendCMD("outp:ovp " + numOVP.Value.ToString(cultureFormat)) Then
                MsgBox("Connect Error!")
                Exit Sub
            End If

        End If
    End Sub
    Sub Sendrcl()
        If IsSendOK Then
            ' *rcl takes the combo box's zero-based SelectedIndex, so the list order must match
            ' the instrument's setup numbers. ReadPPH runs only after a successful send.
            If Not PPH.SendCMD("*rcl " & cobRecallSetup.SelectedIndex) Then
                MsgBox("Connect Error!")
                Exit Sub
            End If
            ReadPPH()

        End If
    End Sub

    Private Sub NumintRate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumintRate.ValueChanged
        SendPLC()

    End Sub

    Private Sub cobLimMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cobLimMode.SelectedIndexChanged
        Sendlimmode()
    End Sub

    Private Sub cobPowOnSetup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cobPowOnSetup.SelectedIndexChanged
        Sendpos()

    End Sub


    Private Sub cobRelaycon_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cobRelaycon.SelectedIndexChanged
        Sendrel()

    End Sub

    Private Sub CheckBoxOVP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxOVP.CheckedChanged
        SendovpOK()
    End Sub

    Private Sub numOVP_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numOVP.ValueChanged

        Sendovp()
    End Sub

    Private Sub cobRecallSetup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cobRecallSetup.SelectedIndexChanged

        Sendrcl()

    End Sub
    Private Sub cobTimediv_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cobTimediv.SelectedIndexChanged
        Timer2.Enabled = False
        Dim TimeDiv As Integer
        ' Val keeps the leading digits of the entry, so "100us" gives 100. In every branch Zoomin
        ' * Nzoom is 500, so a window of Nzoom samples always spans 500 drawing units.
        TimeDiv = Val(cobTimediv.Text)
        TimeDivValue = TimeDiv

        If InStr(cobTimediv.Text, "us") <> 0 Then 'zoomin and out mode
            If TimeDiv > 33 Then
                ' E.g. "100us" gives Nzoom 30, Zoomin about 16.67 and Maximum Fix(166.67) + 9 =
                ' 175. Entries at or below 33 us use a fixed window of 10 samples.
                Nzoom = TimeDiv / 100 * 30
                Zoomin = 500 / Nzoom
                HScrollBar1.Maximum = Fix(5000 / Nzoom) + 9
            Else
                Zoomin = 50
                Nzoom = 10
                HScrollBar1.Maximum = 509
            End If
            Tms = "us"
        ElseIf InStr(cobTimediv.Text, "ms") <> 0 Then 'zoomin mode ms us allow
            ' E.g. "1ms" gives Nzoom 300, Zoomin about 1.67 and Maximum 16 + 9 = 25.
            Nzoom = TimeDiv * 300
            Zoomin = 500 / Nzoom
            HScrollBar1.Maximum = Fix(5000 / Nzoom) + 9
        Else
            ' Any entry without us or ms shows the whole 5000-sample buffer in one window, so the
            ' bar has a single position.
            TimeDivValue = 16.7
            Nzoom = 5000
            Zoomin = 0.1
            HScrollBar1.Maximum = 9
            Tms = "ms"
        End If
        ' A new window size starts again from the first sample: bar, offset and time labels.
        HScrollBar1.Value = 0
        Hvalue = 0 : Szoom = 0
        ReDrawPcur()
        ' The timer restarts only when TimeCurrTimer2 is 0; otherwise it stays off after the
        ' change.
        If TimeCurrTimer2 = 0 Then
            Timer2.Enabled = True
            Timer2.Start()
        End If
    End Sub
    Sub ReDrawPcur()
        Dim i As Integer = 0
        Application.DoEvents()
        ToolStripStatusLabel.Text = "It's drawing..."
        DrawRect()
        ' ScaleTransform multiplies the current transform: x is stretched by Zoomin and y is
        ' flipped, so larger samples draw higher.
        pic.ScaleTransform(Zoomin, -1)
        Dim y1, y2 As Single
        ' Each segment joins samples Hvalue + i and Hvalue + i + 1. Stopping once Hvalue + i
        ' passes 4998 keeps the second index at most 4999.
        For i = 0 To Nzoom - 2
            If Hvalue + i > 4998 Then
                Exit For
            End If
            ' Maps a sample into 0..1 of the plot height, clamped, then scales it to 360 px. E.g.
            ' PD = 0.25, Vvalue = 0, CurrDivValue = 100 gives 250 / 500 = 0.5, drawn at 180.
            y1 = (PD(Hvalue + i) * 1000 - Vvalue) / (CurrDivValue * 5)
            y2 = (PD(Hvalue + i + 1) * 1000 - Vvalue) / (CurrDivValue * 5)
            If y1 < 0 Then y1 = 0
            If y1 > 1 Then y1 = 1
            If y2 < 0 Then y2 = 0
            If y2 > 1 Then y2 = 1
            pic.DrawLine(MypenVC, i, y1 * 360, i + 1, y2 * 360)
        Next
        ' After a full loop the counter is Nzoom - 1, so this draws the window's last segment, for
        ' Nzoom segments over x 0..Nzoom. After an Exit For the check fails and nothing more is
        ' drawn.
        If Hvalue + i <= 4998 Then
            y1 = (PD(Hvalue + i) * 1000 - Vvalue) / (CurrDivValue * 5)
            y2 = (PD(Hvalue + i + 1) * 1000 - Vvalue) / (CurrDivValue * 5)
            If y1 < 0 Then y1 = 0
            If y1 > 1 Then y1 = 1
            If y2 < 0 Then y2 = 0
            If y2 > 1 Then y2 = 1
            pic.DrawLine(MypenVC, i, y1 * 360, i + 1, y2 * 360)
        End If
        ToolStripStatusLabel.Text = "OK"
    End Sub
    Private Sub HScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar1.Scroll
        ' Each bar step moves one window: Hvalue counts samples and Szoom counts 10 divisions of
        ' TimeDivValue. E.g. Value 3 with "100us" gives Hvalue 90 and Szoom 3000.
        Szoom = HScrollBar1.Value * 10 * TimeDivValue
        Hvalue = HScrollBar1.Value * Nzoom
        ReDrawPcur()
    End Sub

    Private Sub PictureBox1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        If Panel3.Visible = True Then
            ' Focusing the picture box lets it receive MouseWheel, which goes to the focused
            ' control. PoX and PoY are updated only while Panel3 is shown.
            PictureBox1.Focus()
            PoX = e.X
            PoY = e.Y
        End If
    End Sub

    Private Sub PictureBox1_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseWheel
        Try
            Dim movepoint As Integer
            Dim allpointnum, movetimems As Integer
            If ZoomOK Then
                If (e.Delta > 0) Then
                    ' A positive Delta widens the span by 1.4 around the sample under the cursor.
                    ' Only the 500 pixels from x 50 to 550 count as plot, and a span already at
                    ' RealTestTime is left as it is.
                    If (PoX >= 50) And (PoX <= 550) Then
                        ' E.g. LeftX 0, RightX 10, RealCycleTime 100, PoX 300, RealTestTime 20:
                        ' allpointnum = 100, movepoint = 50, movetimems = 5000, so RightX = 12 and
                        ' LeftX = -2, and the view resets to 0..RealTestTime.
                        allpointnum = Int(((RightX - LeftX) * 1000) / RealCycleTime)
                        movetimems = Int((PoX - 50) / 500 * allpointnum) * RealCycleTime + LeftX * 1000
                        movepoint = Int((PoX - 50) / 500 * allpointnum)
                        If (RightX - LeftX) < RealTestTime Then
                            RightX = ((allpointnum - movepoint) * 1.4 * RealCycleTime + movetimems) / 1000
                            LeftX = (movetimems - movepoint * 1.4 * RealCycleTime) / 1000
                            If RightX > RealTestTime Then
                                RightX = RealTestTime
                                LeftX = 0
                            ElseIf LeftX < 0 Then
                                RightX = RealTestTime
                                LeftX = 0
                            End If
                        End If
                    End If
                Else
                    If (PoX >= 50) And (PoX <= 550) Then
                        ' Here the Integer assignments round to nearest instead of flooring with
                        ' Int. E.g. LeftX 0, RightX 10, RealCycleTime 100 and PoX 300 give
                        ' movetimems 5000 and a new range of 2 to 8.
                        allpointnum = (((RightX - LeftX) * 1000) / RealCycleTime)
                        movetimems = ((PoX - 50) / 500 * allpointnum) * RealCycleTime + LeftX * 1000
                        movepoint = ((PoX - 50) / 500 * allpointnum)
                        ' Zooming in stops at a span of 1. A result narrower than that becomes the
                        ' whole unit containing the cursor time, so movetimems 5300 gives 5 to 6.
                        If (RightX - LeftX) > 1 Then
                            RightX = ((allpointnum - movepoint) * 0.6 * RealCycleTime + movetimems) / 1000
                            LeftX = (movetimems - movepoint * 0.6 * RealCycleTime) / 1000
                            If (RightX - LeftX) < 1 Then
                                LeftX = Fix(movetimems / 1000)
                                RightX = LeftX + 1
                            End If
                        End If
                    End If
                End If
                ' The wheel redraws directly on a temporary Graphics, which Using disposes. Any
                ' exception in the math or drawing is shown in a message box instead of
                ' propagating.
                Using g As Graphics = PictureBox1.CreateGraphics
                    DrawZoomPix(g)
                End Using
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub


    Private Sub PictureBox1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        If Panel3.Visible = True Then
            ' The zoom view is painted only when RealtimeStart is False and ZoomOK is set; every
            ' other visible case paints the real-time view.
            If Not RealtimeStart And ZoomOK Then
                DrawZoomPix(e.Graphics)
            Else
                DrawRealTime(e.Graphics)
            End If
        Else
            ' While Panel3 is hidden, nothing is drawn; the timer interval is set to 600 ms and
            ' paintflag to 1 instead.
            Timer2.Interval = 600
            paintflag = 1
        End If
    End Sub

    Private Sub cobCurrdiv_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cobCurrdiv.SelectedIndexChanged
        Timer2.Enabled = False
        Dim CurrDiv As Integer
        CurrDiv = Val(cobCurrdiv.Text)
        CurrDivValue = CurrDiv

        If InStr(cobCurrdiv.Text, "mA") <> 0 Then 'zoomin and out mode
            ' E.g. "100mA" gives Maximum 19 and Value 10, the position where VScrollBar1_Scroll
            ' yields an offset of 0.
            VScrollBar1.Maximum = 1000 / CurrDiv + 9
            VScrollBar1.Value = 1000 / CurrDiv
        Else
            ' Entries without mA fix the division at 1000 and leave the bar at a single position.
            VScrollBar1.Maximum = 9
            CurrDivValue = 1000
        End If
        ' Setting Value raises no Scroll event, so the offset follows the bar's zero position here.
        Vvalue = 0
        ReDrawPcur()
        If TimeCurrTimer2 = 0 Then
            Timer2.Enabled = True
            Timer2.Start()
        End If
    End Sub
    Private Sub VScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar1.Scroll
        ' Value 0 gives the largest offset and Value = Maximum - 9 gives 0. E.g. Maximum 19, Value
        ' 5, CurrDivValue 100 give Vvalue = 500.
        Vvalue = (VScrollBar1.Maximum - VScrollBar1.Value - 9) * CurrDivValue
        ReDrawPcur()
    End Sub

    Private Sub ButtonReload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReload.Click
        Dim LintReading As String
        LintReading = ""
        Application.DoEvents()
        LabelSourceDVM.Text = "0.0000 A"
        Try
            ' NumPulseDelay is in seconds and is stored in milliseconds before the query, so 1.5
            ' becomes 1500.
            TimeOutS = Convert.ToInt32(NumPulseDelay.Value * 1000)
            PPH.SendQuery("meas:lint?", LintReading)
            ' The reply is rounded to four places, so 0.123456 shows as 0.1235 A. A failed query
            ' shows TimeOUT in place of the reading.
            LabelSourceDVM.Text = Format(Math.Round(Val(LintReading), 4), "0.0000") + " A"
        Catch ex As Exception
            LabelSourceDVM.Text = "TimeOUT"
        End Try
    End Sub

    Private Sub NumPulseAver_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumPulseAver.ValueChanged
        If IsSendOK Then
            SendAverRead()
        End If
    End Sub

    Private Sub Pic1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Pic1.Paint
        DrawProgram(e.Graphics)
    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        ' Undoing a change while disconnected raises this event again, which has nothing to undo.
        Static Reverting As Boolean
        If Reverting Then Exit Sub
        If CheckBox2.Checked Then
            If IsSendOK Then
                ' Auto timing disables manual entry in NumPulseintTime; cobType's text picks which
                ' command is sent.
                NumPulseintTime.Enabled = False
                If cobType.Text = "LINTegration" Then
                    PPH.SendCMD("SENS:LINT:TIME:AUTO")
                    ' IsSendOK is cleared while cobPulseMode is reset to index 0, so handlers that
                    ' check it, like the Send routines above, send nothing for that change.
                    IsSendOK = False
                    cobPulseMode.SelectedIndex = 0
                    IsSendOK = True
                Else
                    PPH.SendCMD("SENS:PCUR:TIME:AUTO")
                End If
            Else
                Reverting = True : CheckBox2.Checked = False : Reverting = False
            End If
        Else
            If IsSendOK Then
                ' Turning auto off re-enables manual entry and sends the current manual time
                ' through the routine for the selected type.
                NumPulseintTime.Enabled = True
                If cobType.Text = "LINTegration" Then
                    SendLintIntT()
                Else
                    SendIntTime()
                End If
            Else
                Reverting = True : CheckBox2.Checked = True : Reverting = False
            End If

        End If
    End Sub

    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        TimerOK = True
        ' The waveform redraws on each tick while the type is PCURrent; any other type stops the
        ' timer.
        If cobType.Text = "PCURrent" Then
            ReDrawPcur()
        Else
            Timer3.Enabled = False
        End If
        If Not TimerOK Then Timer3.Enabled = False
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        AboutBox.ShowDialog(Me)
    End Sub
    Sub DrawProgram(ByVal Pic As Graphics)
        Dim i, j, k As Integer
        Dim LinePen As New Pen(Color.White, 1)
        Dim AxisTitle As String = ""
        ' A new canvas the size of Pic1 is built on every call and copied to the target at the
        ' end, so each paint starts from black.
        MP = New MyCanvas(Pic1.Width, Pic1.Height, Color.Black)
        MP.MyGraphic.Clear(Color.Black)
        MYpen.Color = Color.White
        MYpen.DashStyle = Drawing2D.DashStyle.Solid
        LinePen.DashStyle = Drawing2D.DashStyle.Solid
        If LastData Then
            Dim Unit As String
            If Sum > 1 Then
                ' Sum is split into 10 divisions. Above 1, each label step is Sum / 10 in seconds;
                ' otherwise it is Sum * 100 in milliseconds. GroupDigits False keeps thousands
                ' separators out of Unit so Val can read it back. E.g. Sum 20 gives 2.00 and
                ' labels 0 to 20, and Sum 0.5 gives 50.0 and labels 0 to 500.
                Unit = FormatNumber((Sum / 10), 2, , , False)
            Else
                Unit = FormatNumber((Sum * 100), 1, , , False)
            End If
            Dim WhiteBrush As New SolidBrush(Color.White)
            Dim fnt As New Font("Arial", 8)
            For i = 0 To 300 Step 30
                MP.MyGraphic.DrawString(i / 30 * Val(Unit), fnt, WhiteBrush, i + 30, 230)
            Next
            If Sum > 1 Then
                AxisTitle = "T(s)"
            Else
                AxisTitle = "T(ms)"
            End If
            MP.MyGraphic.DrawString(AxisTitle, fnt, WhiteBrush, 330, 247)

            Dim RedBrush As New SolidBrush(Color.Red)
            For i = 0 To 200 Step 25
                ' Nine labels, one per 25-pixel row, each a multiple of the cobProgramVolt value,
                ' are drawn from y 220 upward.
                MP.MyGraphic.DrawString(Val(cobProgramVolt.Text) * i / 25, fnt, RedBrush, 20, 200 - i + 20)
            Next
            If Val(cobProgramVolt.Text) > 5 Then
                AxisTitle = "V(mv)"
            Else
                AxisTitle = "V(v)"
            End If
            MP.MyGraphic.DrawString(AxisTitle, fnt, RedBrush, 10, 5)

        End If


        ' The origin moves to the plot's bottom-left at (40, 225) and y is flipped, so the 300 by
        ' 200 box grows upward with 10 columns of 30 and 8 rows of 25.
        MP.MyGraphic.TranslateTransform(40, 225)
        MP.MyGraphic.ScaleTransform(1, -1)
        MP.MyGraphic.DrawRectangle(LinePen, 0, 0, 300, 200)

        LinePen = New Pen(Color.Gray, 0.1)
        LinePen.DashStyle = Drawing2D.DashStyle.Dash
        For i = 30 To 270 Step 30
            MP.MyGraphic.DrawLine(LinePen, i, 0, i, 200)
        Next
        For j = 25 To 175 Step 25
            MP.MyGraphic.DrawLine(LinePen, 0, j, 300, j)
        Next

        If LastData Then
            LinePen.Color = Color.Red
            LinePen.DashStyle = Drawing2D.DashStyle.Solid
            k = 0
            For i = 0 To DrawStep
                ' Levels above 200 are clamped in D itself, so the stored data stays at the top of
                ' the box for later calls.
                If D(i) > 200 Then
                    D(i) = 200
                End If
            Next
            For i = 0 To DrawStep
                ' Each step is a horizontal run of Tim(i) at height D(i), then a vertical edge to
                ' the next level, and the last step's edge has zero length. k adds up the runs, so
                ' a Tim total above 300 draws past the box.
                MP.MyGraphic.DrawLine(LinePen, k, D(i), k + Tim(i), D(i))

                If i < DrawStep Then
                    MP.MyGraphic.DrawLine(LinePen, k + Tim(i), D(i), k + Tim(i), D(i + 1))
                Else
                    MP.MyGraphic.DrawLine(LinePen, k + Tim(i), D(i), k + Tim(i), D(i))
                End If
                k = k + Tim(i)
            Next

        End If
        Pic.DrawImage(MP.Mybmp, 0, 0)
    End Sub

    Private Sub cobProgramVolt_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cobProgramVolt.SelectedIndexChanged
        Dim Scale As Single
        Select Case cobProgramVolt.SelectedIndex
            ' Items 4 and 5 map to fixed scales; every other item uses the number at the start of
            ' its text.
            Case 4
                Scale = 0.05
            Case 5
                Scale = 0.01
            Case Else
                Scale = Val(cobProgramVolt.Text)
        End Select

        Dim i As Integer
        ' DrawProgram reads D up to DrawStep, so DrawStep must stay below numStep.Value.
        ReDim D(numStep.Value - 1)
        For i = 0 To numStep.Value - 1
            ' One 25-pixel grid row equals Scale, so a value of 5 at scale 2 gives 62.5, two and a
            ' half rows.
            D(i) = DataAll(1, i) * 25 / Scale
        Next

        Using g As Graphics = Pic1.CreateGraphics
            DrawProgram(g)
        End Using
    End Sub

    Private Sub ContentsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContentsToolStripMenuItem.Click
        Help.ShowHelp(Me, "Help.chm")
    End Sub

    Private Sub ReadToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' All four timers stop and the connection is closed before the read form opens modally.
        Timer1.Enabled = False
        Timer2.Enabled = False
        Timer3.Enabled = False
        Timer4.Enabled = False
        PPH.disconnect()
        PPH1503ReadForm.ShowDialog(Me)

    End Sub
End Class
