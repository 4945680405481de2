Imports NationalInstruments.VisaNS
Imports System.Threading

Partial Public Class PPH1503Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' LabelRear.Text holds the current terminal selection, so a click sends the opposite terminal
    ''' and relabels only if the send succeeds; a failed send leaves the label showing the unchanged
    ''' state.
    ''' </summary>
    Private Sub ButtonRear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRear.Click
        If IsSendOK = True Then
            If LabelRear.Text = "Rear" Then
                If Not PPH.SendCMD("ROUT:TERM FRON") Then
                    Exit Sub
                Else
                    LabelRear.Text = "Front"
                    LabelRear.ForeColor = Color.GreenYellow
                End If
            Else
                If Not PPH.SendCMD("ROUT:TERM REAR") Then
                    Exit Sub
                Else
                    LabelRear.Text = "Rear"
                    LabelRear.ForeColor = Color.Red
                End If
            End If

        End If
    End Sub
    Private Sub ButtonOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOutput.Click
        If IsSendOK = True Then


            If Label12.Text = "OFF" Then
                If Not PPH.SendCMD("OUTP ON") Then Exit Sub
                Label12.Text = "ON"
                Label12.ForeColor = Color.GreenYellow
                If cobType.Text = "V AND I" Then
                    Timer1.Enabled = True
                    Timer1.Interval = 250
                    Timer1.Start()
                End If
            Else
                If Not PPH.SendCMD("OUTP OFF") Then Exit Sub
                Label12.Text = "OFF"
                Label12.ForeColor = Color.Red
                If cobType.Text = "V AND I" Then Timer1.Enabled = False
                ' With output off the readout labels are reset to zero text rather than left at
                ' the last polled value.
                LabelSourceVolt.Text = "0.000   V"
                LabelSourceCurr.Text = "0.0000  A"
            End If
        End If

    End Sub
    ''' <summary>
    ''' Locks the source, range, scale and load controls together, for example while no instrument
    ''' session is usable.
    ''' </summary>
    Public Sub DisableControls()
        ButtonView.Enabled = False
        ButtonStopprogram.Enabled = False

        ButtonOutput.Enabled = False
        ButtonRear.Enabled = False
        NumVolt.Enabled = False
        NumCurr.Enabled = False
        cobRang.Enabled = False
        cobType.Enabled = False
        cobTimediv.Enabled = False
        cobCurrdiv.Enabled = False
        ButtonDataload.Enabled = False

    End Sub
    Private Sub NumVolt_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumVolt.ValueChanged
        ' The voltage and current limits interlock: above 9.2 on voltage, current may not exceed
        ' 3.2. Setting NumCurr.Value here raises NumCurr_ValueChanged, which may send current on
        ' its own.
        NumVolt.Maximum = 15.2

        If NumVolt.Value > 9.2 And NumCurr.Value > 3.2 Then
            NumCurr.Value = 3.2
        End If
        If IsSendOK = True Then
            ' READVANDI = 1 sends only the changed quantity; any other value resends both voltage
            ' and current.
            If READVANDI = 1 Then

                SendVoltage()
            Else
                SendVoltage()
                SendCurrent()
            End If
        End If

    End Sub
    Private Sub NumCurr_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles NumCurr.ValueChanged
        ' The current ceiling follows the range: 5.2 on 5A and 1 on 5mA. On 5A the same 9.2/3.2
        ' interlock is enforced from this side by pulling voltage back to 9.2.
        If cobRang.Text = "5A" Then
            NumCurr.Maximum = 5.2
            If NumVolt.Value > 9.2 And NumCurr.Value > 3.2 Then
                NumVolt.Value = 9.2
            End If
        Else
            If cobRang.Text = "5mA" Then
                NumCurr.Maximum = 1
            End If
        End If

        If IsSendOK = True Then
            If READVANDI = 1 Then
                SendCurrent()
            Else
                SendVoltage()
                SendCurrent()

            End If
        End If

    End Sub
    Private Sub cobType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cobType.SelectedIndexChanged
        Dim tempstring As String = ""
        ' IsSendOK is copied because the PCURrent and LINTegration branches clear it while they
        ' rebuild controls whose change handlers would otherwise send commands.
        Dim SendOK As Boolean = IsSendOK
        Application.DoEvents()
        ' Clears the plot area so a trace from the previous mode is not left on screen.
        Using g As Graphics = PictureBox1.CreateGraphics
            g.Clear(Color.White)
        End Using

        ' Every timer and mode-specific control is reset first, and each branch below re-enables
        ' only what its mode uses.
        SaveVANDIToolStripMenuItem.Enabled = False
        ButtonDataload.Enabled = False
        cobRang.Enabled = True
        Timer1.Enabled = False
        Timer2.Enabled = False
        Timer3.Enabled = False
        ButtonReload.Visible = False
        NumVolt.Enabled = True
        NumCurr.Enabled = True
        LabelSourceVolt.ForeColor = Color.Gray
        LabelSourceCurr.ForeColor = Color.Gray
        LabelSourceDVM.ForeColor = Color.Yellow

        ' This first block runs only with a working session and sends the sense function; the
        ' second block below reconfigures the controls whether or not sending is allowed.
        If IsSendOK = True Then
            If cobType.Text = "V AND I" Then
                GroupBoxViewDVM.Visible = False
                Sendtype = "sens:func volt"
                SendCurrType()

                SaveVANDIToolStripMenuItem.Enabled = True
                LabelPowOnsetup.Visible = True
                cobPowOnSetup.Visible = True
                LabelLimMode.Visible = True
                cobLimMode.Visible = True
                LabelOVP.Visible = True
                CheckBoxOVP.Visible = True
                numOVP.Visible = True
                LabelRelayCon.Visible = True
                cobRelaycon.Visible = True
                RealTimeCurrentTool()
                Timer1.Enabled = True
                Timer1.Interval = 250
                Timer1.Start()

            ElseIf cobType.Text = "DVMeter" Then
                GroupBoxViewDVM.Visible = True

                ReadDVM()
                GroupBoxViewDVM.Text = "DVM"
                Timer2.Enabled = True
                LabelPowOnsetup.Visible = False
                cobPowOnSetup.Visible = False
                LabelLimMode.Visible = False
                cobLimMode.Visible = False
                LabelOVP.Visible = False
                CheckBoxOVP.Visible = False
                numOVP.Visible = False
                LabelRelayCon.Visible = False
                cobRelaycon.Visible = False
            Else
                Sendtype = "sens:func " + cobType.Text
                SendCurrType()
            End If
        End If
        If cobType.Text = "PCURrent" Then
            GroupBoxViewDVM.Visible = True
            PulseCurrentTool()
            ' While IsSendOK is False, setting cobPulseMode.Text and the NumPulseintTime and
            ' NumPulseDelay limits below can raise their handlers without sending anything.
            IsSendOK = False
            ButtonDataload.Enabled = True
            LabelPulseMode.Text = "Mode :"
            cobRang.Items.Clear()
            cobRang.Items.Add("5A")
            cobPulseMode.Items.Clear()
            cobPulseMode.Items.Add("HIGH")
            cobPulseMode.Items.Add("LOW")
            cobPulseMode.Items.Add("AVERage")
            cobPulseMode.Text = "HIGH"
            LabelPulseintTime.Text = "IntTime(us) :"
            NumPulseintTime.DecimalPlaces = 0
            ' IntTime is in microseconds from 33 to 833333, and a step of 34 from 33 gives 67,
            ' which NumPulseintTime_ValueChanged snaps to 66.
            NumPulseintTime.Maximum = 833333
            NumPulseintTime.Increment = 34
            NumPulseintTime.Minimum = 33
            LabelPulseDelay.Text = "Delay(s) :"
            NumPulseDelay.DecimalPlaces = 5
            NumPulseDelay.Maximum = 0.1
            NumPulseDelay.Minimum = 0
            NumPulseDelay.Increment = 0.00001
            GroupBoxViewDVM.Text = "PULSE"
            Timer2.Enabled = True
            GroupBoxPulse.Visible = True
            GroupBoxVandI.Visible = False
            GroupBoxPulse.Text = "Pulse Current Setting"
            LabelPulseAver.Visible = True
            NumPulseAver.Visible = True
            ' IsSendOK is restored before cobRang.Text is set, so on a connected panel the range
            ' handler does send the 5A range.
            IsSendOK = SendOK
            cobRang.Text = "5A"
            ReadPcur()
        ElseIf cobType.Text = "LINTegration" Then
            GroupBoxViewDVM.Visible = True
            RealTimeCurrentTool()
            IsSendOK = False

            LabelPulseMode.Text = "TrigEdge :"
            cobRang.Items.Clear()
            cobRang.Items.Add("5A")
            cobPulseMode.Items.Clear()
            cobPulseMode.Items.Add("Rising")
            cobPulseMode.Items.Add("Neither")
            cobPulseMode.Items.Add("Falling")

            cobPulseMode.Text = "Rising"
            LabelPulseintTime.Text = "IntTime(s) :"
            ' The step and minimum for the integration time depend on whether the syst:lfr? reply
            ' equals 50. The 0.85/0.017 pair is the case NumPulseintTime_ValueChanged recognises
            ' by its minimum.
            PPH.SendQuery("syst:lfr?", tempstring)
            If Val(tempstring) = 50 Then
                NumPulseintTime.Increment = 0.02
                NumPulseintTime.Minimum = 0.84
            Else
                NumPulseintTime.Increment = 0.017
                NumPulseintTime.Minimum = 0.85
            End If

            NumPulseintTime.DecimalPlaces = 3
            NumPulseintTime.Maximum = 60

            LabelPulseDelay.Text = "TimeOut(s) :"
            NumPulseDelay.DecimalPlaces = 3
            NumPulseDelay.Maximum = 63
            NumPulseDelay.Minimum = 1
            NumPulseDelay.Increment = 0.001
            GroupBoxViewDVM.Text = "LONG INT"
            LabelSourceDVM.Text = "0.0000 A"
            ButtonReload.Visible = True
            GroupBoxPulse.Visible = True
            GroupBoxVandI.Visible = False
            GroupBoxPulse.Text = "LONG INT Setting"
            LabelPulseAver.Visible = False
            NumPulseAver.Visible = False
            IsSendOK = SendOK
            cobRang.Text = "5A"
            ReadLint()

        ElseIf cobType.Text = "V AND I" Then
            GroupBoxViewDVM.Visible = False
            cobRang.Items.Clear()
            cobRang.Items.Add("5mA")
            cobRang.Items.Add("5A")
            cobRang.Items.Add("Auto")
            ' Unlike the pulse branches, IsSendOK is not cleared here, so on a connected panel the
            ' 5A range is sent at once through cobRang_SelectedIndexChanged.
            cobRang.Text = "5A"
            GroupBoxVandI.Enabled = True
            GroupBoxPulse.Visible = False
            GroupBoxVandI.Visible = True
            GroupBoxVandI.Text = "V AND I Setting"
            LabelSourceVolt.ForeColor = Color.Yellow
            LabelSourceCurr.ForeColor = Color.Yellow
            NumVolt.Enabled = True
            NumCurr.Enabled = True
            LabelSourceDVM.ForeColor = Color.Gray
        Else 'DVM
            ' Reached for DVMeter and for any unlisted type; the range is fixed at 5A and locked.
            RealTimeCurrentTool()
            cobRang.Text = "5A"
            cobRang.Enabled = False
            GroupBoxPulse.Visible = False
            GroupBoxVandI.Visible = True
            GroupBoxVandI.Text = "DVM Setting"

        End If

    End Sub


    Private Sub cobRang_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cobRang.SelectedIndexChanged
        If IsSendOK = True Then
            ' For a fixed range, auto-ranging is switched off with one SendCurrRang call before
            ' Sendrang is replaced with the max or min range, which the shared call after the If
            ' sends. Auto only sends the auto-on string once.
            If cobRang.Text = "5A" Then
                NumCurr.Maximum = 5.2
                Sendrang = "sens:curr:rang:auto off"
                SendCurrRang()
                Sendrang = "sens:curr:rang max"

            ElseIf cobRang.Text = "5mA" Then
                NumCurr.Maximum = 1
                Sendrang = "sens:curr:rang:auto off"
                SendCurrRang()
                Sendrang = "sens:curr:rang min"
            Else
                NumCurr.Maximum = 5.2
                Sendrang = "sens:curr:rang:auto on"

            End If
            SendCurrRang()
        End If
    End Sub
    Private Sub cobPulseMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cobPulseMode.SelectedIndexChanged
        If IsSendOK = True Then


            ' In long integration the list holds trigger edges; in pulse mode it holds the
            ' measurement mode, which is resent with the integration time only once READPcurFlag
            ' is set.
            If cobType.Text = "LINTegration" Then
                SendLintEdge()
                CheckBox2.Checked = False
            Else
                If READPcurFlag Then


                    SendTriMode()

                    SendIntTime()
                End If
            End If
        End If

    End Sub
    Private Sub NumPulseintTime_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles NumPulseintTime.ValueChanged
        Dim Times As Integer
        Dim tempstring As String = ""
        ' Str puts a leading space before a positive number, e.g. Str(145) is " 145", so the last
        ' two characters are the sub-hundred part used to snap the value.
        tempstring = Str(NumPulseintTime.Value)
        Times = Val(tempstring.Substring(tempstring.Length - 2))
        If IsSendOK = True Then


            If cobType.Text = "LINTegration" Then ' Read long integration
                ' With the 0.85/0.017 stepping, a value whose last digit is 7 is moved down by
                ' 0.001, e.g. 0.867 becomes 0.866. Assigning Value raises this handler again with
                ' a last digit of 6, which passes unchanged.
                If NumPulseintTime.Minimum = 0.85 Then

                    If Val(tempstring.Substring(tempstring.Length - 1)) = 7 Then
                        NumPulseintTime.Value = NumPulseintTime.Value - 0.001

                    End If

                End If
                SendLintIntT()
            Else
                ' Pulse times are snapped down to a multiple of 33 within each hundred: 145
                ' becomes 133, 67 becomes 66, 120 becomes 100. Values ending in 00, 33 or 66 match
                ' no branch, so the re-raised handler leaves them alone.
                If Times > 0 And Times < 33 Then
                    NumPulseintTime.Value = Val(tempstring.Substring(0, tempstring.Length - 2) + "00")
                ElseIf Times > 66 Then
                    NumPulseintTime.Value = Val(tempstring.Substring(0, tempstring.Length - 2) + "66")
                ElseIf Times > 33 And Times < 66 Then
                    NumPulseintTime.Value = Val(tempstring.Substring(0, tempstring.Length - 2) + "33")
                End If
                SendIntTime()
            End If
        End If

    End Sub

    Private Sub NumPulseDelay_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumPulseDelay.ValueChanged
        If IsSendOK = True Then


            If cobType.Text = "LINTegration" Then ' long integration
                SendLintTimeO()
                ' TimeOutS keeps the long-integration timeout in milliseconds, e.g. 2.5 s becomes
                ' 2500.
                TimeOutS = NumPulseDelay.Value * 1000
            Else
                SendTriDelay()
            End If
        End If
    End Sub
    Private Sub NumPulseLevel_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumPulseLevel.ValueChanged
        If IsSendOK = True Then
            If cobType.Text = "LINTegration" Then
                SendLintLevel()
            Else
                SendTriLevel()
            End If
        End If
    End Sub
    Private Sub VoltageToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VoltageToolStripMenuItem1.Click

        Timer1.Enabled = False
        Timer2.Enabled = False

        ' NumVC is the vertical multiplier DrawPcur applies to each sample; this path uses 24 and
        ' the current paths use 72.
        NumVC = 24
        ' Output is switched off before averaging and NPLC are changed and then switched back on.
        ' If the first command fails, nothing else is sent and polling stays stopped.
        If PPH.SendCMD("OUTP OFF") Then
            PPH.SendCMD("SENSe:AVERage 10")
            PPH.SendCMD("sens:nplc 0.01")
            PPH.SendCMD("OUTPut ON")
            Label12.Text = "ON"
            Label12.ForeColor = Color.GreenYellow
            Timer1.Enabled = True
            Timer1.Interval = 250
            Timer1.Start()
        Else
            MsgBox("Connect Failed!")
            Exit Sub
        End If
    End Sub

    Private Sub CurrentToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CurrentToolStripMenuItem1.Click

        Timer1.Enabled = False
        Timer2.Enabled = False
        NumVC = 72
        ' In pulse mode this captures one trace: sync off, 5000 averages, output on, then DrawPcur
        ' reads and plots it.
        If cobType.Text = "PCURrent" Then 'Pulse Current
            If PPH.SendCMD("OUTP OFF") Then
                ToolStripStatusLabel.Text = "It's reading..."
                PPH.SendCMD("sens:pcur:sync off")
                PPH.SendCMD("SENS:PCUR:AVER 5000")
                PPH.SendCMD("OUTPut ON")
                Label12.Text = "ON"
                Label12.ForeColor = Color.GreenYellow
                DrawPcur()

            End If
        ElseIf cobType.Text = "V AND I" Then 'Read current
            ' Same setup as the voltage menu, but the readings are polled by Timer2 instead of
            ' Timer1.
            If PPH.SendCMD("OUTP OFF") Then
                PPH.SendCMD("SENSe:AVERage 10")
                PPH.SendCMD("sens:nplc 0.01")
                PPH.SendCMD("OUTPut ON")
                Label12.Text = "ON"
                Label12.ForeColor = Color.Green
                Timer2.Enabled = True
                Timer2.Interval = 250
                Timer2.Start()

            End If

        End If
    End Sub

    Private Sub ButtonDataload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDataload.Click
        Dim tempstring As String = ""
        NumVC = 72
        ' Timer2 and the button are held off during the capture and re-enabled at the end, also
        ' when the mode is not PCURrent.
        Timer2.Enabled = False
        ButtonDataload.Enabled = False
        Try

            If cobType.Text = "PCURrent" Then 'Pulse Current

                ' The current averaging count is read first so it can be restored after the
                ' 5000-average capture; if the query fails, nothing is captured.
                If PPH.SendQuery("SENS:PCUR:AVER?", tempstring) Then
                    ToolStripStatusLabel.Text = "It's reading..."
                    PPH.SendCMD("sens:pcur:sync off")
                    PPH.SendCMD("SENS:PCUR:AVER 5000")
                    PPH.SendCMD("OUTPut ON")
                    Label12.Text = "ON"
                    Label12.ForeColor = Color.GreenYellow
                    DrawPcur()
                    ' TimeCurrTimer2 is 1 only while the two scale boxes are set to Auto.
                    TimeCurrTimer2 = 1
                    cobTimediv.Text = "Auto"
                    cobTimediv.Enabled = True
                    cobCurrdiv.Text = "Auto"
                    cobCurrdiv.Enabled = True
                    TimeCurrTimer2 = 0

                    ' After drawing, sync, the saved averaging count, the mode and the time are
                    ' restored. The time is converted from microseconds to seconds, e.g. 100
                    ' becomes 0.0001.
                    PPH.SendCMD("sens:pcur:sync on")
                    Delay(250)
                    PPH.SendCMD("SENS:PCUR:AVER " + Val(tempstring).ToString(cultureFormat))
                    PPH.SendCMD("sens:pcur:mode " + cobPulseMode.Text)

                    PPH.SendCMD("sens:pcur:time:" + cobPulseMode.Text + " " + (CDbl(NumPulseintTime.Value) / 1000000).ToString(cultureFormat))
                End If
            End If

            Timer2.Enabled = True
            Timer2.Start()
            ButtonDataload.Enabled = True

        Catch ex As Exception

            MsgBox("Connect Error!")
        End Try
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' A tick is skipped while SendState is True, so polling does not interleave with another
        ' exchange.
        If SendState = False Then
            Try
                ' TimerOK is set True before the reads so the check after them sees only a failure
                ' reported during this tick.
                TimerOK = True
                ReadNrv()
                ReadNrc()
                If TimerOK = False Then Timer2.Enabled = False
            Catch ex As Exception
                Timer1.Enabled = False
            End Try
        End If
    End Sub
    'Timer2 is for Pulse current,LINT,DVM

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        If SendState = False Then
            Try
                TimerOK = True
                If cobType.Text = "PCURrent" Then
                    ReadNpcur()
                    ' paintflag = 1 requests one redraw of the pulse trace, after which the flag
                    ' is cleared and the interval set to 250 ms.
                    If paintflag = 1 Then
                        ReDrawPcur()
                        paintflag = 0
                        Timer2.Interval = 250

                    End If
                ElseIf cobType.Text = "LINTegration" Then
                    ' In long integration each tick only shows a countdown: LintT is shown and
                    ' then decremented, so the label counts down once per tick.
                    LabelSourceDVM.Text = "Reading..." & LintT
                    LintT -= 1
                ElseIf cobType.Text = "DVMeter" Then
                    ReadDVM()

                End If
                If TimerOK = False Then Timer2.Enabled = False
            Catch ex As Exception
                Timer2.Enabled = False
                MsgBox("Connected Error!")
            End Try
        End If

    End Sub


    Public Sub ReadPcurData()
        Dim tempstring As String = ""
        Dim count As Integer = 0
        Dim s As String
        Dim strSplit() As String
        Try
            ' The reply is a comma-separated list of numbers, and element n is stored in PD(n) in
            ' order; any exception during the read or parse only shows a message box.
            PPH.Send_Query("read:arr?", tempstring)
            strSplit = tempstring.Split(",")   ' 分割字符串 
            For Each s In strSplit
                ' Val reads the leading number of each field and gives 0 for a field it cannot
                ' read.
                PD(count) = Val(s)
                count += 1
            Next

        Catch ex As Exception
            MessageBox.Show("Connect Error!")

        End Try
    End Sub

    Public Sub DrawPcur()
        Dim vcount As Integer = 0
        ReadPcurData()
        PPH.connect()
        ToolStripStatusLabel.Text = "It's drawing..."
        DrawRect()
        ' Divides x by 10 and flips y, on top of whatever transform DrawRect left, so sample
        ' indices 0 to 4999 span a tenth of their count and larger readings plot upward.
        pic.ScaleTransform(0.1, -1)
        ' Joins 5000 consecutive samples, PD(0) through PD(4999), with 4999 segments, each reading
        ' scaled by NumVC, e.g. 0.5 with NumVC = 72 is plotted at 36 before the transform.
        For vcount = 0 To 4998
            pic.DrawLine(MypenVC, vcount, PD(vcount) * NumVC, vcount + 1, PD(vcount + 1) * NumVC)
        Next

        ToolStripStatusLabel.Text = "Success !"

    End Sub
End Class
