' Runs pulse-current and voltage/current reads on one of two instrument channels, chosen by
' PictureBox1DataControl, and plots the pulse samples. The click handlers stop the polling timers,
' send the output-off, sense and output-on commands through PPH, and then either draw a pulse
' trace at once or start a DVM timer at 250 ms. Each timer tick first checks SendState and
' TimerOK, which the timers share, then calls the read routines for the mode shown in cobType or
' cobType2. DrawPcur needs ReadPcurData to fill PD before it draws, and ReadVI copies queried
' settings into the form's controls.
Imports NationalInstruments.VisaNS
Imports NationalInstruments.NI4882
Imports System.IO.Ports
Imports System.Threading

Partial Public Class PPH1503DForm
    Inherits System.Windows.Forms.Form

    Private Sub CurrentToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CurrentToolStripMenuItem1.Click
        ' The value 1 selects the first channel's timers, label and cobType, and any other value
        ' selects the second channel's. The commands in both branches are built with
        ' PictureBox1DataControl as the channel suffix, so one handler serves both channels.
        If PictureBox1DataControl = 1 Then
            Timer1.Enabled = False
            DVM_Timer.Enabled = False
            ' NumVC is the vertical scale that DrawPcur multiplies each sample by, so it is reset
            ' here before any redraw.
            NumVC = 72
            If cobType.Text = "PCURrent" Then
                ' The setup commands are sent only if switching the output off succeeds, so a
                ' failed first command leaves the output, the label and the timers as they were.
                If PPH.SendCMD("OUTP" & PictureBox1DataControl & " OFF") Then
                    ToolStripStatusLabel.Text = "It's reading..."
                    PPH.SendCMD("sens" & PictureBox1DataControl & ":pcur:sync off")
                    PPH.SendCMD("SENS" & PictureBox1DataControl & ":PCUR:AVER 5000")
                    PPH.SendCMD("OUTPut" & PictureBox1DataControl & " ON")
                    Label12.Text = "ON" : Label12.ForeColor = Color.Chartreuse
                    DrawPcur()
                End If
            ElseIf cobType.Text = "V AND I" Then
                If PPH.SendCMD("OUTP" & PictureBox1DataControl & " OFF") Then
                    PPH.SendCMD("SENSe" & PictureBox1DataControl & ":AVERage 10")
                    PPH.SendCMD("sens" & PictureBox1DataControl & ":nplc 0.01")
                    PPH.SendCMD("OUTPut" & PictureBox1DataControl & " ON")
                    Label12.Text = "ON" : Label12.ForeColor = Color.Chartreuse
                    DVM_Timer.Enabled = True
                    DVM_Timer.Interval = 250
                    DVM_Timer.Start()
                End If
            End If
        Else
            Timer6.Enabled = False
            DVM_Timer2.Enabled = False
            NumVC = 72
            If cobType2.Text = "PCURrent" Then
                If PPH.SendCMD("OUTP" & PictureBox1DataControl & " OFF") Then
                    ToolStripStatusLabel.Text = "It's reading..."
                    PPH.SendCMD("sens" & PictureBox1DataControl & ":pcur:sync off")
                    PPH.SendCMD("SENS" & PictureBox1DataControl & ":PCUR:AVER 5000")
                    PPH.SendCMD("OUTPut" & PictureBox1DataControl & " ON")
                    Label2.Text = "ON" : Label2.ForeColor = Color.Cyan
                    DrawPcur()
                End If
            ElseIf cobType2.Text = "V AND I" Then
                If PPH.SendCMD("OUTP" & PictureBox1DataControl & " OFF") Then
                    PPH.SendCMD("SENSe" & PictureBox1DataControl & ":AVERage 10")
                    PPH.SendCMD("sens" & PictureBox1DataControl & ":nplc 0.01")
                    PPH.SendCMD("OUTPut" & PictureBox1DataControl & " ON")
                    Label2.Text = "ON" : Label2.ForeColor = Color.Cyan
                    DVM_Timer2.Enabled = True
                    DVM_Timer2.Interval = 250
                    DVM_Timer2.Start()
                End If
            End If
        End If
    End Sub

    Private Sub ButtonDataload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDataload.Click
        Dim TempVal As String = ""
        Dim TempVal2 As String = ""
        NumVC = 72
        ' The timers are stopped so their ticks send nothing while this multi-step command
        ' sequence runs; both the success path and the catch turn them back on.
        AllTimerClose()
        ButtonDataload.Enabled = False
        Try
            If PictureBox1DataControl = 1 Then
                If cobType.Text = "PCURrent" Then
                    ' The current averaging count is read into TempVal first, so it can be
                    ' restored after the forced 5000-sample capture. If the query fails, the whole
                    ' load is skipped.
                    If PPH.SendQuery("SENS:PCUR:AVER?", TempVal) Then
                        ToolStripStatusLabel.Text = "It's reading..."
                        PPH.SendCMD("sens:pcur:sync off")
                        PPH.SendCMD("SENS:PCUR:AVER 5000")
                        PPH.SendCMD("OUTPut ON")
                        Label12.Text = "ON" : Label12.ForeColor = Color.Chartreuse
                        DrawPcur()
                        ' TimeCurrDVM_Timer is 1 only while the two scale combo boxes are reset to
                        ' Auto, so any code that runs on those changes sees 1 and not 0.
                        TimeCurrDVM_Timer = 1
                        cobTimediv.Text = "Auto"
                        cobTimediv.Enabled = True
                        cobCurrdiv.Text = "Auto"
                        cobCurrdiv.Enabled = True
                        TimeCurrDVM_Timer = 0
                        PPH.SendCMD("sens:pcur:sync on")
                        ' Waits 250 ms after turning pulse sync back on, before the earlier
                        ' averaging, mode and time settings are sent again.
                        Delay(250)
                        ' Val turns the saved reply back into a number, and a reply that is not
                        ' numeric gives 0.
                        PPH.SendCMD("SENS:PCUR:AVER " & Val(TempVal).ToString(cultureFormat))
                        PPH.SendCMD("sens:pcur:mode " & cobPulseMode.Text)
                        ' The up-down value is divided by 1,000,000 before it is sent. For
                        ' example, 500 is sent as 0.0005.
                        PPH.SendCMD("sens:pcur:time:" & cobPulseMode.Text & " " & (CDbl(NumPulseintTime.Value) / 1000000).ToString(cultureFormat))
                    End If
                End If
            Else
                If cobType2.Text = "PCURrent" Then
                    If PPH.SendQuery("SENS" & PictureBox1DataControl & ":PCUR:AVER?", TempVal2) Then
                        ToolStripStatusLabel.Text = "It's reading..."
                        PPH.SendCMD("sens" & PictureBox1DataControl & ":pcur:sync off")
                        PPH.SendCMD("SENS" & PictureBox1DataControl & ":PCUR:AVER 5000")
                        PPH.SendCMD("OUTPut" & PictureBox1DataControl & " ON")
                        Label2.Text = "ON" : Label2.ForeColor = Color.Cyan
                        DrawPcur()
                        TimeCurrDVM_Timer2 = 1
                        cobTimediv.Text = "Auto"
                        cobTimediv.Enabled = True
                        cobCurrdiv.Text = "Auto"
                        cobCurrdiv.Enabled = True
                        TimeCurrDVM_Timer2 = 0
                        PPH.SendCMD("sens2:pcur:sync on")
                        Delay(250)
                        PPH.SendCMD("SENS" & PictureBox1DataControl & ":PCUR:AVER " & Val(TempVal2).ToString(cultureFormat))
                        PPH.SendCMD("sens2:pcur:mode " & cobPulseMode2.Text)
                        PPH.SendCMD("sens2:pcur:time:" & cobPulseMode2.Text & " " & (CDbl(NumPulseintTime2.Value) / 1000000).ToString(cultureFormat))
                    End If
                End If
            End If
            AllTimerREOpen()
            ButtonDataload.Enabled = True
        Catch EX As Exception
            MsgBox("Connect Error!")
            ' A failed load gives back the timers and the button as well.
            AllTimerREOpen()
            ButtonDataload.Enabled = True
            Exit Sub
        End Try

    End Sub

