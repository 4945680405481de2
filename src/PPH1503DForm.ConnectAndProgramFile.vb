' Drives a two-channel source through PPH queries and runs a step-program editor on the same form.
' After the connect dialog sets IsSendOK, the click handler enables both channels' controls and
' ReadPPH reads every setting back into them. Timers and a chart tool are then picked from the
' mode text. Program data lives in the shared DataAll array, whose row 0 holds step times and rows
' 1 and 2 the other two values. ReadFile fills it from a CSV and WritetoDataGrid copies it into
' the grid, while ButtonView_Click has GetData refill it from the grid, scales it into Tim, D and
' DA, and draws the preview; GetData and WriteToFile report failure through the shared DataError
' flag, which ButtonView_Click checks before drawing.
Option Strict Off
Option Explicit On
Imports System.Drawing.Drawing2D
Partial Public Class PPH1503DForm
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Reads channel 2's current setpoint. Val takes the leading number of the reply, so "0.0125"
    ''' gives 0.0125, and the control is set to a 0.0001 step with 4 decimals before Value is
    ''' assigned. A value outside the control's Minimum/Maximum makes that assignment throw, which
    ''' lands in the Catch and disconnects just as a failed query does.
    ''' </summary>
    Public Sub ReadCurrent2()
        Dim result As String = ""
        Try
            PPH.SendQuery("sour2:curr?", result)
            Label6.Text = "Current (A) :"
            If cobRang2.Text = CH2_Current_TEXT & "A" Then
                NumCurr2.Increment = 0.0001
                NumCurr2.DecimalPlaces = 4
            ElseIf cobRang.Text = "5mA" Then
                NumCurr2.Increment = 0.0001
                NumCurr2.DecimalPlaces = 4
            Else
                NumCurr2.Increment = 0.0001
                NumCurr2.DecimalPlaces = 4
            End If
            NumCurr2.Value = Val(result)
            Call ReadNrc2()

        Catch ex As Exception
            PPH.disconnect()
            IsSendOK = False  '20090908
            MsgBox("Connected Error!")
        End Try
    End Sub


    ''' <summary>
    ''' Same pattern for channel 1 voltage: a failure in the query or in setting NumVolt.Value
    ''' closes the link and clears IsSendOK, the flag the connect handler tests.
    ''' </summary>
    Public Sub ReadVoltage()
        Dim result As String = ""
        Try
            PPH.SendQuery("sour:volt?", result)
            NumVolt.Value = Val(result)
            Call ReadNrv()
        Catch ex As Exception
            PPH.disconnect()
            IsSendOK = False '20090908
            MsgBox("Connected Error!")
        End Try
    End Sub

    Public Sub ReadVoltage2()
        Dim result As String = ""
        Try
            PPH.SendQuery("sour2:volt?", result)
            NumVolt2.Value = Val(result)
            Call ReadNrv2()
        Catch ex As Exception
            PPH.disconnect()
            IsSendOK = False
            MsgBox("Connected Error!")
        End Try
    End Sub
    Public Sub DrawRect()
        Dim brush As New SolidBrush(Color.Black)
        Dim font As New Font("Arial", 8)

        Dim x As Integer, y As Integer

        ' Disposing the previous Graphics before creating a new one stops repeated redraws from
        ' each holding another handle.
        If pic IsNot Nothing Then pic.Dispose()
        pic = PictureBox1.CreateGraphics              '創建畫布
        pic.Clear(Color.White)    '清除畫布
        MYpen = New Pen(Color.Black, 1)    '設定畫筆
        MYpen.DashStyle = DashStyle.Solid
        ' Moves the origin to (40, 390) and flips Y, so y grows upward from the bottom-left corner
        ' of the 500 x 360 plot rectangle.
        pic.TranslateTransform(40, 410 - 20)
        pic.ScaleTransform(1, -1)
        pic.DrawRectangle(MYpen, 0, 0, 500, 360)

        MYpen = New Pen(Color.Green, 1)    '設定畫筆
        MYpen.DashStyle = DashStyle.Dash
        For x = 50 To 450 Step 50
            pic.DrawLine(MYpen, x, 0, x, 360)
        Next

        For y = 72 To 288 Step 72
            pic.DrawLine(MYpen, 0, y, 500, y)
        Next


        MYpen = New Pen(Color.Black, 1)    '設定畫筆
        MYpen.DashStyle = DashStyle.Solid

        ' Flipping Y back keeps the text upright, which is why the labels below are placed at -y.
        pic.ScaleTransform(1, -1)
        For x = 0 To 500 Step 50
            ' Each time label is Szoom plus one TimeDivValue per division; with Szoom 0 and
            ' TimeDivValue 2, x = 100 is labelled 4.0.
            pic.DrawString(Format((Szoom + TimeDivValue * (x / 50)), "0.0"), font, brush, x - 10, 5)
        Next
        For y = 0 To 360 Step 72
            ' The label at y = 72 reads Vvalue + 72 * CurrDivValue / NumVC, so NumVC sets how many
            ' pixels one CurrDivValue spans.
            pic.DrawString(Str(Vvalue + ((CurrDivValue * y) / NumVC)), font, brush, -30, -y - 5)
        Next

        pic.DrawString("I(mA)", font, brush, 0, -375 - 5)
        pic.DrawString("T(" & Tms & ")", font, brush, 465 + 5, 15)
    End Sub

    Public Sub DrawHS()
        MYpen = New Pen(Color.Black, 1)    '設定畫筆
        MYpen.DashStyle = DashStyle.Solid

    End Sub
    Public Sub DrawVS()
        MYpen = New Pen(Color.Black, 1)    '設定畫筆
        MYpen.DashStyle = DashStyle.Solid

    End Sub

    ''' <summary>
    ''' Handles both the toolbar button and the menu item. ShowDialog blocks until the connect form
    ''' closes, and only a true IsSendOK afterwards leads on to enabling controls and reading the
    ''' device.
    ''' </summary>
    Private Sub ConnectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click, ConnectToolStripMenuItem.Click
        Dim ConnectForm As New PPH1503DConnectForm()
        ConnectForm.ShowDialog(Me)
        If IsSendOK Then
            Call EnableControls()
            Call ReadPPH()
            ' A channel's 250 ms polling timer restarts only when its start flag is 1 and its mode
            ' is "V AND I".
            If Timer1FlagStart = 1 Then
                If cobType.Text = "V AND I" Then
                    Timer1.Enabled = True
                    Timer1.Interval = 250
                    Timer1.Start()
                End If
            End If
            If Timer6FlagStart = 1 Then
                If cobType2.Text = "V AND I" Then
                    Timer6.Enabled = True
                    Timer6.Interval = 250
                    Timer6.Start()
                End If
            End If
            ' PictureBox1DataControl = 1 picks the chart tool from channel 1's mode, any other
            ' value from channel 2's; in both cases only "PCURrent" selects PulseCurrentTool and
            ' every other mode falls back to RealTimeCurrentTool.
            If PictureBox1DataControl = 1 Then
                If cobType.Text = "V AND I" Then
                    Call RealTimeCurrentTool()

                ElseIf cobType.Text = "PCURrent" Then
                    Call PulseCurrentTool()
                ElseIf cobType.Text = "LINTegration" Then
                    Call RealTimeCurrentTool()

                Else
                    Call RealTimeCurrentTool()
                End If
            ElseIf cobType2.Text = "V AND I" Then
                Call RealTimeCurrentTool()
            ElseIf cobType2.Text = "PCURrent" Then
                Call PulseCurrentTool()
            ElseIf cobType2.Text = "LINTegration" Then
                Call RealTimeCurrentTool()
            Else
                Call RealTimeCurrentTool()
            End If
            paintflag = 0
        End If
    End Sub

    Public Sub EnableControls()
        ButtonView.Enabled = True
        ButtonStopprogram.Enabled = True
        ButtonOutput.Enabled = True
        ButtonRear.Enabled = True
        NumVolt.Enabled = True
        NumCurr.Enabled = True
        cobRang.Enabled = True
        cobType.Enabled = True
        GroupBoxVandI.Enabled = True
        SVICH1ToolStripMenuItem.Enabled = True

        ButtonOutput2.Enabled = True
        NumVolt2.Enabled = True
        NumCurr2.Enabled = True
        cobRang2.Enabled = True
        cobType2.Enabled = True
        GroupBoxVandI2.Enabled = True
        SVICH2ToolStripMenuItem.Enabled = True

    End Sub
    ''' <summary>
    ''' Reads channel 1, then channel 2; for each, range and type come before voltage and current
    ''' because ReadCurrent2 checks cobRang2.Text when setting its display. ReadValue stays 1 for
    ''' the whole sequence and READVANDI only around channel 1's first four reads.
    ''' </summary>
    Public Sub ReadPPH()
        ReadValue = 1
        Call ReadOUTP()
        Call ReadREAR()
        READVANDI = 1
        Call ReadCurrRang()
        Call ReadCurrType()
        Call ReadVoltage()
        Call ReadCurrent()
        READVANDI = 0
        ReadAverVIDVMRead(1)
        If cobType.Text = "V AND I" Then
            Call ReadVI()
            Call ReadResistance()
        ElseIf cobType.Text = "PCURrent" Then

        ElseIf cobType.Text = "LINTegration" Then

        Else

        End If
        Call ReadNrc()
        Call ReadNrv()
        LabelSourceDVM.ForeColor = Color.Chartreuse

        Call ReadOUTP2()
        Call ReadCurrRang2()
        Call ReadCurrType2()
        Call ReadVoltage2()
        Call ReadCurrent2()
        ReadAverVIDVMRead(2)
        If cobType2.Text = "V AND I" Then
            Call ReadVI2()
        ElseIf cobType2.Text = "DVMeter" Then
        ElseIf cobType2.Text = "PCURrent" Then
        ElseIf cobType2.Text = "LINTegration" Then
        Else

        End If
        Call ReadNrc2()
        Call ReadNrv2()
        LabelSourceDVM2.ForeColor = Color.Cyan
        ReadValue = 0
    End Sub


    Private Sub WriteToFile(ByVal FileName As String, ByVal PointArray As Single(,), ByVal Steps As Long)
        Dim CSV As System.IO.StreamWriter

        ' A blank or whitespace-only name shows a prompt and writes nothing; otherwise the file is
        ' created or overwritten, since append is False. The writer is opened outside the Try, so
        ' a failure to open reaches the caller instead of setting DataError.
        If Trim(FileName) <> "" Then
            CSV = New System.IO.StreamWriter(FileName, False)

            Try
                ' Write the headings for the table.   
                CSV.WriteLine("Voltage(V),Current(A),Time(S),,")

                ' Write the Dynamic Update Table.
                For index As Integer = 0 To Steps - 1
                    ' Columns come out as PointArray rows 1, 2 and then 0, each formatted with
                    ' cultureFormat; ReadFile maps them back in the same order, so a saved program
                    ' reloads into the same DataAll rows.
                    CSV.WriteLine(PointArray(1, index).ToString(cultureFormat) & "," & PointArray(2, index).ToString(cultureFormat) & "," & PointArray(0, index).ToString(cultureFormat) & ",")
                Next

            Catch ex As Exception
                MsgBox(ex.ToString)
                ' The caller then reports no save.
                DataError = True
            Finally

                '  Close the file.
                CSV.Close()

            End Try
        Else
            MsgBox("Please enter filename.")
        End If

    End Sub
    ''' <summary>
    ''' Setting numStep.Value raises numStep_ValueChanged, which adds grid rows while ch is
    ''' True. The rows must exist before the loop indexes them, so this assignment comes first.
    ''' </summary>
    Private Sub WritetoDataGrid(ByVal Nstep As Integer)

        Dim Lstep As Integer

        ' numstep is for conserving the number of steps on the form, not to confuse it with Nstep, 
        ' which is basically LastStep in this sub
        numStep.Value = Nstep

        ' Grid columns 1 to 3 take DataAll rows 0 to 2, while column 0 keeps the step number that
        ' numStep_ValueChanged wrote. Setting CurrentCell before each write moves the selection,
        ' which ends on the last row's column 3.
        For Lstep = 0 To Nstep - 1
            ' this loadsall the Data into the Datagridview
            ProDataGridView.CurrentCell = ProDataGridView(1, Lstep)
            ProDataGridView.CurrentCell.Value = DataAll(0, Lstep)

            ProDataGridView.CurrentCell = ProDataGridView(2, Lstep)
            ProDataGridView.CurrentCell.Value = DataAll(1, Lstep)

            ProDataGridView.CurrentCell = ProDataGridView(3, Lstep)
            ProDataGridView.CurrentCell.Value = DataAll(2, Lstep)

        Next

    End Sub

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining Or System.Runtime.CompilerServices.MethodImplOptions.NoOptimization)> _
    Private Sub Delay(ByVal DelayNum As Long)

        Dim Frequency As Long, StartTime As Long, EndTime As Long
        ' Busy-waits for DelayNum milliseconds on the calling thread, using elapsed ms = ticks /
        ' Frequency * 1000, so with a 10,000,000 Hz counter 5,000,000 ticks is 500 ms. The loop
        ' keeps the CPU busy and the form unresponsive until it ends. Without a high-resolution
        ' counter, End terminates the whole application instead of returning.
        If QueryPerformanceFrequency(Frequency) Then
            QueryPerformanceCounter(StartTime)

            Do
                QueryPerformanceCounter(EndTime)
            Loop Until (((EndTime - StartTime) / Frequency * 1000) >= DelayNum)

        Else    ' The installed hardware does not support a high- 
            ' resolution performance counter.
            End
        End If
    End Sub



    ' this function checks the validity of the Data at the time the program is SEND
    Private Sub GetData(ByVal StepCount As Integer)
        Dim lastStep As Integer
        Dim V As Single, I As Single, T As Single

        ' The first pass checks only the time column of every step, so a time error is reported
        ' before any value error; the second pass then checks columns 2 and 3. Any failure sets
        ' DataError and returns at once, leaving DataAll only partly filled.
        For lastStep = 0 To StepCount - 1
            ProDataGridView.CurrentCell = ProDataGridView(1, lastStep)
            If IsNumeric(ProDataGridView.CurrentCell.Value) Then
                T = ProDataGridView.CurrentCell.Value
                ' Both bounds are inclusive, so each step lasts from 0.001 s to 3600 s.
                ' ButtonView_Click relies on this to keep the total time above zero.
                If ((T >= 0.001) And (T <= 3600)) Then
                    DataAll(0, lastStep) = T
                Else
                    MsgBox(vbLf & "Step " & lastStep + 1 & " has Time Data Error!" & vbLf _
                           & vbLf & "Please Check Time Limit !!")
                    DataError = True
                    Exit Sub
                End If
            Else
                MsgBox("Data Error!")
                DataError = True
                Exit Sub
            End If

        Next

        For lastStep = 0 To StepCount - 1

            ProDataGridView.CurrentCell = ProDataGridView(2, lastStep)
            If IsNumeric(ProDataGridView.CurrentCell.Value) Then
                I = ProDataGridView.CurrentCell.Value

                ProDataGridView.CurrentCell = ProDataGridView(3, lastStep)
                If IsNumeric(ProDataGridView.CurrentCell.Value) Then
                    V = ProDataGridView.CurrentCell.Value
                    ' The limit on the column 2 value depends on column 3: below 3.2 it may reach
                    ' 15.2, at 3.2 or more only 9.2. For example, 3.0 with 12 passes and 5.0 with
                    ' 12 fails.
                    If V < 3.2 Then
                        If I <= 15.2 Then
                            DataAll(1, lastStep) = I
                            DataAll(2, lastStep) = V

                        Else

                            MsgBox(vbLf & "Step " & lastStep + 1 & " has Data Error!" & vbLf _
                                 & vbLf & "Please Check Data Limit !!")
                            DataError = True
                            Exit Sub

                        End If
                    Else
                        If I <= 9.2 Then
                            DataAll(1, lastStep) = I
                            DataAll(2, lastStep) = V
                        Else

                            MsgBox(vbLf & "Step " & lastStep + 1 & " has Data Error!" & vbLf _
                                    & vbLf & "Please Check Data Limit !!")
                            DataError = True
                            Exit Sub

                        End If
                    End If

                Else
                    MsgBox("Data Error!")
                    DataError = True
                    Exit Sub
                End If
            Else
                MsgBox("Data Error!")
                DataError = True
                Exit Sub
            End If
        Next

        ' DataError becomes False only after every step has passed both loops.
        DataError = False

    End Sub
    Private Sub ReadFile(ByVal FileName As String)
        Dim Tok As Single, Iok As Single, Vok As Single
        Dim CSV As System.IO.StreamReader
        Dim StrGetData As String, row As Integer = -1
        Dim Str As String()
        Dim FormatOk As Boolean
        Dim StepsReadFile As Integer

        ' A blank name or a path that does not exist returns without any message.
        If Trim(FileName) <> "" Then

            If My.Computer.FileSystem.FileExists(FileName) Then

                Try
                    Dim CSV1 As System.IO.StreamReader
                    Dim StrGetData1 As String

                    CSV1 = New System.IO.StreamReader(FileName, False)
                    ' This pass only counts lines; Peek returns -1 at end of file, which ends the
                    ' loop. One line is the header, so a header plus three data rows gives 3
                    ' steps, and only 1 to 1000 steps are accepted.
                    Do While CSV1.Peek() > 0

                        StrGetData1 = CSV1.ReadLine() 'Read a line
                        StepsReadFile += 1
                    Loop
                    CSV1.Close()
                    StepsReadFile -= 1

                    If StepsReadFile > 0 And StepsReadFile <= 1000 Then
                        FormatOk = True
                    Else
                        FormatOk = False
                    End If
                    If FormatOk = False Then
                        MsgBox("File format error!")
                        Exit Sub
                    End If
                    ' row starts at -1, so the first read consumes the header and data lines fill
                    ' DataAll from index 0. ReDim without Preserve discards any program already in
                    ' DataAll.
                    CSV = New System.IO.StreamReader(FileName, False)
                    ReDim DataAll(2, StepsReadFile - 1)
                    Do While CSV.Peek() > 0 And row <= StepsReadFile

                        If row < 0 Then
                            StrGetData = CSV.ReadLine()  '讀一行
                            Str = Split(StrGetData, ",")
                            If StepsReadFile > 0 Then FormatOk = True Else FormatOk = False
                        ElseIf row >= 0 Then
                            StrGetData = CSV.ReadLine()  '讀一行
                            Str = Split(StrGetData, ",")
                            ' CSV column 2 goes to row 0, column 0 to row 1 and column 1 to row 2.
                            ' Val gives 0 for a non-numeric field, while a line with fewer than
                            ' three fields throws on Str(2) and is reported by the Catch. Values
                            ' are not range-checked here; GetData checks them when the program is
                            ' viewed.
                            Tok = Val(Str(2))
                            Vok = Val(Str(0))
                            Iok = Val(Str(1))

                            DataAll(0, row) = Tok
                            DataAll(1, row) = Vok
                            DataAll(2, row) = Iok
                        End If
                        row += 1

                    Loop

                    WritetoDataGrid(StepsReadFile)

                Catch ex As Exception
                    MsgBox(ex.ToString)
                Finally
                    ' Exit Sub after a format error still runs this block before CSV has been
                    ' opened, hence the Nothing check.
                    If CSV IsNot Nothing Then
                        CSV.Close()
                    End If
                End Try
            End If
        End If
    End Sub


    Private Sub numStep_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numStep.ValueChanged

        Dim thisStep As Integer

        If ch Then

            ' st is the row count from the previous change. Growing from 2 to 5 adds rows 2, 3 and
            ' 4, numbered 3, 4 and 5 in column 0.
            If numStep.Value > st Then
                For thisStep = st To numStep.Value - 1
                    ' this is to add row in the form when the Number of Steps increases
                    ProDataGridView.Rows.Add()
                    ProDataGridView.Rows(thisStep).Cells(0).Value = thisStep + 1
                Next
            ElseIf numStep.Value < st Then
                ' this will delete N number of rows
                For thisStep = Convert.ToInt32(numStep.Value) To st - 1
                    ' Removing at the same index each time works because later rows shift down;
                    ' shrinking from 5 to 2 removes index 2 three times.
                    ProDataGridView.Rows.RemoveAt(Convert.ToInt32(numStep.Value))
                Next thisStep
            End If
            ' st changes only while ch is True; when ch is False, the grid and st stay as they
            ' were.
            st = numStep.Value
        Else
            ch = False
        End If

    End Sub

    Private Sub ButtonView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonView.Click
        ' This is to analyze the Data before passing them to the PIC18F device

        Dim thisStep As Integer, value_V_MAX As Single, value_I_MAX As Single


        Sum = 0

        ' Volt indices 4 and 5 and current indices 3 and 4 (50mV/div, 10mV/div, 50mA/div and
        ' 10mA/div) use fixed full-scale values. Every other entry takes its number from the item
        ' text.
        Select Case cobProgramVolt.SelectedIndex
            Case 4 : value_V_MAX = 0.05
            Case 5 : value_V_MAX = 0.01
            Case Else : value_V_MAX = Val(cobProgramVolt.Text)
        End Select
        Select Case cobProgramCurr.SelectedIndex
            Case 3 : value_I_MAX = 0.05
            Case 4 : value_I_MAX = 0.01
            Case Else : value_I_MAX = Val(cobProgramCurr.Text)
        End Select
        ' A step count of 0 leaves the previous preview and DataOK untouched.
        If numStep.Value > 0 Then
            ' The first dimension 2 gives rows 0 to 2, matching the layout GetData fills.
            ReDim DataAll(2, numStep.Value - 1)


            Call GetData(numStep.Value)


            ' On any validation error nothing is drawn and DataOK is not set.
            If DataError = True Then
                Exit Sub
            End If

            'show the total time
            For thisStep = 0 To numStep.Value - 1
                Sum += DataAll(0, thisStep)
            Next thisStep

            ' DrawStep holds the last step index, one less than the count.
            DrawStep = numStep.Value - 1
            ReDim Tim(numStep.Value - 1)
            ReDim D(numStep.Value - 1)
            ReDim DA(numStep.Value - 1)
            For thisStep = 0 To numStep.Value - 1
                ' Each step's width is its share of 300 units of total time; steps of 1 s and 3 s
                ' give Sum 4 and widths 75 and 225.
                Tim(thisStep) = (DataAll(0, thisStep) / Sum) * 300
                ' Heights are scaled so a full-scale value maps to 25 units, row 1 against
                ' value_V_MAX and row 2 against value_I_MAX; a value of 2 against a full scale of
                ' 10 gives 5.
                D(thisStep) = (DataAll(1, thisStep) * 25 / value_V_MAX)
                DA(thisStep) = (DataAll(2, thisStep) * 25 / value_I_MAX)
            Next thisStep

            LastData = True

            ' Sending and the full-scale selectors are enabled, and DataOK is set, only after the
            ' preview has been drawn.
            Call DrawProgram(Pic1.CreateGraphics)
            ButtonSendprogram.Enabled = True
            cobProgramVolt.Enabled = True
            cobProgramCurr.Enabled = True
            DataOK = True
        End If

    End Sub

End Class
