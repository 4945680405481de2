' Shows a sampled current curve in a two-column grid (time in ms, current) with its maximum,
' minimum and average, and saves or loads it as a CSV file with a six-line header. The form works
' on shared values (RealCurr, RealCycleTime, RealTestTime, RealCount, LeftX, RightX, ZoomOK) that
' it also exchanges with PPH1503DForm. On open, the grid is filled from RealCurr only when ZoomOK
' is set. Loading a file fills the grid and enables Button4. Button4 then copies the grid's
' current column back into RealCurr and redraws the owner's zoom picture.
#Region "Open Namespace"
Imports System.IO
Imports System.Math


Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Threading.Thread
Imports NationalInstruments
Imports Microsoft
#End Region

Public Class PPH1503DDataForm
#Region "数据Form载入"
    Private k As Integer
    Private j As Integer
    Private maxIndex As Integer
    Private minIndex As Integer

    Private Sub DataForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Making PPH1503DForm the owner keeps this form above it and minimizes it along with it.
        Me.Owner = PPH1503DForm

        Try
            Me.StopTB.Text = RealTestTime
            Me.CycleTB.Text = RealCycleTime

            If ZoomOK = True Then
                ' Sample count is test time in ms divided by the cycle time in ms; e.g. 2 s at 10
                ' ms gives 200. The Integer assignment rounds, so 2 s at 3 ms gives 666.67, stored
                ' as 667.
                j = RealTestTime * 1000! / RealCycleTime


                ' Capping at RealCount keeps the loop inside the samples actually held, e.g. 200
                ' requested but 150 held gives 150.
                If j > RealCount Then
                    j = RealCount
                End If

                Dim aver As Single = 0.0!

                ' maxIndex and minIndex end as sample indexes; the save file writes them and the
                ' double-click handlers use them as row numbers.
                maxIndex = 0
                minIndex = 0


                ' The new-row placeholder cannot be removed, so Clear keeps it.
                Me.DataGridView1.Rows.Clear()

                Dim i As Integer
                For i = 0 To j - 1
                    ' The strict comparisons keep the first index on ties, so a repeated peak
                    ' points at its earliest row.
                    If RealCurr(i) > RealCurr(maxIndex) Then maxIndex = i
                    If RealCurr(i) < RealCurr(minIndex) Then minIndex = i
                    aver += RealCurr(i)

                    ' Each pass appends one row and writes the time (index times cycle time) and
                    ' the current scaled by 1000 into columns 0 and 1.
                    Me.DataGridView1.Rows.Add()
                    Me.DataGridView1.CurrentCell = Me.DataGridView1(0, i - k)
                    Me.DataGridView1.CurrentCell.Value = i * RealCycleTime
                    Me.DataGridView1.CurrentCell = Me.DataGridView1(1, i - k)
                    Me.DataGridView1.CurrentCell.Value = RealCurr(i) * 1000!
                Next
                Me.MaxTB.Text = RealCurr(maxIndex) * 1000!
                Me.MinTB.Text = RealCurr(minIndex) * 1000!
                ' Math.Max keeps the divisor at least 1, so zero samples give an average of 0
                ' instead of a division by zero.
                Me.AverTB.Text = aver / Math.Max(j - k, 1) * 1000

            End If

        Catch Ex As Exception
            ' Any failure while filling, such as an index past the end of RealCurr, is only shown;
            ' the grid keeps the rows added so far.
            MessageBox.Show(Ex.ToString)
        End Try
    End Sub
#End Region


    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub


#Region "保存到文件"
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim fileName As String

        Dim filesave As New SaveFileDialog
        filesave.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        filesave.Filter = "Curve File (*.csv)|*.csv"
        filesave.RestoreDirectory = False

        If filesave.ShowDialog(Me) = DialogResult.OK Then
            fileName = filesave.FileName
            ' Opened with append False, so an existing file is overwritten.
            Dim dataFile As New IO.StreamWriter(fileName, False)

            If Trim(fileName) = "" Then
                MsgBox("Please enter file name.")
            Else
                Try

                    ' The six header lines match the six lines Button2_Click reads before the
                    ' sample rows, and the labels match its Select Case keys.
                    dataFile.WriteLine("Test Time(S):," & Me.StopTB.Text & ",")
                    dataFile.WriteLine("Cycle Time(ms):," & Me.CycleTB.Text & ",")
                    ' The extra field after the value holds the sample index; the loader reads it
                    ' back into maxIndex or minIndex.
                    dataFile.WriteLine("Max(mA):," & Me.MaxTB.Text & "," & maxIndex & ",")
                    dataFile.WriteLine("Min(mA):," & Me.MinTB.Text & "," & minIndex & ",")
                    dataFile.WriteLine("Average(mA):," & Me.AverTB.Text & ",")
                    dataFile.WriteLine("Time(ms):,Current(A):,,")


                    Dim i As Integer
                    For i = 0 To j - k - 1
                        ' Current is written unscaled with the invariant culture, so the decimal
                        ' point is always '.', which Val reads back on load.
                        dataFile.WriteLine((i + k) * RealCycleTime & "," & RealCurr(i + k).ToString(Globalization.CultureInfo.InvariantCulture) & ",")
                    Next

                Catch Ex As Exception
                    MsgBox(Ex.ToString)
                Finally

                    ' Finally closes the writer even when a write throws, so the file handle is
                    ' released.
                    dataFile.Close()
                End Try
            End If
        End If
    End Sub
#End Region