#Region "定时器设置"
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' A tick does nothing while SendState is True, so polls do not overlap a command already
        ' being sent. TimerOK is set to True before the reads and checked after them, and if it
        ' has been cleared the matching DVM timer is stopped.
        If SendState = False Then
            Try
                TimerOK = True
                ReadNrv()
                ReadNrc()
                '---判断上一轮是否发送完成的规定部分，如没有则不再重新发送新的.
                If TimerOK = False Then DVM_Timer.Enabled = False
            Catch ex As Exception
                ' Any exception from a read stops this timer, so a lost connection does not raise
                ' an error on every tick.
                Me.Timer1.Enabled = False
            End Try
        Else
            If SendState = True Then
            End If
        End If
    End Sub
    Private Sub Timer6_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer6.Tick
        If SendState = False Then
            Try
                TimerOK = True
                ReadNrv2()
                ReadNrc2()
                If TimerOK = False Then DVM_Timer2.Enabled = False
            Catch ex As Exception
                Me.Timer6.Enabled = False
            End Try
        Else
            If SendState = True Then
            End If
        End If
    End Sub

    Private Sub DVM_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DVM_Timer.Tick
        If SendState = False Then
            Try
                TimerOK = True
                If cobType.Text = "PCURrent" Then
                    ReadNpcur(1)
                    ' paintflag is set outside this handler. When it is 1, the trace is redrawn
                    ' once, the flag is cleared, and both DVM timers go back to 250 ms.
                    If paintflag = 1 Then
                        ReDrawPcur()
                        paintflag = 0
                        DVM_Timer.Interval = 250
                        DVM_Timer2.Interval = 250
                    End If
                ElseIf cobType.Text = "LINTegration" Then
                    ' In LINTegration mode the tick only counts down LintT and shows it. LintT is
                    ' shared with DVM_Timer2, so when both timers run it drops twice as fast.
                    Me.LabelSourceDVM.Text = "Reading..." & LintT
                    LintT = LintT - 1
                End If
                '---判断上一轮是否发送完成的规定部分，如没有则不再重新发送新的.
                If TimerOK = False Then DVM_Timer.Enabled = False
            Catch ex As Exception
                ' A failed read stops this timer, disconnects PPH and clears IsSendOK, so later
                ' sends see the link as down until the program connects again.
                DVM_Timer.Enabled = False
                PPH.disconnect()  '2012-4-6
                IsSendOK = False
                MsgBox("Connected Error!")
            End Try
        Else
            If SendState = True Then
            End If
        End If
    End Sub

    Private Sub DVM_Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DVM_Timer2.Tick
        If SendState = False Then
            Try
                TimerOK = True
                If cobType2.Text = "PCURrent" Then
                    ReadNpcur(2)
                    If paintflag = 1 Then
                        ReDrawPcur()
                        paintflag = 0
                        DVM_Timer.Interval = 250
                        DVM_Timer2.Interval = 250
                    End If
                ElseIf cobType2.Text = "LINTegration" Then
                    Me.LabelSourceDVM2.Text = "Reading..." & LintT
                    LintT = LintT - 1
                ElseIf cobType2.Text = "DVMeter" Then
                    ' Only the second channel's timer has a DVMeter branch.
                    ReadDVM()
                End If
                '---判断上一轮是否发送完成的规定部分，如没有则不再重新发送新的.
                If TimerOK = False Then DVM_Timer2.Enabled = False
            Catch ex As Exception
                DVM_Timer2.Enabled = False
                PPH.disconnect()  '2012-4-6
                IsSendOK = False
                MsgBox("Connected Error!")
            End Try
        Else
            If SendState = True Then
            End If
        End If
    End Sub
