' Shows, saves and reloads one captured current curve held in shared sample arrays. On load the
' form fills its grid from the first samples of RealCurr, one row per cycle with time in ms and
' current scaled to mA, and computes max, min and average. Save writes a six-line header of label
' and value pairs plus the sample rows as CSV, and Button2 parses that same header back, rebuilds
' the grid and enables Button4. Button4 copies the grid's second column back into RealCurr and
' asks PPH1503Form to redraw its zoomed plot, so a successful Button2 load must come first.
Option Strict On
Imports System.Windows.Forms.DataGridView
Imports System.IO
Imports NationalInstruments.VisaNS

Public Class PPH1503DataForm
    ''' <summary>
    ''' Offset subtracted from a sample index to give its grid row; load, save and the double-click
    ''' handlers all use it.
    ''' </summary>
    Dim k As Integer
    ''' <summary>
    ''' Number of samples shown, set on load; save writes samples k to j - 1.
    ''' </summary>
    Dim j As Integer
    ''' <summary>
    ''' maxIndex and minIndex hold sample indices. Save writes them, and a double-click on the box
    ''' uses them to select the row.
    ''' </summary>
    Dim maxIndex As Integer
    Dim minIndex As Integer

    Private Sub DataForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Making the main form the owner keeps this window above it and minimizes it along with
        ' it.
        Me.Owner = PPH1503Form
        Try
            StopTB.Text = CStr(RealTestTime)
            CycleTB.Text = CStr(RealCycleTime)
            If ZoomOK = True Then
                ' Sample count is test time over cycle time: 2 s at a 10 ms cycle gives 2 * 1000 /
                ' 10 = 200 rows, capped at RealCount so no index goes past the captured samples.
                j = CInt(RealTestTime * 1000 / RealCycleTime)
                If j > RealCount Then
                    j = RealCount
                End If
                Dim aver As Single
                aver = 0
                ' Both extremes start at sample 0, so with j = 0 the boxes still show RealCurr(0).
                maxIndex = 0
                minIndex = 0
                ' Clear keeps the uncommitted new row, which the grid does not let be removed.
                Me.DataGridView1.Rows.Clear()
                For i = 0 To j - 1
                    If RealCurr(i) > RealCurr(maxIndex) Then
                        maxIndex = i
                    End If
                    If RealCurr(i) < RealCurr(minIndex) Then
                        minIndex = i
                    End If
                    aver = aver + RealCurr(i)
                    ' Each new row is filled through CurrentCell, which also moves the selection
                    ' to the row just written.
                    Me.DataGridView1.Rows.Add()
                    Me.DataGridView1.CurrentCell = Me.DataGridView1(0, i - k)
                    ' The time column is sample index times cycle time in ms; current is held in
                    ' amps and shown multiplied by 1000 as mA.
                    Me.DataGridView1.CurrentCell.Value = i * RealCycleTime
                    Me.DataGridView1.CurrentCell = Me.DataGridView1(1, i - k)
                    Me.DataGridView1.CurrentCell.Value = RealCurr(i) * 1000
                Next
                MaxTB.Text = CStr(RealCurr(maxIndex) * 1000)
                MinTB.Text = CStr(RealCurr(minIndex) * 1000)
                ' Math.Max keeps the divisor at least 1, so an empty range gives 0 instead of a
                ' division by zero.
                AverTB.Text = CStr((aver / Math.Max(j - k, 1)) * 1000)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        End Try
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim SaveFileDialog1 As New SaveFileDialog

        SaveFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        SaveFileDialog1.Filter = "Curve File (*.csv)|*.csv"
        SaveFileDialog1.RestoreDirectory = False
        If SaveFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim fileDat As String = SaveFileDialog1.FileName
            Dim sw As New StreamWriter(fileDat, False)
            If Trim(fileDat) <> "" Then
                Try
                    ' Header lines are label, value pairs whose labels Button2_Click matches after
                    ' lowercasing and removing spaces, so changing a label here breaks reloading.
                    sw.WriteLine("Test Time(S):," + StopTB.Text + ",")
                    sw.WriteLine("Cycle Time(ms):," + CycleTB.Text + ",")
                    ' Max and min rows carry the sample index as a third field, which Button2
                    ' restores for the double-click lookup.
                    sw.WriteLine("Max(mA):," + MaxTB.Text + "," + CStr(maxIndex) + ",")
                    sw.WriteLine("Min(mA):," + MinTB.Text + "," + CStr(minIndex) + ",")
                    sw.WriteLine("Average(mA):," + AverTB.Text + ",")
                    ' Button2 needs this column header line before it accepts the data rows.
                    sw.WriteLine("Time(ms):,Current(A):,,")

                    For i = 0 To j - k - 1
                        ' Rows come from RealCurr rather than the grid, with current in amps and
                        ' invariant culture so the decimal point is a dot in any locale.
                        sw.WriteLine(CStr((i + k) * RealCycleTime) + "," + RealCurr(i + k).ToString(Globalization.CultureInfo.InvariantCulture) + ",")
                    Next
                Catch ex As Exception
                    MsgBox(ex.ToString)
                Finally
                    ' Finally closes the writer even when a write throws.
                    sw.Close()
                End Try
            Else
                MsgBox("Please enter file name.")
            End If
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim sr As System.IO.StreamReader
        Dim dataLine As String
        Dim row As Integer
        Dim columns() As String
        Dim OpenFileDialog1 As New OpenFileDialog
        Dim line As Integer = 0
        Dim Ctimems As Boolean = False
        Dim attr As String

        row = 0
        OpenFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        OpenFileDialog1.Filter = "Curve File (*.CSV)|*.CSV"
        If OpenFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim fileDat As String = OpenFileDialog1.FileName
            If (Trim(fileDat) <> "" And My.Computer.FileSystem.FileExists(fileDat)) Then
                Try
                    sr = New System.IO.StreamReader(fileDat, False)

                    ' line counts up from -6, so at most six header lines are read before the data
                    ' rows begin.
                    line = -6
                    LeftX = 0

                    Do While sr.Peek() > 0 And line < 0

                        If line < 0 Then
                            dataLine = sr.ReadLine()
                            columns = Split(dataLine, ",")
                            ' Labels are matched lowercased with spaces removed, with or without
                            ' the trailing colon.
                            attr = LCase(Trim(Replace(columns(0), " ", "")))
                            If attr = "testtime(s):" Or attr = "testtime(s)" Then
                                ' AllowDecimalPoint alone rejects signs, exponents and thousands
                                ' separators, so such a value throws and lands in the Catch. The
                                ' test time becomes the right edge of the range, and LeftX was
                                ' reset to 0 above.
                                RightX = Single.Parse(columns(1), Globalization.NumberStyles.AllowDecimalPoint)
                                StopTB.Text = CStr(RightX)
                                RealTestTime = RightX
                            ElseIf attr = "cycletime(ms):" Or attr = "cycletime(ms)" Then
                                RealCycleTime = Single.Parse(columns(1), Globalization.NumberStyles.AllowDecimalPoint)
                                CycleTB.Text = CStr(RealCycleTime)

                            ElseIf attr = "max(ma):" Or attr = "max(ma)" Then
                                MaxTB.Text = columns(1)
                                maxIndex = CInt(Val(columns(2)))
                            ElseIf attr = "min(ma):" Or attr = "min(ma)" Then
                                MinTB.Text = columns(1)
                                minIndex = CInt(Val(columns(2)))
                            ElseIf attr = "average(ma):" Or attr = "average(ma)" Then
                                AverTB.Text = columns(1)
                            ElseIf attr = "time(ms):" Or attr = "time(ms)" Then
                                Ctimems = True
                            End If
                        End If
                        line += 1
                    Loop
                    ' Without the column header line the file is rejected and the grid left as it
                    ' was.
                    If Ctimems = True Then
                        Dim i As Int32
                        Me.DataGridView1.Rows.Clear()
                        ' Rows are added up to the sample count (RightX - LeftX) * 1000 /
                        ' RealCycleTime minus the rows the grid already has; 2 s at 10 ms gives
                        ' 200.
                        For i = 0 To CInt((RightX - LeftX) * 1000 / RealCycleTime - DataGridView1.RowCount)
                            Me.DataGridView1.Rows.Add()
                        Next
                        RealCount = CInt(((RightX - LeftX) * 1000 / RealCycleTime))
                        ' Data rows are read until the file ends or the count is reached; Val
                        ' parses each field up to its first non-numeric character and gives 0 for
                        ' an empty one.
                        Do While sr.Peek() > 0 And row < ((RightX - LeftX) * 1000 / RealCycleTime)
                            dataLine = sr.ReadLine()
                            columns = Split(dataLine, ",")
                            Me.DataGridView1.CurrentCell = Me.DataGridView1(0, row)

                            Me.DataGridView1.CurrentCell.Value = Val(columns(0))
                            Me.DataGridView1.CurrentCell = Me.DataGridView1(1, row)

                            Me.DataGridView1.CurrentCell.Value = Val(columns(1))
                            row = row + 1
                        Loop
                        ' Only a load that found the column header enables Button4, which pushes
                        ' the grid back into RealCurr.
                        Me.Button4.Enabled = True
                    Else
                        MessageBox.Show("Error Data!")
                    End If
                Catch ex As Exception
                    MsgBox(ex.ToString)
                Finally
                    ' sr stays Nothing when opening the file throws, so it is closed only if it
                    ' was created.
                    If Not sr Is Nothing Then
                        sr.Close()
                    End If
                End Try
            End If
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ZoomOK = True
        ' The loop covers (RightX - LeftX) * 1000 / RealCycleTime rows; this local j hides the
        ' field of the same name.
        For i = 0 To CInt((RightX - LeftX) * 1000 / RealCycleTime - 1)
            Dim j As Integer
            ' Grid row i maps to sample i plus the left edge in samples: with LeftX = 0.5 s and a
            ' 10 ms cycle, row 0 writes RealCurr(50).
            j = CInt(i + LeftX * 1000 / RealCycleTime)
            Me.DataGridView1.CurrentCell = Me.DataGridView1(1, i)
            RealCurr(j) = CSng(Me.DataGridView1.CurrentCell.Value)
        Next

        ' The Using block disposes the temporary Graphics after the main form draws its zoomed
        ' curve on it.
        Using g As Graphics = PPH1503Form.PictureBox1.CreateGraphics
            PPH1503Form.DrawZoomPix(g)
        End Using
    End Sub

    Private Sub MaxTB_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MaxTB.DoubleClick
        ' Subtracting k turns the stored sample index back into its grid row in the current
        ' column.
        Me.DataGridView1.CurrentCell = Me.DataGridView1(1, maxIndex - k)
    End Sub

    Private Sub MaxTB_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaxTB.TextChanged

    End Sub


    Private Sub MinTB_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MinTB.DoubleClick
        ' Same lookup as the max box, for the minimum sample.
        Me.DataGridView1.CurrentCell = Me.DataGridView1(1, minIndex - k)
    End Sub

    Private Sub MinTB_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MinTB.TextChanged

    End Sub
End Class
