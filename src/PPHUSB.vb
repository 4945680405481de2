' Exposes an instrument link as a Windows Forms control, built mainly on an NI-VISA message-based
' session held in mbSession. Connect opens the resource named by PortName and asks *IDN? through
' GetIDN and SendQuery, keeping the session only when the reply names the expected model. SendCMD,
' SendQuery and ReadByBytes then share that session, and their failure texts pile up in
' ErrMessage. bnisOpen tracks whether the session is open, and GetIDN refuses to run without it.
' Send_Query closes the VISA session and talks to the port directly through a SerialPort, so
' Connect must be called again before the VISA methods are used.
Imports System.Linq
Imports NationalInstruments.VisaNS
Imports NationalInstruments.NI4882
Imports System
Imports System.Reflection
Imports System.Runtime.InteropServices


Public Class PPHUSB
    Inherits System.Windows.Forms.Control

    ''' <summary>
    ''' Counter ticks per second, fetched again on every Delay call.
    ''' </summary>
    Private PerformFreq As Long

    Public mbSession As MessageBasedSession
    Private strPortName As String = "ASRL3::INSTR"
    Private IConnected As Boolean = False

    ''' <summary>
    ''' Set True only after Open succeeds in Connect, and cleared whenever the session is disposed.
    ''' </summary>
    Private bnisOpen As Boolean = False

    ''' <summary>
    ''' Every failure text is appended and never replaced, so the texts build up until Clear is
    ''' called.
    ''' </summary>
    Private ErrMessage As ErrorMessage
    ''' <summary>
    ''' Appended to every command written, by SendCMD, SendQuery and Send_Query alike.
    ''' </summary>
    Private Const DefaultSuffix As String = vbCrLf

    ''' <summary>
    ''' Millisecond tick count that Send_Query uses for its timeout.
    ''' </summary>
    Declare Function timeGetTime Lib "winmm.dll" () As UInteger

    Declare Function QueryPerformanceCounter Lib "Kernel32" (ByRef X As Long) As Short
    Declare Function QueryPerformanceFrequency Lib "Kernel32" (ByRef X As Long) As Short

#Region "Property"

