Imports System.Diagnostics
Imports System.IO
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program through its own entry point on a UI thread of its own, as a user starts it,
''' and drives its forms from the test thread. Message boxes that an action shows are recorded in
''' Messages and closed.
''' </summary>
Public Class ProgramRun
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly Failures As New List(Of Exception)
    Public Main As PPH_Series.PPHSeriesForm
    Private ReadOnly UiThread As Thread
    ''' <summary>
    ''' Forms left open by an earlier run, which this run leaves alone.
    ''' </summary>
    Private ReadOnly Foreign As New List(Of Form)

    Public Sub New()
        Foreign.AddRange(OpenForms())
        ' A program starts with no link.
        PPH_Series.Module1.PPH = Nothing
        PPH_Series.Module1.IsSendOK = False
        PPH_Series.Module1.SendState = False
        PPH_Series.Module1.ZoomOK = False
        UiThread = New Thread(Sub() GetType(PPH_Series.PPHSeriesForm).Assembly.EntryPoint.Invoke(Nothing, New Object() {New String() {}}))
        UiThread.SetApartmentState(ApartmentState.STA)
        UiThread.IsBackground = True
        UiThread.Start()
        Main = WaitFor(Of PPH_Series.PPHSeriesForm)()
    End Sub

    Public ReadOnly Property Ended As Boolean
        Get
            Return Not UiThread.IsAlive
        End Get
    End Property

    Private Function OpenForms() As List(Of Form)
        Dim list As New List(Of Form)
        Try
            For Each f As Form In Application.OpenForms
                list.Add(f)
            Next
        Catch ex As InvalidOperationException
        End Try
        Return list
    End Function

    ''' <summary>
    ''' The open form of type T, once it is visible; fails after 20 s.
    ''' </summary>
    Public Function WaitFor(Of T As Form)(Optional ByVal match As Func(Of Form, Boolean) = Nothing) As T
        Dim deadline As DateTime = DateTime.Now.AddSeconds(20)
        Do
            For Each f As Form In OpenForms()
                If TypeOf f Is T AndAlso Not Foreign.Contains(f) AndAlso f.IsHandleCreated AndAlso f.Visible AndAlso (match Is Nothing OrElse match(f)) Then Return CType(f, T)
            Next
            DismissMessages()
            If DateTime.Now > deadline Then Throw New TimeoutException("No " & GetType(T).Name & " opened. " & Showing())
            Thread.Sleep(50)
        Loop
    End Function

    ''' <summary>
    ''' Posts an action to the UI thread and returns at once; Finish waits for it.
    ''' </summary>
    Public Function Start(ByVal action As Action) As ManualResetEvent
        Dim done As New ManualResetEvent(False)
        Main.BeginInvoke(New MethodInvoker(Sub()
                                               Try
                                                   action()
                                               Catch ex As Exception
                                                   Failures.Add(ex)
                                               Finally
                                                   done.Set()
                                               End Try
                                           End Sub))
        Return done
    End Function

    ''' <summary>
    ''' Waits for a started action to end, closing the message boxes it shows meanwhile.
    ''' </summary>
    Public Sub Finish(ByVal done As ManualResetEvent, Optional ByVal seconds As Integer = 60)
        Dim deadline As DateTime = DateTime.Now.AddSeconds(seconds)
        Do Until done.WaitOne(50)
            DismissMessages()
            If DateTime.Now > deadline Then Throw New TimeoutException("The action did not end. " & Showing())
        Loop
        If Failures.Count > 0 Then
            Dim failure As Exception = Failures(0)
            Failures.Clear()
            Throw New Exception("The action failed.", failure)
        End If
    End Sub

    ''' <summary>
    ''' Runs an action on the UI thread and returns the texts of the message boxes it showed.
    ''' </summary>
    Public Function Run(ByVal action As Action, Optional ByVal seconds As Integer = 60) As String
        Dim before As Integer = Messages.Count
        Finish(Start(action), seconds)
        Return String.Join(vbLf, Messages.GetRange(before, Messages.Count - before))
    End Function

    Public Function [Get](Of T)(ByVal value As Func(Of T)) As T
        Dim result As T
        Run(Sub() result = value())
        Return result
    End Function

    ''' <summary>
    ''' Lets the UI thread handle its timers and paints for a while.
    ''' </summary>
    Public Sub Idle(ByVal ms As Integer)
        Dim deadline As DateTime = DateTime.Now.AddMilliseconds(ms)
        Do While DateTime.Now < deadline
            DismissMessages()
            Thread.Sleep(50)
        Loop
    End Sub

    Private Function Showing() As String
        Dim names As New List(Of String)
        For Each f As Form In OpenForms()
            If Not Foreign.Contains(f) AndAlso f.Visible Then names.Add(f.GetType().Name & " '" & f.Text & "'")
        Next
        Return "Open: " & String.Join(", ", names) & ". Messages: " & String.Join(" | ", Messages)
    End Function

    Private Sub DismissMessages()
        For Each f As Form In OpenForms()
            If f.GetType().Name = "MessageBoxForm" AndAlso Not Foreign.Contains(f) AndAlso f.IsHandleCreated AndAlso f.Visible Then
                Dim text As String = ""
                For Each field As FieldInfo In f.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic)
                    If field.Name = "msgbox_text" Then text = CStr(field.GetValue(f))
                Next
                Messages.Add(text)
                f.BeginInvoke(New MethodInvoker(Sub() f.DialogResult = DialogResult.OK))
                Dim deadline As DateTime = DateTime.Now.AddSeconds(5)
                Do While f.Visible AndAlso DateTime.Now < deadline
                    Thread.Sleep(20)
                Loop
            End If
        Next
    End Sub

    ''' <summary>
    ''' Confirms a model in the type-select dialog.
    ''' </summary>
    Public Sub Pick(ByVal model As String)
        Dim selectForm As PPH_Series.PPHSelectForm = WaitFor(Of PPH_Series.PPHSelectForm)()
        Run(Sub()
                selectForm.ComboBox1.Text = model
                selectForm.ConfirmButton.PerformClick()
            End Sub)
    End Sub

    ''' <summary>
    ''' Clicks the panel's Connect > Connect and fills its dialog: link is "LAN" (address
    ''' 127.0.0.1), "GPIB" (address 16) or "USB" (the first VISA name of the setting).
    ''' </summary>
    Public Function Connect(ByVal menuItem As ToolStripMenuItem, ByVal link As String) As String
        Dim before As Integer = Messages.Count
        Dim clicked As ManualResetEvent = Start(Sub() menuItem.PerformClick())
        Dim dialog As Form = WaitFor(Of Form)(Function(f) TypeOf f Is PPH_Series.PPH1503ConnectForm OrElse TypeOf f Is PPH_Series.PPH1503DConnectForm)
        Dim one As PPH_Series.PPH1503ConnectForm = TryCast(dialog, PPH_Series.PPH1503ConnectForm)
        Dim two As PPH_Series.PPH1503DConnectForm = TryCast(dialog, PPH_Series.PPH1503DConnectForm)
        Run(Sub()
                Dim radio As RadioButton = If(one?.usbRB, two.usbRB)
                Dim address As Control = If(one?.ComboBox1, two.ComboBox1)
                Dim text As String = Environment.GetEnvironmentVariable("VISA_RESOURCES").Split("="c)(0)
                If link = "LAN" Then
                    radio = If(one?.lanRB, two.lanRB)
                    address = If(one?.TextBox1, two.TextBox1)
                    text = "127.0.0.1"
                ElseIf link = "GPIB" Then
                    radio = If(one?.gpibRB, two.gpibRB)
                    text = "16"
                End If
                radio.Checked = True
                address.Text = text
                Dim connectButton As Button = If(one?.Button1, two.Button1)
                connectButton.PerformClick()
                ' A refused connect leaves the dialog open: Cancel closes it, as a user would.
                Dim cancelButton As Button = If(one?.Button2, two.Button2)
                If dialog.DialogResult = DialogResult.None Then cancelButton.PerformClick()
            End Sub)
        Finish(clicked)
        Return String.Join(vbLf, Messages.GetRange(before, Messages.Count - before))
    End Function

    ''' <summary>
    ''' Types a path into the open file dialog and confirms it.
    ''' </summary>
    Public Sub ChooseFile(ByVal path As String)
        Dim dialog As Form = WaitFor(Of Form)(Function(f) f.GetType().Name = "DialogForm")
        Run(Sub()
                For Each c As Control In dialog.Controls
                    If TypeOf c Is ComboBox AndAlso Not c.Text.Contains("(*.") AndAlso c.GetType() Is GetType(ComboBox) Then c.Text = path
                Next
                For Each c As Control In dialog.Controls
                    If TypeOf c Is Button AndAlso (c.Text = "Save" OrElse c.Text = "Open") Then CType(c, Button).PerformClick()
                Next
            End Sub)
    End Sub

    ''' <summary>
    ''' A private field of a form, read on the UI thread.
    ''' </summary>
    Public Function Field(Of T)(ByVal form As Form, ByVal name As String) As T
        Return [Get](Function() CType(form.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form), T))
    End Function

    ''' <summary>
    ''' A control of a form by its name, private ones included.
    ''' </summary>
    Public Function Find(Of T As Control)(ByVal form As Form, ByVal name As String) As T
        Return [Get](Function() CType(form.Controls.Find(name, True)(0), T))
    End Function

    ''' <summary>
    ''' Closes the program's main window and waits for the program to end.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dim deadline As DateTime = DateTime.Now.AddSeconds(30)
        Do While UiThread.IsAlive AndAlso DateTime.Now < deadline
            ' Dialogs left open by a failed test are closed first, then the main window.
            Dim mine As List(Of Form) = OpenForms().FindAll(Function(f) Not Foreign.Contains(f) AndAlso f.Visible)
            Dim last As Form = If(mine.Count > 0, mine(mine.Count - 1), Main)
            Try
                last.BeginInvoke(New MethodInvoker(Sub()
                                                       If last.Modal Then last.DialogResult = DialogResult.Cancel Else last.Close()
                                                   End Sub))
            Catch ex As InvalidOperationException
            End Try
            Idle(300)
        Loop
    End Sub
End Class

''' <summary>
''' The instrument stand-in of stubs/Instrument, run as its own process on 127.0.0.1.
''' </summary>
Public Class InstrumentProcess
    Implements IDisposable

    Private ReadOnly Process As Process
    Public ReadOnly Port As Integer

    Public Sub New(ByVal model As String, Optional ByVal port As Integer = 1026)
        Me.Port = port
        Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Instrument.exe")
        Process = Process.Start(New ProcessStartInfo("mono", """" & exe & """ " & model & " " & port) With {
            .UseShellExecute = False, .RedirectStandardOutput = True})
        If Process.StandardOutput.ReadLine() Is Nothing Then Throw New InvalidOperationException("The instrument stand-in did not start on port " & port & ".")
        ' The links find their resources in this setting.
        Environment.SetEnvironmentVariable("VISA_RESOURCES",
            "USB0::0x1698::0x0837::000001::INSTR=127.0.0.1:" & port & ";GPIB0::16::INSTR=127.0.0.1:" & port & ";/dev/ttyS0=127.0.0.1:" & port)
    End Sub

    ''' <summary>
    ''' Sends one command to the stand-in and returns its reply, if it is a query.
    ''' </summary>
    Public Function Query(ByVal command As String) As String
        ' The panel's own commands travel on another connection: let them arrive first.
        Thread.Sleep(150)
        Using client As New System.Net.Sockets.TcpClient("127.0.0.1", Port)
            Dim stream As System.Net.Sockets.NetworkStream = client.GetStream()
            Dim writer As New StreamWriter(stream) With {.AutoFlush = True}
            writer.Write(command & vbCrLf)
            If Not command.Contains("?") Then Return Nothing
            Return New StreamReader(stream).ReadLine()
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not Process.HasExited Then Process.Kill()
        Process.WaitForExit()
    End Sub
End Class
