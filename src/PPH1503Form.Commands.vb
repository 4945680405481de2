' Turns the form's controls into text commands for the instrument behind PPH and reads its
' settings and measurements back into the controls and labels. The Send methods format a control
' value with cultureFormat and send it through PPH.SendCMD. The Read methods query through
' PPH.SendQuery and match keywords in the reply with InStr or parse numbers with Val. cobPulseMode
' and the NumPulse controls hold pulse-current settings after ReadPcur and integration settings
' after ReadLint. The fields Sendtype and Sendrang must be set before SendCurrType and
' SendCurrRang run. A failure shows "Connected Error!".
Imports System.Globalization

Partial Public Class PPH1503Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends whatever Sendtype holds. ReadNrc and ReadNrv fill it with "sens:func " plus cobType's
    ''' text before calling this.
    ''' </summary>
    Sub SendCurrType()
        If Not PPH.SendCMD(Sendtype) Then
            MsgBox("Connected Error!", , "Error")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Reuses cobPulseMode, which ReadLint fills with Rising, Neither or Falling, as the trigger
    ''' edge.
    ''' </summary>
    Sub SendLintEdge()
        If Not PPH.SendCMD("sens:lint:tedg " + cobPulseMode.Text) Then
            MsgBox("Connected Error!", , "Error")
            Exit Sub
        End If
    End Sub

    Sub SendLintTimeO()
        If Not PPH.SendCMD("sens:lint:timeout " + NumPulseDelay.Value.ToString(cultureFormat)) Then
            MsgBox("Connected Error!", , "Error")
            Exit Sub
        End If
    End Sub

    Sub SendLintIntT()
        If Not PPH.SendCMD("sens:lint:time " + NumPulseintTime.Value.ToString(cultureFormat)) Then
            MsgBox("Connected Error!", , "Error")
            Exit Sub
        End If
    End Sub

    Sub SendLintLevel()
        If Not PPH.SendCMD("sens:lint:tlevel " + NumPulseLevel.Value.ToString(cultureFormat)) Then
            MsgBox("Connected Error!", , "Error")
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' InStr returns a position, so any nonzero match counts as True. If the mode reply matches
    ''' none of the three keywords, cobPulseMode keeps its earlier text, and that text is then used
    ''' in the time query.
    ''' </summary>
    Sub ReadPcur()

        Dim cmdresult As String = ""
        Dim CRead As String = ""
        Dim ReadPcurAver As String = ""
        Dim ReadPcurDelay As String = ""
        Dim ReadPcurSyncL As String = ""

        Try
            PPH.SendQuery("sens:pcur:mode?", cmdresult)
            If InStr(cmdresult, "HIGH") Then
                cobPulseMode.Text = "HIGH"
            ElseIf InStr(cmdresult, "LOW") Then
                cobPulseMode.Text = "LOW"
            ElseIf InStr(cmdresult, "AVERage") Then
                cobPulseMode.Text = "AVERage"
            End If

            ' Set after the mode has been read and before the remaining settings are queried.
            READPcurFlag = 1

            ' The mode text becomes part of the query, so the interval read here belongs to the
            ' mode just shown.
            PPH.SendQuery("sens:pcur:time:" + cobPulseMode.Text + "?", CRead)
            If Len(CRead) > 0 Then
                ' The reply is in seconds and the control is in microseconds. For example,
                ' "0.0001" becomes 100. Val gives 0 for an empty reply, and a value outside the
                ' control's limits throws into the Catch below.
                NumPulseintTime.Value = Val(CRead) * 1000000
            End If

            PPH.SendQuery("sens:pcur:sync:delay?", ReadPcurDelay)
            NumPulseDelay.Value = Val(ReadPcurDelay)

            PPH.SendQuery("sens:pcur:sync:tlevel?", ReadPcurSyncL)
            NumPulseLevel.Value = Val(ReadPcurSyncL)

            PPH.SendQuery("sens:pcur:aver?", ReadPcurAver)
            NumPulseAver.Value = Val(ReadPcurAver)

        Catch ex As Exception
            MsgBox("Connected Error!")
        End Try
    End Sub

    ''' <summary>
    ''' Fills the same controls that ReadPcur uses, but with integration settings. Values here are
    ''' taken as sent, with no microsecond scaling.
    ''' </summary>
    Sub ReadLint()
        Dim cmdresult As String = ""
        Dim CRead As String = ""
        Dim ReadLintTimeO As String = ""
        Dim ReadLintSyncL As String = ""

        Try

            PPH.delay(100)

            PPH.SendQuery("sens:lint:tedg?", cmdresult)
            If InStr(cmdresult, "RISING") Then
                cobPulseMode.Text = "Rising"
            ElseIf InStr(cmdresult, "NEITHER") Then
                cobPulseMode.Text = "Neither"
            ElseIf InStr(cmdresult, "FALLING") Then
                cobPulseMode.Text = "Falling"
            End If

            PPH.SendQuery("sens:lint:time?", CRead)
            NumPulseintTime.Value = Val(CRead)

            PPH.SendQuery("sens:lint:timeout?", ReadLintTimeO)
            NumPulseDelay.Value = Val(ReadLintTimeO)

            PPH.SendQuery("sens:lint:tlevel?", ReadLintSyncL)
            NumPulseLevel.Value = Val(ReadLintSyncL)

        Catch ex As Exception
            MsgBox("Connected Error!")
        End Try

    End Sub

    ''' <summary>
    ''' Shows Auto unless the auto-range reply contains "OFF". For a fixed range, "MAX" or "5.0000"
    ''' in the reply shows 5A, and any other reply shows 5mA.
    ''' </summary>
    Sub ReadCurrRang()
        Dim cmdresult As String = ""
        Dim CRead As String = ""

        Try

            PPH.SendQuery("sens:curr:rang:auto?", CRead)

            If InStr(CRead, "OFF") Then
                PPH.SendQuery("sens:curr:rang?", cmdresult)
                If InStr(cmdresult, "MAX") Or InStr(cmdresult, "5.0000") Then
                    cobRang.Text = "5A"
                Else
                    cobRang.Text = "5mA"
                End If
            Else
                cobRang.Text = "Auto"
            End If

        Catch ex As Exception
            MsgBox("Connected Error!")
        End Try

    End Sub

    ''' <summary>
    ''' A function reply that matches no keyword leaves cobType unchanged.
    ''' </summary>
    Sub ReadCurrType()
        Dim CRead As String = ""

        Try

            PPH.SendQuery("sens:func?", CRead)

            If InStr(CRead, "VOLTage") Or InStr(CRead, "CURRent") Then
                cobType.Text = "V AND I"
            ElseIf InStr(CRead, "DVMeter") Then
                cobType.Text = "DVMeter"
            ElseIf InStr(CRead, "PCURrent") Then
                cobType.Text = "PCURrent"
            ElseIf InStr(CRead, "LINTegration") Then
                cobType.Text = "LINTegration"
            End If

        Catch ex As Exception
            MsgBox("Connected Error!")
        End Try

    End Sub

    Sub ReadREAR()
        Dim cmdresult As String = ""

        Try

            PPH.SendQuery("ROUT:TERM?", cmdresult)

            If InStr(cmdresult, "REAR") Then
                LabelRear.Text = "Rear"
                LabelRear.ForeColor = Color.Red
            Else
                LabelRear.Text = "Front"
                LabelRear.ForeColor = Color.GreenYellow
            End If

        Catch ex As Exception
            MsgBox("Connected Error!")
        End Try

    End Sub

    ''' <summary>
    ''' Timer1Flag follows the output state: 0 when the reply contains "OFF", and 1 for any other
    ''' reply.
    ''' </summary>
    Sub ReadOUTP()
        Dim CRead As String = ""

        Try

            PPH.SendQuery("OUTP?", CRead)

            If InStr(CRead, "OFF") Then
                Label12.Text = "OFF"
                Label12.ForeColor = Color.Red
                Timer1Flag = 0
            Else
                Label12.Text = "ON"
                Label12.ForeColor = Color.GreenYellow
                Timer1Flag = 1
            End If

        Catch ex As Exception
            MsgBox("Connected Error!")
        End Try

    End Sub


    ''' <summary>
    ''' Unlike the settings reads, a failure here also turns Timer2 off before the message is shown.
    ''' </summary>
    Sub ReadNpcur()
        Dim CRead As String = ""

        Try

            PPH.SendQuery("meas:pcur?", CRead)
            LabelSourceDVM.Text = Format(Math.Round(Val(CRead), 4), "0.0000") + " A"

        Catch ex As Exception
            Timer2.Enabled = False
            MsgBox("Connected Error!")
        End Try

    End Sub

    ''' <summary>
    ''' The displayed unit follows cobRang. On the 5mA range, a reply of 0.0025 shows as 2.5000mA.
    ''' On the 5A range, the same reply shows as 0.0025 A.
    ''' </summary>
    Sub ReadNrc()
        Dim CRead As String = ""
        Dim cmdmod As String = ""

        Try
            PPH.SendQuery("meas:curr?", CRead)

            If cobRang.Text = "5mA" Then
                cmdmod = "mA"
                LabelSourceCurr.Text = Format(Math.Round(Val(CRead) * 1000, 4), "0.0000") + cmdmod
            ElseIf cobRang.Text = "5A" Then
                cmdmod = " A"
                LabelSourceCurr.Text = Format(Math.Round(Val(CRead), 4), "0.0000") + cmdmod
            Else
                ' Parse throws on an empty or non-numeric reply, and the empty Catch below then
                ' leaves the label unchanged. For example, 0.00005 fails the test and shows as
                ' 0.0500mA. cultureFormat reads the reply's "." whatever the PC's locale is.
                If Double.Parse(CRead, cultureFormat) >= 0.0001 Then
                    cmdmod = " A"
                    LabelSourceCurr.Text = Format(Math.Round(Val(CRead), 4), "0.0000") + cmdmod
                Else
                    cmdmod = "mA"
                    LabelSourceCurr.Text = Format(Math.Round(Val(CRead) * 1000, 4), "0.0000") + cmdmod
                End If

            End If

            ' For any type other than "V AND I", the function chosen in cobType is sent again
            ' after the reading. The empty Catch hides failures both from the reading and from
            ' this send.
            If cobType.Text = "V AND I" Then Exit Sub
            Sendtype = "sens:func " + cobType.Text
            SendCurrType()

        Catch

        End Try
    End Sub

    Sub ReadNrv()
        Dim CRead As String = ""

        ' Errors are skipped; a failed query leaves CRead empty and the label at its last reading.
        On Error Resume Next
        PPH.SendQuery("meas:volt?", CRead)
        ' This uses the same rule as ReadNrc: for any type other than "V AND I", the chosen
        ' function is sent again.
        If cobType.Text = "V AND I" Then
            '为了读取电流   切换到 电压电流 的 显示
        Else
            Sendtype = "sens:func " + cobType.Text
            SendCurrType()
        End If
        If CRead <> "" Then LabelSourceVolt.Text = Format(Math.Round(Val(CRead), 3), "0.000") + " V"
    End Sub

    Sub ReadDVM()
        Dim CRead As String = ""

        Try

            PPH.SendQuery("meas:dvm?", CRead)
            LabelSourceDVM.Text = Format(Math.Round(Val(CRead), 3), "0.000") + "  v"

        Catch ex As Exception
            Timer2.Enabled = False
            MsgBox("Connected Error!")
        End Try

    End Sub

    ''' <summary>
    ''' The setpoint is read first and the measured current second. A setpoint outside NumCurr's
    ''' limits makes the assignment throw, so the measurement is then skipped.
    ''' </summary>
    Sub ReadCurrent()
        Dim CRead As String = ""

        Try

            PPH.SendQuery("sour:curr?", CRead)
            NumCurr.Value = Val(CRead)

            ReadNrc()

        Catch ex As Exception
            MsgBox("Connected Error!")
        End Try
    End Sub

    ''' <summary>
    ''' ReadNrv handles its own errors with On Error Resume Next, so only the setpoint query or its
    ''' assignment can reach this Catch.
    ''' </summary>
    Sub ReadVoltage()
        Dim CRead As String = ""

        Try

            PPH.SendQuery("sour:volt?", CRead)
            NumVolt.Value = Val(CRead)

            ReadNrv()

        Catch ex As Exception
            MsgBox("Connected Error!")
        End Try
    End Sub

    ''' <summary>
    ''' After the new setpoint is sent, the measured voltage is read back so the label shows the
    ''' result.
    ''' </summary>
    Sub SendVoltage()
        If Not PPH.SendCMD("sour:volt " + NumVolt.Value.ToString(cultureFormat)) Then
            MsgBox("Connected Error!", , "Error")
            Exit Sub
        End If
        ReadNrv()
    End Sub

    Sub SendCurrent()
        ' The single model's ranges have no scale factor, so the value goes out in amps.
        If Not PPH.SendCMD("sour:curr " + NumCurr.Value.ToString(cultureFormat)) Then
            MsgBox("Connected Error!", , "Error")
            Exit Sub
        End If
        ' Refreshes the measured-current label after the new setpoint has been sent.
        ReadNrc()
    End Sub

    ''' <summary>
    ''' This sends whatever Sendrang holds, so callers must set it first.
    ''' </summary>
    Sub SendCurrRang()
        If Not PPH.SendCMD(Sendrang) Then
            MsgBox("Connected Error!", , "Error")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' The mode text sent here also chooses which interval SendIntTime and ReadPcur address.
    ''' </summary>
    Sub SendTriMode()
        If Not PPH.SendCMD("sens:pcur:mode " + cobPulseMode.Text) Then
            MsgBox("Connected Error!", , "Error")
            Exit Sub
        End If
    End Sub

    Sub SendIntTime()
        ' The control is in microseconds and the command takes seconds.
        If Not PPH.SendCMD("sens:pcur:time:" + cobPulseMode.Text + " " + (CDbl(NumPulseintTime.Value) / 1000000).ToString(cultureFormat)) Then
            MsgBox("Connected Error!", , "Error")
            Exit Sub
        End If
    End Sub

    Sub SendTriDelay()
        If Not PPH.SendCMD("sens:pcur:sync:delay " + NumPulseDelay.Value.ToString(cultureFormat)) Then
            MsgBox("Connected Error!", , "Error")
            Exit Sub
        End If
    End Sub

    Sub SendTriLevel()
        If Not PPH.SendCMD("sens:pcur:sync:tlevel " + NumPulseLevel.Value.ToString(cultureFormat)) Then
            MsgBox("Connected Error!", , "Error")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Sends the averaging count from NumPulseAver. ReadPcur reads this value back from
    ''' "sens:pcur:aver?".
    ''' </summary>
    Sub SendAverRead()
        If Not PPH.SendCMD("sens:pcur:aver " + NumPulseAver.Value.ToString(cultureFormat)) Then
            MsgBox("Connected Error!", , "Error")
            Exit Sub
        End If
    End Sub

End Class
