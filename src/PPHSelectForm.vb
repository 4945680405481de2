''' <summary>
''' Dialog that picks an instrument model and opens the matching view on PPHSeriesForm. Confirm
''' hides the main form's menu, tool and status strips along with this dialog, sets the main form's
''' caption, shows the form for the chosen model, and then closes the dialog. Cancel closes
''' PPHSeriesForm.
''' </summary>
Public Class PPHSelectForm


    Private Sub PPHSelectForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub ConfirmButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfirmButton.Click
        ' The combo box accepts typed text. A name not in the list opens no form, so the dialog
        ' stays open for another choice.
        If ComboBox1.Items.IndexOf(ComboBox1.Text) < 0 Then Exit Sub
        PPHSeriesForm.MenuStrip.Visible = False
        PPHSeriesForm.ToolStrip1.Visible = False
        PPHSeriesForm.StatusStrip.Visible = False
        Me.Visible = False
        ' PPH-1503 has its own form. PPH-1503D, PPH-1506D and PPH-1510D all open the PPH1503D form
        ' and differ only in the caption set here.
        If ComboBox1.Text = "PPH-1503" Then
            PPHSeriesForm.Text = "PPH1503"
            PPHSeriesForm.ShowNewActiveFormPPH1503Form(True)
        ElseIf ComboBox1.Text = "PPH-1503D" Then
            PPHSeriesForm.Text = "PPH-1503D"
            PPHSeriesForm.ShowNewActiveFormPPH1503DForm(True)
        ElseIf ComboBox1.Text = "PPH-1506D" Then
            PPHSeriesForm.Text = "PPH-1506D"
            PPHSeriesForm.ShowNewActiveFormPPH1503DForm(True)
        ElseIf ComboBox1.Text = "PPH-1510D" Then
            PPHSeriesForm.Text = "PPH-1510D"
            PPHSeriesForm.ShowNewActiveFormPPH1503DForm(True)
        End If
        Me.Close()


    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged

    End Sub

    Private Sub CancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        ' Closes the main form, not just this dialog.
        PPHSeriesForm.Close()
    End Sub
End Class
