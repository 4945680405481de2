' Queries a two-channel instrument through PPH.SendQuery and copies each reply onto the form's
' labels and combo boxes. Replies are matched by substring with InStr or parsed with Val and
' rounded for display. The range and function readers write combo text that ReadNrc, ReadNrc2,
' ReadNrv, ReadNrv2 and ReadCurrent later branch on, so those combos should be read before the
' measurements. The measurement readers set the shared Sendtype just before calling SendCurrType.
' Many failures drop the connection, clear IsSendOK and show a message, while ReadNrc, ReadNrc2,
' ReadNrv, ReadNrv2 and the non-2 branch of ReadNpcur swallow errors and leave labels unchanged.
Imports System.Threading
#If NETVER = 3 Then
Imports NationalInstruments.VisaNs    'package for instrument control via VISA
#Else
Imports NationalInstruments.Visa
#End If

Imports System.IO.Ports
Imports System

Partial Public Class PPH1503DForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents NumCurr As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelCurr As System.Windows.Forms.Label
    Friend WithEvents LabelSourceCurr As System.Windows.Forms.Label
    Friend WithEvents LabelSourceVolt As System.Windows.Forms.Label
    Friend WithEvents cobType As System.Windows.Forms.ComboBox
    Friend WithEvents cobRang As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents LabelSourceDVM2 As System.Windows.Forms.Label
    Friend WithEvents cobType2 As System.Windows.Forms.ComboBox
    Friend WithEvents cobRang2 As System.Windows.Forms.ComboBox
    Friend WithEvents LabelSourceDVM As System.Windows.Forms.Label
    Friend WithEvents DVM_Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabelSourceCurr2 As System.Windows.Forms.Label
    Friend WithEvents LabelSourceVolt2 As System.Windows.Forms.Label
    Friend WithEvents LabelRear As System.Windows.Forms.Label
    Friend WithEvents V As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents I As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' Shared command text, assigned by a reader immediately before each SendCurrType call.
    ''' </summary>
    Dim Sendtype As String

    ''' <summary>
    ''' Asks whether auto-ranging is on, and only when that reply contains OFF asks for the fixed
    ''' range. The "MAX" or "5.0000" test runs first and picks the 5A entry, then "MID" or "0.5"
    ''' picks 500mA, and any other reply, including an empty one, shows 5mA.
    ''' </summary>
    Public Sub ReadCurrRang()
        Dim ReceiveData As String

        Dim ReceiveData_Current_Range_Auto As String = ""
        ReceiveData = ""
        Try

            PPH.SendQuery("sens:curr:rang:auto?", ReceiveData_Current_Range_Auto)
            ' InStr returns a 1-based position or 0, so any match counts as True; an empty reply
            ' gives 0 and shows Auto.
            If InStr(ReceiveData_Current_Range_Auto, "OFF") Then

                PPH.SendQuery("sens:curr:rang?", ReceiveData)
                ' Or combines the two positions bitwise, and since both are zero or positive the
                ' result is nonzero whenever either substring is present.
                If (InStr(ReceiveData, "MAX") Or InStr(ReceiveData, "5.0000")) Then
                    cobRang.Text = "5A(5A or 10A)" 'range may be 5A for 30A model
                ElseIf (InStr(ReceiveData, "MID") Or InStr(ReceiveData, "0.5")) Then
                    cobRang.Text = "500mA"
                Else
                    cobRang.Text = "5mA"
                End If
            Else
                cobRang.Text = "Auto"
            End If
        Catch ex As Exception
            PPH.disconnect()
            IsSendOK = False
            MsgBox("Connected Error!")
        End Try
    End Sub

    ''' <summary>
    ''' Channel 2 has one fixed upper entry whose label is CH2_Current_TEXT plus "A"; a reply
    ''' containing "MAX" or that text selects it, anything else selects 5mA. ReadNrc2 compares
    ''' against the same built string.
    ''' </summary>
    Public Sub ReadCurrRang2()
        Dim ReceiveData As String

        Dim ReceiveData_Current_Range_Auto As String = ""
        ReceiveData = ""
        Try

            PPH.SendQuery("sens2:curr:rang:auto?", ReceiveData_Current_Range_Auto)
            If InStr(ReceiveData_Current_Range_Auto, "OFF") Then

                PPH.SendQuery("sens2:curr:rang?", ReceiveData)
                If (InStr(ReceiveData, "MAX") Or InStr(ReceiveData, CH2_Current_TEXT)) Then
                    cobRang2.Text = CH2_Current_TEXT & "A" 'range may be 5A for 30A model
                Else
                    cobRang2.Text = "5mA"
                End If
            Else
                cobRang2.Text = "Auto"
            End If
        Catch ex As Exception
            PPH.disconnect()
            IsSendOK = False
            MsgBox("Connected Error!")
        End Try
    End Sub

    ''' <summary>
    ''' Sets cobType from the sense function reply; when none of the patterns matches, the combo
    ''' keeps its previous text.
    ''' </summary>
    Public Sub ReadCurrType()
        Dim ReceiveData As String = ""
        Try

            PPH.SendQuery("sens:func?", ReceiveData)

            Delay(100)

            If (InStr(ReceiveData, "VOLTage") Or InStr(ReceiveData, "CURRent")) Then
                cobType.Text = "V AND I"
                'V AND I
            ElseIf InStr(ReceiveData, "PCURrent") Then
                cobType.Text = "PCURrent"
            ElseIf InStr(ReceiveData, "LINTegration") Then 'Not support in 1510
                cobType.Text = "LINTegration"
            End If
        Catch ex As Exception
            PPH.disconnect()
            IsSendOK = False
            MsgBox("Connected Error!")
        End Try
    End Sub

    ''' <summary>
    ''' Same as ReadCurrType for channel 2, which also recognises DVMeter.
    ''' </summary>
    Public Sub ReadCurrType2()
        Dim ReceiveData As String = ""
        Try

            PPH.SendQuery("sens2:func?", ReceiveData)

            Delay(100)

            If (InStr(ReceiveData, "VOLTage") Or InStr(ReceiveData, "CURRent")) Then
                cobType2.Text = "V AND I"
                'V AND I
            ElseIf InStr(ReceiveData, "DVMeter") Then
                cobType2.Text = "DVMeter"
            ElseIf InStr(ReceiveData, "PCURrent") Then
                cobType2.Text = "PCURrent"
            ElseIf InStr(ReceiveData, "LINTegration") Then 'Not support in 1510
                cobType2.Text = "LINTegration"
            End If
        Catch ex As Exception
            PPH.disconnect()
            IsSendOK = False
            MsgBox("Connected Error!")
        End Try
    End Sub
    ''' <summary>
    ''' A reply containing REAR marks the rear terminals in red and calls REAR_Voltage_Range; any
    ''' other reply marks the front and sets CH1_Voltage to 9.2 directly.
    ''' </summary>
    Public Sub ReadREAR()
        Dim ReceiveData As String = ""
        Try

            PPH.SendQuery("ROUT:TERM?", ReceiveData)

            If InStr(ReceiveData, "REAR") Then
                LabelRear.Text = "Rear"
                LabelRear.ForeColor = Color.Red
                REAR_Voltage_Range()
            Else
                LabelRear.Text = "Front"
                LabelRear.ForeColor = Color.Chartreuse
                CH1_Voltage = 9.2
            End If
        Catch ex As Exception
            PPH.disconnect()
            IsSendOK = False
            MsgBox("Connected Error!")
        End Try
    End Sub


    ''' <summary>
    ''' Any reply without OFF, including an empty one, is shown as ON and sets Timer1FlagStart to 1.
    ''' </summary>
    Public Sub ReadOUTP()
        Dim ReceiveData As String = ""
        Try
            PPH.SendQuery("OUTP?", ReceiveData)

            If InStr(ReceiveData, "OFF") Then
                Label12.Text = "OFF"
                Label12.ForeColor = Color.Red
                Timer1FlagStart = 0
            Else
                Label12.Text = "ON"
                Label12.ForeColor = Color.Chartreuse
                Timer1FlagStart = 1
            End If
        Catch ex As Exception
            PPH.disconnect()
            IsSendOK = False
            MsgBox("Connected Error!")
        End Try
    End Sub

    ''' <summary>
    ''' Channel 2 counterpart of ReadOUTP, driving Label2 and Timer6FlagStart.
    ''' </summary>
    Public Sub ReadOUTP2()
        Dim ReceiveData As String = ""
        Try
            PPH.SendQuery("OUTP2?", ReceiveData)

            If InStr(ReceiveData, "OFF") Then
                Label2.Text = "OFF"
                Label2.ForeColor = Color.Red
                Timer6FlagStart = 0
            Else
                Label2.Text = "ON"
                Label2.ForeColor = Color.Cyan
                Timer6FlagStart = 1
            End If
        Catch ex As Exception
            PPH.disconnect()
            IsSendOK = False
            MsgBox("Connected Error!")
        End Try
    End Sub


    ''' <summary>
    ''' CH is inserted into the command, so 2 sends "meas2:pcur?" and 1 sends "meas1:pcur?". Only CH
    ''' = 2 writes LabelSourceDVM2 and handles failure; every other value writes LabelSourceDVM and
    ''' ignores errors.
    ''' </summary>
    Public Sub ReadNpcur(ByVal CH As Integer)
        Dim ReceiveData As String = ""
        If (CH = 2) Then
            Try
                PPH.SendQuery("meas" & CH & ":pcur?", ReceiveData)

                ' Val reads the leading number (0 if none), then rounds to 4 places: "0.123456"
                ' becomes "0.1235 A".
                LabelSourceDVM2.Text = Format((Math.Round(Val(ReceiveData), 4)), "0.0000") & " A"

            Catch ex As Exception
                ' DVM_Timer2 is stopped before disconnecting.
                DVM_Timer2.Enabled = False
                PPH.disconnect()
                IsSendOK = False
                MsgBox("Connected Error!")
            End Try

        Else
            Try
                PPH.SendQuery("meas" & CH & ":pcur?", ReceiveData)

                LabelSourceDVM.Text = Format((Math.Round(Val(ReceiveData), 4)), "0.0000") & " A"

            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Chooses scale and unit from the cobRang text written by ReadCurrRang; errors are swallowed,
    ''' so a failed query leaves the label unchanged.
    ''' </summary>
    Public Sub ReadNrc()
        Dim ReceiveData_Current_Get As String
        Dim CurrentRang_TEXT As String = ""
        ReceiveData_Current_Get = ""
        Try
            PPH.SendQuery("meas:curr?", ReceiveData_Current_Get)

            If (cobRang.Text = "5mA") Then
                CurrentRang_TEXT = "mA"
                LabelSourceCurr.Text = Format(Math.Round((Val(ReceiveData_Current_Get) * 1000), 4), "0.0000") & CurrentRang_TEXT
            ElseIf (cobRang.Text = "500mA") Then
                CurrentRang_TEXT = "mA"
                ' The 500mA range pads to three integer digits: 0.0123 A gives 12.3 and shows
                ' "012.30mA".
                LabelSourceCurr.Text = Format(Math.Round((Val(ReceiveData_Current_Get) * 1000), 4), "000.00") & CurrentRang_TEXT
            ElseIf (cobRang.Text = "5A(5A or 10A)") Then
                CurrentRang_TEXT = " A"
                LabelSourceCurr.Text = Format(Math.Round(Val(ReceiveData_Current_Get), 4), "0.0000") & CurrentRang_TEXT
            ElseIf (ReceiveData_Current_Get >= 0.0001) Then
                CurrentRang_TEXT = " A"
                LabelSourceCurr.Text = Format(Math.Round(Val(ReceiveData_Current_Get), 4), "0.0000") & CurrentRang_TEXT
            Else
                CurrentRang_TEXT = "mA"
                LabelSourceCurr.Text = Format(Math.Round((Val(ReceiveData_Current_Get) * 1000), 4), "0.0000") & CurrentRang_TEXT
            End If
            If (cobType.Text = "V AND I") Then
            Else
                Sendtype = "sens:func " & cobType.Text
                SendCurrType()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Channel 2 version of ReadNrc: only 5mA and the CH2_Current_TEXT entry are fixed, and all
    ''' other text uses the value-based choice.
    ''' </summary>
    Public Sub ReadNrc2()
        Dim ReceiveData_Current_Get As String
        Dim CurrentRang_TEXT As String = ""
        ReceiveData_Current_Get = ""
        Try
            PPH.SendQuery("meas2:curr?", ReceiveData_Current_Get)

            If (cobRang2.Text = "5mA") Then
                CurrentRang_TEXT = "mA"
                LabelSourceCurr2.Text = Format(Math.Round((Val(ReceiveData_Current_Get) * 1000), 4), "0.0000") & CurrentRang_TEXT
            ElseIf (cobRang2.Text = CH2_Current_TEXT & "A") Then
                CurrentRang_TEXT = " A"
                LabelSourceCurr2.Text = Format(Math.Round(Val(ReceiveData_Current_Get), 4), "0.0000") & CurrentRang_TEXT
            ElseIf (ReceiveData_Current_Get >= 0.0001) Then
                CurrentRang_TEXT = " A"
                LabelSourceCurr2.Text = Format(Math.Round(Val(ReceiveData_Current_Get), 4), "0.0000") & CurrentRang_TEXT
            Else
                CurrentRang_TEXT = "mA"
                LabelSourceCurr2.Text = Format(Math.Round((Val(ReceiveData_Current_Get) * 1000), 4), "0.0000") & CurrentRang_TEXT
            End If
            If (cobType2.Text = "V AND I") Then
            Else
                Sendtype = "sens2:func " & cobType2.Text
                SendCurrType()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The function command is re-sent before the label is updated, so a failure there does not
    ''' skip the update.
    ''' </summary>
    Public Sub ReadNrv()
        Dim ReceiveData_Voltage As String = ""
        ' Errors are skipped; a failed query leaves the reply empty and the label as it was.
        On Error Resume Next
        'measure DAC Volt
        PPH.SendQuery("meas:volt?", ReceiveData_Voltage)

        If (cobType.Text = "V AND I") Then
        Else
            Sendtype = "sens:func " & cobType.Text
            SendCurrType()
        End If
        ' Rounded to 3 places: "1.23456" shows "1.235 V".
        If ReceiveData_Voltage <> "" Then LabelSourceVolt.Text = Format((Math.Round(Val(ReceiveData_Voltage), 3)), "0.000") & " V"
    End Sub

    ''' <summary>
    ''' Channel 2 version of ReadNrv; On Error Resume Next lets an empty reply simply leave
    ''' LabelSourceVolt2 unchanged.
    ''' </summary>
    Public Sub ReadNrv2()
        Dim ReceiveData_Voltage As String = ""
        On Error Resume Next
        'measure DAC Volt
        PPH.SendQuery("meas2:volt?", ReceiveData_Voltage)

        If (cobType2.Text = "V AND I") Then
        Else
            Sendtype = "sens2:func " & cobType2.Text
            SendCurrType()
        End If
        If ReceiveData_Voltage <> "" Then LabelSourceVolt2.Text = Format((Math.Round(Val(ReceiveData_Voltage), 3)), "0.000") & " V"
    End Sub

    Public Sub ReadDVM()
        Dim ReceiveData As String = ""

        Try

            PPH.SendQuery("meas2:dvm?", ReceiveData)

            ' Shares LabelSourceDVM2 with ReadNpcur(2), so the display shows whichever ran last,
            ' in volts to 3 places.
            LabelSourceDVM2.Text = Format((Math.Round(Val(ReceiveData), 3)), "0.000") & "  v"
        Catch ex As Exception
            DVM_Timer2.Enabled = False
            PPH.disconnect()
            IsSendOK = False
            MsgBox("Connected Error!")
        End Try
    End Sub

    ''' <summary>
    ''' Reads the source current setpoint and configures NumCurr's unit, step and decimals from
    ''' cobRang before loading the value, then refreshes the measured current through ReadNrc.
    ''' </summary>
    Public Sub ReadCurrent()
        Dim ReceiveData As String = ""
        Try

            'Measure DAC CURRENT
            PPH.SendQuery("sour:curr?", ReceiveData)

            If (cobRang.Text = "5A(5A or 10A)") Then
                LabelCurr.Text = "Current (A) :"
                NumCurr.Increment = 0.0001D
                NumCurr.DecimalPlaces = 4
                ' NumericUpDown throws when Value falls outside its Minimum and Maximum, which
                ' lands in the Catch below and disconnects.
                NumCurr.Value = Val(ReceiveData)
            ElseIf (cobRang.Text = "500mA") Then
                LabelCurr.Text = "Current (mA) :"
                NumCurr.Increment = 0.01D
                NumCurr.DecimalPlaces = 2
                ' The mA ranges scale by 1000: a reply of 0.25 loads 250.00 with a 0.01 step.
                NumCurr.Value = Val(ReceiveData) * 1000
            ElseIf (cobRang.Text = "5mA") Then
                LabelCurr.Text = "Current (mA) :"
                NumCurr.Increment = 0.0001D
                NumCurr.DecimalPlaces = 4
                NumCurr.Value = Val(ReceiveData) * 1000
            Else 'use A for 30A
                LabelCurr.Text = "Current (A) :"
                NumCurr.Increment = 0.0001D
                NumCurr.DecimalPlaces = 4
                NumCurr.Value = Val(ReceiveData)
            End If

            ' Runs after NumCurr is set and uses the same cobRang text; ReadNrc catches its own
            ' errors, so they never reach this handler.
            ReadNrc()

        Catch ex As Exception
            PPH.disconnect()
            IsSendOK = False
            MsgBox("Connected Error!")
        End Try
    End Sub
End Class
