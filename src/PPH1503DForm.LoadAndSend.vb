' Sets up the form's start-up state, shuts down its timers and instrument link on close, handles
' the MDI window menu, and provides Send routines that push one channel's settings to the
' instrument. Each Send routine takes a channel number. It uses the channel 2 controls when CH is
' 2 and the channel 1 controls for any other value, formats the value with cultureFormat, and
' passes the command string to PPH.SendCMD. A message box appears when SendCMD returns False. The
' source-setting routines call a matching Read routine only after a successful send, and
' FormClosing stops the same timers that Load turns off.
Partial Public Class PPH1503DForm
    Inherits System.Windows.Forms.Form

    Private Sub ShowNewForm(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Create a new instance of the child form.
        Dim ChildForm As New System.Windows.Forms.Form
        ' Make it a child of this MDI form before showing it.
        ChildForm.MdiParent = Me

        ' Child windows are numbered in creation order from the shared m_ChildFormNumber counter,
        ' so the first one opened is titled with 1. Nothing here lowers the counter when children
        ' close, so numbers are not reused.
        m_ChildFormNumber = m_ChildFormNumber + 1
        ChildForm.Text = "窗口 " & m_ChildFormNumber

        ChildForm.Show()
    End Sub

    Private Sub OpenFile(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim OpenFileDialog As New OpenFileDialog
        OpenFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        OpenFileDialog.Filter = "文本文件(*.txt)|*.txt|所有文件(*.*)|*.*"
        If (OpenFileDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK) Then
            Dim FileName As String = OpenFileDialog.FileName
        End If
    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim SaveFileDialog As New SaveFileDialog
        SaveFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        SaveFileDialog.Filter = "文本文件(*.txt)|*.txt|所有文件(*.*)|*.*"

        If (SaveFileDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK) Then
            Dim FileName As String = SaveFileDialog.FileName
        End If
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click, ToolStripButton1.Click
        ' Bound to both the Exit menu item and ToolStripButton1, and closes PPHSeriesForm rather
        ' than this form.
        PPHSeriesForm.Close()
    End Sub

    Private Sub CascadeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.LayoutMdi(System.Windows.Forms.MdiLayout.Cascade)
    End Sub

    Private Sub TileVerticalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.LayoutMdi(System.Windows.Forms.MdiLayout.TileVertical)
    End Sub

    Private Sub TileHorizontalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.LayoutMdi(System.Windows.Forms.MdiLayout.TileHorizontal)
    End Sub

    Private Sub ArrangeIconsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.LayoutMdi(System.Windows.Forms.MdiLayout.ArrangeIcons)
    End Sub

    Private Sub CloseAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Close all child forms of the parent.
        Dim ChildForm As System.Windows.Forms.Form
        For Each ChildForm In Me.MdiChildren
            ChildForm.Close()
        Next
    End Sub

    Private Sub PPH1503DForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Teardown runs only when IsSendOK is True; otherwise timers and the connection are left
        ' as they are. All steps share one Try, so an exception at any step skips the rest and is
        ' swallowed, and the close still proceeds.
        If IsSendOK Then
            Try
                ' 关闭计时器
                Timer1.Enabled = False
                Timer3.Enabled = False
                Timer4.Enabled = False
                Timer6.Enabled = False
                DVM_Timer.Enabled = False
                DVM_Timer2.Enabled = False
                ' 断开仪器连接
                PPH.disconnect()
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub PPH1503DForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' CH1_Voltage gets its default of 9.2 before any instrument traffic.
        CH1_Voltage = 9.2

        ' All six timers start disabled; they are the same six that FormClosing turns off.
        Timer1.Enabled = False
        Timer6.Enabled = False
        DVM_Timer.Enabled = False
        DVM_Timer2.Enabled = False
        Timer3.Enabled = False
        Timer4.Enabled = False

        Panel3.Visible = False 'VI过滤参数

        SaveVANDIToolStripMenuItem.Enabled = True
        SVICH1ToolStripMenuItem.Enabled = False
        SVICH2ToolStripMenuItem.Enabled = False
        ' Source and Program buttons behave as a toggle pair: the active view's button is flat and
        ' disabled, and the other is standard and enabled. Source starts as the active view.
        ButtonSource.FlatStyle = FlatStyle.Flat
        ButtonProgram.FlatStyle = FlatStyle.Standard
        Panel1.Visible = False
        ButtonSource.Enabled = False
        ButtonProgram.Enabled = True

        ' Same toggle pattern for the channel buttons, with channel 1 selected at start.
        ButtonPCWCH2.FlatStyle = FlatStyle.Standard
        ButtonPCWCH1.FlatStyle = FlatStyle.Flat
        ButtonPCWCH1.Enabled = False
        ButtonPCWCH2.Enabled = True

        DrawRect()

        Dim Index As Integer
        ' Adds ten rows and writes a one-based step number into the first cell, so row index 0
        ' shows 1 and index 9 shows 10.
        For Index = 0 To 9
            ProDataGridView.Rows.Add()
            ProDataGridView.Rows(Index).Cells(0).Value = Index + 1
        Next

        GroupBoxPicture.Visible = True
        GroupBoxVandI.Enabled = False
        GroupBoxVandI2.Enabled = False
        DisableControls()

        cobProgramVolt.Enabled = False
        cobProgramCurr.Enabled = False

        ch = True 'CH为当前屏幕通道
        ch2 = True
    End Sub

    Public Sub SendAverRead(ByVal CH As Integer)
        ' For CH 2 the command becomes "sens2:pcur:aver " followed by NumPulseAver2's value. Any
        ' other CH uses the channel 1 control but still puts CH itself into the command text.
        If CH = 2 Then
            If Not PPH.SendCMD("sens" & CH & ":pcur:aver " & NumPulseAver2.Value.ToString(cultureFormat)) Then
                MsgBox("Connected Error!", , "Error")
            End If
        Else
            If Not PPH.SendCMD("sens" & CH & ":pcur:aver " & NumPulseAver.Value.ToString(cultureFormat)) Then
                MsgBox("Connected Error!", , "Error")
            End If
        End If
    End Sub
    Public Sub SendTriMode(ByVal CH As Integer)
        If CH = 2 Then
            If Not PPH.SendCMD("sens" & CH & ":pcur:mode " & cobPulseMode2.Text) Then
                MsgBox("Connected Error!", , "Error")
            End If
        Else
            If Not PPH.SendCMD("sens" & CH & ":pcur:mode " & cobPulseMode.Text) Then
                MsgBox("Connected Error!", , "Error")
            End If
        End If
    End Sub
    Public Sub SendIntTime(ByVal CH As Integer)
        If CH = 2 Then
            ' The control value is divided by 1,000,000 before sending, so 500 in NumPulseintTime2
            ' goes out as 0.0005. The pulse-mode combo text forms the last part of the command
            ' path.
            If Not PPH.SendCMD("sens" & CH & ":pcur:time:" & cobPulseMode2.Text & " " & (CDbl(NumPulseintTime2.Value) / 1000000).ToString(cultureFormat)) Then
                MsgBox("Connected Error!", , "Error")
            End If
        Else
            If Not PPH.SendCMD("sens" & CH & ":pcur:time:" & cobPulseMode.Text & " " & (CDbl(NumPulseintTime.Value) / 1000000).ToString(cultureFormat)) Then
                MsgBox("Connected Error!", , "Error")
            End If
        End If
    End Sub
    Public Sub SendTriDelay(ByVal CH As Integer)
        If CH = 2 Then
            If Not PPH.SendCMD("sens" & CH & ":pcur:sync:delay " & NumPulseDelay2.Value.ToString(cultureFormat)) Then
                MsgBox("Connected Error!", , "Error")
            End If
        Else
            If Not PPH.SendCMD("sens" & CH & ":pcur:sync:delay " & NumPulseDelay.Value.ToString(cultureFormat)) Then
                MsgBox("Connected Error!", , "Error")
            End If
        End If
    End Sub
    Public Sub SendTriLevel(ByVal CH As Integer)
        If CH = 2 Then
            If Not PPH.SendCMD("sens" & CH & ":pcur:sync:tlevel " & NumPulseLevel2.Value.ToString(cultureFormat)) Then
                MsgBox("Connected Error!", , "Error")
            End If
        Else
            If Not PPH.SendCMD("sens" & CH & ":pcur:sync:tlevel " & NumPulseLevel.Value.ToString(cultureFormat)) Then
                MsgBox("Connected Error!", , "Error")
            End If
        End If
    End Sub

    Public Sub SendCurrent(ByVal CH As Integer)
        Dim CurrentScale As Decimal
        ' The range text picks a multiplier used only for channel 1. "5A(5A or 10A)" and any
        ' unrecognised text give 1. "500mA" and "5mA" give 0.001, so 250 in NumCurr is sent as
        ' 0.25.
        If cobRang.Text = "5A(5A or 10A)" Then
            CurrentScale = 1
        ElseIf cobRang.Text = "500mA" Then
            CurrentScale = 0.001D
        ElseIf cobRang.Text = "5mA" Then
            CurrentScale = 0.001D
        Else
            CurrentScale = 1
        End If

        ' Channel 2 sends NumCurr2 unscaled, whatever cobRang shows.
        If CH = 2 Then
            If Not PPH.SendCMD("sour" & CH & ":curr " & NumCurr2.Value.ToString(cultureFormat)) Then
                MsgBox("Connected Error!", , "Error")
            Else
                ' Read-back runs only after SendCMD returns True; a failed send shows the error
                ' and reads nothing.
                Call ReadNrc2()
            End If
        Else
            If Not PPH.SendCMD("sour" & CH & ":curr " & (NumCurr.Value * CurrentScale).ToString(cultureFormat)) Then
                MsgBox("Connected Error!", , "Error")
            Else
                Call ReadNrc()
            End If
        End If
    End Sub
    Public Sub SendVoltage(ByVal CH As Integer)
        ' Follows the same pattern as SendCurrent but with no range scaling; ReadNrv2 or ReadNrv
        ' runs only after a successful send.
        If CH = 2 Then
            If Not PPH.SendCMD("sour" & CH & ":volt " & NumVolt2.Value.ToString(cultureFormat)) Then
                MsgBox("Connected Error!", , "Error")
            Else
                Call ReadNrv2()
            End If
        Else
            If Not PPH.SendCMD("sour" & CH & ":volt " & NumVolt.Value.ToString(cultureFormat)) Then
                MsgBox("Connected Error!", , "Error")
            Else
                Call ReadNrv()
            End If
        End If
    End Sub
End Class