#End Region

#Region "数据读取与SOURCE绘图"
    '读取电源中的电流数据
    Sub ReadPcurData()
        Dim rNum As Integer = 0
        Dim TempVal As String = ""
        Dim Sample As String
        Dim tempdata() As String
        Dim BlockSize As Integer = 500
        Try
            ' The array reply is read in blocks of 500 into TempVal.
            PPH.SendQuery("read" & PictureBox1DataControl & ":arr?", TempVal, , , BlockSize)
            ' The reply is split on commas, and each piece is stored in PD in order from index 0.
            ' Val gives 0 for any piece that is not a number.
            tempdata = TempVal.Split(",") '将数组拆分开来
            For Each Sample In tempdata
                PD(rNum) = Val(Sample)
                rNum = rNum + 1
            Next
        Catch ex As Exception
            ' On an error the method shows a message and returns, so PD keeps the earlier values
            ' beyond the point that was reached.
            MessageBox.Show("Connect Error!")
            Exit Sub
        End Try
    End Sub
    Sub DrawPcur()
        Dim n As Integer = 0
        ' PD is filled before the connection is reopened and the frame is drawn.
        ReadPcurData()
        PPH.connect()
        ToolStripStatusLabel.Text = "It's drawing..."
        DrawRect()
        ' The transform divides x by 10, so 5000 samples span 500 units. It also flips y so that
        ' higher values plot upward. DrawRect is called before this line, so the frame does not
        ' use this scaling.
        pic.ScaleTransform(0.1, -1)
        ' Each pass joins sample n to sample n+1, so PD(0) through PD(4999) are used. Each y value
        ' is multiplied by NumVC, so with NumVC at 72 a sample of 0.5 plots at 36.
        For n = 0 To 4998
            pic.DrawLine(MypenVC, n, PD(n) * NumVC, n + 1, PD(n + 1) * NumVC)
        Next
        ToolStripStatusLabel.Text = "Success !"
    End Sub

#End Region
    Sub ReadVI()
        Dim resp As String = ""
        Dim PosA As String = ""
        Dim OffA As String = ""
        Dim OVPA As String = ""
        Dim TypeA As String = ""
        ' Each reply goes straight into its control. Text replies are trimmed, and numeric replies
        ' go through Val.
        PPH.SendQuery("sens:nplc?", resp) : NumintRate.Value = Val(resp)
        PPH.SendQuery("curr:type?", TypeA) : cobLimMode.Text = Trim(TypeA)
        PPH.SendQuery("syst:pos?", PosA) : cobPowOnSetup.Text = Trim(PosA)
        PPH.SendQuery("outp:rel?", OffA) : cobRelaycon.Text = Trim(OffA)
        PPH.SendQuery("outp:ovp:stat?", OVPA)
        ' InStr returns the match position, and any value other than 0 counts as True. A reply
        ' containing OFF therefore clears the check box and disables numOVP. Any other reply leads
        ' to a second query for the OVP level.
        If InStr(OVPA, "OFF") Then
            CheckBoxOVP.Checked = False : CheckBoxOVP.Text = "OFF" : CheckBoxOVP.ForeColor = Color.Red : numOVP.Enabled = False
        Else
            CheckBoxOVP.Checked = True : CheckBoxOVP.Text = "ON" : CheckBoxOVP.ForeColor = Color.Green
            PPH.SendQuery("outp:ovp?", OVPA) : numOVP.Value = Val(OVPA)
            numOVP.Enabled = True
        End If
    End Sub

End Class
