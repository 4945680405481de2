' Sends and reads pulse-current and integration settings for a two-channel device through PPH, and
' mirrors them in form controls. The Send methods build a "sens<CH>:lint:..." command from one
' control's value and show an error box when PPH.SendCMD returns False. ReadPcur and ReadLint
' query the device and write the replies into the same controls. So cobPulseMode, NumPulseDelay
' and NumPulseintTime, and their "2" twins, hold pcur or lint values depending on which read ran
' last. Channel 2 uses the "2" controls, and any other CH uses the first set.
Imports System.Globalization
Partial Public Class PPH1503DForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A failed send only shows a message and leaves the connection open, unlike the read methods,
    ''' which disconnect on failure.
    ''' </summary>
    Sub SendCurrRang()
        If Not PPH.SendCMD(Sendrang) Then
            MsgBox("Connected Error!", MsgBoxStyle.OkOnly, "Error")
        End If
    End Sub

    Sub SendCurrType()
        If Not PPH.SendCMD(Sendtype) Then
            MsgBox("Connected Error!", MsgBoxStyle.OkOnly, "Error")
        End If
    End Sub

    ''' <summary>
    ''' The combo text is sent verbatim, so it must be a keyword the device accepts. Any CH other
    ''' than 2 uses the first-channel combo but still puts CH in the command, so CH=3 sends
    ''' "sens3:lint:tedg" with cobPulseMode.Text.
    ''' </summary>
    Public Sub SendLintEdge(ByVal CH As Integer)

        If CH = 2 Then
            If Not PPH.SendCMD("sens" & CH & ":lint:tedg " & cobPulseMode2.Text) Then
                MsgBox("Connected Error!", MsgBoxStyle.OkOnly, "Error")
            End If
        Else
            If Not PPH.SendCMD("sens" & CH & ":lint:tedg " & cobPulseMode.Text) Then
                MsgBox("Connected Error!", MsgBoxStyle.OkOnly, "Error")
            End If
        End If
    End Sub
    Public Sub SendLintTimeO(ByVal CH As Integer)

        If CH = 2 Then
            ' Values are formatted with cultureFormat rather than the thread's current culture, so
            ' the decimal separator sent depends only on that provider.
            If Not PPH.SendCMD("sens" & CH & ":lint:timeout " & NumPulseDelay2.Value.ToString(cultureFormat)) Then
                MsgBox("Connected Error!", MsgBoxStyle.OkOnly, "Error")
            End If
        Else
            If Not PPH.SendCMD("sens" & CH & ":lint:timeout " & NumPulseDelay.Value.ToString(cultureFormat)) Then
                MsgBox("Connected Error!", MsgBoxStyle.OkOnly, "Error")
            End If
        End If
    End Sub
    Public Sub SendLintIntT(ByVal CH As Integer)

        If CH = 2 Then
            If Not PPH.SendCMD("sens" & CH & ":lint:time " & NumPulseintTime2.Value.ToString(cultureFormat)) Then
                MsgBox("Connected Error!", MsgBoxStyle.OkOnly, "Error")
            End If
        Else
            If Not PPH.SendCMD("sens" & CH & ":lint:time " & NumPulseintTime.Value.ToString(cultureFormat)) Then
                MsgBox("Connected Error!", MsgBoxStyle.OkOnly, "Error")
            End If
        End If
    End Sub
    Public Sub SendLintLevel(ByVal CH As Integer)

        If CH = 2 Then
            If Not PPH.SendCMD("sens" & CH & ":lint:tlevel " & NumPulseLevel2.Value.ToString(cultureFormat)) Then
                MsgBox("Connected Error!", MsgBoxStyle.OkOnly, "Error")
            End If
        Else
            If Not PPH.SendCMD("sens" & CH & ":lint:tlevel " & NumPulseLevel.Value.ToString(cultureFormat)) Then
                MsgBox("Connected Error!", MsgBoxStyle.OkOnly, "Error")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any exception disconnects PPH, clears IsSendOK and skips the remaining queries, leaving
    ''' their controls unchanged. This includes a NumericUpDown rejecting a value outside its
    ''' Minimum/Maximum.
    ''' </summary>
    Public Sub ReadPcur(ByVal CH As Integer)

        Dim retStr As String = ""
        Dim retStr1 As String = ""
        Dim retStr2 As String = ""
        Dim retStr3 As String = ""
        Dim retStr4 As String = ""
        Try
            If CH = 2 Then
                PPH.SendQuery("sens" & CH & ":pcur:mode?", retStr)
                ' InStr returns the match position, so any nonzero position counts as True. If no
                ' keyword is found, the combo keeps its previous text.
                If InStr(retStr, "HIGH") Then
                    cobPulseMode2.Text = "HIGH"
                ElseIf InStr(retStr, "LOW") Then
                    cobPulseMode2.Text = "LOW"
                ElseIf InStr(retStr, "AVERage") Then
                    cobPulseMode2.Text = "AVERage"
                End If
                READPcurFlag2 = 1
                ' The mode has to be read first because its combo text becomes part of this query,
                ' for example "sens2:pcur:time:HIGH?".
                PPH.SendQuery("sens" & CH & ":pcur:time:" & cobPulseMode2.Text & "?", retStr1)
                ' An empty reply leaves the time unchanged. Otherwise the reply is multiplied by
                ' 1000000, so "0.000025" is shown as 25.
                If Len(retStr1) > 0 Then
                    NumPulseintTime2.Value = Val(retStr1) * 1000000
                End If
                PPH.SendQuery("sens" & CH & ":pcur:sync:delay?", retStr2)
                ' These replies are not checked, unlike the time, so Val of an empty or
                ' non-numeric reply sets 0.
                NumPulseDelay2.Value = Val(retStr2)
                PPH.SendQuery("sens" & CH & ":pcur:sync:tlevel?", retStr3)
                NumPulseLevel2.Value = Val(retStr3)
                PPH.SendQuery("sens" & CH & ":pcur:aver?", retStr4)
                NumPulseAver2.Value = Val(retStr4)
            Else
                PPH.SendQuery("sens" & CH & ":pcur:mode?", retStr)
                If InStr(retStr, "HIGH") Then
                    cobPulseMode.Text = "HIGH"
                ElseIf InStr(retStr, "LOW") Then
                    cobPulseMode.Text = "LOW"
                ElseIf InStr(retStr, "AVERage") Then
                    cobPulseMode.Text = "AVERage"
                End If
                READPcurFlag1 = 1
                PPH.SendQuery("sens" & CH & ":pcur:time:" & cobPulseMode.Text & "?", retStr1)
                If Len(retStr1) > 0 Then
                    NumPulseintTime.Value = Val(retStr1) * 1000000
                End If
                PPH.SendQuery("sens" & CH & ":pcur:sync:delay?", retStr2)
                NumPulseDelay.Value = Val(retStr2)
                PPH.SendQuery("sens" & CH & ":pcur:sync:tlevel?", retStr3)
                NumPulseLevel.Value = Val(retStr3)
                PPH.SendQuery("sens" & CH & ":pcur:aver?", retStr4)
                NumPulseAver.Value = Val(retStr4)
            End If
        Catch ex As Exception
            PPH.disconnect()
            IsSendOK = False
            MsgBox("Connected Error!")
        End Try
    End Sub

    Public Sub ReadLint(ByVal CH As Integer)

        Dim retStr As String = ""
        Dim retStr1 As String = ""
        Dim retStr2 As String = ""
        Dim retStr3 As String = ""
        Try
            ' This pause runs once per call, before the first query, for either channel.
            PPH.delay(100)
            If CH = 2 Then
                PPH.SendQuery("sens" & CH & ":lint:tedg?", retStr)
                ' Uppercase replies are mapped to mixed-case text, which SendLintEdge later sends
                ' back unchanged.
                If InStr(retStr, "RISING") Then
                    cobPulseMode2.Text = "Rising"
                ElseIf InStr(retStr, "NEITHER") Then
                    cobPulseMode2.Text = "Neither"
                ElseIf InStr(retStr, "FALLING") Then
                    cobPulseMode2.Text = "Falling"
                End If
                PPH.SendQuery("sens" & CH & ":lint:time?", retStr1)
                ' The integration time is used as returned, with no scaling, unlike the pulse time
                ' in ReadPcur.
                NumPulseintTime2.Value = Val(retStr1)
                PPH.SendQuery("sens" & CH & ":lint:timeout?", retStr2)
                NumPulseDelay2.Value = Val(retStr2)
                PPH.SendQuery("sens" & CH & ":lint:tlevel?", retStr3)
                NumPulseLevel2.Value = Val(retStr3)
            Else
                PPH.SendQuery("sens" & CH & ":lint:tedg?", retStr)
                If InStr(retStr, "RISING") Then
                    cobPulseMode.Text = "Rising"
                ElseIf InStr(retStr, "NEITHER") Then
                    cobPulseMode.Text = "Neither"
                ElseIf InStr(retStr, "FALLING") Then
                    cobPulseMode.Text = "Falling"
                End If
                PPH.SendQuery("sens" & CH & ":lint:time?", retStr1)
                NumPulseintTime.Value = Val(retStr1)
                PPH.SendQuery("sens" & CH & ":lint:timeout?", retStr2)
                NumPulseDelay.Value = Val(retStr2)
                PPH.SendQuery("sens" & CH & ":lint:tlevel?", retStr3)
                NumPulseLevel.Value = Val(retStr3)
            End If
        Catch ex As Exception
            ' Failure handling matches ReadPcur, so queries after the failing one are skipped.
            PPH.disconnect()
            IsSendOK = False
            MsgBox("Connected Error!")
        End Try
    End Sub

End Class
