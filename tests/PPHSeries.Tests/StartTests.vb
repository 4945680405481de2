Imports PPH_Series

''' <summary>
''' The program's start: main window, type-select dialog, and the panel each model opens.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub ConfirmWithSingleModelOpensTheSingleChannelPanel()
        ' Each test starts its own ProgramRun and disposes it at the end.
        Using run As New ProgramRun()
            ' A typed name that is not in the list leaves the dialog open and the window usable.
            Dim selectForm As PPHSelectForm = run.WaitFor(Of PPHSelectForm)()
            run.Run(Sub()
                        ' "PPH1503" has no hyphen, so it does not match the listed names.
                        selectForm.ComboBox1.Text = "PPH1503"
                        selectForm.ConfirmButton.PerformClick()
                    End Sub)
            ' After the unmatched name, both the dialog and the main window's menu must still be
            ' visible.
            Assert.True(run.Get(Function() selectForm.Visible AndAlso run.Main.MenuStrip.Visible))

            run.Pick("PPH-1503")
            Dim panel As PPH1503Form = run.WaitFor(Of PPH1503Form)()
            ' Picking PPH-1503 must set the main window's title to "PPH1503", without the hyphen.
            Assert.Equal("PPH1503", run.Get(Function() run.Main.Text))
            Assert.Same(run.Main, run.Get(Function() panel.MdiParent))
            ' No message must have been shown during either attempt.
            Assert.Empty(run.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub ConfirmWithDualModelOpensTheDualChannelPanel()
        Using run As New ProgramRun()
            run.Pick("PPH-1503D")
            Dim panel As PPH1503DForm = run.WaitFor(Of PPH1503DForm)()
            Assert.Equal("PPH-1503D", run.Get(Function() run.Main.Text))
            ' The blank new-row entry is subtracted when AllowUserToAddRows is set, so only the 10
            ' real rows are counted.
            Assert.Equal(10, run.Get(Function() panel.ProDataGridView.Rows.Count - If(panel.ProDataGridView.AllowUserToAddRows, 1, 0)))
        End Using
    End Sub

    <Fact>
    Public Sub CancelClosesTheMainWindow()
        Using run As New ProgramRun()
            Dim selectForm As PPHSelectForm = run.WaitFor(Of PPHSelectForm)()
            run.Start(Sub() selectForm.CancelButton.PerformClick())
            ' The run idles for 2 s before checking that the program has ended.
            run.Idle(2000)
            Assert.True(run.Ended)
        End Using
    End Sub
End Class
