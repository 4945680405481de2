Imports System.Diagnostics
Imports System.IO
Imports PPH_Series
Imports PPH_Series.Module1

''' <summary>
''' About, the dual panel's real-time Setting, Save V AND I and Help > Contents, opened from the
''' panels as the program opens them.
''' </summary>
Public Class DialogTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new DialogTests for each test and disposes it afterwards, so every test gets
    ''' its own ProgramRun and its own temporary folder, and Dispose deletes the folder with every
    ''' file the test saved.
    ''' </summary>
    Private ReadOnly Run As New ProgramRun()
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "pph-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Run.Dispose()
        Directory.Delete(Folder, True)
    End Sub

    <Fact>
    Public Sub AboutShowsTheProgramsVersion()
        Run.Pick("PPH-1503")
        Dim panel As PPH1503Form = Run.WaitFor(Of PPH1503Form)()
        ' Clicks that open a dialog go through Run.Start, which hands back an event that
        ' Run.Finish waits on after the dialog has been dismissed; plain clicks go through
        ' Run.Run.
        Dim opening As Threading.ManualResetEvent = Run.Start(Sub() panel.AboutToolStripMenuItem.PerformClick())
        Dim about As AboutBox = Run.WaitFor(Of AboutBox)()
        Assert.Equal("Version 1.0.0.0", Run.Get(Function() about.LabelVersion.Text))
        Assert.Equal("PPH Series", Run.Get(Function() about.LabelProductName.Text))
        Run.Run(Sub() about.OKButton.PerformClick())
        Run.Finish(opening)
    End Sub

    <Fact>
    Public Sub DualSettingRefusesACycleLongerThanTheTest()
        Run.Pick("PPH-1503D")
        Dim panel As PPH1503DForm = Run.WaitFor(Of PPH1503DForm)()
        Dim settingButton As Button = Run.Find(Of Button)(panel, "ButSetting")
        Run.Run(Sub() panel.RealTimeCurrentToolStripMenuItem.PerformClick())
        ' RealCycleTime and RealTestTime are Module1's shared values, set directly so the setting
        ' dialog opens on a known cycle of 100 and test time of 60.
        RealCycleTime = 100
        RealTestTime = 60

        Dim opening As Threading.ManualResetEvent = Run.Start(Sub() settingButton.PerformClick())
        Dim setting As PPH1503DSettingForm = Run.WaitFor(Of PPH1503DSettingForm)()
        ' The string Run.Run hands back is the message the click raised. A cycle of 5000 against a
        ' test time of 2 is refused here, while 200 against 3 is accepted below, so the cycle
        ' counts in milliseconds and the test in seconds: 5000 ms exceeds 2000 ms, and 200 ms is
        ' under 3000 ms.
        Dim shown As String = Run.Run(Sub()
                                          setting.NumericUpDown1.Value = 5000
                                          setting.NumericUpDown2.Value = 2
                                          setting.Button2.PerformClick()
                                      End Sub)
        Run.Finish(opening)
        Assert.Equal("Time Setting Error!", shown)
        ' A refused setting leaves RealCycleTime at 100, and the reopened dialog shows that 100
        ' again rather than the 5000 last typed.
        Assert.Equal(100.0F, RealCycleTime)

        opening = Run.Start(Sub() settingButton.PerformClick())
        setting = Run.WaitFor(Of PPH1503DSettingForm)()
        Assert.Equal(100D, Run.Get(Function() setting.NumericUpDown1.Value))
        Run.Run(Sub()
                    setting.NumericUpDown1.Value = 200
                    setting.NumericUpDown2.Value = 3
                    setting.Button2.PerformClick()
                End Sub)
        Run.Finish(opening)
        Assert.Equal(200.0F, RealCycleTime)
        Assert.Equal(3.0F, RealTestTime)
        ' Accepting a test time of 3 also sets RightX to that test time and puts LeftX back at 0.
        Assert.Equal(3.0F, RightX)
        Assert.Equal(0.0F, LeftX)
    End Sub

    ''' <summary>
    ''' Opens Save V AND I with the menu item and saves what it shows into a CSV file.
    ''' </summary>
    Private Function SaveVAndI(ByVal menuItem As ToolStripMenuItem, ByVal name As String) As String()
        Dim file As String = Path.Combine(Folder, name)
        Dim opening As Threading.ManualResetEvent = Run.Start(Sub() menuItem.PerformClick())
        Dim dialog As PPH1503ReadForm = Run.WaitFor(Of PPH1503ReadForm)()
        ' The dialog shows while it still reads from the instrument.
        Do While Run.Get(Function() dialog.LabelCurrent.Text) = ""
            Run.Idle(100)
        Loop
        ' Save is started rather than run because it opens a file dialog, which Run.ChooseFile
        ' answers with the path in the test's folder.
        Dim saving As Threading.ManualResetEvent = Run.Start(Sub() dialog.ButtonSave.PerformClick())
        Run.ChooseFile(file)
        Run.Finish(saving)
        Run.Run(Sub() dialog.ButtonClose.PerformClick())
        Run.Finish(opening)
        ' An empty Run.Messages means no message came up while the dialog read from the instrument
        ' and saved.
        Assert.Equal(New List(Of String), Run.Messages)
        Return IO.File.ReadAllLines(file)
    End Function

    <Fact>
    Public Sub SaveVAndIWritesTheSetValuesAndTheSinglePanelStillTalks()
        Using instrument As New InstrumentProcess("PPH1503")
            instrument.Query("sour:volt 3")
            instrument.Query("sour:curr 0.2")
            Run.Pick("PPH-1503")
            Dim panel As PPH1503Form = Run.WaitFor(Of PPH1503Form)()
            Assert.Equal("", Run.Connect(panel.ConnectToolStripMenuItem, "GPIB"))

            ' The instrument was set to 3 V and 0.2 A before the program connected, so the file
            ' holds those set values as one "label:,value," line each.
            Assert.Equal({"Voltage(V):,3,", "Current(A):,0.2,"}, SaveVAndI(panel.SaveVANDIToolStripMenuItem, "vi.csv"))
            ' Changing NumVolt after the dialog has closed and reading the value back from the
            ' instrument shows that the panel's link still works.
            Run.Run(Sub() panel.NumVolt.Value = 4)
            Assert.Equal("4", instrument.Query("sour:volt?"))
        End Using
    End Sub

    <Fact>
    Public Sub SaveVAndIWritesEachChannelsSetValues()
        ' A PPH-1506D opens the same PPH1503DForm as a PPH-1503D, here over LAN, and each
        ' channel's menu item saves only that channel's set values.
        Using instrument As New InstrumentProcess("PPH-1506D")
            instrument.Query("sour1:volt 3")
            instrument.Query("sour1:curr 0.2")
            instrument.Query("sour2:volt 5")
            instrument.Query("sour2:curr 0.7")
            Run.Pick("PPH-1506D")
            Dim panel As PPH1503DForm = Run.WaitFor(Of PPH1503DForm)()
            Assert.Equal("", Run.Connect(panel.ConnectToolStripMenuItem, "LAN"))

            Assert.Equal({"Voltage(V):,3,", "Current(A):,0.2,"}, SaveVAndI(panel.SVICH1ToolStripMenuItem, "ch1.csv"))
            Assert.Equal({"Voltage(V):,5,", "Current(A):,0.7,"}, SaveVAndI(panel.SVICH2ToolStripMenuItem, "ch2.csv"))
            Run.Run(Sub() panel.NumVolt2.Value = 4)
            Assert.Equal("4", instrument.Query("sour2:volt?"))
        End Using
    End Sub

    <Fact>
    Public Sub HelpContentsHandsHelpChmToTheViewer()
        Dim record As String = Path.Combine(Folder, "viewer-args")
        Dim viewer As String = Path.Combine(Folder, "viewer.sh")
        ' The script stands in for the help viewer: it writes the arguments it is started with
        ' into record, and MONO_HELP_VIEWER is pointed at it before Contents is clicked.
        IO.File.WriteAllText(viewer, "#!/bin/sh" & vbLf & "echo ""$@"" > '" & record & "'" & vbLf)
        Process.Start("chmod", "+x " & viewer).WaitForExit()
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", viewer)
        Run.Pick("PPH-1503D")
        Dim panel As PPH1503DForm = Run.WaitFor(Of PPH1503DForm)()
        Run.Run(Sub() panel.ContentsToolStripMenuItem.PerformClick())
        ' The viewer runs as a separate process, so the test polls for up to 10 seconds for the
        ' record file; if the file never appears, the read below fails the test.
        Dim deadline As DateTime = DateTime.Now.AddSeconds(10)
        Do Until IO.File.Exists(record) OrElse DateTime.Now > deadline
            Threading.Thread.Sleep(100)
        Loop
        Assert.Equal("Help.chm", IO.File.ReadAllText(record).Trim())

        ' The file next to the program holds the repository's page.
        Dim list As New ProcessStartInfo("chmls", "list Help.chm") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        ' chmls, from chmlib, lists the files inside a compiled help file; Help.chm is found
        ' relative to the test's working directory, which the child process inherits.
        Dim chmls As Process = Process.Start(list)
        Dim listing As String = chmls.StandardOutput.ReadToEnd()
        chmls.WaitForExit()
        Assert.Contains("/Help.html", listing)
    End Sub
End Class
