''' <summary>
''' An MDI host form that starts with its menus and some toolbar buttons disabled, opens a selection
''' child form, shows the PPH1503 model forms as children on request, and returns a model name
''' copied once from its own caption.
''' </summary>
Public Class PPHSeriesForm

    ''' <summary>
    ''' Stays 0 until Get_model_name first caches the caption, then 1.
    ''' </summary>
    Dim PPH_model_name_Flag As Integer = 0
    Dim model_name_strTemp As String = ""

    Private Sub PPHSeriesForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        FileMenu.Enabled = False
        ConnectMenu.Enabled = False
        ActionToolStripMenuItem.Enabled = False
        HelpMenu.Enabled = False

        ToolStripButton1.Enabled = False
        ToolStripButton4.Enabled = False
        ToolStripButton2.Enabled = False


        PPH_Series.PPHSelectForm.MdiParent = Me
        PPH_Series.PPHSelectForm.Show()

    End Sub


    Sub ShowNewActiveFormPPH1503Form(Optional ByVal ShowSample As Boolean = True)
        Try
            ' The form name used as a value is the VB default instance, so repeated calls show the
            ' same form.
            Dim frm As PPH1503Form = PPH1503Form
            frm.MdiParent = Me

            frm.Show()
            Application.DoEvents()

        Catch ex As Exception
            ' Any failure while showing the child is reported in a message box instead of being
            ' thrown to the caller.
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Error")

        End Try
    End Sub


    Sub ShowNewActiveFormPPH1503DForm(Optional ByVal ShowSample As Boolean = True)
        Try
            Dim frm As PPH1503DForm = PPH1503DForm
            frm.MdiParent = Me

            frm.Show()
            Application.DoEvents()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Error")

        End Try
    End Sub

    Public Function Get_model_name() As String
        ' Only the first call reads Me.Text, so later caption changes are not reflected in the
        ' returned name.
        If PPH_model_name_Flag = 0 Then
            model_name_strTemp = Me.Text

            PPH_model_name_Flag = 1
        Else

            PPH_model_name_Flag = 1

        End If

        Return model_name_strTemp

    End Function

End Class
