' Lets the user pick how to reach the instrument (USB VISA resource, GPIB address 1–30 or a LAN
' address) and then opens the connection. The radio-button handlers rebuild the shared
' ComboBox1/TextBox1 input for the chosen transport. Button1 disconnects any existing global PPH
' object, builds a USB, GPIB or LAN one from that input and calls Connect. On success it sets the
' shared IsSendOK flag and closes the form; on failure it disconnects and clears the flag.
Imports NationalInstruments.VisaNS

Public Class PPH1503DConnectForm

    Private Sub ConnectForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Owner = PPH1503DForm
        ' Setting Checked to True raises usbRB_CheckedChanged when the value changes, so the USB
        ' resource list is filled as the form opens.
        usbRB.Checked = True
    End Sub

    Private Sub usbRB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles usbRB.CheckedChanged

        ComboBox1.Items.Clear()
        Label1.Text = "USB Portname:"
        ComboBox1.Visible = True
        TextBox1.Visible = False
        ' The list and text are cleared here because RefreshCOM only appends to the list.
        ComboBox1.Text = ""
        RefreshCOM()
    End Sub

    Sub RefreshCOM()
        ' The "?*INSTR" pattern asks VISA for every instrument resource string. When none are
        ' found, a message is shown and the list still ends up holding only "Refresh".
        Dim resArray As String() = ResourceManager.GetLocalManager().FindResources("?*INSTR")
        Dim interfaceType As NationalInstruments.VisaNS.HardwareInterfaceType

        If resArray.Length = 0 Then
            MessageBox.Show("Communication source not found!!")
        End If
        For Each res As String In resArray
            Application.DoEvents()
            Dim interfaceNumber As Short
            ResourceManager.GetLocalManager().ParseResource(res, interfaceType, interfaceNumber)
            ' Only USB resources are listed. For example, "USB0::...::INSTR" and
            ' "GPIB0::16::INSTR" give one USB entry plus "Refresh". A USB0 entry is preselected,
            ' and if several match, the last one wins.
            If (res.Contains("USB")) Then
                ComboBox1.Items.Add(res)
                If ((res.Contains("USB0"))) Then
                    ComboBox1.Text = res
                End If
            End If
        Next res
        ' "Refresh" is always the last item; choosing it triggers a rescan in
        ' ComboBox1_SelectedIndexChanged.
        ComboBox1.Items.Add("Refresh")
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If Label1.Text = "USB Address :" Then
            ComboBox1.Text = ""
        End If
        If ComboBox1.Text = "Refresh" Then
            ' The list is cleared before rescanning so entries are not duplicated.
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
        ' GPIB address 16 is preselected out of the 1–30 choices.
        ComboBox1.Text = "16"
    End Sub

    Private Sub lanRB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lanRB.CheckedChanged
        Label1.Text = "LAN Address :"
        ' The combo list is left as it was; only TextBox1 supplies the LAN address.
        ComboBox1.Visible = False
        TextBox1.Visible = True
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim name As String = ""

        Try
            ' All six timers on PPH1503DForm are disabled before the connection is replaced. This
            ' handler does not re-enable them on either outcome.
            PPH1503DForm.Timer1.Enabled = False
            PPH1503DForm.DVM_Timer.Enabled = False
            PPH1503DForm.Timer3.Enabled = False
            PPH1503DForm.Timer4.Enabled = False
            PPH1503DForm.DVM_Timer2.Enabled = False
            PPH1503DForm.Timer6.Enabled = False
            TimeOutS = 3000
            ' An existing connection is closed and IsSendOK cleared before a new transport object
            ' replaces it.
            If (PPH Is Nothing) Then
            Else
                PPH.disconnect()
                IsSendOK = False
            End If

            If (usbRB.Checked) Then
                PPH = New PPHUSB
                PPH.PortName = ComboBox1.Text

            ElseIf (gpibRB.Checked) Then
                PPHGPIBDescript = ComboBox1.Text
                PPH = New PPHGPIB
                PPH.PortName = PPHGPIBDescript

            ElseIf (lanRB.Checked) Then
                PPHLANIPAddress = TextBox1.Text
                PPH = New PPHLAN
                PPH.PortName = PPHLANIPAddress
            End If

            ' Execution continues after Me.Close. The window title becomes the model name plus the
            ' port, e.g. "X(USB0::...)".
            If (PPH.Connect) Then
                IsSendOK = True
                Me.Close()

                name = PPHSeriesForm.Get_model_name()
                PPHSeriesForm.Text = name & "(" & PPH.PortName & ")"
                PPH1503DForm.ToolStripStatusLabel.Text = "Connect Successful !"
            Else
                PPH.disconnect()
                IsSendOK = False
                MsgBox("Connection Failed !", vbOKOnly, "Connect")
            End If
        Catch ex As Exception
            ' Any exception, including one from Connect or from a missing selection, is shown in
            ' full text.
            MsgBox(ex.ToString())
        End Try

    End Sub

    ''' <summary>
    ''' Enables the controls for source 1 and then the matching controls for source 2.
    ''' </summary>
    Sub EnableControls()
        PPH1503DForm.ButtonView.Enabled = True
        PPH1503DForm.ButtonStopprogram.Enabled = True
        PPH1503DForm.ButtonOutput.Enabled = True
        PPH1503DForm.NumVolt.Enabled = True
        PPH1503DForm.NumCurr.Enabled = True
        PPH1503DForm.cobRang.Enabled = True
        PPH1503DForm.cobType.Enabled = True
        PPH1503DForm.GroupBoxVandI.Enabled = True
        PPH1503DForm.SaveVANDIToolStripMenuItem.Enabled = True
        'source2
        PPH1503DForm.ButtonOutput2.Enabled = True
        PPH1503DForm.NumVolt2.Enabled = True
        PPH1503DForm.NumCurr2.Enabled = True
        PPH1503DForm.cobRang2.Enabled = True
        PPH1503DForm.cobType2.Enabled = True
        PPH1503DForm.GroupBoxVandI2.Enabled = True
    End Sub

    ''' <summary>
    ''' Reads back the same eight settings for source 1, then for source 2, and greys each source's
    ''' DVM label.
    ''' </summary>
    Sub ReadPPH()
        'source 1
        PPH1503DForm.ReadVoltage()
        PPH1503DForm.ReadCurrent()
        PPH1503DForm.ReadOUTP()
        PPH1503DForm.ReadCurrRang()
        PPH1503DForm.ReadCurrType()
        PPH1503DForm.ReadVI()
        PPH1503DForm.ReadNrc()
        PPH1503DForm.ReadNrv()
        PPH1503DForm.LabelSourceDVM.ForeColor = Color.Gray

        'source 2
        PPH1503DForm.ReadVoltage2()
        PPH1503DForm.ReadCurrent2()
        PPH1503DForm.ReadOUTP2()
        PPH1503DForm.ReadCurrRang2()
        PPH1503DForm.ReadCurrType2()
        PPH1503DForm.ReadVI2()
        PPH1503DForm.ReadNrc2()
        PPH1503DForm.ReadNrv2()
        PPH1503DForm.LabelSourceDVM2.ForeColor = Color.Gray
    End Sub
End Class
