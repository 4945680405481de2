''' <summary>
''' File > Save V AND I > CH1 / CH2 on the dual-channel panel: PPH1503ReadForm for the channel
''' that CH_Select stores.
''' </summary>
Public Class PPH1503DReadForm
    Inherits PPH1503ReadForm

    Public Sub CH_Select(ByVal CH As Integer)
        Channel = CStr(CH)
        Me.Text = "Save V AND I CH" & CH
    End Sub
End Class
