' Declares the fields, timers and controls of a Windows Form, with most setting controls appearing
' twice, the second set suffixed 2. The constructor calls InitializeComponent to create the
' controls. Every control field is WithEvents, so handlers elsewhere in the class can attach with
' Handles clauses, and the Friend ones can also be reached from other code in the same assembly.
' Field initializers run during construction before InitializeComponent, including calls to
' PPHSeriesForm.Get_model_name and Current_Range_name. Dispose frees the components container only
' on explicit disposal and always passes the call on to the base Form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PPH1503DForm
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base Form still releases its window handle and child
        ' controls even if disposing the container throws.
        Try
            ' When disposing is False the call comes from finalization, where other managed
            ' objects may already be finalized, so the container is left alone; it is also skipped
            ' while it is still Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This must run last and exactly once per call, because the base class disposes the
            ' controls it owns after the container's components are released.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' With WithEvents on a field, assigning a new control to it detaches the handlers from the old
    ''' instance and attaches them to the new one.
    ''' </summary>
    Private WithEvents Panel2 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Friend rather than Private lets other forms or modules in the assembly read and set this
    ''' value directly.
    ''' </summary>
    Friend WithEvents NumVolt As System.Windows.Forms.NumericUpDown
    Private WithEvents LabelVolt As System.Windows.Forms.Label
    Private WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Private WithEvents GroupBoxViewVI As System.Windows.Forms.GroupBox
    Private WithEvents ButtonProgram As System.Windows.Forms.Button
    Private WithEvents ButtonSource As System.Windows.Forms.Button
    Friend WithEvents ButtonOutput As System.Windows.Forms.Button
    Private WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Private WithEvents LabelType As System.Windows.Forms.Label
    Private WithEvents LabelRang As System.Windows.Forms.Label
    Private WithEvents GroupBoxPulse As System.Windows.Forms.GroupBox
    Private WithEvents LabelPulseLevel As System.Windows.Forms.Label
    Private WithEvents NumPulseLevel As System.Windows.Forms.NumericUpDown
    Private WithEvents LabelPulseDelay As System.Windows.Forms.Label
    Private WithEvents NumPulseDelay As System.Windows.Forms.NumericUpDown
    Private WithEvents LabelPulseintTime As System.Windows.Forms.Label
    Private WithEvents NumPulseintTime As System.Windows.Forms.NumericUpDown
    Private WithEvents cobPulseMode As System.Windows.Forms.ComboBox
    Private WithEvents LabelPulseMode As System.Windows.Forms.Label
    Private WithEvents GroupBoxPicture As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxVandI As System.Windows.Forms.GroupBox
    Private WithEvents numOVP As System.Windows.Forms.NumericUpDown
    Private WithEvents CheckBoxOVP As System.Windows.Forms.CheckBox
    Private WithEvents cobLimMode As System.Windows.Forms.ComboBox
    Private WithEvents cobRecallSetup As System.Windows.Forms.ComboBox
    Private WithEvents LabelRecallSetup As System.Windows.Forms.Label
    Private WithEvents LabelOVP As System.Windows.Forms.Label
    Private WithEvents cobRelaycon As System.Windows.Forms.ComboBox
    Private WithEvents cobPowOnSetup As System.Windows.Forms.ComboBox
    Private WithEvents LabelRelayCon As System.Windows.Forms.Label
    Private WithEvents LabelLimMode As System.Windows.Forms.Label
    Private WithEvents LabelPowOnsetup As System.Windows.Forms.Label
    Private WithEvents NumintRate As System.Windows.Forms.NumericUpDown
    Private WithEvents LabelintRate As System.Windows.Forms.Label
    Private WithEvents cobTimediv As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' The horizontal and vertical scroll bars raise Scroll and ValueChanged events, which handlers
    ''' in the class can bind through WithEvents.
    ''' </summary>
    Private WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar
    Private WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
    Private WithEvents cobCurrdiv As System.Windows.Forms.ComboBox
    Private WithEvents LabelPulseAver As System.Windows.Forms.Label
    Private WithEvents NumPulseAver As System.Windows.Forms.NumericUpDown
    Private WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A WinForms Timer raises Tick on the UI thread, so its handler can touch controls without
    ''' Invoke, but a long handler blocks the form while it runs.
    ''' </summary>
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Private WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SaveVANDIToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RealTimeCurrentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PulseCurrentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents Panel3 As System.Windows.Forms.Panel
    Private WithEvents ButData As System.Windows.Forms.Button
    Private WithEvents ButSetting As System.Windows.Forms.Button
    Private WithEvents ButStop As System.Windows.Forms.Button
    Private WithEvents ButRun As System.Windows.Forms.Button
    Friend WithEvents Timer4 As System.Windows.Forms.Timer
    Private WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GroupBoxVandI2 As System.Windows.Forms.GroupBox
    Private WithEvents GroupBoxViewDVM2 As System.Windows.Forms.GroupBox
    Private WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Private WithEvents GroupBoxPulse2 As System.Windows.Forms.GroupBox
    Private WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Private WithEvents LabelPulseAver2 As System.Windows.Forms.Label
    Private WithEvents NumPulseAver2 As System.Windows.Forms.NumericUpDown
    Private WithEvents LabelPulseLevel2 As System.Windows.Forms.Label
    Private WithEvents NumPulseLevel2 As System.Windows.Forms.NumericUpDown
    Private WithEvents LabelPulseDelay2 As System.Windows.Forms.Label
    Private WithEvents NumPulseDelay2 As System.Windows.Forms.NumericUpDown
    Private WithEvents LabelPulseintTime2 As System.Windows.Forms.Label
    Private WithEvents NumPulseintTime2 As System.Windows.Forms.NumericUpDown
    Private WithEvents cobPulseMode2 As System.Windows.Forms.ComboBox
    Private WithEvents LabelPulseMode2 As System.Windows.Forms.Label
    Private WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Private WithEvents LabelType2 As System.Windows.Forms.Label
    Private WithEvents LabelRang2 As System.Windows.Forms.Label
    Private WithEvents ButtonReload2 As System.Windows.Forms.Button
    ''' <summary>
    ''' Like the other Timer fields, this one ticks only after Enabled is set to True or Start is
    ''' called.
    ''' </summary>
    Friend WithEvents DVM_Timer As System.Windows.Forms.Timer
    Friend WithEvents Timer6 As System.Windows.Forms.Timer
    Private WithEvents ButtonPCWCH2 As System.Windows.Forms.Button
    Private WithEvents ButtonPCWCH1 As System.Windows.Forms.Button
    Friend WithEvents SVICH1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SVICH2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents GroupBoxViewDVM As System.Windows.Forms.GroupBox
    Private WithEvents ButtonReload As System.Windows.Forms.Button
    Private WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Private WithEvents GroupBoxViewVI2 As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonOutput2 As System.Windows.Forms.Button
    Private WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Private WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents NumCurr2 As System.Windows.Forms.NumericUpDown
    Private WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents NumVolt2 As System.Windows.Forms.NumericUpDown
    Private WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Private WithEvents ButtonSendprogram As System.Windows.Forms.Button
    Friend WithEvents ButtonStopprogram As System.Windows.Forms.Button
    Private WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents cobProgramVolt As System.Windows.Forms.ComboBox
    Private WithEvents Pic1 As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonView As System.Windows.Forms.Button
    Private WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Private WithEvents ButtonSaveAs As System.Windows.Forms.Button
    Private WithEvents ButtonLoad As System.Windows.Forms.Button
    Private WithEvents LabStep As System.Windows.Forms.Label
    Private WithEvents numStep As System.Windows.Forms.NumericUpDown
    Private WithEvents ButtonRear As System.Windows.Forms.Button
    Private WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents NumericUpDownResistance As System.Windows.Forms.NumericUpDown
    Private WithEvents LabelVIAver As System.Windows.Forms.Label
    Private WithEvents NumVIAver As System.Windows.Forms.NumericUpDown
    Private WithEvents LabelVIAver2 As System.Windows.Forms.Label
    Private WithEvents NumVIAver2 As System.Windows.Forms.NumericUpDown
    Private WithEvents numOVP2 As System.Windows.Forms.NumericUpDown
    Private WithEvents CheckBoxOVP2 As System.Windows.Forms.CheckBox
    Private WithEvents cobLimMode2 As System.Windows.Forms.ComboBox
    Private WithEvents LabelOVP2 As System.Windows.Forms.Label
    Private WithEvents cobRelaycon2 As System.Windows.Forms.ComboBox
    Private WithEvents LabelRelayCon2 As System.Windows.Forms.Label
    Private WithEvents LabelLimMode2 As System.Windows.Forms.Label
    Private WithEvents NumintRate2 As System.Windows.Forms.NumericUpDown
    Private WithEvents LabelintRate2 As System.Windows.Forms.Label
    Private WithEvents cobProgramCurr As System.Windows.Forms.ComboBox
    Friend WithEvents ConnectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DisconnectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' The grid below has a button column and a text column; clicks on the button cells arrive
    ''' through CellContentClick, not through a Button Click event.
    ''' </summary>
    Friend WithEvents ProDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents Setup As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents Time As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' A fixed en-US culture gives a period as the decimal separator and no locale-dependent
    ''' grouping whatever the Windows regional settings are, which matters when numbers are
    ''' formatted or parsed with it.
    ''' </summary>
    Dim cultureFormat As New System.Globalization.CultureInfo("en-US")

    ''' <summary>
    ''' Both kernel32 calls fill a 64-bit Long passed ByRef and return nonzero on success, so the
    ''' declared Long matches the native LARGE_INTEGER size.
    ''' </summary>
    Private Declare Function QueryPerformanceCounter Lib "kernel32" (ByRef lpPerformanceCount As Long) As Integer
    Private Declare Function QueryPerformanceFrequency Lib "kernel32" (ByRef lpFrequency As Long) As Integer
    ''' <summary>
    ''' GetTickCount returns milliseconds since system start as a 32-bit unsigned value, which wraps
    ''' to zero after about 49.7 days, so the difference between two readings is only valid while it
    ''' stays under that span.
    ''' </summary>
    Public Declare Function GetTickCount Lib "kernel32" Alias "GetTickCount" () As UInteger
    ''' <summary>
    ''' A frequency from QueryPerformanceFrequency turns counter differences into seconds, for
    ''' example 3,000,000 counts at 10,000,000 per second gives 0.3 s.
    ''' </summary>
    Private PerformFreq As Long

    ''' <summary>
    ''' Dim at class level declares Private instance fields, so these are per form instance and not
    ''' shared between open forms.
    ''' </summary>
    Dim ch As Boolean = False
    Dim ch2 As Boolean = False
    Dim st As Integer = 10
    Dim Data1 As Integer = 0
    Dim pic As Graphics
    ''' <summary>
    ''' VB array bounds are inclusive, so (1, 20) gives 2 rows by 21 columns, 42 Single values in
    ''' all.
    ''' </summary>
    Public DataAll(1, 20) As Single
    ''' <summary>
    ''' These arrays without bounds stay Nothing until a ReDim sizes them, so reading them first
    ''' throws NullReferenceException.
    ''' </summary>
    Public D() As Single
    Public DA() As Single
    Public Tim() As Single

    ''' <summary>
    ''' Same shape as DataAll: 2 by 21 elements, allocated when the form is constructed.
    ''' </summary>
    Public DataAll2(1, 20) As Single
    Public D2() As Single
    Public Tim2() As Single
    Dim st2 As Integer = 10
    Dim Hvalue As Integer = 0
    Dim Nzoom As Integer = 5000
    Dim Zoomin As Single = 0.1
    Dim Szoom As Integer = 0
    Dim TimeDivValue As Single = 16.7
    Dim Vvalue As Integer = 0
    Dim CurrDivValue As Integer = 1
    Dim LintT As Integer = 0
    Dim PictureBox1DataControl As Integer = 1
    Dim ReadValue As Integer = 1
    Dim Valuemaxmin As Integer = 1
    Dim CurrStr As String = ""
    Dim NumVC As Integer = 72
    ''' <summary>
    ''' PdBuff holds 500 elements (indexes 0 to 499) and PD holds 5000 (0 to 4999), because the
    ''' upper bound is included.
    ''' </summary>
    Dim PdBuff(499) As Single
    Dim PD(4999) As Single
    Dim DoubleC As Boolean = False
    Dim Sendrang As String
    Dim Sum As Single = 0.0
    Dim Sum2 As Single = 0.0
    Dim Stopre As Boolean = False
    Dim DataError As Boolean = True
    Dim DataError2 As Boolean = True
    Dim DataOK As Boolean = False
    Dim DataOK2 As Boolean = False
    ''' <summary>
    ''' Both pens are created once per form, red and 2 pixels wide, and are shared by every drawing
    ''' call that uses them instead of being made per paint.
    ''' </summary>
    Dim MypenVC As New Pen(Color.Red, 2.0)
    Dim MYpen As New Pen(Color.Red, 2.0)
    Dim Tms As String = "ms"
    ''' <summary>
    ''' MP starts as Nothing and must be assigned before any member is called on it.
    ''' </summary>
    Dim MP As MyCanvas
    Dim DrawStep As Integer
    Dim DrawStep2 As Integer
    Dim LastData As Boolean = False
    Dim LastData2 As Boolean = False
    Dim TimerOK As Boolean = False
    Dim AckOK As String = ""
    Dim RealtimeStart As Boolean = False
    Dim PoX As Integer
    Dim PoY As Integer
    Dim ReadResis As String
    Dim READVANDI As Integer
    Dim READPcurFlag1 As Integer = 0
    Dim READPcurFlag2 As Integer = 0
    Dim TimeCurrDVM_Timer As Integer = 0
    Dim TimeCurrDVM_Timer2 As Integer = 0


    ''' <summary>
    ''' Every flag below starts at zero when the form is constructed.
    ''' </summary>
    Dim Timer1Flag As Integer = 0
    Dim Timer3Flag As Integer = 0
    Dim Timer4Flag As Integer = 0
    Dim Timer6Flag As Integer = 0
    Dim DVM_TimerFlag As Integer = 0
    Dim DVM_Timer2Flag As Integer = 0
    Dim paintflag As Integer = 0
    Dim Timer1FlagStart As Integer = 0
    Dim Timer6FlagStart As Integer = 0

    ''' <summary>
    ''' These Single defaults are fixed at construction and stay the same until code elsewhere in
    ''' the class overwrites them.
    ''' </summary>
    Dim CH1_Voltage As Single = 9.2
    Dim CH2_Current As Single = 1.7
    ''' <summary>
    ''' This initializer and the next call out during construction, before InitializeComponent
    ''' creates the controls, so neither call can use this form's controls, and an exception from
    ''' either makes New fail.
    ''' </summary>
    Dim PPH_model As String = PPHSeriesForm.Get_model_name()
    Dim CH2_Current_TEXT As String = Current_Range_name()

    ''' <summary>
    ''' Single fields default to 0 when they are not initialized, so both bounds start equal at
    ''' zero.
    ''' </summary>
    Dim Maxvalue As Single
    Dim Minvalue As Single

    Private m_ChildFormNumber As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
