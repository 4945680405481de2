Imports PPH_Series

''' <summary>
''' The PPH-1503 panel against the instrument stand-in.
''' </summary>
Public Class SinglePanelTests
    Implements IDisposable

    Private ReadOnly Instrument As New InstrumentProcess("PPH1503")
    Private ReadOnly Run As New ProgramRun()
    Private ReadOnly Panel As PPH1503Form

    Public Sub New()
        Instrument.Query("sour:volt 5")
        Instrument.Query("sour:curr 0.4")
        Instrument.Query("rout:term rear")
        Run.Pick("PPH-1503")
        Panel = Run.WaitFor(Of PPH1503Form)()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Run.Dispose()
        Instrument.Dispose()
    End Sub

    <Fact>
    Public Sub ConnectReadsBackTheInstrumentState()
        Dim shown As String = Run.Connect(Panel.ConnectToolStripMenuItem, "LAN")
        Assert.Equal("", shown)
        Assert.Equal("Connect Successful !", Run.Get(Function() Panel.ToolStripStatusLabel.Text))
        Assert.Equal("PPH1503(127.0.0.1)", Run.Get(Function() Run.Main.Text))
        Assert.Equal(5D, Run.Get(Function() Panel.NumVolt.Value))
        Assert.Equal(0.4D, Run.Get(Function() Panel.NumCurr.Value))
        Assert.Equal("Rear", Run.Get(Function() Panel.LabelRear.Text))
        Assert.Equal("OFF", Run.Get(Function() Panel.Label12.Text))
        Assert.True(Run.Get(Function() Panel.ButtonOutput.Enabled))
    End Sub
End Class