#Region "COM Related Function and Command"


    Public ReadOnly Property IsOpen() As Boolean
        Get
            Return bnisOpen
        End Get
    End Property

    Public Property PortName() As String
        Get
            Return strPortName
        End Get
        Set(ByVal value As String)
            strPortName = value
        End Set
    End Property

    ''' <summary>
    ''' Returns True only when the *IDN? reply holds the model name from
    ''' PPHSeriesForm.Get_model_name as a whole comma-separated field. Otherwise the session is
    ''' disposed, IsOpen turns False and False is returned.
    ''' </summary>
    Public Function Connect() As Boolean
        Dim strIDN As String = ""
        Dim intOutCount As Integer = 0
        Dim strModelName As String

        Dim RetryReadCOM As Boolean = False

        strIDN = ""

        strModelName = PPHSeriesForm.Get_model_name()

        ' Exceptions from opening are caught inside, so a failed open leaves bnisOpen False and
        ' GetIDN then throws a plain Exception, which is rethrown. An UnauthorizedAccessException
        ' retries while the count stays at 10 or less, giving at most 11 attempts. An IOException
        ' ends the loop with strIDN empty.
        Do
            RetryReadCOM = False
            Try


                Try

                    mbSession = ResourceManager.GetLocalManager().Open(strPortName)
                    mbSession.Timeout = TimeOutS
                    bnisOpen = True


                Catch ex As InvalidCastException
                    MsgBox(ex.ToString)
                Catch ex As TargetInvocationException
                    ' NI library is not installed on the user's PC.
                Catch ex As Exception
                    MessageBox.Show(ex.ToString)

                Finally
                    Cursor.Current = Cursors.Default
                End Try

                strIDN = GetIDN()
                Delay(100)
            Catch ex As Exception
                intOutCount = intOutCount + 1
                ' Matching is by exact type name, so a derived exception type with another name is
                ' rethrown.
                If ex.GetType().Name = "UnauthorizedAccessException" And intOutCount <= 10 Then
                    RetryReadCOM = True
                ElseIf ex.GetType().Name = "IOException" Then
                Else
                    Throw ex
                End If
            End Try

        Loop While (RetryReadCOM)

        ' The commas require a whole field: the reply "X,MODEL1,42,1.0" contains ",model1," when
        ' CompareMethod.Text ignores case, so InStr returns 2, a non-zero value that counts as
        ' True.
        If InStr(strIDN, "," + strModelName + ",", CompareMethod.Text) Then
            Return True
        End If


        If bnisOpen Then
            mbSession.Dispose()
            bnisOpen = False
        End If

        Return False

    End Function

    Public Sub Disconnect()
        Try
            If bnisOpen Then
                Delay(100)
                mbSession.Dispose()
                bnisOpen = False
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' Waits by polling the performance counter every 10 ms. DoEvents lets other UI event handlers
    ''' run during the wait. With a frequency of 10,000,000 and 1,000,000 elapsed ticks, DT_mS is
    ''' 100. A Delay_mS of zero or less returns at once.
    ''' </summary>
    Public Sub Delay(ByVal Delay_mS As Long)
        Dim PerformCount As Long
        Dim PerformStartCount As Long
        Dim DT_mS As Long

        Try

            QueryPerformanceFrequency(PerformFreq)
            QueryPerformanceCounter(PerformStartCount)

            Do While DT_mS < Delay_mS
                System.Threading.Thread.Sleep(10)
                System.Windows.Forms.Application.DoEvents()
                QueryPerformanceCounter(PerformCount)
                DT_mS = 1000 * (PerformCount - PerformStartCount) / PerformFreq
            Loop

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' When the session is not open, nothing is written and the function falls through to its
    ''' default of False. Timeouts are not added to ErrMessage.
    ''' </summary>
    Public Function SendCMD(ByVal CommandString As String, Optional ByVal Suffix As String = DefaultSuffix) As Boolean

        Try
            If IsOpen Then
                mbSession.Write(CommandString + Suffix)
                Return True
            End If


        Catch ex As Exception
            If ex.GetType().Name <> "TimeoutException" Then
                ErrMessage.Message = ErrMessage.Message + ex.Message
            End If

            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns True only for a non-empty array, and every exception is logged and turned into
    ''' False.
    ''' </summary>
    Public Function ReadByBytes(ByRef InByte As Byte()) As Boolean
        Dim DataLen As Integer

        Try
            InByte = mbSession.ReadByteArray()
            DataLen = InByte.Length

            If DataLen > 0 Then
                Return True
            Else

                Return False
            End If

        Catch ex As TimeoutException
            ErrMessage.Message = ErrMessage.Message + ex.Message

            Return False
        Catch ex As Exception
            ErrMessage.Message = ErrMessage.Message + ex.Message

            Return False
        End Try


    End Function

    ''' <summary>
    ''' The session timeout comes from Module1.TimeOutS. Errors are logged to ErrMessage and then
    ''' rethrown, so callers get an exception rather than False.
    ''' </summary>
    Public Function SendQuery(ByVal Command As String, ByRef inString As String, Optional ByVal Delay_mS As Long = 50, Optional ByVal EOFChar As Char = Chr(13), Optional ByVal TimeOut_S As Integer = 1) As Boolean

        Dim Flag As Boolean = False
        Dim str As String = ""


        str = ""

        Try
            mbSession.Timeout = Module1.TimeOutS
            mbSession.Write(Command + DefaultSuffix)
            str = mbSession.ReadString()

            If Len(str) > 0 Then
                Flag = True
            Else

                Flag = False
            End If

        Catch ex As Exception
            ErrMessage.Message = ErrMessage.Message + ex.Message
            Flag = False

            Throw ex
        End Try

        inString = str

        Return Flag

    End Function

    ''' <summary>
    ''' Opens its own port at 115200 baud, 8 data bits, no parity and one stop bit. It returns True
    ''' whenever that port was open, whether reading stopped on EOFChar or on timeout, so the caller
    ''' has to inspect inString.
    ''' </summary>
    Public Function Send_Query(ByVal Command As String, ByRef inString As String, Optional ByVal Delay_mS As Long = 50, Optional ByVal EOFChar As Char = Chr(13), Optional ByVal TimeOut_S As Integer = 1) As Boolean

        Dim serial1 As System.IO.Ports.SerialPort

        Disconnect()
        serial1 = New System.IO.Ports.SerialPort()
        serial1.PortName = strPortName
        serial1.BaudRate = 115200
        serial1.DataBits = 8
        serial1.StopBits = IO.Ports.StopBits.One
        serial1.Parity = IO.Ports.Parity.None
        serial1.Handshake = IO.Ports.Handshake.None 'None
        ' 2^20 is 1,048,576 bytes.
        serial1.ReadBufferSize = 2 ^ 20 'ditto to prevent input buffer from flushing when full of unread data

        Delay(Delay_mS)

        serial1.Open()
        Send_Query = False

        Dim startCount As Long
        Dim str As String
        Dim TimeOut As Boolean = False
        str = ""

        Try
            ' Turns the timeout into milliseconds at 7000 per unit, so the default of 1 allows
            ' 7000 ms.
            TimeOut_S = TimeOut_S * 7000
            startCount = timeGetTime()

            If serial1.IsOpen Then
                serial1.Write(Command + DefaultSuffix)
                str = serial1.ReadExisting()

                While ((InStr(str, EOFChar) <= 0) And (Not (TimeOut)))

                    If ((timeGetTime - startCount) >= TimeOut_S) Then
                        TimeOut = True 'timeout exit loop to return NO
                    Else
                        TimeOut = False
                    End If


                    str = str + serial1.ReadExisting()

                End While


                ' One more read picks up any bytes that arrived after the terminator.
                str = str + serial1.ReadExisting()


                Send_Query = True
                serial1.Close()

            Else

                Send_Query = False

            End If
        Catch ex As Exception
            ErrMessage.Message = ErrMessage.Message + ex.Message
            serial1.Close()

            Send_Query = False
            Throw ex
        End Try

        inString = str

    End Function

    ''' <summary>
    ''' Throws when the session is not open, and otherwise returns whatever SendQuery read, which
    ''' may be empty.
    ''' </summary>
    Public Function GetIDN() As String
        Dim str As String = ""
        If bnisOpen = False Then
            Throw New Exception("Serialport Closed")
        End If
        SendQuery("*IDN?", str, 50, Chr(13), 1)

        Return str

    End Function


#End Region

    ''' <summary>
    ''' Keeps one running text, which SendCMD, ReadByBytes, SendQuery and Send_Query append to.
    ''' </summary>
    Public Structure ErrorMessage

        Public Message As String

        Public Sub Clear()
            Message = ""
        End Sub


    End Structure


#End Region

End Class
