' Drives the step-program page and the connection flow of the form: it draws the
' current-versus-time grid, connects to the instrument through PPH and reads its settings back,
' and turns the step table into a timed voltage program. The two-row array DataAll is the shared
' buffer, with row 0 holding step times and row 1 step voltages. GetData fills it from the grid
' and ReadFile fills it from a CSV file, while WriteToFile, WritetoDataGrid, ButtonView_Click and
' ButtonSendprogram_Click read it. DataError is the shared failure flag that GetData and
' WriteToFile set, and each caller checks it before going on. Within this file the Send button is
' enabled only by a successful View, so a program is validated and previewed before it is sent.
Imports NationalInstruments.VisaNS
Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports VB = Microsoft.VisualBasic
Imports System.Globalization

Partial Public Class PPH1503Form
    Inherits System.Windows.Forms.Form

    '自定义函数
    Public Sub DrawRect()

        ' Redraws the chart frame on PictureBox1. The origin moves to (40, 390) and the y axis is
        ' flipped so the grid can be drawn upward from the bottom-left corner. The axis is flipped
        ' back before the labels so the text is not mirrored.
        Dim I As Integer, ID As Integer
        Dim BlackBrush As New SolidBrush(Color.Black) '定义填充大小
        Dim FN As Font
        FN = New Font("Arial", 8)
        ' The previous Graphics object is released before a new one is taken from the picture box,
        ' since each call replaces Pic.
        If Pic IsNot Nothing Then Pic.Dispose()
        Pic = PictureBox1.CreateGraphics()
        Pic.Clear(Color.White)
        MYpen = New Pen(Color.Black, 1)
        MYpen.DashStyle = Drawing2D.DashStyle.Solid
        Pic.TranslateTransform(40, 390)
        Pic.ScaleTransform(1, -1)
        ' The plot area is 500 by 360 units; the grid below splits it into 10 time divisions of 50
        ' and 5 current divisions of 72.
        Pic.DrawRectangle(MYpen, 0, 0, 500, 360)

        MYpen = New Pen(Color.Green, 1)
        MYpen.DashStyle = Drawing2D.DashStyle.Dash

        For I = 50 To 450 Step 50
            Pic.DrawLine(MYpen, I, 0, I, 360)
        Next I
        For ID = 72 To 288 Step 72
            Pic.DrawLine(MYpen, 0, ID, 500, ID)
        Next ID
        MYpen = New Pen(Color.Black, 1)
        MYpen.DashStyle = Drawing2D.DashStyle.Solid
        ' Restoring the y direction makes positive y point down again, which is why the current
        ' labels are drawn at -ID: the grid line at height 72 gets its label at y = -77.
        Pic.ScaleTransform(1, -1)

        For I = 0 To 500 Step 50
            ' Each 50 px division adds TimeDivValue. Example: I = 150 gives
            ' Szoom + 3 * TimeDivValue.
            Pic.DrawString(VB.Format(Szoom + TimeDivValue * (I / 50), "0.0"), FN, BlackBrush, I - 10, 5)
        Next I

        For ID = 0 To 360 Step 72
            ' Labels start at Vvalue and add CurrDivValue * ID / NumVC for each line; for ID = 144
            ' the label is Vvalue + CurrDivValue * 144 / NumVC.
            Pic.DrawString(Str(Vvalue + CurrDivValue * ID / NumVC), FN, BlackBrush, -30, -ID - 5)
        Next ID

        Pic.DrawString("I(mA)", FN, BlackBrush, 0, -380)
        Pic.DrawString("T(" & Tms & ")", FN, BlackBrush, 470, 15) '显示时间坐标
    End Sub

    ''' <summary>
    ''' Only resets MYpen to a solid one-pixel black pen; no axis is drawn here.
    ''' </summary>
    Public Sub DrawHS()

        '画水平坐标
        MYpen = New Pen(Color.Black, 1)
        MYpen.DashStyle = Drawing2D.DashStyle.Solid
    End Sub


    ''' <summary>
    ''' Like DrawHS, this only resets MYpen and draws nothing.
    ''' </summary>
    Public Sub DrawVS()
        '画垂直坐标
        MYpen = New Pen(Color.Black, 1)
        MYpen.DashStyle = Drawing2D.DashStyle.Solid
    End Sub

    ''' <summary>
    ''' Runs after the modal connect dialog closes. Nothing changes unless IsSendOK is set by then,
    ''' and only then are the controls enabled and the instrument settings read back.
    ''' </summary>
    Private Sub ConnectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click, ConnectToolStripMenuItem.Click

        Dim ConnectForm As New PPH1503ConnectForm
        ConnectForm.ShowDialog(Me)

        If IsSendOK Then
            EnableControls()
            ReadPPH()

            ' Live polling by Timer1 at 250 ms starts only when Timer1Flag is 1 and the mode is V
            ' AND I.
            If Timer1Flag = 1 Then
                If cobType.Text = "V AND I" Then
                    Timer1.Enabled = True
                    Timer1.Interval = 250
                    Timer1.Start()

                End If
            End If

            ' Picks the chart tool by mode text: PCURrent gets the pulse tool, and every other
            ' mode, including unknown text, gets the real-time tool.
            If cobType.Text = "V AND I" Then
                RealTimeCurrentTool()
            ElseIf cobType.Text = "PCURrent" Then
                PulseCurrentTool()
            ElseIf cobType.Text = "LINTegration" Then
                RealTimeCurrentTool()
            Else
                RealTimeCurrentTool()
            End If


        End If
    End Sub
    ''' <summary>
    ''' Turns on the operating controls that Load leaves disabled; the connect handler calls it once
    ''' a connection succeeds.
    ''' </summary>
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
        SaveVANDIToolStripMenuItem.Enabled = True
    End Sub
    Public Sub ReadPPH()

        ReadOUTP()
        ReadREAR()
        ReadCurrRang()
        ReadCurrType()
        ' READVANDI is 1 only while voltage and current are read and is cleared right after, so
        ' those two reads see it set and the later reads do not.
        READVANDI = 1
        ReadVoltage()
        ReadCurrent()
        READVANDI = 0
        ReadAverVIDVMRead()
        If cobType.Text = "V AND I" Then
            ReadVI()
        ElseIf cobType.Text = "DVMeter" Then
        ElseIf cobType.Text = "PCURrent" Then
        ElseIf cobType.Text = "LINTegration" Then
        End If
        ReadNrc()
        ReadNrv()
    End Sub
    ''' <summary>
    ''' Writes the CSV layout that ReadFile parses: a limit-current line, a step-count line and a
    ''' column-title line, then one row per step as index, time and voltage with a trailing comma.
    ''' For example, a first step of 0.5 s at 3.3 V is written as 1,0.5,3.3,
    ''' </summary>
    Private Sub WriteToFile(ByVal FileName As String, ByVal PointArray(,) As Single, ByVal Current As Double, ByVal Steps As Long)
        Dim FileHandle As StreamWriter
        Dim I As Integer

        ' Delete the existing file
        FileHandle = New StreamWriter(FileName, False)
        If Trim(FileName) <> "" Then
            Try
                FileHandle.WriteLine("LimitCurrent(A):" & "," & Current.ToString(cultureFormat) & ",")
                FileHandle.WriteLine("Steps:" & "," & Steps & ",")
                FileHandle.WriteLine("Step" & "," & "Time(s)" & "," & "Voltage(v),,")
                For I = 0 To Steps - 1
                    FileHandle.WriteLine(I + 1 & "," & PointArray(0, I).ToString(cultureFormat) & "," & PointArray(1, I).ToString(cultureFormat) & ",")
                Next
            Catch ex As Exception
                MsgBox(ex.ToString)
                ' The caller then reports no save.
                DataError = True
            Finally
                ' The writer is closed on both success and failure. DataError is only ever set
                ' here, never cleared, so callers rely on GetData having cleared it first.
                FileHandle.Close()
            End Try
        Else
            MsgBox("Please enter filename.")
        End If
    End Sub

    ''' <summary>
    ''' Setting numStep.Value first fires numStep_ValueChanged, which adds or removes grid rows so
    ''' that Nstep rows exist before the loop writes into them. A value outside the control's range
    ''' throws, and ReadFile's handler reports it.
    ''' </summary>
    Private Sub WritetoDataGrid(ByVal CurrentLimit As Single, ByVal Nstep As Integer)
        Dim I As Integer

        numStep.Value = Nstep
        NumericUpDown6.Value = CurrentLimit
        For I = 0 To Nstep - 1
            ' Column 1 holds time and column 2 holds voltage, matching rows 0 and 1 of DataAll.
            ProDataGridView.CurrentCell = ProDataGridView(1, I)
            ProDataGridView.CurrentCell.Value = DataAll(0, I)
            ProDataGridView.CurrentCell = ProDataGridView(2, I)
            ProDataGridView.CurrentCell.Value = DataAll(1, I)
        Next
    End Sub


    ''' <summary>
    ''' Busy-waits DelayNum milliseconds on the high-resolution performance counter; the attribute
    ''' keeps the JIT from inlining the method or optimizing the polling loop.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining Or MethodImplOptions.NoOptimization)> _
    Private Sub Delay(ByVal DelayNum As Long)
        Dim cpuFreq As Long, ctr1 As Long, ctr2 As Long
        If QueryPerformanceFrequency(cpuFreq) <> 0 Then '查询计时器支持的CPU工作频率，注意返回0为不支持

            QueryPerformanceCounter(ctr1) '开始计数

            ' Elapsed milliseconds are the tick difference divided by the frequency, times 1000;
            ' with a 10,000,000 Hz counter and DelayNum 5, the loop spins until 50,000 ticks have
            ' passed.
            Do
                QueryPerformanceCounter(ctr2)
            Loop While (((ctr2 - ctr1) / cpuFreq) * 1000 < DelayNum) '延时
        Else
            End
        End If
    End Sub
    ''' <summary>
    ''' Validates the first St grid rows into DataAll in two passes, all times first and then all
    ''' voltages. It stops at the first bad cell with a message and DataError = True, leaving
    ''' DataAll partly filled. DataError is cleared only when every cell passes.
    ''' </summary>
    Private Sub GetData(ByVal St As Integer)
        Dim I As Integer
        Dim Dtime As Single, Dvoltage As Single
        For I = 0 To St - 1
            ProDataGridView.CurrentCell = ProDataGridView(1, I)
            If IsNumeric(ProDataGridView.CurrentCell.Value) Then
                Dtime = CSng(ProDataGridView.CurrentCell.Value)
                ' Step times must lie between 1 ms and 3600 s, inclusive.
                If Dtime >= 0.001 And Dtime <= 3600.0 Then
                    DataAll(0, I) = Dtime

                Else
                    MsgBox(vbLf & "Step " & I + 1 & " has Time Data Error!" & vbLf & vbLf & "Please Check Time Limit !!")
                    DataError = True
                    Return
                End If

            Else
                MsgBox("Data Error!")
                DataError = True
                Return
            End If
        Next I
        For I = 0 To St - 1
            ProDataGridView.CurrentCell = ProDataGridView(2, I)
            If IsNumeric(ProDataGridView.CurrentCell.Value) Then
                Dvoltage = CSng(ProDataGridView.CurrentCell.Value)

                ' The voltage ceiling depends on the limit current: below 3.2 A a step may go up
                ' to 15.2 V, otherwise only up to 9.2 V. For example, 12 V passes with a 3.0 A
                ' limit but fails with 4.0 A.
                If NumericUpDown6.Value() < 3.2 Then
                    If Dvoltage <= 15.2 Then
                        DataAll(1, I) = Dvoltage
                    Else
                        MsgBox(vbLf & "Step " & I + 1 & " has Data Error!" & vbLf & vbLf & "Please Check Data Limit !!")
                        DataError = True
                        Return
                    End If
                ElseIf Dvoltage <= 9.2 Then
                    DataAll(1, I) = Dvoltage
                Else
                    MsgBox(vbLf & "Step " & I + 1 & " has Data Error!" & vbLf & vbLf & "Please Check Data Limit !!")
                    DataError = True
                    Return
                End If
            Else
                MsgBox("Data Error!")
                DataError = True
                Return
            End If
        Next I
        DataError = False
    End Sub

    ''' <summary>
    ''' Loads a CSV program in two passes: a header pass checks the step count, then a full pass
    ''' fills DataAll and copies it to the grid. A blank or missing file name returns silently, and
    ''' any parse or range error is shown in a message box.
    ''' </summary>
    Private Sub ReadFile(ByVal FileName As String)
        Dim NumStyle As NumberStyles
        Dim I As Integer = -3 '文件指针
        Dim ST As Integer
        Dim LineElements() As String
        Dim RowLine As String
        Dim LimitCurrent As Single
        Dim FileOK As Boolean
        Dim FileHandle As StreamReader = Nothing
        Dim HeadHandle As StreamReader = Nothing

        ' J starts at -2, so the header pass reads at most two lines, the limit-current and
        ' step-count lines.
        Dim J As Integer = -2
        If (Trim(FileName) <> "") And My.Computer.FileSystem.FileExists(FileName) Then
            Try
                HeadHandle = New StreamReader(FileName, False)
                Do While ((HeadHandle.Peek() > 0) And (J < 0))
                    If J < 0 Then
                        RowLine = HeadHandle.ReadLine()
                        LineElements = Split(RowLine, ",")
                        Select Case LCase(Trim(Replace(LineElements(0), " ", "")))
                            Case "limitcurrent(a):", "limitcurrent(a)"
                                ' AllowDecimalPoint accepts no sign, exponent or thousands
                                ' separator, and cultureFormat reads the "." that WriteToFile
                                ' writes.
                                LimitCurrent = Single.Parse(LineElements(1), NumberStyles.AllowDecimalPoint, cultureFormat)
                            Case "steps:", "steps"
                                ' NumStyle is never assigned, so it is NumberStyles.None and the
                                ' count must be plain digits.
                                ST = Long.Parse(LineElements(1), NumStyle)
                                ' A program holds 1 to 20 steps. Any other count, or a missing
                                ' steps line among the first two lines, rejects the file.
                                If ST > 0 And ST <= 20 Then
                                    FileOK = True
                                Else
                                    FileOK = False
                                End If
                        End Select
                    End If

                    J = J + 1
                Loop

                HeadHandle.Close()
                If FileOK = False Then
                    MsgBox("File format error!")
                    Return
                End If

                Dim VTime As Single
                Dim VVoltage As Single

                FileHandle = New StreamReader(FileName, False)
                ReDim DataAll(1, ST - 1)
                Do While ((FileHandle.Peek() > 0) And I < ST)
                    If I < 0 Then
                        RowLine = FileHandle.ReadLine()
                        LineElements = Split(RowLine, ",")
                        Select Case LCase(Trim(Replace(LineElements(0), " ", "")))
                            Case "limitcurrent(a):", "limitcurrent(a)"
                                LimitCurrent = Single.Parse(LineElements(1), NumberStyles.AllowDecimalPoint, cultureFormat)

                            Case "steps:", "steps"
                                ST = Long.Parse(LineElements(1), NumStyle)
                                If ST > 0 Then
                                    FileOK = True
                                Else
                                    FileOK = False
                                End If
                        End Select
                    ElseIf I >= 0 Then
                        '读数据，读出的直接放到表格式，直接读到数组前的是DataGrid不能相用，只能单列读
                        RowLine = FileHandle.ReadLine()
                        LineElements = Split(RowLine, ",")
                        ' Val reads the time and voltage columns leniently, so a non-numeric cell
                        ' becomes 0 rather than raising an error.
                        VTime = Val(LineElements(1))
                        VVoltage = Val(LineElements(2))
                        DataAll(0, I) = VTime
                        DataAll(1, I) = VVoltage
                    End If

                    I = I + 1
                Loop
                WritetoDataGrid(LimitCurrent, ST)
            Catch ex As Exception
                MsgBox(ex.ToString)
            Finally
                If Not HeadHandle Is Nothing Then HeadHandle.Close()
                If Not FileHandle Is Nothing Then
                    FileHandle.Close()
                End If
            End Try

        Else
            Return
        End If
    End Sub

    ''' <summary>
    ''' Once ch is True, keeps the grid row count equal to numStep; st holds the row count from the
    ''' previous change.
    ''' </summary>
    Private Sub numStep_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numStep.ValueChanged
        Dim I As Integer
        If ch = True Then
            If numStep.Value > st Then
                For I = st To numStep.Value - 1

                    ProDataGridView.Rows.Add()
                    ProDataGridView.Rows(I).Cells(0).Value = I + 1

                Next I
            ElseIf numStep.Value < st Then
                For I = numStep.Value To st - 1
                    ' Rows are removed at the same index each time because the following rows
                    ' shift up. For example, going from 10 to 7 removes index 7 three times.
                    ProDataGridView.Rows.RemoveAt(numStep.Value)
                Next I
            End If
            st = numStep.Value

        Else
            ch = False
        End If

    End Sub

    Private Sub ButtonView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonView.Click
        Dim I As Integer
        Dim Volt As Single
        Sum = 0

        ' Sets the volts per division for the preview: list entries 4 and 5 are fixed at 0.05 and
        ' 0.01, and other entries are parsed from the item text.
        Select Case cobProgramVolt.SelectedIndex
            Case 4
                Volt = 0.05
            Case 5
                Volt = 0.01
            Case Else
                Volt = Val(cobProgramVolt.Text)
        End Select

        If numStep.Value > 0 Then '扫描的点至少有一个时，才做处理

            ReDim DataAll(1, numStep.Value - 1)
            GetData(numStep.Value)
            If DataError = True Then Return
            For I = 0 To numStep.Value - 1
                Sum = Sum + DataAll(0, I)
            Next
            DrawStep = numStep.Value - 1
            ReDim Tim(numStep.Value - 1)
            ReDim D(numStep.Value - 1)
            For I = 0 To numStep.Value - 1
                ' Each step's width is its share of the total time scaled to 300 units, and its
                ' height is 25 units per volt division. For example, times of 1, 2 and 3 s give
                ' widths 50, 100 and 150, and 2 V at 0.5 V per division gives a height of 100.
                Tim(I) = (DataAll(0, I) / Sum) * 300
                D(I) = (DataAll(1, I) * 25 / Volt)
            Next I
            LastData = True
            DrawProgram(Pic1.CreateGraphics())
            ' Sending is enabled only after a valid preview.
            ButtonSendprogram.Enabled = True
            cobProgramVolt.Enabled = True
            DataOK = True
        End If
    End Sub

    ''' <summary>
    ''' Uploads the step program. It first disables the buttons and all four timers so that no
    ''' polling query interleaves with the transfer, then reconnects and sends the limit current,
    ''' the step count and each step. Any failure, including a refused acknowledgement, ends in the
    ''' Catch block, which re-enables Send, View and Source but leaves Stop disabled.
    ''' </summary>
    Private Sub ButtonSendprogram_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSendprogram.Click
        Dim I As Integer
        Dim StepAck As String = ""
        Dim BackData As String = ""
        Dim SendErr As Integer

        ButtonSendprogram.Enabled = False
        ButtonSource.Enabled = False
        ButtonStopprogram.Enabled = False
        ButtonView.Enabled = False
        Timer1.Enabled = False
        Timer2.Enabled = False
        Timer3.Enabled = False
        Timer4.Enabled = False
        ToolStripStatusLabel.Text = "It's sending........"

        PPH.disconnect
        Try

            If PPH.Connect = True Then

                ' The output is switched off and the function set before the steps are loaded. The
                ' output and the external trigger are enabled only after every step is
                ' acknowledged.
                PPH.SendCMD("OUTPut OFF")
                PPH.SendCMD("SENSe:FUNCtion VOLTage")
                PPH.SendCMD("CURRent " + NumericUpDown6.Value.ToString(cultureFormat))

                ' Each reply has its line feed stripped and must then equal ACK exactly.
                PPH.SendQuery("TRIG:EXT:STEP:READ NONE", BackData)
                BackData = Replace(BackData, vbLf, "")
                If BackData = "ACK" Then
                    PPH.SendCMD("TRIG:EXT:STEP:POIN " + numStep.Value.ToString(cultureFormat))
                    For I = 0 To numStep.Value - 1
                        SendErr = 0
                        ' DoEvents lets the window repaint between steps of the upload.
                        Application.DoEvents()
                        ' Each step is sent as its 1-based number, then voltage, then time, for
                        ' example trig:ext:step 1,3.3,0.5, and is resent until it is acknowledged.
                        Do
                            '停止更新时间不能太长。无输出时，测试 2010-10-18
                            PPH.SendQuery("trig:ext:step " & I + 1 & "," & DataAll(1, I).ToString(cultureFormat) & "," & DataAll(0, I).ToString(cultureFormat), StepAck)
                            StepAck = Replace(StepAck, vbLf, "")
                            If StepAck = "ACK" Then

                                Exit Do
                            Else
                                ' SendErr runs 0 to 3 before giving up, so each step gets up to
                                ' four attempts; the error path below then frees the buttons.
                                If SendErr >= 3 Then
                                    MsgBox("Error !")

                                    Throw New Exception("Step " & I + 1 & " was not acknowledged.")
                                End If
                                SendErr = SendErr + 1
                            End If
                        Loop
                    Next I

                    PPH.SendCMD("OUTPut ON")
                    PPH.SendCMD("TRIG:EXT:ENAB ON")

                Else
                    Throw New Exception("The step buffer was not acknowledged.")
                End If

                ToolStripStatusLabel.Text = "Running"
                ButtonStopprogram.Enabled = True

                ToolStripStatusLabel.Text = "Send Successful!"
            Else
                MsgBox("Connected Error!")
                Throw New Exception("Connected Error!")
            End If

        Catch ex As Exception
            ButtonSendprogram.Enabled = True
            ButtonView.Enabled = True
            ButtonSource.Enabled = True
            ToolStripStatusLabel.Text = "Send Error!"
        End Try


    End Sub

    ''' <summary>
    ''' Stops a running program. The external trigger is disabled before the output is turned off,
    ''' and the READ SYNC reply is kept in AckOK, which ButtonSource_Click checks later.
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
        Catch ex As Exception
            MsgBox("Connected Error!")
        End Try

    End Sub

    ''' <summary>
    ''' The selected file goes straight to ReadFile; a cancelled dialog does nothing.
    ''' </summary>
    Private Sub ButtonLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLoad.Click
        Dim openFile As OpenFileDialog
        openFile = New OpenFileDialog
        openFile.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        openFile.Filter = "Curve File (*.CSV)|*.CSV"

        If openFile.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            Dim FileName As String = openFile.FileName
            ReadFile(FileName)
        End If
    End Sub

    ''' <summary>
    ''' Save re-reads and validates the grid into DataAll before writing, so only a table that
    ''' passes GetData reaches the file.
    ''' </summary>
    Private Sub ButtonSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSaveAs.Click

        Dim saveFile As SaveFileDialog = New SaveFileDialog()

        saveFile.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        saveFile.Filter = "Curve File (*.csv)|*.csv"
        saveFile.RestoreDirectory = False
        If saveFile.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            Dim FileName As String = saveFile.FileName
            ReDim DataAll(1, numStep.Value - 1)
            GetData(numStep.Value)
            If DataError = True Then

                Return
            End If

            WriteToFile(FileName, DataAll, NumericUpDown6.Value(), numStep.Value)
            If DataError = True Then Return
            MsgBox("The Data is saved to " & FileName & """.")
        End If
    End Sub

    ''' <summary>
    ''' Switches to the Source Measurement page. If a stop reply has been stored in AckOK, the
    ''' program's limit current is copied to NumCurr.
    ''' </summary>
    Private Sub ButtonSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSource.Click
        If AckOK <> "" Then
            NumCurr.Value = NumericUpDown6.Value()
        End If
        Panel1.SendToBack()
        ButtonSource.FlatStyle = FlatStyle.Flat
        ButtonProgram.FlatStyle = FlatStyle.Standard
        Panel1.Visible = False
        ButtonSource.Enabled = False
        ButtonProgram.Enabled = True
        GroupBoxPicture.Visible = True
        ' Label12 shows the output state: OFF stays OFF in red, and any other text is shown as ON
        ' in green.
        If Label12.Text = "OFF" Then
            Label12.Text = "OFF"
            Label12.ForeColor = Color.Red
        Else
            Label12.Text = "ON"
            Label12.ForeColor = Color.GreenYellow
        End If
    End Sub


    ''' <summary>
    ''' Switches to the program page, clears TimerOK and redraws the program preview; Stop stays
    ''' disabled until a send succeeds.
    ''' </summary>
    Private Sub ButtonProgram_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonProgram.Click
        TimerOK = False
        Panel1.BringToFront()
        ButtonProgram.FlatStyle = FlatStyle.Flat
        ButtonSource.FlatStyle = FlatStyle.Standard
        Panel1.Visible = True
        ButtonProgram.Enabled = False

        ButtonSource.Enabled = True

        GroupBoxPicture.Visible = False
        ButtonStopprogram.Enabled = False
        DrawProgram(Pic1.CreateGraphics())
    End Sub

    ''' <summary>
    ''' Exit closes PPHSeriesForm rather than this form.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click, ToolStripButton1.Click
        PPHSeriesForm.Close()
    End Sub

    Private Sub PPH1503Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The timers are stopped before disconnecting so none can tick while the link is closing.
        ' Any exception is swallowed so the form still closes.
        If IsSendOK Then
            Try
                Timer1.Enabled = False
                Timer2.Enabled = False
                Timer3.Enabled = False
                Timer4.Enabled = False
                PPH.disconnect()
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Sets up the initial screen: timers off, the Source page shown, the chart grid drawn, ten
    ''' numbered grid rows, and the operating controls disabled.
    ''' </summary>
    Private Sub PPH1503Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Timer1.Enabled = False
        Timer2.Enabled = False
        Timer3.Enabled = False
        Timer4.Enabled = False

        Panel3.Visible = False

        ' The Source Measurement page shows first: its button is flat and disabled.
        ButtonSource.FlatStyle = FlatStyle.Flat
        ButtonProgram.FlatStyle = FlatStyle.Standard
        Panel1.Visible = False
        ButtonSource.Enabled = False
        ButtonProgram.Enabled = True

        DrawRect()

        Dim Index As Integer
        For Index = 0 To 9
            ProDataGridView.Rows.Add()
            ProDataGridView.Rows(Index).Cells(0).Value = Index + 1
        Next

        GroupBoxPicture.Visible = True
        ' The operating controls stay disabled until a connection enables them (EnableControls).
        GroupBoxVandI.Enabled = False
        SaveVANDIToolStripMenuItem.Enabled = False
        DisableControls()

        cobProgramVolt.Enabled = False

        ' ch is set last, so numStep changes during setup do not touch the grid rows added above.
        ch = True
    End Sub
End Class
