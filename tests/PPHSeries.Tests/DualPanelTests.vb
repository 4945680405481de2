Imports System.IO
Imports System.Reflection
Imports PPH_Series
Imports PPH_Series.Module1

''' <summary>
''' The PPH-1503D panel, opened as the program opens it, against the instrument stand-in.
''' </summary>
Public Class DualPanelTests
    Implements IDisposable

    Private ReadOnly Instrument As New InstrumentProcess("PPH-1503D", 5025)
    Private ReadOnly Run As New ProgramRun()
    Private ReadOnly Panel As PPH1503DForm
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "pph-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Folder)
        ' The two channels get distinct values before the program connects, and only CH2's output
        ' is switched on, so the read-back on Connect can tell the channels and their output
        ' states apart.
        Instrument.Query("sour1:volt 4")
        Instrument.Query("sour1:curr 0.3")
        Instrument.Query("sour2:volt 2")
        Instrument.Query("sour2:curr 0.1")
        Instrument.Query("outp2 on")
        Run.Pick("PPH-1503D")
        Panel = Run.WaitFor(Of PPH1503DForm)()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Run.Dispose()
        Instrument.Dispose()
        Directory.Delete(Folder, True)
    End Sub

    Private Function Find(Of T As Control)(ByVal name As String) As T
        Return Run.Find(Of T)(Panel, name)
    End Function

    ''' <summary>
    ''' Connect uses the USB choice of the connect menu, and the empty string means the connection
    ''' raised no message.
    ''' </summary>
    Private Sub Connect()
        Assert.Equal("", Run.Connect(Panel.ConnectToolStripMenuItem, "USB"))
    End Sub

    <Fact>
    Public Sub ConnectReadsBackBothChannels()
        Connect()
        Assert.Equal("Connect Successful !", Run.Get(Function() Panel.ToolStripStatusLabel.Text))
        Assert.Equal(4D, Run.Get(Function() Panel.NumVolt.Value))
        Assert.Equal(0.3D, Run.Get(Function() Panel.NumCurr.Value))
        Assert.Equal(2D, Run.Get(Function() Panel.NumVolt2.Value))
        Assert.Equal(0.1D, Run.Get(Function() Panel.NumCurr2.Value))
        ' Label12 shows CH1's output state and Label2 shows CH2's, since only outp2 was switched
        ' on in the constructor.
        Assert.Equal("OFF", Run.Get(Function() Panel.Label12.Text))
        Assert.Equal("ON", Run.Get(Function() Panel.Label2.Text))
        Assert.Equal("Front", Run.Get(Function() Panel.LabelRear.Text))
    End Sub
    <Fact>
    Public Sub EachChannelOutputFollowsItsSettings()
        Connect()
        Dim rear As Button = Find(Of Button)("ButtonRear")
        Dim resistance As NumericUpDown = Find(Of NumericUpDown)("NumericUpDownResistance")
        ' Each change reaches the instrument as its sour setting, and the matching queries below
        ' read those settings back.
        Run.Run(Sub()
                    Panel.NumVolt.Value = 3
                    Panel.NumCurr.Value = 0.2D
                    Panel.NumVolt2.Value = 5
                    Panel.NumCurr2.Value = 0.3D
                End Sub)
        Assert.Equal("3", Instrument.Query("sour1:volt?"))
        Assert.Equal("0.2", Instrument.Query("sour1:curr?"))
        Assert.Equal("5", Instrument.Query("sour2:volt?"))
        Assert.Equal("0.3", Instrument.Query("sour2:curr?"))

        ' ButtonOutput switches CH1's output on; the 800 ms of idle time lets the panel read back
        ' and fill the source labels, with voltage to three decimals and current to four.
        Run.Run(Sub() Panel.ButtonOutput.PerformClick())
        Run.Idle(800)
        Assert.Equal("ON", Instrument.Query("outp1?"))
        Assert.Equal("3.000 V", Run.Get(Function() Panel.LabelSourceVolt.Text))
        Assert.Equal("0.2000 A", Run.Get(Function() Panel.LabelSourceCurr.Text))
        Assert.Equal("5.000 V", Run.Get(Function() Panel.LabelSourceVolt2.Text))
        Assert.Equal("0.3000 A", Run.Get(Function() Panel.LabelSourceCurr2.Text))

        ' The first click switches CH1 off again, and the second switches off CH2, which has been
        ' on since the constructor; with the outputs off, the labels show zero in a differently
        ' spaced form.
        Run.Run(Sub() Panel.ButtonOutput.PerformClick())
        Run.Run(Sub() Panel.ButtonOutput2.PerformClick())
        Assert.Equal("OFF", Instrument.Query("outp1?"))
        Assert.Equal("OFF", Instrument.Query("outp2?"))
        Assert.Equal("0.000   V", Run.Get(Function() Panel.LabelSourceVolt.Text))
        Assert.Equal("0.0000  A", Run.Get(Function() Panel.LabelSourceCurr2.Text))

        ' Each click of the rear button flips the terminals between REAR and FRONT, and the
        ' panel's label follows.
        Run.Run(Sub() rear.PerformClick())
        Assert.Equal("REAR", Instrument.Query("rout:term?"))
        Assert.Equal("Rear", Run.Get(Function() Panel.LabelRear.Text))
        Run.Run(Sub() rear.PerformClick())
        Assert.Equal("FRONT", Instrument.Query("rout:term?"))

        Run.Run(Sub() resistance.Value = 0.5D)
        Assert.Equal("0.5", Instrument.Query("sour:res?"))
        Assert.Equal("5A(5A or 10A)", Run.Get(Function() Panel.cobRang.Text))
    End Sub

    <Fact>
    Public Sub EachChannelMeasuresDvmPulseCurrentAndLongIntegration()
        ' CH1's output is switched on before connecting, as CH2's already is, so both channels
        ' have a live output to measure.
        Instrument.Query("outp1 on")
        Connect()
        Dim reload As Button = Find(Of Button)("ButtonReload")
        Dim reload2 As Button = Find(Of Button)("ButtonReload2")
        Dim showCh2 As Button = Find(Of Button)("ButtonPCWCH2")
        Dim delay As NumericUpDown = Find(Of NumericUpDown)("NumPulseDelay")
        Dim level2 As NumericUpDown = Find(Of NumericUpDown)("NumPulseLevel2")
        Dim mode2 As ComboBox = Find(Of ComboBox)("cobPulseMode2")
        Dim timeout2 As NumericUpDown = Find(Of NumericUpDown)("NumPulseDelay2")

        Run.Run(Sub() Panel.cobType2.SelectedIndex = Panel.cobType2.Items.IndexOf("DVMeter"))
        ' DVM on CH2 reads CH2's set 2 V; turning V into v makes the check ignore the case of the
        ' unit.
        Assert.Equal("2.000  v", Run.Get(Function() Panel.LabelSourceDVM2.Text).Replace("V", "v"))
        ' CH2's type names CH2's settings box, not CH1's.
        Assert.Equal("DVM Setting", Run.Get(Function() Panel.GroupBoxVandI2.Text))
        Assert.NotEqual("DVM Setting", Run.Get(Function() Panel.GroupBoxVandI.Text))

        ' Pulse current on CH1, with its settings and 5000-point waveform.
        Run.Run(Sub() Panel.cobType.SelectedIndex = Panel.cobType.Items.IndexOf("PCURrent"))
        Assert.Equal("PCURrent", Instrument.Query("sens1:func?"))
        Run.Run(Sub() delay.Value = 0.02D)
        Assert.Equal("0.02", Instrument.Query("sens1:pcur:sync:delay?"))
        ' The empty string means the waveform load raised no message; PD, read through Run.Field,
        ' is the loaded waveform, and its sample 2000 equals CH1's set 0.3 A.
        Assert.Equal("", Run.Run(Sub() Panel.ButtonDataload.PerformClick()))
        Assert.Equal(0.3F, Run.Field(Of Single())(Panel, "PD")(2000))

        ' CH2 picks the second channel's waveform.
        Run.Run(Sub() Panel.cobType2.SelectedIndex = Panel.cobType2.Items.IndexOf("PCURrent"))
        Run.Run(Sub() level2.Value = 3)
        Assert.Equal("3", Instrument.Query("sens2:pcur:sync:tlevel?"))
        ' ButtonPCWCH2 switches the pulse view to CH2, so the same sample now equals CH2's 0.1 A.
        Run.Run(Sub() showCh2.PerformClick())
        Assert.Equal("", Run.Run(Sub() Panel.ButtonDataload.PerformClick()))
        Assert.Equal(0.1F, Run.Field(Of Single())(Panel, "PD")(2000))

        ' Long integration on both channels.
        Run.Run(Sub() Panel.cobType.SelectedIndex = Panel.cobType.Items.IndexOf("LINTegration"))
        Run.Run(Sub() Panel.cobType2.SelectedIndex = Panel.cobType2.Items.IndexOf("LINTegration"))
        Assert.Equal("LINTegration", Instrument.Query("sens2:func?"))
        Run.Run(Sub()
                    ' Mode index 1 gives the trigger edge NEITHER, and the box named
                    ' NumPulseDelay2 sets CH2's long-integration timeout.
                    mode2.SelectedIndex = 1
                    timeout2.Value = 3
                End Sub)
        Assert.Equal("NEITHER", Instrument.Query("sens2:lint:tedg?"))
        Assert.Equal("3", Instrument.Query("sens2:lint:timeout?"))
        Run.Run(Sub()
                    ' Reloading shows each channel's integrated current: CH1's 0.3 A and CH2's 0.1
                    ' A from the constructor.
                    reload.PerformClick()
                    reload2.PerformClick()
                End Sub)
        Assert.Equal("0.3000 A", Run.Get(Function() Panel.LabelSourceDVM.Text))
        Assert.Equal("0.1000 A", Run.Get(Function() Panel.LabelSourceDVM2.Text))

        ' An offset scrolled in on the pulse plot, then another A/div: the plot starts again from
        ' the bar's zero offset.
        Dim currDiv As ComboBox = Find(Of ComboBox)("cobCurrdiv")
        Dim bar As VScrollBar = Find(Of VScrollBar)("VScrollBar1")
        Run.Run(Sub()
                    currDiv.SelectedIndex = 3
                    bar.Value = 0
                    ' Setting Value alone raises no Scroll event in Windows Forms, so the
                    ' protected OnScroll is invoked through reflection to deliver the scroll that
                    ' a user's drag would.
                    GetType(ScrollBar).GetMethod("OnScroll", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(bar, {New ScrollEventArgs(ScrollEventType.ThumbPosition, 0)})
                End Sub)
        ' At A/div index 3, the bar at 0 gives an offset Vvalue of 1000; picking index 2 puts it
        ' back to 0.
        Assert.Equal(1000, Run.Field(Of Integer)(Panel, "Vvalue"))
        Run.Run(Sub() currDiv.SelectedIndex = 2)
        Assert.Equal(0, Run.Field(Of Integer)(Panel, "Vvalue"))

        ' A load that loses the instrument gives back its button.
        Run.Run(Sub() Panel.cobType2.SelectedIndex = Panel.cobType2.Items.IndexOf("PCURrent"))
        ' Stopping the instrument process makes the load's exchange with the instrument fail.
        Instrument.Dispose()
        Assert.Contains("Connect Error!", Run.Run(Sub() Panel.ButtonDataload.PerformClick()))
        Assert.True(Run.Get(Function() Panel.ButtonDataload.Enabled))
    End Sub

    <Fact>
    Public Sub EachChannelsVAndISettingsReachTheInstrument()
        Connect()
        Dim names As String() = {"NumintRate", "cobLimMode", "cobRelaycon", "NumVIAver", "CheckBoxOVP", "numOVP", "NumintRate2", "cobLimMode2", "cobRelaycon2", "NumVIAver2", "CheckBoxOVP2", "numOVP2", "cobPowOnSetup", "cobRecallSetup"}
        Dim c As New Dictionary(Of String, Control)
        For Each name As String In names
            c(name) = Find(Of Control)(name)
        Next
        Run.Run(Sub()
                    CType(c("NumintRate"), NumericUpDown).Value = 2
                    CType(c("cobLimMode"), ComboBox).SelectedIndex = 1
                    CType(c("cobRelaycon"), ComboBox).SelectedIndex = 1
                    CType(c("NumVIAver"), NumericUpDown).Value = 4
                    CType(c("CheckBoxOVP"), CheckBox).Checked = True
                    CType(c("NumintRate2"), NumericUpDown).Value = 3
                    CType(c("cobLimMode2"), ComboBox).SelectedIndex = 2
                    CType(c("cobRelaycon2"), ComboBox).SelectedIndex = 1
                    CType(c("NumVIAver2"), NumericUpDown).Value = 6
                    CType(c("CheckBoxOVP2"), CheckBox).Checked = True
                    CType(c("cobPowOnSetup"), ComboBox).SelectedIndex = 3
                End Sub)
        ' The OVP levels are set in a second call, after both OVP boxes were ticked in the first.
        Run.Run(Sub()
                    CType(c("numOVP"), NumericUpDown).Value = 9
                    CType(c("numOVP2"), NumericUpDown).Value = 7
                End Sub)
        ' The mapping checked here: limit mode index 1 is TRIP and index 2 is LIMITRELAY, relay
        ' index 1 is ONE, and power-on index 3 is SAV2, with each channel using its own sens, curr
        ' and outp number.
        Assert.Equal("2", Instrument.Query("sens1:nplc?"))
        Assert.Equal("TRIP", Instrument.Query("curr1:type?"))
        Assert.Equal("ONE", Instrument.Query("outp1:rel?"))
        Assert.Equal("4", Instrument.Query("sens1:aver?"))
        Assert.Equal("ON", Instrument.Query("outp1:ovp:stat?"))
        Assert.Equal("9", Instrument.Query("outp1:ovp?"))
        Assert.Equal("3", Instrument.Query("sens2:nplc?"))
        Assert.Equal("LIMITRELAY", Instrument.Query("curr2:type?"))
        Assert.Equal("ONE", Instrument.Query("outp2:rel?"))
        Assert.Equal("6", Instrument.Query("sens2:aver?"))
        Assert.Equal("ON", Instrument.Query("outp2:ovp:stat?"))
        Assert.Equal("7", Instrument.Query("outp2:ovp?"))
        Assert.Equal("SAV2", Instrument.Query("syst:pos?"))

        ' CH2's voltage is changed on the instrument without the panel knowing, so NumVolt2
        ' showing 6 after the recall shows that a recall reads the settings back from the
        ' instrument.
        Instrument.Query("sour2:volt 6")
        Run.Run(Sub() CType(c("cobRecallSetup"), ComboBox).SelectedIndex = 1)
        Assert.Equal("1", Instrument.Query("*rcl?"))
        Assert.Equal(6D, Run.Get(Function() Panel.NumVolt2.Value))
    End Sub

    <Fact>
    Public Sub StepProgramWithVoltageAndCurrentIsSavedLoadedViewedSentAndStopped()
        Connect()
        Dim program As Button = Find(Of Button)("ButtonProgram")
        Dim steps As NumericUpDown = Find(Of NumericUpDown)("numStep")
        Dim saveAs As Button = Find(Of Button)("ButtonSaveAs")
        Dim load As Button = Find(Of Button)("ButtonLoad")
        Dim send As Button = Find(Of Button)("ButtonSendprogram")
        Dim voltScale As ComboBox = Find(Of ComboBox)("cobProgramVolt")
        Dim currScale As ComboBox = Find(Of ComboBox)("cobProgramCurr")
        Dim file As String = Path.Combine(Folder, "program.csv")
        ' Grid columns 1, 2 and 3 hold a step's time, voltage and current, which the saved CSV
        ' puts in the order voltage, current, time: step one is 1 s at 0.02 V and 0.01 A, and step
        ' two is 3 s at 4 V and 0.5 A.
        Run.Run(Sub()
                    program.PerformClick()
                    steps.Value = 2
                    Panel.ProDataGridView(1, 0).Value = "1"
                    Panel.ProDataGridView(2, 0).Value = "0.02"
                    Panel.ProDataGridView(3, 0).Value = "0.01"
                    Panel.ProDataGridView(1, 1).Value = "3"
                    Panel.ProDataGridView(2, 1).Value = "4"
                    Panel.ProDataGridView(3, 1).Value = "0.5"
                End Sub)

        Dim saving As Threading.ManualResetEvent = Run.Start(Sub() saveAs.PerformClick())
        Run.ChooseFile(file)
        Run.Finish(saving)
        Assert.Equal({"Voltage(V),Current(A),Time(S),,", "0.02,0.01,1,", "4,0.5,3,"}, IO.File.ReadAllLines(file))

        ' Loading the file back replaces the edited 9 with the saved 4.
        Run.Run(Sub() Panel.ProDataGridView(2, 1).Value = "9")
        Dim loading As Threading.ManualResetEvent = Run.Start(Sub() load.PerformClick())
        Run.ChooseFile(file)
        Run.Finish(loading)
        Assert.Equal(4.0F, CSng(Run.Get(Function() Panel.ProDataGridView(2, 1).Value)))

        ' Each V/div and A/div scales the drawing: 25 px a division, at most 200.
        For index As Integer = 0 To 5
            Dim i As Integer = index
            Run.Run(Sub()
                        voltScale.SelectedIndex = i
                        Panel.ButtonView.PerformClick()
                    End Sub)
            ' For example, at 2 V/div the first point is 0.02 * 25 / 2 = 0.25, and at 0.01 V/div
            ' it is 0.02 * 25 / 0.01 = 50; D is compared to three decimals.
            Assert.Equal(0.02 * 25 / {2, 1, 0.5, 0.1, 0.05, 0.01}(i), Panel.D(0), 3)
        Next
        For index As Integer = 0 To 4
            Dim i As Integer = index
            Run.Run(Sub()
                        currScale.SelectedIndex = i
                        Panel.ButtonView.PerformClick()
                    End Sub)
            ' Likewise for current: 0.01 A at 1 A/div gives 0.25, and at 0.01 A/div it gives 25.
            Assert.Equal(0.01 * 25 / {1, 0.5, 0.1, 0.05, 0.01}(i), Panel.DA(0), 3)
        Next

        ' Sending sets the instrument's external step list to the 2 steps and enables the external
        ' trigger; Stop then disables the trigger and switches the output off.
        Assert.Equal("", Run.Run(Sub() send.PerformClick()))
        Assert.Equal("Send Successful!", Run.Get(Function() Panel.ToolStripStatusLabel.Text))
        Assert.Equal("2", Instrument.Query("trig:ext:step:poin?"))
        Assert.Equal("ON", Instrument.Query("trig:ext:enab?"))

        Run.Run(Sub() Panel.ButtonStopprogram.PerformClick())
        Assert.Equal("OFF", Instrument.Query("trig:ext:enab?"))
        Assert.Equal("OFF", Instrument.Query("outp?"))

        ' A Stop that can't reach the instrument says so.
        Instrument.Dispose()
        Assert.Equal("Connected Error!", Run.Run(Sub() Panel.ButtonStopprogram.PerformClick()))
    End Sub

    <Fact>
    Public Sub RealTimeCurrentRunsAndItsDataDialogAverages()
        Instrument.Query("outp1 on")
        Connect()
        Dim runButton As Button = Find(Of Button)("ButRun")
        Dim stopButton As Button = Find(Of Button)("ButStop")
        Dim dataButton As Button = Find(Of Button)("ButData")
        ' A 100 ms cycle over a 1 s test gives 1000 / 100 = 10 samples, and the click returns only
        ' once the run has ended with Read End!.
        RealCycleTime = 100
        RealTestTime = 1
        Assert.Equal("Read End!", Run.Run(Sub() runButton.PerformClick()))
        Assert.Equal(10, RealCount)

        Dim opening As Threading.ManualResetEvent = Run.Start(Sub() dataButton.PerformClick())
        Dim data As PPH1503DDataForm = Run.WaitFor(Of PPH1503DDataForm)()
        ' Every sample is CH1's 0.3 A, which the data dialog shows as 300, so the maximum, minimum
        ' and average all agree.
        Assert.Equal(300.0, CDbl(Run.Get(Function() data.MaxTB.Text)), 3)
        Assert.Equal(300.0, CDbl(Run.Get(Function() data.MinTB.Text)), 3)
        Assert.Equal(300.0, CDbl(Run.Get(Function() data.AverTB.Text)), 3)
        Run.Run(Sub() data.Button3.PerformClick())
        Run.Finish(opening)

        ' A 60 s run is started rather than run to its end, and it is stopped after 700 ms of idle
        ' time, so its sample count lies between 1 and 100.
        RealTestTime = 60
        Dim running As Threading.ManualResetEvent = Run.Start(Sub() runButton.PerformClick())
        Run.Idle(700)
        Run.Run(Sub() stopButton.PerformClick())
        Run.Finish(running)
        Assert.InRange(RealCount, 1, 100)

        ' Reopened, the dialog lists and saves the shorter run's samples alone.
        opening = Run.Start(Sub() dataButton.PerformClick())
        data = Run.WaitFor(Of PPH1503DDataForm)()
        ' The grid holds one row more than there are samples, and the saved CSV holds six lines
        ' more.
        Assert.Equal(RealCount, Run.Get(Function() data.DataGridView1.Rows.Count - 1))
        Dim file As String = Path.Combine(Folder, "current.csv")
        Dim saving As Threading.ManualResetEvent = Run.Start(Sub() data.Button1.PerformClick())
        Run.ChooseFile(file)
        Run.Finish(saving)
        Assert.Equal(6 + RealCount, IO.File.ReadAllLines(file).Length)
        Run.Run(Sub() data.Button3.PerformClick())
        Run.Finish(opening)

        ' A switch to the pulse view ends a run too, and gives back what the run locked.
        Dim menu As ToolStripMenuItem = Run.Get(Function() Panel.ActionToolStripMenuItem)
        Dim channel2 As Button = Find(Of Button)("ButtonPCWCH2")
        ' locked is true while any of the run button, the data button, the Action menu or the CH2
        ' pulse button is still disabled.
        Dim locked As Func(Of Boolean) = Function() Not (runButton.Enabled AndAlso dataButton.Enabled AndAlso menu.Enabled AndAlso channel2.Enabled)
        running = Run.Start(Sub() runButton.PerformClick())
        Run.Idle(700)
        ' Switching CH1 to pulse current ends the run, which lets the started click finish.
        Run.Run(Sub() Panel.cobType.SelectedIndex = Panel.cobType.Items.IndexOf("PCURrent"))
        Run.Finish(running)
        Assert.False(Run.Get(locked))

        ' So does a run that loses the instrument, whose timer stops.
        Run.Run(Sub() Panel.cobType.SelectedIndex = Panel.cobType.Items.IndexOf("V AND I"))
        ' Back in V AND I, the run starts with the instrument gone, so the click returns with
        ' Connection Error!, and the controls and Timer4 must be released as well.
        Instrument.Dispose()
        Assert.Contains("Connection Error!", Run.Run(Sub() runButton.PerformClick()))
        Assert.False(Run.Get(locked))
        Assert.False(Run.Get(Function() Panel.Timer4.Enabled))
    End Sub

    <Fact>
    Public Sub DisconnectResetsThePanelAndExitClosesTheProgram()
        Connect()
        ' CH1's output is switched on first, so the disconnect has an output that is on to reset.
        Run.Run(Sub() Panel.ButtonOutput.PerformClick())
        Run.Run(Sub() Panel.DisconnectToolStripMenuItem.PerformClick())
        ' Disconnect clears Module1's shared IsSendOK, shows both outputs as OFF, zeroes CH2's
        ' source label and disables CH2's output button.
        Assert.False(IsSendOK)
        Assert.Equal("OFF", Run.Get(Function() Panel.Label12.Text))
        Assert.Equal("OFF", Run.Get(Function() Panel.Label2.Text))
        Assert.Equal("0.000  V", Run.Get(Function() Panel.LabelSourceVolt2.Text))
        Assert.False(Run.Get(Function() Panel.ButtonOutput2.Enabled))

        ' Disconnected, a tick of either channel's auto integration box is undone.
        For Each name As String In {"CheckBox2", "CheckBox3"}
            Dim box As CheckBox = Find(Of CheckBox)(name)
            ' The tick is accepted and then undone by the panel, so Checked reads back false.
            Run.Run(Sub() box.Checked = True)
            Assert.False(Run.Get(Function() box.Checked))
        Next

        ' Exit is started rather than run because it ends the program; the 2 s of idle time lets
        ' the program close before Run.Ended is checked.
        Run.Start(Sub() Panel.ExitToolStripMenuItem.PerformClick())
        Run.Idle(2000)
        Assert.True(Run.Ended)
    End Sub
End Class
