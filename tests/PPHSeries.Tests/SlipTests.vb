Imports System.Drawing
Imports PPH_Series
Imports PPH_Series.Module1

''' <summary>
''' Faults that gave wrong results in a job: GPIB polling, the PPH-1510D rear voltage limit, the
''' dual panel's real-time plot, refused connects and a long reply over LAN.
''' </summary>
Public Class SlipTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new SlipTests instance for each test, so every test gets its own ProgramRun,
    ''' and Dispose ends it after the test.
    ''' </summary>
    Private ReadOnly Run As New ProgramRun()

    Public Sub Dispose() Implements IDisposable.Dispose
        Run.Dispose()
    End Sub

    <Fact>
    Public Sub GpibReadoutsKeepFollowingTheInstrumentAfterAQuery()
        ' The instrument is started and set to 2 V before the panel exists, so at connect time the
        ' panel reads 2 V.
        Using instrument As New InstrumentProcess("PPH1503")
            instrument.Query("sour:volt 2")
            Run.Pick("PPH-1503")
            Dim panel As PPH1503Form = Run.WaitFor(Of PPH1503Form)()
            Assert.Equal("", Run.Connect(panel.ConnectToolStripMenuItem, "GPIB"))
            Run.Run(Sub() panel.ButtonOutput.PerformClick())
            ' The source voltage is changed on the instrument, not through the panel, after output
            ' has been switched on from the panel.
            instrument.Query("sour:volt 6")
            ' The 1.5 s idle gives the panel time to poll the instrument again over GPIB.
            Run.Idle(1500)
            Assert.False(SendState)
            ' The label must show the instrument's new 6 V rather than the 2 V it read when it
            ' connected.
            Assert.Equal("6.000 V", Run.Get(Function() panel.LabelSourceVolt.Text))
        End Using
    End Sub

    <Fact>
    Public Sub ARefusedConnectClosesItsLinkAndLanReadsLongRepliesWhole()
        Run.Pick("PPH-1503D")
        Dim panel As PPH1503DForm = Run.WaitFor(Of PPH1503DForm)()
        ' This instrument runs as PPH1503 while the panel is the dual PPH-1503D, and every link is
        ' expected to be refused.
        Using instrument As New InstrumentProcess("PPH1503")
            Assert.Equal("Connection Failed !", Run.Connect(panel.ConnectToolStripMenuItem, "LAN"))
            For Each link As String In {"USB", "GPIB"}
                Assert.Equal("Connection Failed !", Run.Connect(panel.ConnectToolStripMenuItem, link))
                ' After each refused USB or GPIB connect, PPH must not be left open.
                Assert.False(CBool(PPH.IsOpen))
            Next
        End Using
        ' This time the instrument's model matches the panel, so LAN is expected to connect.
        Using instrument As New InstrumentProcess("PPH-1503D")
            instrument.Query("sour1:volt 3")
            instrument.Query("sour1:curr 0.2")
            Assert.Equal("", Run.Connect(panel.ConnectToolStripMenuItem, "LAN"))
            Assert.Equal("Connect Successful !", Run.Get(Function() panel.ToolStripStatusLabel.Text))

            ' The 5000 pulse values come in several TCP segments, and all of them are read.
            Run.Run(Sub() panel.cobType.SelectedIndex = panel.cobType.Items.IndexOf("PCURrent"))
            ' Loading the PCURrent data must return an empty string.
            Assert.Equal("", Run.Run(Sub() panel.ButtonDataload.PerformClick()))
            Dim samples As Single() = Run.Field(Of Single())(panel, "PD")
            ' With the current set to 0.2 A, index 3999 must hold 0.2 and index 4000 must hold 0,
            ' so values from late in the reply reached the PD array.
            Assert.Equal(0.2F, samples(3999))
            Assert.Equal(0F, samples(4000))
        End Using
    End Sub

    <Fact>
    Public Sub ARefusedSinglePanelUsbConnectClosesItsSession()
        Using instrument As New InstrumentProcess("PPH-1503D")
            Run.Pick("PPH-1503")
            Dim panel As PPH1503Form = Run.WaitFor(Of PPH1503Form)()
            Assert.Equal("Connection Failed !", Run.Connect(panel.ConnectToolStripMenuItem, "USB"))
            ' The single-channel panel must also leave PPH closed after a refused USB connect.
            Assert.False(CBool(PPH.IsOpen))
        End Using
    End Sub

    <Fact>
    Public Sub RearTerminalsOfThe1510DLimitTheVoltageAtHighCurrent()
        Using instrument As New InstrumentProcess("PPH-1510D")
            ' Auto range is switched off and the range set to max before the current is set to 4
            ' A.
            instrument.Query("sens1:curr:rang:auto off")
            instrument.Query("sens1:curr:rang max")
            instrument.Query("sour1:curr 4")
            Run.Pick("PPH-1510D")
            Dim panel As PPH1503DForm = Run.WaitFor(Of PPH1503DForm)()
            Dim rear As Button = Run.Find(Of Button)(panel, "ButtonRear")
            Assert.Equal("", Run.Connect(panel.ConnectToolStripMenuItem, "LAN"))
            Assert.Equal("Front", Run.Get(Function() panel.LabelRear.Text))

            ' Front: up to 9.2 V at 4 A.
            Run.Run(Sub() panel.NumVolt.Value = 6)
            ' On the front terminals, 6 V leaves the 4 A setting unchanged.
            Assert.Equal(4D, Run.Get(Function() panel.NumCurr.Value))

            ' Rear: above 4.5 V the current is held to 3.2 A.
            Run.Run(Sub() rear.PerformClick())
            ' The rear button must switch the instrument itself, which the terminal query
            ' confirms.
            Assert.Equal("REAR", instrument.Query("rout:term?"))
            Run.Run(Sub() panel.NumVolt.Value = 5)
            ' 5 V is above 4.5 V, so the panel's current falls from 4 to 3.2.
            Assert.Equal(3.2D, Run.Get(Function() panel.NumCurr.Value))
            ' The instrument must receive the same 3.2 A limit, not only the panel.
            Assert.Equal("3.2", instrument.Query("sour1:curr?"))
        End Using
    End Sub

    <Fact>
    Public Sub DualRealTimePlotUsesOnlyTheSamplesTaken()
        Run.Pick("PPH-1503D")
        Dim panel As PPH1503DForm = Run.WaitFor(Of PPH1503DForm)()
        ' These module globals give a 1000-wide Y range and a large buffer, of which only the
        ' first 5 entries are filled.
        RealCycleTime = 100
        RealTestTime = 1
        RealMaxY = 1000
        RealMinY = 0
        ReDim RealCurr(4320000)
        RealCount = 5
        For i As Integer = 0 To 4
            ' The samples are 0.5, 0.55, 0.6, 0.65 and 0.7.
            RealCurr(i) = 0.5F + 0.05F * i
        Next
        Dim plot As New Bitmap(650, 420)
        Run.Run(Sub()
                    Using g As Graphics = Graphics.FromImage(plot)
                        panel.DrawRealTime(g)
                    End Using
                End Sub)
        ' The maximum and minimum come from the 5 samples; a minimum of 0 would mean the unfilled
        ' zeros in the buffer were counted.
        Assert.Equal(0.7F, Run.Field(Of Single)(panel, "Maxvalue"))
        Assert.Equal(0.5F, Run.Field(Of Single)(panel, "Minvalue"))

        ' The trace ends at the fifth sample (x = 250): nothing red drops towards zero after it.
        Dim red As Integer = 0
        ' Only the region just right of x = 250 is scanned, where a line falling to zero would be
        ' drawn.
        For x As Integer = 255 To 295
            For y As Integer = 200 To 365
                Dim c As Color = plot.GetPixel(x, y)
                ' A pixel counts as red when it is strongly red with little green or blue.
                If c.R > 200 AndAlso c.G < 80 AndAlso c.B < 80 Then red += 1
            Next
        Next
        Assert.Equal(0, red)
    End Sub
End Class
