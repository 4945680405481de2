Imports System.Drawing
Imports System.Globalization
Imports System.IO
Imports PPH_Series.Module1
Imports PPH_Series

''' <summary>
''' The PPH-1503 panel, opened as the program opens it, against the instrument stand-in.
''' </summary>
Public Class SinglePanelTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets a new instance of this class, so every test starts its own instrument process
    ''' and program. This field comes before Run so the instrument is started first: its constructor
    ''' writes the VISA_RESOURCES setting, which Run.Connect reads when a test connects over USB.
    ''' </summary>
    Private ReadOnly Instrument As New InstrumentProcess("PPH1503")
    ''' <summary>
    ''' Starting the program blocks until its main form is visible. The model dialog that follows is
    ''' answered in the constructor.
    ''' </summary>
    Private ReadOnly Run As New ProgramRun()
    Private ReadOnly Panel As PPH1503Form
    ''' <summary>
    ''' The "N" format gives 32 hex digits with no hyphens, so each test writes its CSV files to a
    ''' folder of its own. Dispose deletes that folder recursively.
    ''' </summary>
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "pph-" & Guid.NewGuid().ToString("N"))

    ''' <summary>
    ''' The instrument's values are set before the panel exists, so a connect must read them back.
    ''' ConnectReadsBackTheInstrumentState expects 5 V, 0.4 A and Rear.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(Folder)
        ' A command without "?" gets no reply, so Query returns Nothing here after its 150 ms
        ' pause.
        Instrument.Query("sour:volt 5")
        Instrument.Query("sour:curr 0.4")
        Instrument.Query("rout:term rear")
        ' Pick waits for the type-select dialog and confirms the model. The PPH1503Form can only
        ' be awaited after that.
        Run.Pick("PPH-1503")
        Panel = Run.WaitFor(Of PPH1503Form)()
    End Sub

    ''' <summary>
    ''' The culture is reset first so that a later test's program thread does not inherit de-DE. The
    ''' program is closed before the instrument is killed. A test that already disposed the
    ''' instrument is harmless here: HasExited is then true, so Kill is skipped and WaitForExit
    ''' returns at once.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        CultureInfo.DefaultThreadCurrentCulture = Nothing
        Run.Dispose()
        Instrument.Dispose()
        Directory.Delete(Folder, True)
    End Sub

    Private Sub Connect()
        ' Run.Connect joins the texts of the message boxes shown during the connect, so an empty
        ' string means the LAN connect showed none.
        Assert.Equal("", Run.Connect(Panel.ConnectToolStripMenuItem, "LAN"))
    End Sub

    Private Sub SelectType(ByVal type As String)
        ' The type is chosen by its item text. If the text is not in the list, IndexOf gives -1,
        ' which clears the selection instead of switching the view.
        Run.Run(Sub() Panel.cobType.SelectedIndex = Panel.cobType.Items.IndexOf(type))
    End Sub

    ''' <summary>
    ''' Gives the program's thread, which sets no culture of its own, one whose decimal separator
    ''' is a comma, as on a PC with such regional settings.
    ''' </summary>
    Private Sub UseCommaCulture()
        ' de-DE writes one half as "0,5", so any parse or format that relies on the current
        ' culture would use a comma.
        CultureInfo.DefaultThreadCurrentCulture = New CultureInfo("de-DE")
    End Sub

    <Fact>
    Public Sub ConnectReadsBackTheInstrumentState()
        Assert.False(Run.Get(Function() Panel.ButtonOutput.Enabled))
        Connect()
        Assert.Equal("Connect Successful !", Run.Get(Function() Panel.ToolStripStatusLabel.Text))
        ' The main window's caption names the model and the LAN address typed by Run.Connect.
        Assert.Equal("PPH1503(127.0.0.1)", Run.Get(Function() Run.Main.Text))
        Assert.Equal(5D, Run.Get(Function() Panel.NumVolt.Value))
        Assert.Equal(0.4D, Run.Get(Function() Panel.NumCurr.Value))
        ' The "rout:term rear" sent in the constructor is shown as "Rear"; Label12 shows the
        ' output state.
        Assert.Equal("Rear", Run.Get(Function() Panel.LabelRear.Text))
        Assert.Equal("OFF", Run.Get(Function() Panel.Label12.Text))
        Assert.Equal("V AND I", Run.Get(Function() Panel.cobType.Text))
        Assert.True(Run.Get(Function() Panel.ButtonOutput.Enabled))
    End Sub

    <Fact>
    Public Sub ConnectOverUsbUsesTheVisaSession()
        Assert.Equal("", Run.Connect(Panel.ConnectToolStripMenuItem, "USB"))
        Assert.Equal("Connect Successful !", Run.Get(Function() Panel.ToolStripStatusLabel.Text))
        Assert.IsType(Of PPHCOM)(PPH)
        Assert.Equal(5D, Run.Get(Function() Panel.NumVolt.Value))
    End Sub

    <Fact>
    Public Sub OutputFollowsTheSetVoltageAndCurrent()
        Connect()
        ' Setting the values on the UI thread fires their change handlers, which send the new
        ' values. Query's 150 ms pause lets those commands arrive before the check.
        Run.Run(Sub()
                    Panel.NumVolt.Value = 3
                    Panel.NumCurr.Value = 0.2D
                End Sub)
        Assert.Equal("3", Instrument.Query("sour:volt?"))
        Assert.Equal("0.2", Instrument.Query("sour:curr?"))

        Run.Run(Sub() Panel.ButtonOutput.PerformClick())
        ' Idle lets the panel's timer read the source back. Volts are shown with three decimals
        ' and amps with four.
        Run.Idle(1000)
        Assert.Equal("ON", Instrument.Query("outp?"))
        Assert.Equal("3.000 V", Run.Get(Function() Panel.LabelSourceVolt.Text))
        Assert.Equal("0.2000 A", Run.Get(Function() Panel.LabelSourceCurr.Text))

        Run.Run(Sub() Panel.ButtonOutput.PerformClick())
        Assert.Equal("OFF", Instrument.Query("outp?"))
        ' With the output off, the labels hold padded zero texts, and the exact spaces are
        ' compared.
        Assert.Equal("0.000   V", Run.Get(Function() Panel.LabelSourceVolt.Text))
        Assert.Equal("0.0000  A", Run.Get(Function() Panel.LabelSourceCurr.Text))

        ' Each click flips the terminal, rear to front and back to rear.
        Run.Run(Sub() Panel.ButtonRear.PerformClick())
        Assert.Equal("FRONT", Instrument.Query("rout:term?"))
        Assert.Equal("Front", Run.Get(Function() Panel.LabelRear.Text))
        Run.Run(Sub() Panel.ButtonRear.PerformClick())
        Assert.Equal("REAR", Instrument.Query("rout:term?"))

        ' Under a comma culture, an auto-range reading of 0.00005 A is still shown in mA.
        UseCommaCulture()
        ' With 0.0005 V set, the current reading traced here is 0.00005 A. Times 1000 that is 0.05
        ' mA, which is shown with four decimals as 0,0500 under the comma culture.
        Run.Run(Sub()
                    Panel.NumVolt.Value = 0.0005D
                    Panel.ButtonOutput.PerformClick()
                End Sub)
        Run.Idle(1000)
        Assert.Equal("0,0500mA", Run.Get(Function() Panel.LabelSourceCurr.Text))
    End Sub

    <Fact>
    Public Sub DvmShowsTheMeasuredVoltage()
        Connect()
        Run.Run(Sub() Panel.ButtonOutput.PerformClick())
        SelectType("DVMeter")
        ' The DVM view shows the 5 V set in the constructor, with a lowercase unit and two spaces.
        Assert.Equal("5.000  v", Run.Get(Function() Panel.LabelSourceDVM.Text))
    End Sub

    <Fact>
    Public Sub PulseCurrentLoadsItsWaveformAndSendsItsSettings()
        Connect()
        Run.Run(Sub() Panel.ButtonOutput.PerformClick())
        ' Choosing the pulse view switches the instrument's sense function, checked by the first
        ' query.
        SelectType("PCURrent")
        Assert.Equal("PCURrent", Instrument.Query("sens:func?"))
        Run.Run(Sub()
                    Panel.NumPulseDelay.Value = 0.05D
                    Panel.NumPulseLevel.Value = 2
                    Panel.NumPulseAver.Value = 7
                    ' Index 1 of the mode box reaches the instrument as LOW.
                    Panel.cobPulseMode.SelectedIndex = 1
                    ' The control's 500 reaches the instrument as 0.0005, so it is divided by one
                    ' million before sending.
                    Panel.NumPulseintTime.Value = 500
                End Sub)
        Assert.Equal("0.05", Instrument.Query("sens:pcur:sync:delay?"))
        Assert.Equal("2", Instrument.Query("sens:pcur:sync:tlevel?"))
        Assert.Equal("7", Instrument.Query("sens:pcur:aver?"))
        Assert.Equal("LOW", Instrument.Query("sens:pcur:mode?"))
        Assert.Equal("0.0005", Instrument.Query("sens:pcur:time:low?"))

        ' An empty string means the waveform load showed no message box.
        Assert.Equal("", Run.Run(Sub() Panel.ButtonDataload.PerformClick()))
        ' PD is private, so Run.Field reads it by reflection on the UI thread. Index 4999 needs at
        ' least 5000 samples; the sample at 2000 carries the 0.4 A set in the constructor.
        Dim samples As Single() = Run.Field(Of Single())(Panel, "PD")
        Assert.Equal(0.4F, samples(2000))
        Assert.Equal(0F, samples(4999))
        ' The averaging count in use before the capture is restored.
        Assert.Equal("7", Instrument.Query("sens:pcur:aver?"))
    End Sub

    <Fact>
    Public Sub LongIntegrationReloadsAndSendsItsSettings()
        Connect()
        Run.Run(Sub() Panel.ButtonOutput.PerformClick())
        SelectType("LINTegration")
        Assert.Equal("LINTegration", Instrument.Query("sens:func?"))
        Run.Run(Sub()
                    ' The same pulse controls serve the long-integration view but send other
                    ' commands. Mode index 2 becomes FALLING, the delay box becomes the timeout,
                    ' and the level box becomes the trigger level.
                    Panel.cobPulseMode.SelectedIndex = 2
                    Panel.NumPulseDelay.Value = 5
                    Panel.NumPulseLevel.Value = 1.5D
                End Sub)
        Assert.Equal("FALLING", Instrument.Query("sens:lint:tedg?"))
        Assert.Equal("5", Instrument.Query("sens:lint:timeout?"))
        Assert.Equal("1.5", Instrument.Query("sens:lint:tlevel?"))

        Run.Run(Sub() Panel.ButtonReload.PerformClick())
        ' Reload puts the reading in the DVM label in amps with four decimals.
        Assert.Equal("0.4000 A", Run.Get(Function() Panel.LabelSourceDVM.Text))
    End Sub

    <Fact>
    Public Sub VAndISettingsReachTheInstrument()
        Connect()
        Run.Run(Sub()
                    ' Each control maps to its own command. Index 1 of the limit box is TRIP,
                    ' index 2 of the power-on box is SAV1, and index 1 of the relay box is ONE.
                    Panel.NumintRate.Value = 2
                    Panel.cobLimMode.SelectedIndex = 1
                    Panel.cobPowOnSetup.SelectedIndex = 2
                    Panel.cobRelaycon.SelectedIndex = 1
                    Panel.NumVIAver.Value = 5
                    Panel.CheckBoxOVP.Checked = True
                End Sub)
        Assert.Equal("2", Instrument.Query("sens:nplc?"))
        Assert.Equal("TRIP", Instrument.Query("curr:type?"))
        Assert.Equal("SAV1", Instrument.Query("syst:pos?"))
        Assert.Equal("ONE", Instrument.Query("outp:rel?"))
        Assert.Equal("5", Instrument.Query("sens:aver?"))
        Assert.Equal("ON", Instrument.Query("outp:ovp:stat?"))
        Run.Run(Sub() Panel.numOVP.Value = 6)
        Assert.Equal("6", Instrument.Query("outp:ovp?"))

        ' A recall re-reads the panel from the instrument.
        Instrument.Query("sour:volt 7")
        ' Index 2 of this box recalls setup 2, unlike index 2 of the power-on box, which gives
        ' SAV1.
        Run.Run(Sub() Panel.cobRecallSetup.SelectedIndex = 2)
        Assert.Equal("2", Instrument.Query("*rcl?"))
        Assert.Equal(7D, Run.Get(Function() Panel.NumVolt.Value))
    End Sub

    <Fact>
    Public Sub StepProgramIsSavedLoadedViewedSentAndStopped()
        ' Over the VISA session, on a PC whose decimal separator is a comma: the file and the
        ' instrument still get dots.
        Assert.Equal("", Run.Connect(Panel.ConnectToolStripMenuItem, "USB"))
        UseCommaCulture()
        Dim file As String = Path.Combine(Folder, "program.csv")
        Run.Run(Sub()
                    Panel.ButtonProgram.PerformClick()
                    Panel.numStep.Value = 2
                    Panel.NumericUpDown6.Value = 0.5D
                    ' Grid cells are (column, row): column 1 is the time and column 2 the voltage.
                    ' "0,5" is typed as a user with a comma culture would type it.
                    Panel.ProDataGridView(1, 0).Value = "1"
                    Panel.ProDataGridView(2, 0).Value = "2"
                    Panel.ProDataGridView(1, 1).Value = "0,5"
                    Panel.ProDataGridView(2, 1).Value = "4"
                End Sub)
        ' The new-row placeholder is not counted when AllowUserToAddRows is on, so only the two
        ' programmed steps remain.
        Assert.Equal(2, Run.Get(Function() Panel.ProDataGridView.Rows.Count - If(Panel.ProDataGridView.AllowUserToAddRows, 1, 0)))

        ' The save click blocks inside its file dialog, so it is started rather than run. The test
        ' thread fills the dialog, and Finish then waits for the click to end.
        Dim saving As Threading.ManualResetEvent = Run.Start(Sub() Panel.ButtonSaveAs.PerformClick())
        Run.ChooseFile(file)
        Run.Finish(saving)
        ' The file has two header lines, a column line, and then one line per step. The step typed
        ' as "0,5" is written as 0.5.
        Assert.Equal({"LimitCurrent(A):,0.5,", "Steps:,2,", "Step,Time(s),Voltage(v),,", "1,1,2,", "2,0.5,4,"}, IO.File.ReadAllLines(file))

        ' These changes differ from the file, so the checks after the load prove it overwrote
        ' them: 9 becomes 4, 5 steps become 2, and 1 A becomes 0.5.
        Run.Run(Sub()
                    Panel.ProDataGridView(2, 1).Value = "9"
                    Panel.numStep.Value = 5
                    Panel.NumericUpDown6.Value = 1
                End Sub)
        Dim loading As Threading.ManualResetEvent = Run.Start(Sub() Panel.ButtonLoad.PerformClick())
        Run.ChooseFile(file)
        Run.Finish(loading)
        Assert.Equal(2D, Run.Get(Function() Panel.numStep.Value))
        Assert.Equal(0.5D, Run.Get(Function() Panel.NumericUpDown6.Value))
        Assert.Equal(4.0F, CSng(Run.Get(Function() Panel.ProDataGridView(2, 1).Value)))

        ' View checks the steps and is what enables Send.
        Run.Run(Sub() Panel.ButtonView.PerformClick())
        Assert.True(Run.Get(Function() Panel.ButtonSendprogram.Enabled))

        Assert.Equal("", Run.Run(Sub() Panel.ButtonSendprogram.PerformClick()))
        Assert.Equal("Send Successful!", Run.Get(Function() Panel.ToolStripStatusLabel.Text))
        ' Sending sets the step count, enables the external trigger and turns the output on. Stop
        ' undoes the last two.
        Assert.Equal("2", Instrument.Query("trig:ext:step:poin?"))
        Assert.Equal("ON", Instrument.Query("trig:ext:enab?"))
        Assert.Equal("ON", Instrument.Query("outp?"))

        Run.Run(Sub() Panel.ButtonStopprogram.PerformClick())
        Assert.Equal("Stop", Run.Get(Function() Panel.ToolStripStatusLabel.Text))
        Assert.Equal("OFF", Instrument.Query("trig:ext:enab?"))
        Assert.Equal("OFF", Instrument.Query("outp?"))

        ' A Stop that can't reach the instrument says so.
        Instrument.Dispose()
        Assert.Equal("Connected Error!", Run.Run(Sub() Panel.ButtonStopprogram.PerformClick()))
        ' A send whose reconnect is refused gives its buttons back.
        Using other As New InstrumentProcess("PPH-1503D")
            Assert.Equal("Connected Error!", Run.Run(Sub() Panel.ButtonSendprogram.PerformClick()))
        End Using
        Assert.Equal("Send Error!", Run.Get(Function() Panel.ToolStripStatusLabel.Text))
        Assert.True(Run.Get(Function() Panel.ButtonSendprogram.Enabled AndAlso Panel.ButtonView.Enabled AndAlso Panel.ButtonSource.Enabled))
    End Sub

    <Fact>
    Public Sub StepTimeOutsideItsRangeIsRefused()
        Connect()
        Run.Run(Sub()
                    Panel.ButtonProgram.PerformClick()
                    Panel.numStep.Value = 1
                    ' A step time of 3601 is rejected by View, which leaves Send disabled.
                    Panel.ProDataGridView(1, 0).Value = "3601"
                    Panel.ProDataGridView(2, 0).Value = "2"
                End Sub)
        Dim shown As String = Run.Run(Sub() Panel.ButtonView.PerformClick())
        Assert.Contains("Step 1 has Time Data Error!", shown)
        Assert.False(Run.Get(Function() Panel.ButtonSendprogram.Enabled))
    End Sub

    <Fact>
    Public Sub RealTimeCurrentRunsStopsAndItsDataIsSavedAndLoaded()
        Connect()
        Run.Run(Sub() Panel.ButtonOutput.PerformClick())
        ' The settings dialog is modal, so the click is started and the dialog is filled while the
        ' click waits.
        Dim setting As Threading.ManualResetEvent = Run.Start(Sub() Panel.ButSetting.PerformClick())
        Dim dialog As PPH1503SettingForm = Run.WaitFor(Of PPH1503SettingForm)()
        Run.Run(Sub()
                    ' The run takes 10 readings, which is a test time of 1 s at 100 ms per
                    ' reading.
                    dialog.NumericUpDown1.Value = 100
                    dialog.NumericUpDown2.Value = 1
                    dialog.Button2.PerformClick()
                End Sub)
        Run.Finish(setting)

        Assert.Equal("Read End!", Run.Run(Sub() Panel.ButRun.PerformClick()))
        ' RealCount is module state shared with the program and is read directly from the test
        ' thread.
        Assert.Equal(10, RealCount)

        Dim file As String = Path.Combine(Folder, "current.csv")
        Dim opening As Threading.ManualResetEvent = Run.Start(Sub() Panel.ButData.PerformClick())
        Dim data As PPH1503DataForm = Run.WaitFor(Of PPH1503DataForm)()
        ' A steady 0.4 A gives 400 as the maximum, minimum and average, since the data form works
        ' in mA.
        Assert.Equal("400", Run.Get(Function() data.MaxTB.Text))
        Assert.Equal("400", Run.Get(Function() data.MinTB.Text))
        Assert.Equal("400", Run.Get(Function() data.AverTB.Text))
        Dim saving As Threading.ManualResetEvent = Run.Start(Sub() data.Button1.PerformClick())
        Run.ChooseFile(file)
        Run.Finish(saving)
        Assert.Equal("Average(mA):,400,", IO.File.ReadAllLines(file)(4))
        ' The file has six header lines, with the average at index 4, followed by one line per
        ' reading.
        Assert.Equal(6 + 10, IO.File.ReadAllLines(file).Length)

        ' ProgramRun does not reset RealCount, so clearing it here shows that the load itself sets
        ' it back to 10.
        RealCount = 0
        Dim loading As Threading.ManualResetEvent = Run.Start(Sub() data.Button2.PerformClick())
        Run.ChooseFile(file)
        Run.Finish(loading)
        Assert.Equal(10, RealCount)
        Assert.Equal(0.4, CDbl(Run.Get(Function() data.DataGridView1(1, 9).Value)), 5)

        ' A file shorter than its test time leaves no row of the earlier data, so Draw stores
        ' only the file's values.
        Dim shorter As String = Path.Combine(Folder, "shorter.csv")
        ' The header declares 1 s at 100 ms but holds only two rows, so rows 2 to 9 get no values.
        IO.File.WriteAllLines(shorter, {"Test Time(S):,1,", "Cycle Time(ms):,100,", "Max(mA):,100,0,", "Min(mA):,100,0,",
                                        "Average(mA):,100,", "Time(ms):,Current(A):,,", "0,0.1,", "100,0.1,"})
        loading = Run.Start(Sub() data.Button2.PerformClick())
        Run.ChooseFile(shorter)
        Run.Finish(loading)
        Assert.Null(Run.Get(Function() data.DataGridView1(1, 9).Value))
        Run.Run(Sub() data.Button4.PerformClick())
        ' Draw (Button4) fills RealCurr from the loaded rows only: row 1 gets 0.1 and row 9 stays
        ' 0.
        Assert.Equal(0.1F, RealCurr(1))
        Assert.Equal(0F, RealCurr(9))
        ' Button3 closes the data form, which ends the click started as opening.
        Run.Run(Sub() data.Button3.PerformClick())
        Run.Finish(opening)

        ' Stop ends a longer run early.
        RealTestTime = 60
        Dim running As Threading.ManualResetEvent = Run.Start(Sub() Panel.ButRun.PerformClick())
        Run.Idle(700)
        Run.Run(Sub() Panel.ButStop.PerformClick())
        Run.Finish(running)
        ' After about 700 ms at 100 ms per reading, the count lies well inside 1 to 100.
        Assert.InRange(RealCount, 1, 100)
        Assert.True(ZoomOK)

        ' So does a switch to the pulse view, which gives back the buttons the run locked.
        running = Run.Start(Sub() Panel.ButRun.PerformClick())
        Run.Idle(700)
        SelectType("PCURrent")
        Run.Finish(running)
        Assert.True(Run.Get(Function() Panel.ButRun.Enabled AndAlso Panel.ButSetting.Enabled AndAlso Panel.ButData.Enabled AndAlso Panel.ActionToolStripMenuItem.Enabled))

        ' The plot is in mA at any cycle time, so its axis title is the same at 2 s as at 100 ms.
        Dim plots(1) As Bitmap
        For index As Integer = 0 To 1
            ' The bitmap is declared inside the loop, so each iteration's lambda draws on its own
            ' bitmap.
            Dim plot As New Bitmap(650, 420)
            RealCycleTime = {100.0F, 2000.0F}(index)
            Run.Run(Sub()
                        Using g As Graphics = Graphics.FromImage(plot)
                            Panel.DrawRealTime(g)
                        End Using
                    End Sub)
            plots(index) = plot
        Next
        Dim differing As Integer = 0
        ' Only the strip at x 0 to 19 and y 100 to 200 is compared. That is 2020 pixels, where the
        ' axis title is drawn.
        For x As Integer = 0 To 19
            For y As Integer = 100 To 200
                If plots(0).GetPixel(x, y) <> plots(1).GetPixel(x, y) Then differing += 1
            Next
        Next
        Assert.Equal(0, differing)
    End Sub

    <Fact>
    Public Sub DisconnectResetsThePanel()
        Connect()
        Run.Run(Sub() Panel.ButtonOutput.PerformClick())
        Run.Run(Sub() Panel.DisconnectToolStripMenuItem.PerformClick())
        ' IsSendOK is module state that the disconnect clears; the labels and controls return to
        ' their unconnected look.
        Assert.False(IsSendOK)
        Assert.Equal("OFF", Run.Get(Function() Panel.Label12.Text))
        Assert.Equal("0.000  V", Run.Get(Function() Panel.LabelSourceVolt.Text))
        Assert.False(Run.Get(Function() Panel.ButtonOutput.Enabled))
        Assert.False(Run.Get(Function() Panel.NumVolt.Enabled))

        ' Disconnected, a tick of the auto integration box is undone.
        Run.Run(Sub() Panel.CheckBox2.Checked = True)
        Assert.False(Run.Get(Function() Panel.CheckBox2.Checked))
    End Sub
End Class
