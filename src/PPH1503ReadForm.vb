Imports System.IO

''' <summary>
''' File > Save V AND I: reconnects PPH, which the panel closed before opening this dialog, reads
''' the voltage and current set on the instrument and saves them to a CSV file. PPH stays
''' connected for the panel.
''' </summary>
Public Class PPH1503ReadForm

    ''' <summary>
    ''' The channel digit put into the commands; empty on the single-channel model.
    ''' </summary>
    Protected Channel As String = ""
    Dim Voltage As Double
    Dim Current As Double

    Private Sub ReadForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim CRead As String = ""
        LabelVoltage.Text = ""
        LabelCurrent.Text = ""
        Try
            If Not PPH.Connect() Then
                MsgBox("Connected Error!")
                Exit Sub
            End If
            PPH.SendQuery("sour" & Channel & ":volt?", CRead)
            Voltage = Val(CRead)
            PPH.SendQuery("sour" & Channel & ":curr?", CRead)
            Current = Val(CRead)
            LabelVoltage.Text = Format(Voltage, "0.000") + " V"
            LabelCurrent.Text = Format(Current, "0.0000") + " A"
        Catch ex As Exception
            MsgBox("Connected Error!")
        End Try
    End Sub

    Private Sub ButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        Dim SaveFileDialog1 As New SaveFileDialog
        Dim invariant As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture

        SaveFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        SaveFileDialog1.Filter = "Curve File (*.csv)|*.csv"
        If SaveFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim sw As New StreamWriter(SaveFileDialog1.FileName, False)
            Try
                sw.WriteLine("Voltage(V):," + Voltage.ToString(invariant) + ",")
                sw.WriteLine("Current(A):," + Current.ToString(invariant) + ",")
            Catch ex As Exception
                MsgBox(ex.ToString)
            Finally
                sw.Close()
            End Try
        End If
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub
End Class