#Region "从文件中载入数据"
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim openfile As New OpenFileDialog
        Dim fileName As String
        Dim rowIndex As Integer = 0
        Dim data() As String
        Dim dataFile As IO.StreamReader = Nothing
        Dim dataLine As String

        Dim i As Integer = 0
        Dim flag As Boolean = False
        openfile.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        openfile.Filter = "Curve File (*.CSV)|*.CSV"

        If openfile.ShowDialog(Me) = DialogResult.OK Then
            fileName = openfile.FileName

            If Trim(fileName) <> "" And My.Computer.FileSystem.FileExists(fileName) Then
                Try
                    dataFile = New IO.StreamReader(fileName, False)

                    ' Counting up from -6 limits the header scan to six lines, leaving the reader
                    ' positioned at the first sample row.
                    Dim line As Integer = -6
                    Dim Str1 As String
                    LeftX = 0.0!

                    Do While dataFile.Peek() > 0 And line < 0
                        If line < 0 Then
                            Str1 = dataFile.ReadLine()
                            data = Split(Str1, ",")

                            ' Spaces are removed and the key is lowercased, so "Test Time(S):"
                            ' becomes "testtime(s):"; the labels match with or without a trailing
                            ' colon.
                            Select Case LCase(Trim(Replace(data(0), " ", "")))
                                Case "testtime(s):", "testtime(s)"
                                    ' AllowDecimalPoint rejects signs and thousands separators; a
                                    ' bad value throws and is reported by the Catch below.
                                    RightX = Single.Parse(data(1), Globalization.NumberStyles.AllowDecimalPoint)
                                    Me.StopTB.Text = RightX
                                    RealTestTime = RightX
                                Case "cycletime(ms):", "cycletime(ms)"
                                    RealCycleTime = Single.Parse(data(1), Globalization.NumberStyles.AllowDecimalPoint)
                                    Me.CycleTB.Text = RealCycleTime
                                Case "max(ma):", "max(ma)"
                                    MaxTB.Text = data(1)
                                    maxIndex = Val(data(2))
                                Case "min(ma):", "min(ma)"
                                    MinTB.Text = data(1)
                                    minIndex = Val(data(2))
                                Case "average(ma):", "average(ma)"
                                    AverTB.Text = data(1)
                                Case "time(ms):", "time(ms)"
                                    ' Only the column-heading line sets flag; without it the file
                                    ' is reported as bad data and the grid is left untouched.
                                    flag = True
                            End Select
                        End If


                        line += 1
                    Loop

                    If flag = True Then
                        Me.DataGridView1.Rows.Clear()

                        ' Rows are added until there are N = RightX * 1000 / RealCycleTime of
                        ' them, counting any row Clear kept; e.g. 2 s at 10 ms with only the
                        ' placeholder left adds 200 rows.
                        For i = 0 To (RightX - LeftX) * 1000! / RealCycleTime - Me.DataGridView1.RowCount
                            Me.DataGridView1.Rows.Add()
                        Next

                        RealCount = (RightX - LeftX) * 1000! / RealCycleTime

                        ' At most N data lines are read; a shorter file leaves the remaining rows
                        ' empty.
                        Do While dataFile.Peek() > 0 And rowIndex < (RightX - LeftX) * 1000! / RealCycleTime
                            dataLine = dataFile.ReadLine()
                            data = Split(dataLine, ",")
                            Me.DataGridView1.CurrentCell = Me.DataGridView1(0, rowIndex)
                            ' Val reads up to the first character that is not part of a number,
                            ' always uses '.', and gives 0 for an empty field; values are stored
                            ' as they appear in the file.
                            Me.DataGridView1.CurrentCell.Value = Val(data(0))
                            Me.DataGridView1.CurrentCell = Me.DataGridView1(1, rowIndex)
                            Me.DataGridView1.CurrentCell.Value = Val(data(1))

                            rowIndex += 1
                        Loop

                        ' Button4 is enabled only after a file loaded with a column-heading line,
                        ' so the grid holds rows it can copy back.
                        Me.Button4.Enabled = True

                    Else
                        MessageBox.Show("Error Data!")
                    End If


                Catch Ex As Exception
                    MsgBox(Ex.ToString)
                Finally
                    If (dataFile IsNot Nothing) Then
                        dataFile.Close()
                    End If
                End Try
            Else
                Exit Sub
            End If
        Else

            Exit Sub
        End If
    End Sub
#End Region


#Region "Zoom TO Form"
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ZoomOK = True

        Dim i, j As Integer
        ' Grid row i maps to sample i plus the LeftX offset in samples; after a file load LeftX is
        ' 0, so row i goes to RealCurr(i).
        For i = 0 To (RightX - LeftX) * 1000 / RealCycleTime - 1
            j = i + (LeftX * 1000) / RealCycleTime
            Me.DataGridView1.CurrentCell = Me.DataGridView1(1, i)
            ' The cell value is converted to the array's element type; an empty cell raises an
            ' exception, and no Try handles it here.
            RealCurr(j) = Me.DataGridView1.CurrentCell.Value
        Next

        ' The Using block disposes the Graphics after DrawZoomPix paints on the owner's picture
        ' box.
        Using g As Graphics = PPH1503DForm.PictureBox1.CreateGraphics
            PPH1503DForm.DrawZoomPix(g)
        End Using
    End Sub
#End Region

    Private Sub MaxTB_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MaxTB.DoubleClick
        ' Setting CurrentCell selects the maximum's current cell and scrolls the grid so it is
        ' visible.
        Me.DataGridView1.CurrentCell = Me.DataGridView1(1, maxIndex - k)
    End Sub

    Private Sub MaxTB_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaxTB.TextChanged

    End Sub


    Private Sub MinTB_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MinTB.DoubleClick
        ' Same as the maximum handler; a minIndex beyond the grid's rows makes the indexer throw.
        Me.DataGridView1.CurrentCell = Me.DataGridView1(1, minIndex - k)
    End Sub

    Private Sub MinTB_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MinTB.TextChanged

    End Sub
End Class
