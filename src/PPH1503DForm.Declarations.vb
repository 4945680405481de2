Imports System
Imports System.Threading
Imports NationalInstruments.NI4882
Imports NationalInstruments.VisaNS
Imports System.Drawing
Imports System.Drawing.Bitmap


Partial Public Class PPH1503DForm
    Inherits System.Windows.Forms.Form

#Region "KhaiBaoBien"
#End Region

End Class
