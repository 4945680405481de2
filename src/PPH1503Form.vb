' Declares the controls and working fields of a Windows Forms window, along with native Windows
' timing functions for measuring elapsed time. The constructor builds the controls through
' InitializeComponent before anything else touches them. Dispose releases the component container
' and then hands cleanup to the base form. The numeric fields, pens, buffers and flags declared
' here are form-wide state that every method of the partial class can read and change.
Imports System
Imports System.Drawing
Imports System.Threading
Imports System.IO.Ports
Imports System.Globalization
Imports NationalInstruments.VisaNS
Imports NationalInstruments.NI4882
Imports System.ComponentModel
Imports PPH_Series.Control

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PPH1503Form
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents fields connect any Handles clauses automatically whenever a control is assigned,
    ''' so replacing a control object moves its event handlers to the new instance.
    ''' </summary>
    Friend WithEvents LabelCurr As System.Windows.Forms.Label
    Friend WithEvents NumCurr As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelVolt As System.Windows.Forms.Label
    Friend WithEvents NumVolt As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonSendprogram As System.Windows.Forms.Button
    Friend WithEvents ButtonStopprogram As System.Windows.Forms.Button
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cobProgramVolt As System.Windows.Forms.ComboBox
    Friend WithEvents Pic1 As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonView As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents ProDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents NumericUpDown6 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ButtonSaveAs As System.Windows.Forms.Button
    Friend WithEvents LabLimitCurr As System.Windows.Forms.Label
    Friend WithEvents ButtonLoad As System.Windows.Forms.Button
    Friend WithEvents LabStep As System.Windows.Forms.Label
    Friend WithEvents numStep As System.Windows.Forms.NumericUpDown
    Friend WithEvents ButtonRear As System.Windows.Forms.Button
    Friend WithEvents LabelRear As System.Windows.Forms.Label
    Friend WithEvents GroupBoxVandI As System.Windows.Forms.GroupBox
    Friend WithEvents LabelVIAver As System.Windows.Forms.Label
    Friend WithEvents NumVIAver As System.Windows.Forms.NumericUpDown
    Friend WithEvents numOVP As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckBoxOVP As System.Windows.Forms.CheckBox
    Friend WithEvents cobLimMode As System.Windows.Forms.ComboBox
    Friend WithEvents cobRecallSetup As System.Windows.Forms.ComboBox
    Friend WithEvents LabelRecallSetup As System.Windows.Forms.Label
    Friend WithEvents LabelOVP As System.Windows.Forms.Label
    Friend WithEvents cobRelaycon As System.Windows.Forms.ComboBox
    Friend WithEvents cobPowOnSetup As System.Windows.Forms.ComboBox
    Friend WithEvents LabelRelayCon As System.Windows.Forms.Label
    Friend WithEvents LabelLimMode As System.Windows.Forms.Label
    Friend WithEvents LabelPowOnsetup As System.Windows.Forms.Label
    Friend WithEvents NumintRate As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelintRate As System.Windows.Forms.Label
    Friend WithEvents Setup As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents Time As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents V As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ConnectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DisconnectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' The fixed en-US culture uses a period as the decimal separator, so numbers formatted or
    ''' parsed with it read the same whatever the machine's regional settings are.
    ''' </summary>
    Dim cultureFormat As CultureInfo = New CultureInfo("en-US")
    ''' <summary>
    ''' Fills the ByRef argument with the current high-resolution counter; dividing the difference
    ''' of two readings by the rate from QueryPerformanceFrequency gives seconds, e.g. 30000 counts
    ''' at 10,000,000 per second is 3 ms.
    ''' </summary>
    Private Declare Function QueryPerformanceCounter Lib "kernel32" (ByRef lpPerformanceCount As Long) As Integer
    Private Declare Function QueryPerformanceFrequency Lib "kernel32" (ByRef lpFrequency As Long) As Integer
    ''' <summary>
    ''' Returns milliseconds since Windows started as a 32-bit unsigned value, which wraps to zero
    ''' after about 49.7 days, so differences taken across a wrap need unsigned arithmetic to stay
    ''' correct.
    ''' </summary>
    Public Declare Function GetTickCount Lib "kernel32" () As UInteger

    Dim PerformFreq As Long
    Dim ch As Boolean = False
    Dim st As Integer = 10
    Dim Data1 As Integer = 0
    Dim pic As Graphics
    ''' <summary>
    ''' VB array bounds are upper indices, so this holds 2 rows (0 to 1) by 21 columns (0 to 20), 42
    ''' values in all.
    ''' </summary>
    Public DataAll(1, 20) As Single
    ''' <summary>
    ''' Declared without bounds, these arrays stay Nothing until they are sized with ReDim or
    ''' assigned.
    ''' </summary>
    Public D() As Single
    Public Tim() As Single
    Dim Hvalue As Integer = 0
    Dim Nzoom As Integer = 5000
    Dim Zoomin As Single = 0.1
    Dim Szoom As Integer = 0
    Dim TimeDivValue As Single = 16.7
    Dim Vvalue As Integer = 0
    Dim CurrDivValue As Integer = 1
    Dim LintT As Integer = 0
    Dim CurrStr As String = ""

    Dim NumVC As Integer = 72


    ''' <summary>
    ''' PdBuff holds 500 values (indices 0 to 499), while PD below holds 5000 (0 to 4999), ten times
    ''' as many.
    ''' </summary>
    Dim PdBuff(499) As Single
    Dim PD(4999) As Single
    Dim DoubleC As Boolean = False
    Dim Sendrang As String
    Dim Sendtype As String
    Dim Sum As Single = 0
    Dim Stopre As Boolean = False
    Dim DataError As Boolean = True
    Dim DataOK As Boolean = False
    Dim MypenVC As New Pen(Color.Red, 2)
    Dim MYpen As New Pen(Color.Red, 2)
    Dim Tms As String = "ms"
    Dim LastData As Boolean = False
    Dim TimerOK As Boolean = False
    Dim AckOK As String = ""
    Dim MP As MyCanvas
    Dim DrawStep As Integer
    Dim RealtimeStart As Boolean = False
    Dim PoX As Integer
    Dim PoY As Integer
    Dim READVANDI As Integer

    Dim READPcurFlag As Integer = 0

    Dim TimeCurrTimer2 As Integer = 0
    Dim paintflag As Integer = 0
    Dim Timer1Flag As Integer = 0
    Dim Maxvalue As Single
    Dim Minvalue As Single
    Private m_ChildFormNumber As Integer

    ''' <summary>
    ''' Controls can only be used after InitializeComponent creates them, so any setup added to the
    ''' constructor belongs after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block ensures the base form's cleanup runs even if disposing the container
        ' throws.
        Try
            ' Managed components are released only on an explicit Dispose, not during
            ' finalization, and the null check covers a form whose container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
