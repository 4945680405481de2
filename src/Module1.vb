''' <summary>
''' Values shared by the panels, their dialogs and the link classes.
''' </summary>
Module Module1
    ''' <summary>
    ''' The link in use: a PPHCOM, PPHUSB, PPHGPIB or PPHLAN, created by a Connect dialog.
    ''' </summary>
    Public PPH As Object
    Public IsSendOK As Boolean = False
    Public SendState As Boolean = False
    Public ZoomOK As Boolean = False
    ''' <summary>
    ''' Read timeout of the link in ms.
    ''' </summary>
    Public TimeOutS As Integer = 3000
    Public PPHLANIPAddress As String = ""
    Public PPHGPIBDescript As String = ""

    ' Real-time current: cycle in ms, test time in s, Y range in mA, X window in s.
    Public RealCycleTime As Single = 100
    Public RealTestTime As Single = 60
    Public RealMaxY As Single = 1000
    Public RealMinY As Single = 0
    Public LeftX As Single = 0
    Public RightX As Single = 60
    Public RealCurr(4320000) As Single
    Public RealCount As Integer = 0
End Module
