' Lets the user pick a USB serial port, a GPIB address or a LAN address, then connects the shared
' PPH instrument object through the matching transport class. Each radio button's CheckedChanged
' handler relabels Label1 and switches between ComboBox1 and TextBox1. ComboBox1 shows either the
' port list or addresses 1–30, and TextBox1 takes a typed address. Button1 stops PPH1503Form's
' three timers and disconnects any existing PPH. It then creates a PPHCOM, PPHGPIB or PPHLAN with
' the chosen port name and calls Connect. On success it sets IsSendOK, closes the form and puts
' the model name and port in PPHSeriesForm's title.
Imports System.IO.Ports

Public Class PPH1503ConnectForm

    Private Sub ConnectForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Owner = PPH1503Form
        ' Checking usbRB fires its CheckedChanged handler, so the form opens with the serial port
        ' list already filled.
        usbRB.Checked = True
    End Sub

    Private Sub usbRB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles usbRB.CheckedChanged
        ComboBox1.Items.Clear()
        Label1.Text = "USB Portname:"
        ComboBox1.Visible = True
        TextBox1.Visible = False
        ComboBox1.Text = ""
        RefreshCOM()

    End Sub

    Sub RefreshCOM()
        ' Lists the serial port names present now and appends a "Refresh" entry; picking that
        ' entry rescans in SelectedIndexChanged.
        Dim Portnames() As String = System.IO.Ports.SerialPort.GetPortNames()
        ComboBox1.Items.Clear()
        Dim PortName As String
        For Each PortName In Portnames
            ComboBox1.Items.Add(PortName)
        Next
        ComboBox1.Items.Add("Refresh")
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If Label1.Text = "USB Address :" Then
            ComboBox1.Text = ""
        End If
        If ComboBox1.Text = "Refresh" Then
            ComboBox1.Items.Clear()
            RefreshCOM()
        End If
    End Sub

    Private Sub gpibRB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gpibRB.CheckedChanged
        ComboBox1.Items.Clear()
        Label1.Text = "GPIB Address :"
        ComboBox1.Visible = True
        TextBox1.Visible = False
        For i As Integer = 1 To 30
            ComboBox1.Items.Add(i)
        Next
        ' GPIB address 16 is preselected from the 1–30 list.
        ComboBox1.Text = "16"
    End Sub

    Private Sub lanRB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lanRB.CheckedChanged
        Label1.Text = "LAN Address :"
        ComboBox1.Visible = False
        TextBox1.Visible = True
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim name As String = ""
        Try
            ' The timers are disabled before PPH is torn down and replaced; nothing here turns
            ' them back on.
            PPH1503Form.Timer1.Enabled = False
            PPH1503Form.Timer2.Enabled = False
            PPH1503Form.Timer3.Enabled = False
            TimeOutS = 3000
            If PPH Is Nothing Then
            Else
                ' The old connection is closed and IsSendOK cleared before a new transport object
                ' is assigned.
                PPH.disconnect()
                IsSendOK = False
            End If

            If usbRB.Checked = True Then
                PPH = New PPHCOM
                PPH.PortName = ComboBox1.Text

            ElseIf gpibRB.Checked = True Then
                PPHGPIBDescript = ComboBox1.Text
                PPH = New PPHGPIB
                PPH.PortName = PPHGPIBDescript

            ElseIf lanRB.Checked = True Then
                PPHLANIPAddress = TextBox1.Text
                PPH = New PPHLAN
                PPH.PortName = PPHLANIPAddress
            End If
            ' Connect returns a Boolean. On failure only a message box appears, and PPH remains
            ' the new, unconnected object.
            If PPH.Connect Then
                IsSendOK = True
                Me.Close()
                ' The model name is queried after Close, through PPHSeriesForm.Get_model_name, and
                ' shown with the port in that form's caption.
                name = PPHSeriesForm.Get_model_name
                PPHSeriesForm.Text = (name & "(" & PPH.PortName & ")")
                PPH1503Form.ToolStripStatusLabel.Text = "Connect Successful !"
            Else
                MsgBox("Connection Failed !", 0, "Connect")
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Sub EnableControls()   '可以操作的
        PPH1503Form.ButtonView.Enabled = True
        PPH1503Form.ButtonStopprogram.Enabled = True
        PPH1503Form.ButtonOutput.Enabled = True
        PPH1503Form.NumVolt.Enabled = True
        PPH1503Form.NumCurr.Enabled = True
        PPH1503Form.cobRang.Enabled = True
        PPH1503Form.cobType.Enabled = True
        PPH1503Form.GroupBoxVandI.Enabled = True
        PPH1503Form.SaveVANDIToolStripMenuItem.Enabled = True
    End Sub

    Sub ReadPPH()
        ' Reads the voltage, current, output state, current range and type, and related values
        ' back into PPH1503Form's controls, and greys LabelSourceDVM before the last two reads.
        PPH1503Form.ReadVoltage()
        PPH1503Form.ReadCurrent()
        PPH1503Form.ReadOUTP()
        PPH1503Form.ReadCurrRang()
        PPH1503Form.ReadCurrType()
        PPH1503Form.ReadVI()
        PPH1503Form.LabelSourceDVM.ForeColor = System.Drawing.Color.Gray
        PPH1503Form.ReadNrc()
        PPH1503Form.ReadNrv()
    End Sub
End Class
