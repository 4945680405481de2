' Drives the two-channel measurement panel of this form: the measurement type, the current range,
' the pulse and long-integration parameters, and a menu action that restarts output. Most handlers
' put an instrument command string into Sendtype or Sendrang and then call a send helper. The
' shared IsSendOK flag decides whether anything is sent. The channel 2 type handler clears that
' flag while it rebuilds combo lists and numeric limits, then restores it, so the handlers those
' changes trigger do not send. Controls without a suffix and "sens" commands serve channel 1,
' while the "2" controls and "sens2" commands serve channel 2. PictureBox1DataControl picks which
' channel's graph is redrawn, and for channel 2 Timer6 and DVM_Timer2 do the polling.
Partial Public Class PPH1503DForm
    Inherits System.Windows.Forms.Form


    Private Sub cobType2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cobType2.SelectedIndexChanged
        Dim Rtn As String = ""
        ' Snapshot of IsSendOK, taken before the branches below clear it, so it can be restored
        ' once the pulse and long-integration controls are rebuilt.
        Dim SendOK As Boolean = IsSendOK

        ' The picture is wiped and the load button touched only when the graph shows channel 2;
        ' the channel 1 graph is left alone.
        If PictureBox1DataControl = 2 Then
            Using g As Graphics = PictureBox1.CreateGraphics
                g.Clear(Color.White)
            End Using
        End If
        SVICH2ToolStripMenuItem.Enabled = False
        If PictureBox1DataControl = 2 Then
            ButtonDataload.Enabled = False
        End If

        ' Reset to a neutral state: both channel 2 polling timers stop and the reload button
        ' hides, so each branch below turns on only the timer its mode uses.
        cobRang2.Enabled = True
        Timer6.Enabled = False
        DVM_Timer2.Enabled = False
        ButtonReload2.Visible = False
        NumVolt2.Enabled = True
        NumCurr2.Enabled = True

        LabelSourceVolt2.ForeColor = Color.Gray
        LabelSourceCurr2.ForeColor = Color.Gray
        LabelSourceDVM2.ForeColor = Color.Cyan

        ' Instrument commands in this block go out only while sending is enabled; the control
        ' rebuild after it runs either way.
        If IsSendOK Then
            If cobType2.Text = "V AND I" Then
                GroupBoxViewDVM2.Visible = False
                Sendtype = "sens2:func volt"
                SendCurrType()

                SVICH2ToolStripMenuItem.Enabled = True

                LabelLimMode2.Visible = True
                cobLimMode2.Visible = True


                LabelOVP2.Visible = True
                CheckBoxOVP2.Visible = True
                numOVP2.Visible = True

                LabelRelayCon2.Visible = True
                cobRelaycon2.Visible = True


                If PictureBox1DataControl = 2 Then
                    RealTimeCurrentTool()
                End If
                Timer6.Enabled = True
                Timer6.Interval = 250
                Timer6.Start()

            ElseIf cobType2.Text = "DVMeter" Then

                GroupBoxViewDVM2.Visible = True
                ReadDVM()
                GroupBoxViewDVM2.Text = "DVM"
                DVM_Timer2.Enabled = True

                LabelLimMode2.Visible = False
                cobLimMode2.Visible = False
                LabelOVP2.Visible = False
                CheckBoxOVP2.Visible = False
                numOVP2.Visible = False

                LabelRelayCon2.Visible = False
                cobRelaycon2.Visible = False


            Else
                ' Any other type is passed through as the function name, e.g. "PCURrent" becomes
                ' "sens2:func PCURrent".
                Sendtype = "sens2:func " + cobType2.Text
                SendCurrType()
            End If


        End If


        If cobType2.Text = "PCURrent" Then
            GroupBoxViewDVM2.Visible = True
            If PictureBox1DataControl = 2 Then
                PulseCurrentTool()
            End If
            ' Sending is switched off while items, texts and limits change, because those changes
            ' raise the range, pulse-mode and value handlers, which would otherwise send
            ' half-configured settings.
            IsSendOK = False
            If PictureBox1DataControl = 2 Then
                ButtonDataload.Enabled = True
            End If

            LabelPulseMode2.Text = "Mode :"
            cobRang2.Items.Clear()
            cobRang2.Items.Add(CH2_Current_TEXT + "A")
            cobPulseMode2.Items.Clear()
            cobPulseMode2.Items.Add("HIGH")
            cobPulseMode2.Items.Add("LOW")
            cobPulseMode2.Items.Add("AVERage")
            cobPulseMode2.Text = "HIGH"
            LabelPulseintTime2.Text = "IntTime(us) :"
            ' Pulse integration time is in whole microseconds from 33 to 833333;
            ' NumPulseintTime2_ValueChanged snaps its last two digits to 00, 33 or 66.
            NumPulseintTime2.DecimalPlaces = 0
            NumPulseintTime2.Maximum = 833333
            NumPulseintTime2.Increment = 34
            NumPulseintTime2.Minimum = 33
            LabelPulseDelay2.Text = "Delay(s) :"
            NumPulseDelay2.DecimalPlaces = 5
            NumPulseDelay2.Maximum = 0.1
            NumPulseDelay2.Minimum = 0
            NumPulseDelay2.Increment = 0.00001
            GroupBoxViewDVM2.Text = "PULSE"
            DVM_Timer2.Enabled = True
            GroupBoxPulse2.Visible = True
            GroupBoxVandI2.Visible = False
            GroupBoxPulse2.Text = "Pulse Current Setting"
            LabelPulseAver2.Visible = True
            NumPulseAver2.Visible = True
            ' Sending is restored before the range text is set, so on a connected panel the range
            ' handler sends the channel 2 fixed range.
            IsSendOK = SendOK
            cobRang2.Text = CH2_Current_TEXT + "A"
            ' Runs after sending is restored and the range is set.
            ReadPcur(2)
            DVM_Timer2.Enabled = True

        ElseIf cobType2.Text = "LINTegration" Then
            GroupBoxViewDVM2.Visible = True
            If PictureBox1DataControl = 2 Then
                RealTimeCurrentTool()
            End If
            ' Same suppression as in the pulse branch while the long-integration controls are
            ' rebuilt.
            IsSendOK = False

            LabelPulseMode2.Text = "TrigEdge :"
            cobRang2.Items.Clear()
            cobRang2.Items.Add(CH2_Current_TEXT + "A")
            cobPulseMode2.Items.Clear()
            cobPulseMode2.Items.Add("Rising")
            cobPulseMode2.Items.Add("Neither")
            cobPulseMode2.Items.Add("Falling")
            cobPulseMode2.Text = "Rising"
            LabelPulseintTime2.Text = "IntTime(s) :"

            ' The step and floor of the integration time follow the reply to the line-frequency
            ' query: a reply of 50 gives 0.02 s steps from 0.84 s, and any other reply gives 0.017
            ' s steps from 0.85 s. The 0.85 minimum is what NumPulseintTime2_ValueChanged tests
            ' before applying its adjustment.
            PPH.SendQuery("syst2:lfr?", Rtn)
            If Val(Rtn) = 50 Then ' @ 50㎐
                NumPulseintTime2.Increment = 0.02
                NumPulseintTime2.Minimum = 0.84
            Else ' @ 60㎐
                NumPulseintTime2.Increment = 0.017
                NumPulseintTime2.Minimum = 0.85
            End If

            NumPulseintTime2.DecimalPlaces = 3
            NumPulseintTime2.Maximum = 60
            ' In this mode the delay box holds the timeout, from 1 to 63 s in millisecond steps;
            ' its handler also copies it into TimeOutS.
            LabelPulseDelay2.Text = "TimeOut(s) :"
            NumPulseDelay2.DecimalPlaces = 3
            NumPulseDelay2.Maximum = 63
            NumPulseDelay2.Minimum = 1
            NumPulseDelay2.Increment = 0.001
            GroupBoxViewDVM2.Text = "LONG INT"
            LabelSourceDVM2.Text = "0.0000 A"
            ButtonReload2.Visible = True

            GroupBoxPulse2.Visible = True
            GroupBoxVandI2.Visible = False
            GroupBoxPulse2.Text = "LONG INT Setting"
            LabelPulseAver2.Visible = False
            NumPulseAver2.Visible = False
            ' Restored before the range text and ReadLint(2), as in the pulse branch, so on a
            ' connected panel the range handler sends the fixed range.
            IsSendOK = SendOK
            cobRang2.Text = CH2_Current_TEXT + "A"
            ReadLint(2)


        ElseIf cobType2.Text = "V AND I" Then
            GroupBoxViewDVM2.Visible = False
            cobRang2.Items.Clear()
            cobRang2.Items.Add("5mA")
            cobRang2.Items.Add(CH2_Current_TEXT + "A")
            cobRang2.Items.Add("Auto")
            ' IsSendOK has not been cleared on this path, so when connected, setting the range
            ' text raises cobRang2_SelectedIndexChanged, which sends the fixed channel 2 range.
            cobRang2.Text = CH2_Current_TEXT + "A"

            GroupBoxVandI2.Enabled = True
            GroupBoxPulse2.Visible = False
            GroupBoxVandI2.Visible = True
            LabelSourceVolt2.ForeColor = Color.Cyan
            LabelSourceCurr2.ForeColor = Color.Cyan
            NumVolt2.Enabled = True
            NumCurr2.Enabled = True
            GroupBoxVandI2.Text = "V AND I Setting"
            LabelSourceDVM2.ForeColor = Color.Gray

            ' The output label is normalised: "OFF" stays and turns red, and any other text
            ' becomes "ON" in cyan.
            If Label2.Text = "OFF" Then
                Label2.Text = "OFF"
                Label2.ForeColor = Color.Red
            Else
                Label2.Text = "ON"
                Label2.ForeColor = Color.Cyan

            End If

        Else
            If PictureBox1DataControl = 2 Then
                RealTimeCurrentTool()

            End If

            ' The remaining types (DVMeter and any others) use the fixed channel 2 range, so the
            ' range box is disabled.
            cobRang2.Text = CH2_Current_TEXT + "A"
            cobRang2.Enabled = False

            GroupBoxPulse2.Visible = False
            GroupBoxVandI2.Visible = True
            GroupBoxVandI2.Text = "DVM Setting"
        End If
    End Sub


    ''' <summary>
    ''' Valuemaxmin records the unit NumCurr shows, with 1 for amps and 0 for milliamps. Each branch
    ''' converts the current value when the unit changes. For fixed ranges it first sends auto-range
    ''' off, then leaves the fixed range in Sendrang for the SendCurrRang call after the If.
    ''' </summary>
    Private Sub cobRang_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cobRang.SelectedIndexChanged


        If IsSendOK Then
            If cobRang.Text = "5A(5A or 10A)" Then
                If Valuemaxmin <> 1 Then
                    ' Milliamps to amps: 250 mA becomes 0.25 A before the 5.2 A maximum applies.
                    If Valuemaxmin = 0 Then NumCurr.Value = NumCurr.Value * 0.001
                End If
                LabelCurr.Text = "Current (A) :"
                NumCurr.Maximum = 5.2
                NumCurr.Increment = 0.0001
                NumCurr.DecimalPlaces = 4
                Sendrang = "sens:curr:rang:auto off"
                SendCurrRang()
                Sendrang = "sens:curr:rang 5"
                Valuemaxmin = 1
            ElseIf cobRang.Text = "500mA" Then
                If Valuemaxmin <> 0 Then
                    If Valuemaxmin = 1 Then
                        ' Amps are clamped to 0.52 A before scaling so the later ×1000 lands
                        ' within the new 520 mA maximum: 3 A → 0.52 → 520 mA.
                        If NumCurr.Value > 0.52 Then
                            NumCurr.Value = 0.52
                        End If
                    End If
                End If
                LabelCurr.Text = "Current (mA) :"
                NumCurr.Maximum = 520
                NumCurr.Increment = 0.01
                NumCurr.DecimalPlaces = 2
                Sendrang = "sens:curr:rang:auto off"
                SendCurrRang()
                Sendrang = "sens:curr:rang 0.5"
                If Valuemaxmin <> 0 Then
                    If Valuemaxmin = 1 Then
                        NumCurr.Value = NumCurr.Value * 1000
                    End If
                End If
                Valuemaxmin = 0

            ElseIf cobRang.Text = "5mA" Then
                If Valuemaxmin <> 0 Then
                    If Valuemaxmin = 1 Then
                        ' The same for the 5 mA range: anything above 0.0052 A becomes 0.0052,
                        ' which the later ×1000 turns into 5.2, the box maximum.
                        If NumCurr.Value > 0.0052 Then
                            NumCurr.Value = 0.0052
                        End If
                    End If

                End If

                LabelCurr.Text = "Current (mA) :"
                NumCurr.Maximum = 5.2
                NumCurr.Increment = 0.0001
                NumCurr.DecimalPlaces = 4
                Sendrang = "sens:curr:rang:auto off"
                SendCurrRang()
                Sendrang = "sens:curr:rang 0.005"
                If Valuemaxmin <> 0 Then
                    If Valuemaxmin = 1 Then
                        NumCurr.Value = NumCurr.Value * 1000
                    End If
                End If
                Valuemaxmin = 0
            Else
                If Valuemaxmin <> 1 Then
                    If Valuemaxmin = 0 Then NumCurr.Value = NumCurr.Value * 0.001
                End If
                Valuemaxmin = 1
                LabelCurr.Text = "Current (A) :"
                NumCurr.Maximum = 5.2
                NumCurr.Increment = 0.0001
                NumCurr.DecimalPlaces = 4
                ' Auto range takes a single command, so no auto-off is sent first.
                Sendrang = "sens:curr:rang:auto on"
                Valuemaxmin = 1
            End If
            SendCurrRang()
            ' Unless ReadValue is 1, the current setpoint is resent after the range change.
            If ReadValue <> 1 Then
                SendCurrent(1)
            End If
        End If


    End Sub

    ''' <summary>
    ''' Channel 2 always shows amps, so unlike the channel 1 handler no unit conversion is done and
    ''' only the maximum changes with the range. Fixed ranges send auto-off first, then the range
    ''' left in Sendrang goes out through the SendCurrRang call after the If.
    ''' </summary>
    Private Sub cobRang2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cobRang2.SelectedIndexChanged


        If IsSendOK Then
            Label6.Text = "Current (A) :"
            If cobRang2.Text = CH2_Current_TEXT + "A" Then
                NumCurr2.Maximum = CH2_Current
                NumCurr2.Increment = 0.0001
                NumCurr2.DecimalPlaces = 4
                Sendrang = "sens2:curr:rang:auto off"
                SendCurrRang()
                Sendrang = "sens2:curr:rang " + CH2_Current_TEXT
            ElseIf cobRang2.Text = "5mA" Then
                NumCurr2.Maximum = 1
                NumCurr2.Increment = 0.0001
                NumCurr2.DecimalPlaces = 4
                Sendrang = "sens2:curr:rang:auto off"
                SendCurrRang()
                Sendrang = "sens2:curr:rang 0.005"
            Else

                NumCurr2.Maximum = 1.7
                NumCurr2.Increment = 0.0001
                NumCurr2.DecimalPlaces = 4
                Sendrang = "sens2:curr:rang:auto on"
            End If
            SendCurrRang()
        End If


    End Sub


    ''' <summary>
    ''' The combo holds the trigger edge in long-integration mode and the pulse measurement mode
    ''' otherwise. Changing the edge also unchecks CheckBox2, while pulse mode and time are resent
    ''' only while READPcurFlag1 is set.
    ''' </summary>
    Private Sub cobPulseMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cobPulseMode.SelectedIndexChanged


        If IsSendOK Then
            If cobType.Text = "LINTegration" Then

                SendLintEdge(1)
                CheckBox2.Checked = False
            Else
                If READPcurFlag1 Then

                    SendTriMode(1)
                    SendIntTime(1)
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Channel 2 counterpart: it clears CheckBox3 and is gated by READPcurFlag2.
    ''' </summary>
    Private Sub cobPulseMode2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cobPulseMode2.SelectedIndexChanged


        If IsSendOK Then
            If cobType2.Text = "LINTegration" Then
                SendLintEdge(2)
                CheckBox3.Checked = False
            Else
                If READPcurFlag2 Then

                    SendTriMode(2)
                    SendIntTime(2)
                End If
            End If
        End If

    End Sub

    Private Sub NumPulseintTime_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumPulseintTime.ValueChanged

        Dim s As String = ""
        Dim LastTwoDigits As Integer

        ' Str gives the decimal text of the value, and the snapping below edits its last two
        ' characters.
        s = Str(NumPulseintTime.Value)
        LastTwoDigits = Val(s.Substring(s.Length - 2))


        If IsSendOK Then
            If cobType.Text = "LINTegration" Then

                ' A minimum of 0.85 comes from the non-50 setup; a value ending in 7 is lowered by
                ' 0.001, e.g. 0.867 → 0.866.
                If NumPulseintTime.Minimum = 0.85 Then
                    If Val(s.Substring(s.Length - 1)) = 7 Then
                        NumPulseintTime.Value = NumPulseintTime.Value - 0.001
                    End If
                End If
                SendLintIntT(1)
            Else

                ' Pulse integration times are snapped by their last two digits: 110 → 100, 150 →
                ' 133, 170 → 166. Endings 00, 33 and 66 are left as they are. Assigning Value
                ' raises this handler again with the snapped value.
                If LastTwoDigits > 0 And LastTwoDigits < 33 Then
                    NumPulseintTime.Value = Val(s.Substring(0, s.Length - 2) + "00")
                ElseIf LastTwoDigits > 66 Then
                    NumPulseintTime.Value = Val(s.Substring(0, s.Length - 2) + "66")
                ElseIf LastTwoDigits > 33 And LastTwoDigits < 66 Then
                    NumPulseintTime.Value = Val(s.Substring(0, s.Length - 2) + "33")
                End If
                SendIntTime(1)
            End If
        End If


    End Sub

    ''' <summary>
    ''' Channel 2 copy of the handler above, with the same snapping rules applied to
    ''' NumPulseintTime2.
    ''' </summary>
    Private Sub NumPulseintTime2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumPulseintTime2.ValueChanged

        Dim s As String = ""
        Dim LastTwoDigits As Integer

        s = Str(NumPulseintTime2.Value)
        LastTwoDigits = Val(s.Substring(s.Length - 2))

        If IsSendOK Then
            If cobType2.Text = "LINTegration" Then

                If NumPulseintTime2.Minimum = 0.85 Then
                    If Val(s.Substring(s.Length - 1)) = 7 Then
                        NumPulseintTime2.Value = NumPulseintTime2.Value - 0.001
                    End If
                End If
                SendLintIntT(2)
            Else
                If LastTwoDigits > 0 And LastTwoDigits < 33 Then
                    NumPulseintTime2.Value = Val(s.Substring(0, s.Length - 2) + "00")
                ElseIf LastTwoDigits > 66 Then
                    NumPulseintTime2.Value = Val(s.Substring(0, s.Length - 2) + "66")
                ElseIf LastTwoDigits > 33 And LastTwoDigits < 66 Then
                    NumPulseintTime2.Value = Val(s.Substring(0, s.Length - 2) + "33")
                End If
                SendIntTime(2)
            End If
        End If


    End Sub

    Private Sub NumPulseDelay_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumPulseDelay.ValueChanged

        If IsSendOK Then
            If cobType.Text = "LINTegration" Then
                SendLintTimeO(1)
                ' TimeOutS holds the timeout in milliseconds, e.g. 2.5 s → 2500. Both channels'
                ' handlers write this one field, so it keeps the value changed last.
                TimeOutS = NumPulseDelay.Value * 1000

            Else
                SendTriDelay(1)
            End If
        End If

    End Sub

    Private Sub NumPulseDelay2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumPulseDelay2.ValueChanged

        If IsSendOK Then
            If cobType2.Text = "LINTegration" Then

                SendLintTimeO(2)
                ' Shares TimeOutS with channel 1, in the same millisecond units.
                TimeOutS = NumPulseDelay2.Value * 1000

            Else
                SendTriDelay(2)
            End If
        End If

    End Sub

    ''' <summary>
    ''' The level goes to the long-integration or pulse trigger setting depending on channel 1's
    ''' type.
    ''' </summary>
    Private Sub NumPulseLevel_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumPulseLevel.ValueChanged

        If IsSendOK Then
            If cobType.Text = "LINTegration" Then
                SendLintLevel(1)
            Else
                SendTriLevel(1)
            End If
        End If

    End Sub

    Private Sub NumPulseLevel2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumPulseLevel2.ValueChanged

        If IsSendOK Then
            If cobType2.Text = "LINTegration" Then
                SendLintLevel(2)
            Else
                SendTriLevel(2)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Restarts output on the graphed channel (1, or 2 for any other value) with faster sampling.
    ''' The channel's polling timers stop and the output is turned off. Only if that command
    ''' succeeds are averaging 10 and NPLC 0.01 set, output turned back on and polling resumed at
    ''' 250 ms; on failure the timers stay stopped.
    ''' </summary>
    Private Sub VoltageToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VoltageToolStripMenuItem1.Click
        If PictureBox1DataControl = 1 Then
            Timer1.Enabled = False
            DVM_Timer.Enabled = False
            NumVC = 24
            ' The channel number is appended to each command, e.g. "OUTP2 OFF".
            If PPH.SendCMD("OUTP" & PictureBox1DataControl & " OFF") Then
                PPH.SendCMD("SENSe" & PictureBox1DataControl & ":AVERage 10")
                PPH.SendCMD("sens" & PictureBox1DataControl & ":nplc 0.01")
                PPH.SendCMD("OUTPut" & PictureBox1DataControl & " ON")
                Label12.Text = "ON"
                Label12.ForeColor = Color.Chartreuse
                Timer1.Enabled = True
                Timer1.Interval = 250
                Timer1.Start()
            Else
                MsgBox("Connect Failed!")
                Exit Sub
            End If
        Else
            Timer6.Enabled = False
            DVM_Timer2.Enabled = False
            NumVC = 24
            ' Same sequence for channel 2, using Timer6 and Label2 in place of Timer1 and Label12.
            If PPH.SendCMD("OUTP" & PictureBox1DataControl & " OFF") Then
                PPH.SendCMD("SENSe" & PictureBox1DataControl & ":AVERage 10")
                PPH.SendCMD("sens" & PictureBox1DataControl & ":nplc 0.01")
                PPH.SendCMD("OUTPut" & PictureBox1DataControl & " ON")
                Label2.Text = "ON"
                Label2.ForeColor = Color.Cyan
                Timer6.Enabled = True
                Timer6.Interval = 250
                Timer6.Start()
            Else
                MsgBox("Connect Failed!")
                Exit Sub
            End If
        End If
    End Sub

End Class
