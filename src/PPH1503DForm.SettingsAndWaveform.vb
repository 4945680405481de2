' Keeps the instrument's per-channel settings in step with the form's controls and draws a stored
' current waveform that can be scrolled and zoomed. The Send routines build a text command that
' carries the channel number and send it through PPH only while IsSendOK is set. They are driven
' by the control event handlers. ReadVI2 works the other way, querying channel 2 and filling its
' controls. For the plot, the time/div and current/div selectors set Nzoom, Zoomin, TimeDivValue,
' CurrDivValue and the scroll-bar ranges, and the scroll bars then set Hvalue and Vvalue.
' ReDrawPcur reads all of these shared fields to draw from PD.
Partial Public Class PPH1503DForm
    Inherits System.Windows.Forms.Form

#Region "re define"

    ''' <summary>
    ''' Copies channel 2's integration rate, limit mode, relay setting and protection state from the
    ''' instrument into its controls. Assigning to these controls can raise the change handlers
    ''' below, which write the values back when IsSendOK is set.
    ''' </summary>
    Sub ReadVI2()
        Dim nplcDVM As String = ""
        Dim ModeDVM As String = ""
        Dim relDVM As String = ""
        Dim ovpstatDVM As String = ""

        PPH.SendQuery("sens2:nplc?", nplcDVM)
        ' Val reads the leading number of the reply and gives 0 when there is none. The result
        ' must lie within the control's Minimum..Maximum range, or the NumericUpDown assignment
        ' throws.
        NumintRate2.Value = Val(nplcDVM)
        PPH.SendQuery("curr2:type?", ModeDVM)
        cobLimMode2.Text = Trim(ModeDVM)
        PPH.SendQuery("outp2:rel?", relDVM)
        cobRelaycon2.Text = Trim(relDVM)

        PPH.SendQuery("outp2:ovp:stat?", ovpstatDVM)
        ' InStr returns the match position, so any reply containing OFF counts as off. Every other
        ' reply, including an empty one, takes the ON branch.
        If InStr(ovpstatDVM, "OFF") Then    'Compare two Strings
            CheckBoxOVP2.Checked = False
            CheckBoxOVP2.Text = "OFF"
            CheckBoxOVP2.ForeColor = Color.Red
            numOVP2.Enabled = False
        Else
            CheckBoxOVP2.Checked = True
            CheckBoxOVP2.Text = "ON"
            CheckBoxOVP2.ForeColor = Color.Green
            ' The protection level is queried only when protection is on, and the status buffer is
            ' reused for it.
            PPH.SendQuery("outp2:ovp?", ovpstatDVM)
            numOVP2.Value = Val(ovpstatDVM)
            numOVP2.Enabled = True
        End If
    End Sub
#End Region
#Region "SendcmdPC "
    ''' <summary>
    ''' Channel 2 reads NumintRate2, and any other CH reads NumintRate, while CH itself still goes
    ''' into the command. For example, CH = 1 with a value of 10 sends "sens1:nplc 10", formatted
    ''' with cultureFormat.
    ''' </summary>
    Sub SendPLC(ByVal CH As Integer)
        If CH = 2 Then
            If IsSendOK Then
                ' If the send fails, a message box is shown and the routine returns.
                If Not PPH.SendCMD("sens" & CH & ":nplc " & NumintRate2.Value.ToString(cultureFormat)) Then MsgBox("Connect Error!") : Exit Sub
            End If
        Else
            If IsSendOK Then
                If Not PPH.SendCMD("sens" & CH & ":nplc " & NumintRate.Value.ToString(cultureFormat)) Then MsgBox("Connect Error!") : Exit Sub
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sends the selected combo text verbatim as the limit-mode argument, for example "curr2:type "
    ''' followed by cobLimMode2's text.
    ''' </summary>
    Sub Sendlimmode(ByVal CH As Integer)

        If CH = 2 Then
            If IsSendOK Then
                If Not PPH.SendCMD("curr" & CH & ":type " & cobLimMode2.Text) Then MsgBox("Connect Error!") : Exit Sub
            End If
        Else
            If IsSendOK Then
                If Not PPH.SendCMD("curr" & CH & ":type " & cobLimMode.Text) Then MsgBox("Connect Error!") : Exit Sub
            End If
        End If
    End Sub
    ''' <summary>
    ''' This command has no channel part, so one combo serves the whole instrument.
    ''' </summary>
    Sub Sendpos()
        If IsSendOK Then
            If Not PPH.SendCMD("syst:pos " & cobPowOnSetup.Text) Then MsgBox("Connect Error!") : Exit Sub
        End If
    End Sub
    Sub Sendrel(ByVal CH As Integer)

        If CH = 2 Then
            If IsSendOK Then
                If Not PPH.SendCMD("outp" & CH & ":rel " & cobRelaycon2.Text) Then MsgBox("Connect Error!") : Exit Sub
            End If
        Else
            If IsSendOK Then
                If Not PPH.SendCMD("outp" & CH & ":rel " & cobRelaycon.Text) Then MsgBox("Connect Error!") : Exit Sub
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sends the on or off state from the channel's checkbox and then updates its text and colour.
    ''' A failed send exits first, which leaves the checkbox toggled but its label unchanged.
    ''' Turning protection on also reads the stored level into the spin box. That assignment can
    ''' raise numOVP_ValueChanged, which writes the same level back through Sendovp.
    ''' </summary>
    Sub SendovpOK(ByVal CH As Integer)
        Dim ovpstatDVM As String = ""
        If CH = 2 Then
            If IsSendOK Then

                If CheckBoxOVP2.Checked Then
                    If Not PPH.SendCMD("outp" & CH & ":ovp:stat on") Then MsgBox("Connect Error!") : Exit Sub
                    CheckBoxOVP2.Text = "ON"
                    CheckBoxOVP2.ForeColor = Color.Green
                    PPH.SendQuery("outp" & CH & ":ovp?", ovpstatDVM)
                    numOVP2.Value = Val(ovpstatDVM)
                    numOVP2.Enabled = True
                Else
                    If Not PPH.SendCMD("outp" & CH & ":ovp:stat off") Then MsgBox("Connect Error!") : Exit Sub
                    CheckBoxOVP2.Text = "OFF"
                    CheckBoxOVP2.ForeColor = Color.Red
                    numOVP2.Enabled = False
                End If
            End If
        Else
            If IsSendOK Then
                If CheckBoxOVP.Checked Then
                    If Not PPH.SendCMD("outp" & CH & ":ovp:stat on") Then MsgBox("Connect Error!") : Exit Sub
                    CheckBoxOVP.Text = "ON"
                    CheckBoxOVP.ForeColor = Color.Green
                    PPH.SendQuery("outp" & CH & ":ovp?", ovpstatDVM)
                    numOVP.Value = Val(ovpstatDVM)
                    numOVP.Enabled = True
                Else
                    If Not PPH.SendCMD("outp" & CH & ":ovp:stat off") Then MsgBox("Connect Error!") : Exit Sub
                    CheckBoxOVP.Text = "OFF"
                    CheckBoxOVP.ForeColor = Color.Red
                    numOVP.Enabled = False
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sends the channel's protection level from numOVP or numOVP2, formatted with cultureFormat.
    ''' </summary>
    Sub Sendovp(ByVal CH As Integer)

        If CH = 2 Then
            If IsSendOK Then
                If Not PPH.SendCMD("outp" & CH & ":ovp " & numOVP2.Value.ToString(cultureFormat)) Then MsgBox("Connect Error!") : Exit Sub
            End If
        Else
            If IsSendOK Then
                If Not PPH.SendCMD("outp" & CH & ":ovp " & numOVP.Value.ToString(cultureFormat)) Then MsgBox("Connect Error!") : Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' The recall slot is the combo's zero-based SelectedIndex, so the third entry sends "*rcl 2".
    ''' ReadPPH refreshes the controls after a successful send, and it also runs when IsSendOK is
    ''' off. A failed send exits before ReadPPH runs.
    ''' </summary>
    Sub Sendrcl(ByVal CH As Integer)
        If IsSendOK Then
            If Not PPH.SendCMD("*rcl " & cobRecallSetup.SelectedIndex) Then MsgBox("Connect Error!") : Exit Sub
        End If
        ReadPPH()
    End Sub
#End Region
#Region "set plc"
    ''' <summary>
    ''' Each handler below only maps its control to a channel number, 1 or 2, and calls the matching
    ''' Send routine.
    ''' </summary>
    Private Sub NumintRate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumintRate.ValueChanged
        SendPLC(1)
    End Sub
    Private Sub NumintRate2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumintRate2.ValueChanged
        SendPLC(2)
    End Sub
    Private Sub cobLimMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cobLimMode.SelectedIndexChanged
        Sendlimmode(1)
    End Sub
    Private Sub cobLimMode2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cobLimMode2.SelectedIndexChanged
        Sendlimmode(2)
    End Sub
    Private Sub cobPowOnSetup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cobPowOnSetup.SelectedIndexChanged
        Sendpos()
    End Sub
    Private Sub cobRelaycon_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cobRelaycon.SelectedIndexChanged
        Sendrel(1)
    End Sub
    Private Sub cobRelaycon2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cobRelaycon2.SelectedIndexChanged
        Sendrel(2)
    End Sub
    Private Sub CheckBoxOVP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxOVP.CheckedChanged
        SendovpOK(1)
    End Sub
    Private Sub CheckBoxOVP2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxOVP2.CheckedChanged
        SendovpOK(2)
    End Sub
    Private Sub numOVP_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numOVP.ValueChanged
        Sendovp(1)
    End Sub
    Private Sub numOVP2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numOVP2.ValueChanged
        Sendovp(2)
    End Sub
    Private Sub cobRecallSetup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cobRecallSetup.SelectedIndexChanged
        Sendrcl(1)
    End Sub
    Private Sub ComboBox52_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Sendrcl(2)
    End Sub

#End Region
#Region "pic"

    ''' <summary>
    ''' Val stops at the first non-digit, so "100us" gives 100. In every branch Zoomin * Nzoom
    ''' equals 500, so one window always spans 500 plot units. Maximum - 9 equals 5000 / Nzoom
    ''' windows. For example, 100 us gives Nzoom = 30, Zoomin ≈ 16.67 and Maximum = 166 + 9 = 175,
    ''' and 1 ms gives Nzoom = 300 and Maximum = 16 + 9 = 25.
    ''' </summary>
    Private Sub cobTimediv_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cobTimediv.SelectedIndexChanged
        ' The timers are closed only when neither TimeCurrDVM_Timer flag is set, and the same test
        ' decides the reopen at the end.
        If TimeCurrDVM_Timer = False And TimeCurrDVM_Timer2 = False Then
            AllTimerClose()
        End If
        Dim TimeDiv As Integer = Val(cobTimediv.Text)
        TimeDivValue = TimeDiv

        If InStr(cobTimediv.Text, "us") Then
            If TimeDiv > 33 Then
                Nzoom = TimeDiv / 100 * 30
                Zoomin = 500 / Nzoom
                HScrollBar1.Maximum = Fix(5000# / Nzoom) + 9
            Else
                Zoomin = 50
                Nzoom = 10
                HScrollBar1.Maximum = 509
            End If
            Tms = "us"
        ElseIf InStr(cobTimediv.Text, "ms") Then
            Nzoom = TimeDiv * 300
            Zoomin = 500 / Nzoom
            HScrollBar1.Maximum = Fix(5000# / Nzoom) + 9
        Else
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


        If TimeCurrDVM_Timer = False And TimeCurrDVM_Timer2 = False Then
            AllTimerREOpen()
        End If
    End Sub
    ''' <summary>
    ''' Draws one window of PD starting at sample Hvalue. The x axis is scaled by Zoomin so that
    ''' sample index i becomes x, and y is flipped so the trace grows upward.
    ''' </summary>
    Sub ReDrawPcur()
        Dim i As Integer = 0
        Dim y1, y2 As Single
        Application.DoEvents()
        ToolStripStatusLabel.Text = "It's drawing..."


        DrawRect()
        pic.ScaleTransform(Zoomin, -1)
        ' Draws Nzoom - 1 segments. The loop stops before reading past PD(4999), because every
        ' segment reads sample Hvalue + i + 1.
        For i = 0 To Nzoom - 2
            If Hvalue + i > 4998 Then Exit For
            ' Samples are scaled by 1000, so PD is read here in amperes and plotted in mA. The
            ' trace spans 5 divisions of CurrDivValue above the offset Vvalue, is clamped to 0..1
            ' and then mapped to 360 units. For example, with CurrDivValue = 100 and Vvalue = 0, a
            ' sample of 0.25 A gives 250 / 500 = 0.5, which is drawn at 180.
            y1 = (PD(Hvalue + i) * 1000 - Vvalue) / (CurrDivValue * 5)
            y2 = (PD(Hvalue + i + 1) * 1000 - Vvalue) / (CurrDivValue * 5)

            If y1 < 0 Then y1 = 0
            If y1 > 1 Then y1 = 1
            If y2 < 0 Then y2 = 0
            If y2 > 1 Then y2 = 1
            pic.DrawLine(MypenVC, i, y1 * 360, i + 1, y2 * 360)
        Next
        ' When the loop runs to completion, i equals Nzoom - 1, so this block adds the final
        ' segment to x = Nzoom. That makes the trace span all 500 units. After an early exit, the
        ' test fails and nothing more is drawn.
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
    ''' <summary>
    ''' Each bar step moves one full window of Nzoom samples and 10 divisions of time. For example,
    ''' at 1 ms/div a Value of 3 gives Hvalue = 900 and Szoom = 30.
    ''' </summary>
    Private Sub HScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar1.Scroll
        Szoom = CSng(HScrollBar1.Value) * 10 * TimeDivValue
        Hvalue = HScrollBar1.Value * Nzoom
        ReDrawPcur()
    End Sub
    ''' <summary>
    ''' Stores the cursor position that the wheel zoom centres on. Focus goes to the picture box so
    ''' that it receives MouseWheel events.
    ''' </summary>
    Private Sub PictureBox1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        If Panel3.Visible = True Then
            PictureBox1.Focus()
            PoX = e.X
            PoY = e.Y
        End If

    End Sub
    ''' <summary>
    ''' Zooms the visible range LeftX..RightX around the point under the cursor inside the 500-pixel
    ''' plot area between x = 50 and x = 550. The parts on each side of that point are scaled by 1.4
    ''' for forward wheel steps and by 0.6 for backward steps.
    ''' </summary>
    Private Sub PictureBox1_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseWheel
        Dim allpointnum, movepoint As Integer
        Dim movetimems As Integer
        Try
            If ZoomOK Then

                If e.Delta > 0 Then

                    If PoX >= 50 And PoX <= 550 Then
                        ' allpointnum is the number of points in view, and movepoint is the point
                        ' under the cursor. movetimems is that point's time; LeftX is scaled by
                        ' 1000 to match RealCycleTime.
                        allpointnum = Int((RightX - LeftX) * 1000 / RealCycleTime)
                        movetimems = Int((PoX - 50) / 500 * allpointnum) * RealCycleTime + LeftX * 1000
                        movepoint = Int((PoX - 50) / 500 * allpointnum)
                        ' The range widens only while it is shorter than RealTestTime. If either
                        ' edge passes the limits, the full range 0..RealTestTime is shown.
                        If RightX - LeftX < RealTestTime Then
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
                    If PoX >= 50 And PoX <= 550 Then
                        allpointnum = (RightX - LeftX) * 1000 / RealCycleTime
                        movetimems = (PoX - 50) / 500 * allpointnum * RealCycleTime + LeftX * 1000
                        movepoint = (PoX - 50) / 500 * allpointnum
                        ' The range narrows only while it is wider than 1. For example, with LeftX
                        ' = 0, RightX = 10, RealCycleTime = 10 and PoX = 300, movepoint = 500 and
                        ' movetimems = 5000, which gives LeftX = 2 and RightX = 8. A result
                        ' narrower than 1 becomes a window of width 1 starting at the whole part
                        ' of the cursor time.
                        If RightX - LeftX > 1 Then
                            RightX = ((allpointnum - movepoint) * 0.6 * RealCycleTime + movetimems) / 1000
                            LeftX = (movetimems - movepoint * 0.6 * RealCycleTime) / 1000
                            If RightX - LeftX < 1 Then
                                LeftX = Fix(movetimems / 1000)
                                RightX = LeftX + 1
                            End If
                        End If

                    End If


                End If
                ' Draws at once on a temporary Graphics instead of waiting for Paint; Using
                ' disposes it afterwards.
                Using g As Graphics = PictureBox1.CreateGraphics
                    DrawZoomPix(g)
                End Using
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    Private Sub PictureBox1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint

        ' The zoom view is drawn only when real-time capture is off and ZoomOK is set; otherwise
        ' the real-time view is drawn. While Panel3 is hidden, painting only sets both timer
        ' intervals to 600 and raises paintflag.
        If Panel3.Visible = True Then
            If Not RealtimeStart And ZoomOK Then
                DrawZoomPix(e.Graphics)
            Else
                DrawRealTime(e.Graphics)
            End If
        Else
            DVM_Timer.Interval = 600
            DVM_Timer2.Interval = 600
            paintflag = 1
        End If

    End Sub
    ''' <summary>
    ''' Sets the current scale and the vertical scroll range, then redraws. A label without mA fixes
    ''' CurrDivValue at 1000 and leaves a bar range of 9.
    ''' </summary>
    Private Sub cobCurrdiv_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cobCurrdiv.SelectedIndexChanged
        If TimeCurrDVM_Timer = False And TimeCurrDVM_Timer2 = False Then
            AllTimerClose()
        End If
        Dim CurrDiv As Integer = Val(cobCurrdiv.Text)
        CurrDivValue = CurrDiv
        If InStr(cobCurrdiv.Text, "mA") Then
            VScrollBar1.Maximum = 1000# / CurrDiv + 9
            ' For mA ranges this is the zero-offset position. For example, at 100 mA the Maximum
            ' is 19 and the Value is 10. Scrolling to 0 raises the offset by 10 * 100 = 1000 mA.
            VScrollBar1.Value = 1000# / CurrDiv
        Else
            VScrollBar1.Maximum = 9
            CurrDivValue = 1000
        End If
        ' Setting Value raises no Scroll event, so the offset follows the bar's zero position here.
        Vvalue = 0

        ReDrawPcur()

        If TimeCurrDVM_Timer = False And TimeCurrDVM_Timer2 = False Then
            AllTimerREOpen()
        End If
    End Sub
    ''' <summary>
    ''' The offset is zero at Value = Maximum - 9 and grows by CurrDivValue for each step below
    ''' that. For example, at 100 mA with Maximum 19, a Value of 5 gives (19 - 5 - 9) * 100 = 500.
    ''' </summary>
    Private Sub VScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar1.Scroll
        Vvalue = (VScrollBar1.Maximum - VScrollBar1.Value - 9) * CurrDivValue
        ReDrawPcur()
    End Sub
#End Region
#Region "Revive"
    ''' <summary>
    ''' Reads the meas:lint reading and shows it in amperes, rounded to four decimals. Any exception
    ''' during the query shows TimeOUT instead.
    ''' </summary>
    Private Sub ButtonReload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReload.Click
        Dim LintDVM As String = ""
        Application.DoEvents()
        LabelSourceDVM.Text = "0.0000 A"
        Try

            ' TimeOutS is set before the query, at NumPulseDelay times 1000, so a value of 2 gives
            ' 2000.
            TimeOutS = NumPulseDelay.Value * 1000
            PPH.SendQuery("meas:lint?", LintDVM)
            ' A reply with no leading number gives 0 through Val and is shown as 0.0000 A.
            LabelSourceDVM.Text = Format(Math.Round(Val(LintDVM), 4), "0.0000") + " A"

        Catch ex As Exception
            LabelSourceDVM.Text = "TimeOUT"
        End Try

    End Sub
#End Region

End Class
