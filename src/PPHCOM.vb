' Talks to an instrument through an NI-VISA MessageBasedSession. Connect opens the session on
' PortName, asks *IDN? through GetIDN and SendQuery, and keeps the session only if the reply names
' the model from PPHSeriesForm. SendCMD, ReadByBytes and SendQuery then use that session, and
' Disconnect releases it. Send_Query instead drops the session and uses a SerialPort that it opens
' and closes on each call. Errors are appended to ErrMessage.
Imports System
Imports System.IO
Imports System.Threading
Imports System.ComponentModel
Imports System.Windows.Forms
Imports NationalInstruments
Imports NationalInstruments.VisaNS
Imports System.IO.Ports

Public Class PPHCOM
    Inherits System.Windows.Forms.Control

    Public Declare Function timeGetTime Lib "winmm.dll" () As UInt32
    Declare Function QueryPerformanceCounter Lib "Kernel32" (ByRef X As Int64) As Int16 
    Declare Function QueryPerformanceFrequency Lib "Kernel32" (ByRef X As Int64) As Int16
    Private PerformFreq As Int64

    Const DefaultSuffix As String = vbCrLf
    Private mbSession As MessageBasedSession
    Private strPortName As String = "ASRL3::INSTR"

    Private IConnected As Boolean = False
    Private bnisOpen As Boolean = False
    Private ErrMessage As ErrorMessage

    Public ReadOnly Property IsOpen() As Boolean
        Get
            Return bnisOpen
        End Get
    End Property

    Public Property PortName() As String
        Get
            Return strPortName
        End Get
        Set(ByVal Value As String)
            strPortName = Value
        End Set
    End Property

    Public Function Connect() As Boolean

        Dim RetryCount As Integer = 0
        Dim Res As String
        Dim bReDo As Boolean = False


        Res = ""


        Dim Model_name As String

        Model_name = PPHSeriesForm.Get_model_name()
        With Me
            ' The whole open-and-identify step is retried up to ten more times while it fails with
            ' UnauthorizedAccessException. An IOException ends the loop with Res empty, so Connect
            ' returns False, and other errors propagate.
            Do
                bReDo = False
                Try
                    ' Open failures are shown or ignored here. Unless a session was already open,
                    ' GetIDN below then throws and the outer handler rethrows.
                    Try
                        mbSession = CType(ResourceManager.GetLocalManager().Open(strPortName), MessageBasedSession)
                        mbSession.Timeout = TimeOutS
                        bnisOpen = True
                    Catch exInvalid As InvalidCastException
                        MsgBox(exInvalid.ToString)
                    Catch ex As System.Reflection.TargetInvocationException
                    Catch ex As Exception
                        MessageBox.Show(ex.ToString())
                    Finally
                        Cursor.Current = Cursors.Default
                    End Try

                    Res = GetIDN()
                    Delay(100)
                Catch ex As Exception
                    RetryCount += 1
                    If (ex.GetType.Name = "UnauthorizedAccessException" And RetryCount <= 10) Then
                        bReDo = True
                    ElseIf ex.GetType.Name = "IOException" Then
                    Else
                        Throw ex
                    End If
                End Try
            Loop While bReDo

            ' The reply must contain the model name framed by commas, compared case-insensitively.
            ' For example, model PPH1503 matches the reply "X,pph1503,0,1"; a reply that does not
            ' match closes the session.
            If InStr(Res, "," + Model_name + ",", CompareMethod.Text) Then
                Return (True)
            Else
                If bnisOpen Then mbSession.Dispose() : bnisOpen = False
                Return (False)
            End If

        End With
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
    ''' Polls the performance counter every 10 ms while pumping Windows messages, so the UI stays
    ''' live, though the wait can overrun by about one sleep. Elapsed ms is counts*1000/frequency:
    ''' 1,000,000 counts at 10,000,000 per second gives 100.
    ''' </summary>
    Public Sub Delay(ByVal Delay_mS As Long)
        Dim starttime As Int64
        Dim stoptime As Int64
        Dim ElapseTimems As Int64
        Try
            QueryPerformanceFrequency(PerformFreq)
            QueryPerformanceCounter(starttime)

            Do While ElapseTimems < Delay_mS
                System.Threading.Thread.Sleep(10)
                System.Windows.Forms.Application.DoEvents()
                QueryPerformanceCounter(stoptime)
                ElapseTimems = (1000 * (stoptime - starttime)) / PerformFreq
            Loop

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Function SendCMD(ByVal CommandString As String, Optional ByVal Suffix As String = DefaultSuffix) As Boolean

        Try

            ' With no open session the function exits with its default value, False, without
            ' writing.
            If (Not Me.IsOpen()) Then
                Exit Function
            End If

            mbSession.Write(CommandString + Suffix)

            SendCMD = True

        Catch ex As Exception
            ' A timeout returns False without being recorded in ErrMessage.
            If ex.GetType.Name <> "TimeoutException" Then
                ErrMessage.Message += ex.Message
            End If
            SendCMD = False
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when the read yields at least one byte; any exception is appended to
    ''' ErrMessage and gives False.
    ''' </summary>
    Public Function ReadByBytes(ByRef InByte As Byte()) As Boolean
        Dim ilen As Int32
        Try

            InByte = mbSession.ReadByteArray
            ilen = InByte.Length
            If (ilen > 0) Then
                ReadByBytes = True
                Exit Function
            End If

            ReadByBytes = False

        Catch ex As System.TimeoutException
            ErrMessage.Message += ex.Message
            ReadByBytes = False
        Catch ex As Exception
            ErrMessage.Message += ex.Message
            ReadByBytes = False
        End Try
    End Function


    ''' <summary>
    ''' Writes the command, waits Delay_mS, then reads one string. It returns True for a non-empty
    ''' reply and rethrows any error after appending it to ErrMessage.
    ''' </summary>
    Public Function SendQuery(ByVal Command As String, ByRef inString As String, Optional ByVal Delay_mS As Long = 50, Optional ByVal EOFChar As Char = Chr(13), Optional ByVal TimeOut_S As Int32 = 1) As Boolean


        Dim iLen As Int32
        Dim bConnected As Boolean = False
        Dim Res As String


        Res = ""

        Try

            mbSession.Timeout = TimeOutS
            mbSession.Write(Command + DefaultSuffix)


            Delay(Delay_mS)
            Res = mbSession.ReadString()


            iLen = Len(Res)
            If iLen > 0 Then
                bConnected = True
            Else
                bConnected = False
            End If

        Catch ex As Exception
            ErrMessage.Message += ex.Message
            bConnected = False
            Throw ex

        End Try


        inString = Res
        Return bConnected

    End Function
    Public Function Send_Query(ByVal Command As String, ByRef inString As String, Optional ByVal Delay_mS As Long = 50, Optional ByVal EOFChar As Char = Chr(13), Optional ByVal TimeOut_S As Int32 = 1) As Boolean
        ' Releases any VISA session first, then opens a serial port on the same PortName at 115200
        ' baud, 8N1, with no handshaking.
        Disconnect()

        Dim CurrTime As Int64
        Dim bConnected As Boolean = False
        Dim Res As String
        Dim bnoTimeOut As Boolean = False
        Dim mySerial As SerialPort = New SerialPort
        mySerial.PortName = strPortName
        mySerial.BaudRate = 115200
        mySerial.DataBits = 8
        mySerial.StopBits = StopBits.One
        mySerial.Parity = Parity.None
        mySerial.Handshake = Handshake.None
        mySerial.ReadBufferSize = 1024 * 1024
        Delay(Delay_mS)
        mySerial.Open()
        bConnected = False
        Res = ""

        Try
            ' Scales the timeout to timeGetTime milliseconds at 7000 per unit, so the default of 1
            ' waits up to 7000 ms for EOFChar.
            TimeOut_S *= 7000

            CurrTime = timeGetTime()
            If mySerial.IsOpen Then

                mySerial.Write(Command + DefaultSuffix)
                Res = mySerial.ReadExisting()
                ' Reads until EOFChar has arrived or the deadline passes. Once the deadline is
                ' seen, one more read runs before the loop exits, and the read after the loop
                ' collects anything still buffered.
                Do Until (InStr(Res, EOFChar) > 0 Or bnoTimeOut)

                    If (timeGetTime() - CurrTime >= TimeOut_S) Then
                        bnoTimeOut = True
                    Else
                        bnoTimeOut = False
                    End If

                    Res += mySerial.ReadExisting()
                Loop

                Res += mySerial.ReadExisting()

                ' This is set whenever the port opened and the exchange ran, even if the deadline
                ' passed without EOFChar.
                bConnected = True


                mySerial.Close()
            Else
                bConnected = False
            End If

        Catch ex As Exception
            ErrMessage.Message += ex.Message
            mySerial.Close()
            bConnected = False
            Throw ex

        End Try


        inString = Res


        Return bConnected

    End Function

    ''' <summary>
    ''' Throws when no session is open; otherwise it returns the *IDN? reply, or an empty string if
    ''' SendQuery read nothing.
    ''' </summary>
    Public Function GetIDN() As String
        Dim Str As String = ""
        If Not bnisOpen Then Throw New Exception("Serialport Closed")

        SendQuery("*IDN?", Str)
        Return Str

    End Function
    ''' <summary>
    ''' Error text accumulates here across calls; only Clear empties it.
    ''' </summary>
    Public Structure ErrorMessage
        Public Message As String
        Public Sub Clear()
            Message = ""
        End Sub
    End Structure

End Class
