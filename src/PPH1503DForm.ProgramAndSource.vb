' Drives the form's program mode and source mode. It uploads the step table held in DataAll to the
' instrument through PPH, stops that program, and loads or saves the table as CSV. It also swaps
' between the program panel and the source panel and passes front-panel edits for two channels on
' to the instrument. Most sends are gated by the shared IsSendOK flag.
' cobType_SelectedIndexChanged clears that flag while it rebuilds lists and ranges, then restores
' it. The text of Label12 and Label2 serves as the channel 1 and channel 2 output state that the
' toggle handlers test.
Partial Public Class PPH1503DForm
    Inherits System.Windows.Forms.Form

#Region "PPH Program"

    ''' <summary>
    ''' Uploads numStep.Value steps to the external-trigger step list. Send, source, stop and view
    ''' buttons and all six timers are disabled first, so none of them can run during the upload.
    ''' The connection is then dropped and reopened, output is switched off, and the sense function
    ''' is set to voltage before any step is written.
    ''' </summary>
    Private Sub ButtonSendprogram_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSendprogram.Click

        ' ReadData holds each per-step reply, and ReadData1 holds the reply to the initial
        ' step-read command.
        Dim ReadData As String = ""
        Dim i, j As Integer
        Dim ReadData1 As String = ""


        ButtonSendprogram.Enabled = False
        ButtonSource.Enabled = False
        ButtonStopprogram.Enabled = False
        ButtonView.Enabled = False
        Timer1.Enabled = False
        Timer6.Enabled = False
        DVM_Timer.Enabled = False
        DVM_Timer2.Enabled = False
        Timer3.Enabled = False
        Timer4.Enabled = False
        ToolStripStatusLabel.Text = "It's sending........"

        PPH.disconnect() '中斷連線
        Try
            If PPH.Connect = True Then  '如果有連線

                PPH.SendCMD("OUTPut OFF")
                PPH.SendCMD("SENSe:FUNCtion VOLTage")
                PPH.SendQuery("TRIG:EXT:STEP:READ NONE", ReadData1)
                ' Each reply is compared only after its line feeds are removed, so a reply of
                ' "ACK" followed by a line feed still matches "ACK".
                ReadData1 = Replace(ReadData1, Chr(10), "")

                If ReadData1 = "ACK" Then
                    ' The step count announced here comes from the same numStep.Value that bounds
                    ' the loop below, so both always agree.
                    PPH.SendCMD("TRIG:EXT:STEP:POIN " + numStep.Value.ToString(cultureFormat))  '等於step內容
                    ' When numStep.Value is 0, the loop body never runs and only the count and the
                    ' output/trigger commands are sent.
                    For i = 0 To numStep.Value - 1   '掃描step中的目標值
                        ' DoEvents lets the form repaint between steps; the disabled buttons keep
                        ' the user from starting another upload meanwhile.
                        Application.DoEvents()
                        ' Each step is tried up to four times (j = 0 to 3). An ACK ends the
                        ' retries, and the fourth failure aborts the whole upload through the
                        ' error path below.
                        For j = 0 To 3
                            ' Because & binds more loosely than +, i + 1 is added first, giving
                            ' 1-based step numbers. The columns are sent as rows 1, 0, 2 of
                            ' DataAll. For example, i = 0 with DataAll(1,0)=5, DataAll(0,0)=1 and
                            ' DataAll(2,0)=0.5 sends "trig:ext:step 1,5,1,0.5".
                            PPH.SendQuery("trig:ext:step " & i + 1 & "," & DataAll(1, i).ToString(cultureFormat) & "," & DataAll(0, i).ToString(cultureFormat) & "," & DataAll(2, i).ToString(cultureFormat), ReadData) '把VI值寫入Step，寫完會回傳ACK
                            ReadData = Replace(ReadData, Chr(10), "")
                            If ReadData = "ACK" Then Exit For
                            ' The test is true only on the fourth try (j = 3), so three failures
                            ' in a row are tolerated silently.
                            If j >= 3 Then  '若重複三次都失敗，顯示錯誤
                                MsgBox("Error !")
                                ' Throwing sends control to the Catch block, which re-enables the
                                ' buttons; steps already written are left as they are.
                                Throw New Exception("Step " & i + 1 & " was not acknowledged.")
                            End If
                        Next
                    Next
                    ' Output is turned on and triggering enabled only after every step has been
                    ' acknowledged.
                    PPH.SendCMD("OUTPut ON")
                    PPH.SendCMD("TRIG:EXT:ENAB ON")
                Else
                    Throw New Exception("The step buffer was not acknowledged.")
                End If
                ToolStripStatusLabel.Text = "Running"
                ' ButtonStopprogram is enabled only on this success path; the Catch block leaves
                ' it disabled.
                ButtonStopprogram.Enabled = True
                ToolStripStatusLabel.Text = "Send Successful!"
            Else
                PPH.disconnect() '中斷連線
                ' Clearing IsSendOK makes the Rear, Output and value-change handlers stop sending
                ' until it is set again.
                IsSendOK = False
                MsgBox("Connected Error!")
                Throw New Exception("Connected Error!")
            End If
        Catch ee As Exception

            ' Every failure in this method, whether connection, buffer or step, ends here. The
            ' exception text is not shown, only the status label.
            ButtonSendprogram.Enabled = True
            ButtonView.Enabled = True

            ButtonSource.Enabled = True
            ToolStripStatusLabel.Text = "Send Error!"
            Exit Sub
        End Try


    End Sub
    ''' <summary>
    ''' Stops a running program: external triggering is disabled, a SYNC step read is queried into
    ''' AckOK, and output is switched off. The buttons are re-enabled only if all three calls finish
    ''' without an exception.
    ''' </summary>
    Private Sub ButtonStopprogram_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStopprogram.Click

        Try
            PPH.SendCMD("TRIG:EXT:ENAB OFF")
            PPH.SendQuery("TRIG:EXT:STEP:READ SYNC", AckOK)
            PPH.SendCMD("OUTPut OFF")
            ToolStripStatusLabel.Text = "Stop"

            ButtonSendprogram.Enabled = True
            ButtonView.Enabled = True
            ButtonSource.Enabled = True
        Catch e1 As Exception
            MsgBox("Connected Error!")
            Exit Sub
        End Try


    End Sub     '停止步驟
    ''' <summary>
    ''' Lets the user pick a CSV curve file and hands its path to ReadFile; cancelling the dialog
    ''' changes nothing.
    ''' </summary>
    Private Sub ButtonLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLoad.Click
        Dim OpenFileDialog1 = New OpenFileDialog()
        OpenFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments  '開啟檔案視窗
        OpenFileDialog1.Filter = "Curve File (*.CSV)|*.CSV"
        Dim ReadFileName As String

        '按開檔判斷檔案有無錯誤
        If OpenFileDialog1.ShowDialog(Me) = DialogResult.OK Then  '如果開啟檔案沒有錯誤
            ReadFileName = OpenFileDialog1.FileName
            ReadFile(ReadFileName)
        End If
    End Sub
    Private Sub ButtonSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSaveAs.Click
        Dim SaveFileName As String
        Dim SaveFileDialog1 = New SaveFileDialog
        SaveFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments  '存檔主程式
        SaveFileDialog1.Filter = "Curve File (*.csv)|*.csv"
        SaveFileDialog1.RestoreDirectory = False '關閉後是否回復預設目錄 

        '如果開啟檔案沒有錯誤
        If SaveFileDialog1.ShowDialog(Me) = DialogResult.OK Then
            SaveFileName = SaveFileDialog1.FileName
            ' ReDim without Preserve discards the current table. numStep.Value = 4 gives
            ' DataAll(2, 3), three rows by four steps, which GetData then fills. Saving therefore
            ' also replaces what the next upload will send.
            ReDim DataAll(2, numStep.Value - 1)
            GetData(numStep.Value)
            '偵測錯誤跳出
            If DataError = True Then Exit Sub
            WriteToFile(SaveFileName, DataAll, numStep.Value)
            If DataError = True Then Exit Sub
            MsgBox("The Data is saved to " & SaveFileName & Chr(34) & ".")
        End If
    End Sub
    ''' <summary>
    ''' Switches to source view by hiding the program panel and showing both channel buttons and the
    ''' picture group.
    ''' </summary>
    Private Sub ButtonSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSource.Click

        Panel1.SendToBack()

        ButtonSource.FlatStyle = Windows.Forms.FlatStyle.Flat
        ButtonProgram.FlatStyle = Windows.Forms.FlatStyle.Standard

        Panel1.Visible = False
        ButtonSource.Enabled = False
        ButtonProgram.Enabled = True
        ButtonPCWCH1.Visible = True
        ButtonPCWCH2.Visible = True
        GroupBoxPicture.Visible = True

        ' Only the colours really change here: any text other than "OFF" is normalised to "ON",
        ' and "OFF" stays red.
        If Label12.Text = "OFF" Then
            Label12.Text = "OFF"
            Label12.ForeColor = Color.Red
        Else
            Label12.Text = "ON"
            Label12.ForeColor = Color.Chartreuse
        End If

        If Label2.Text = "OFF" Then
            Label2.Text = "OFF"
            Label2.ForeColor = Color.Red
        Else
            Label2.Text = "ON"
            Label2.ForeColor = Color.Cyan
        End If
    End Sub
    ''' <summary>
    ''' Switches to program view. TimerOK is cleared, the stop button is disabled until the next
    ''' successful upload, and the program curve is drawn on Pic1.
    ''' </summary>
    Private Sub ButtonProgram_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonProgram.Click

        TimerOK = False
        Panel1.BringToFront()

        ButtonProgram.FlatStyle = Windows.Forms.FlatStyle.Flat
        ButtonSource.FlatStyle = Windows.Forms.FlatStyle.Standard

        Panel1.Visible = True
        ButtonProgram.Enabled = False
        ButtonSource.Enabled = True

        ButtonPCWCH1.Visible = False
        ButtonPCWCH2.Visible = False
        GroupBoxPicture.Visible = False

        ButtonStopprogram.Enabled = False
        DrawProgram(Pic1.CreateGraphics)

    End Sub
    ''' <summary>
    ''' Toggles the output terminals, but only while IsSendOK is set. The label, colour and
    ''' threshold change only when SendCMD returns True, so they track the last command that was
    ''' accepted.
    ''' </summary>
    Private Sub ButtonRear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRear.Click
        If IsSendOK = True Then ' 檢查是否有正常傳送SCPI訊號

            If LabelRear.Text = "Rear" Then
                If Not PPH.SendCMD("ROUT:TERM FRON") Then Exit Sub
                LabelRear.Text = "Front"
                LabelRear.ForeColor = Color.GreenYellow
                ' The front terminals use the CH1 voltage threshold of the 5A current/voltage
                ' clamp, 9.2.
                CH1_Voltage = 9.2
            Else
                If Not PPH.SendCMD("ROUT:TERM REAR") Then Exit Sub
                LabelRear.Text = "Rear"
                LabelRear.ForeColor = Color.Red
                ' On the rear terminals, CH1_Voltage is set by REAR_Voltage_Range instead of a
                ' fixed value.
                REAR_Voltage_Range()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Toggles channel 1 output, using Label12's text as the current state. Turning it on in "V AND
    ''' I" mode starts Timer1 at 250 ms, and then ReadNrc and ReadNrv run.
    ''' </summary>
    Private Sub ButtonOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOutput.Click
        If IsSendOK = True Then ' 檢查是否有正常傳送SCPI訊號

            If Label12.Text = "OFF" Then

                If Not PPH.SendCMD("OUTP ON") Then Exit Sub
                Label12.Text = "ON"
                Label12.ForeColor = Color.GreenYellow
                If cobType.Text = "V AND I" Then  '電源開時SVI CH1的視窗自動打開
                    Timer1.Enabled = True
                    Timer1.Interval = 250
                    Timer1.Start()

                End If
                ReadNrc()
                ReadNrv()

            Else

                If Not PPH.SendCMD("OUTP OFF") Then Exit Sub
                Label12.Text = "OFF"
                Label12.ForeColor = Color.Red
                If cobType.Text = "V AND I" Then
                    Timer1.Enabled = False
                End If
                ' Three spaces after the voltage and two after the current keep "0.000   V" and
                ' "0.0000  A" the same width.
                LabelSourceVolt.Text = "0.000" & Chr(32) & Chr(32) & Chr(32) & "V"
                LabelSourceCurr.Text = "0.0000" & Chr(32) & Chr(32) & "A"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Channel 2 counterpart of ButtonOutput_Click, using OUTP2, Label2 and Timer6.
    ''' </summary>
    Private Sub ButtonOutput2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOutput2.Click
        If IsSendOK = True Then ' 檢查是否有正常傳送SCPI訊號
            If Label2.Text = "OFF" Then

                If Not PPH.SendCMD("OUTP2 ON") Then Exit Sub
                Label2.Text = "ON"
                Label2.ForeColor = Color.Cyan

                If cobType2.Text = "V AND I" Then  '電源開時SVI CH2的視窗自動打開
                    Timer6.Enabled = True
                    Timer6.Interval = 250
                    Timer6.Start()

                End If
                ReadNrc2()
                ReadNrv2()

            Else

                If Not PPH.SendCMD("OUTP2 OFF") Then Exit Sub
                Label2.Text = "OFF"
                Label2.ForeColor = Color.Red
                If cobType2.Text = "V AND I" Then
                    Timer6.Enabled = False
                End If
                LabelSourceVolt2.Text = "0.000" & Chr(32) & Chr(32) & Chr(32) & "V"
                LabelSourceCurr2.Text = "0.0000" & Chr(32) & Chr(32) & "A"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Disables the view, stop, output, terminal, value and range controls for both channels;
    ''' nothing in this file re-enables them as a group.
    ''' </summary>
    Public Sub DisableControls() '關閉按鈕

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

        ButtonOutput2.Enabled = False
        NumVolt2.Enabled = False
        NumCurr2.Enabled = False
        cobRang2.Enabled = False
        cobType2.Enabled = False

    End Sub

    Private Sub NumVolt_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumVolt.ValueChanged

        ' The voltage maximum is reset to 15.2 on every change, whatever the range.
        NumVolt.Maximum = 15.2
        If cobRang.Text = "5A(5A or 10A)" Then

            'CH1電壓>CH1_Voltage 且 電流在>3.2 回到電流3.2！
            If NumVolt.Value > CH1_Voltage And NumCurr.Value > 3.2 Then

                ' Setting NumCurr.Value raises NumCurr_ValueChanged, which can also send. For
                ' example, with CH1_Voltage = 9.2, raising the voltage to 10 while the current is
                ' 4 drops the current to 3.2.
                NumCurr.Value = 3.2
            End If
            NumCurr.Increment = 0.0001
            NumCurr.DecimalPlaces = 4 '保留小數後幾位

        ElseIf cobRang.Text = "500mA" Then

            ' The 500mA and 5mA branches only adjust the current control and apply no
            ' voltage/current coupling.
            NumCurr.Maximum = 520
            NumCurr.Increment = 0.01
            NumCurr.DecimalPlaces = 2


        ElseIf cobRang.Text = "5mA" Then

            NumCurr.Maximum = 5.2
            NumCurr.Increment = 0.0001
            NumCurr.DecimalPlaces = 4

        End If

        If IsSendOK = True Then
            ' With READVANDI = 1 only the edited quantity is sent; with any other value, voltage
            ' and current are sent together.
            If READVANDI = 1 Then

                SendVoltage(1)

            Else
                SendVoltage(1)
                SendCurrent(1)
            End If

        End If

    End Sub
    ''' <summary>
    ''' Mirror of NumVolt_ValueChanged. In the 5A range an over-limit pair is resolved by lowering
    ''' the voltage instead of the current.
    ''' </summary>
    Private Sub NumCurr_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumCurr.ValueChanged

        If cobRang.Text = "5A(5A or 10A)" Then

            NumCurr.Maximum = 5.2
            'CH1電壓>CH1_Voltage 且 電流在>3.2 回到電壓CH1_Voltage！
            If NumVolt.Value > CH1_Voltage And NumCurr.Value > 3.2 Then

                ' This re-raises NumVolt_ValueChanged. Its test 9.2 > 9.2 is then false, so the
                ' two handlers do not loop. For example, voltage 10 with current raised to 4 ends
                ' at 9.2 V and 4 A.
                NumVolt.Value = CH1_Voltage
            End If
            NumCurr.Increment = 0.0001
            NumCurr.DecimalPlaces = 4
        ElseIf cobRang.Text = "500mA" Then
            NumCurr.Maximum = 520

            NumCurr.Increment = 0.01
            NumCurr.DecimalPlaces = 2


        ElseIf cobRang.Text = "5mA" Then


            NumCurr.Maximum = 5.2
            NumCurr.Increment = 0.0001
            NumCurr.DecimalPlaces = 4


        End If

        If IsSendOK = True Then
            If READVANDI = 1 Then

                SendCurrent(1)
            Else
                SendVoltage(1)
                SendCurrent(1)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Caps channel 2 voltage at 12.2 whenever the current is at or below CH2_Current. The nested
    ''' change event sees 12.2 &gt; 12.2 as false and stops there.
    ''' </summary>
    Private Sub NumVolt2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumVolt2.ValueChanged

        If NumCurr2.Value <= CH2_Current And NumVolt2.Value > 12.2 Then
            NumVolt2.Value = 12.2
        End If
        If IsSendOK = True Then
            SendVoltage(2)
        End If
    End Sub

    Private Sub NumCurr2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumCurr2.ValueChanged


        ' The range entry is matched against CH2_Current_TEXT followed by "A", so the combo item
        ' must be built the same way for this branch to apply.
        If cobRang2.Text = CH2_Current_TEXT & "A" Then

            NumCurr2.Maximum = CH2_Current
            NumCurr2.Increment = 0.0001
            NumCurr2.DecimalPlaces = 4

        ElseIf cobRang2.Text = "5mA" Then

            NumCurr2.Maximum = 1
            NumCurr2.Increment = 0.0001
            NumCurr2.DecimalPlaces = 4

        End If


        If IsSendOK = True Then
            SendCurrent(2)
        End If
    End Sub

    Private Sub cobType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cobType.SelectedIndexChanged


        Dim BufRead As String = ""
        ' SendOK keeps the flag's value on entry, so the PCURrent and LINTegration branches can
        ' clear IsSendOK while they rebuild controls and restore it afterwards.
        Dim SendOK As Boolean = IsSendOK

        If PictureBox1DataControl = 1 Then 'PictureBox清空所有資料，每按一次清除
            Using g As Graphics = PictureBox1.CreateGraphics
                g.Clear(Color.White)
            End Using
        End If

        SVICH1ToolStripMenuItem.Enabled = False

        If PictureBox1DataControl = 1 Then ButtonDataload.Enabled = False

        cobRang.Enabled = True
        ' All channel 1 polling timers are stopped first; only the "V AND I" and PCURrent branches
        ' start one again.
        Timer1.Enabled = False
        DVM_Timer.Enabled = False
        Timer3.Enabled = False
        ButtonReload.Visible = False
        NumVolt.Enabled = True
        NumCurr.Enabled = True

        LabelSourceVolt.ForeColor = Color.Gray
        LabelSourceCurr.ForeColor = Color.Gray
        LabelSourceDVM.ForeColor = Color.Chartreuse

        ' The sense function is sent only while IsSendOK is set. "DVMeter" sends nothing, and any
        ' other type is sent as its own text, e.g. "sens1:func PCURrent".
        If IsSendOK = True Then
            If cobType.Text = "V AND I" Then
                Sendtype = "sens1:func volt" '回寫到POWER
                SendCurrType()
                SVICH1ToolStripMenuItem.Enabled = True
                If PictureBox1DataControl = 1 Then RealTimeCurrentTool() 'TOOL MSG給值
                Timer1.Enabled = True
                Timer1.Interval = 250 '250(迴圈) * 4 一秒跑一次
                Timer1.Start()

            ElseIf cobType.Text = "DVMeter" Then

            Else ' LINTegration long , 'PCURrent pulse
                Sendtype = "sens1:func " & cobType.Text
                SendCurrType()

            End If
        End If

        '如果選PULSE變換單位時間

        If cobType.Text = "PCURrent" Then
            GroupBoxViewDVM.Visible = True
            If PictureBox1DataControl = 1 Then PulseCurrentTool()
            ' IsSendOK stays false while the lists and numeric ranges are rebuilt, and is restored
            ' before cobRang.Text and ReadPcur run.
            IsSendOK = False
            If PictureBox1DataControl = 1 Then ButtonDataload.Enabled = True
            LabelPulseMode.Text = "Mode :"

            cobRang.Items.Clear()
            cobRang.Items.Add("5A(5A or 10A)")

            cobPulseMode.Items.Clear()
            cobPulseMode.Items.Add("HIGH")
            cobPulseMode.Items.Add("LOW")
            cobPulseMode.Items.Add("AVERage")
            cobPulseMode.Text = "HIGH"

            LabelPulseintTime.Text = "IntTime(us) :"
            NumPulseintTime.DecimalPlaces = 0
            NumPulseintTime.Maximum = 833333
            NumPulseintTime.Increment = 34
            NumPulseintTime.Minimum = 33

            LabelPulseDelay.Text = "Delay(s) :"
            NumPulseDelay.DecimalPlaces = 5
            NumPulseDelay.Maximum = 0.1
            NumPulseDelay.Minimum = 0
            NumPulseDelay.Increment = 0.00001

            GroupBoxViewDVM.Text = "PULSE"
            GroupBoxPulse.Visible = True
            GroupBoxVandI.Visible = False
            GroupBoxPulse.Text = "Pulse Current Setting"

            LabelPulseAver.Visible = True
            NumPulseAver.Visible = True

            IsSendOK = SendOK

            cobRang.Text = "5A(5A or 10A)"
            ReadPcur(1)
            DVM_Timer.Enabled = True
        ElseIf cobType.Text = "LINTegration" Then
            GroupBoxViewDVM.Visible = True
            If PictureBox1DataControl = 1 Then RealTimeCurrentTool()

            IsSendOK = False


            LabelPulseMode.Text = "TrigEdge :"

            cobRang.Items.Clear()
            cobRang.Items.Add("5A(5A or 10A)")

            cobPulseMode.Items.Clear()
            cobPulseMode.Items.Add("Rising")
            cobPulseMode.Items.Add("Neither")
            cobPulseMode.Items.Add("Falling")
            cobPulseMode.Text = "Rising"


            LabelPulseintTime.Text = "IntTime(s) :"

            ' This query goes straight to PPH and is not gated by IsSendOK. A reply that Val reads
            ' as 50 selects the first settings. Any other reply, including an empty or failed one,
            ' falls to the second. 0.02 is 1/50 s and 0.017 is 1/60 s rounded to three places.
            PPH.SendQuery("syst:lfr?", BufRead)
            If Val(BufRead) = 50 Then
                NumPulseintTime.Increment = 0.02
                NumPulseintTime.Minimum = 0.84
            Else 'if = 60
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

            cobRang.Text = "5A(5A or 10A)"

            ReadLint(1)
        ElseIf cobType.Text = "V AND I" Then
            GroupBoxViewDVM.Visible = False

            cobRang.Items.Clear()
            cobRang.Items.Add("5mA")
            cobRang.Items.Add("500mA")
            cobRang.Items.Add("5A(5A or 10A)")
            cobRang.Items.Add("Auto")
            cobRang.Text = "5A(5A or 10A)"


            GroupBoxVandI.Enabled = True
            GroupBoxPulse.Visible = False
            GroupBoxVandI.Visible = True

            LabelSourceVolt.ForeColor = Color.Chartreuse
            LabelSourceCurr.ForeColor = Color.Chartreuse
            NumVolt.Enabled = True
            NumCurr.Enabled = True
            LabelSourceDVM.ForeColor = Color.Gray
            If Label12.Text = "OFF" Then
                Label12.Text = "OFF"
                Label12.ForeColor = Color.Red
            Else
                Label12.Text = "ON"
                Label12.ForeColor = Color.Chartreuse
            End If
        Else
            If PictureBox1DataControl = 1 Then RealTimeCurrentTool()
            cobRang.Enabled = False
            GroupBoxPulse.Visible = False
            GroupBoxVandI.Visible = False
        End If

    End Sub
#End Region

End Class
