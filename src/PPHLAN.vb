Imports System.Net.Sockets
Imports System.Threading
Imports System.Net
Imports System.Text
''' <summary>
''' Wraps a TCP socket to port 1026 at the IPv4 address held in PortName.
''' </summary>
Public Class PPHLAN
    Inherits Control

    Private IpisOpen As Boolean = False
    Private PerformFreq As Long
    Private IConnected As Boolean = False
    Private ErrMessage As ErrorMessage
    Private strPortName As String = "172.16.22.178"
    Private Sclient As Socket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
    Private MyIp As IPAddress
    Private serverport As IPEndPoint
    Private clientport As IPEndPoint

    <Runtime.InteropServices.DllImport("winmm.dll", _
                        EntryPoint:="timeGetTime", ExactSpelling:=True, SetLastError:=True, CharSet:=Runtime.InteropServices.CharSet.Ansi)> _
                        Public Shared Function timeGetTime() As UInteger

    End Function

    <Runtime.InteropServices.DllImport("Kernel32", _
                        EntryPoint:="QueryPerformanceCounter", ExactSpelling:=True, SetLastError:=True, CharSet:=Runtime.InteropServices.CharSet.Ansi)> _
                        Public Shared Function QueryPerformanceCounter(ByRef X As Long) As Short

    End Function

    <Runtime.InteropServices.DllImport("Kernel32", _
                        EntryPoint:="QueryPerformanceFrequency", ExactSpelling:=True, SetLastError:=True, CharSet:=Runtime.InteropServices.CharSet.Ansi)> _
    Public Shared Function QueryPerformanceFrequency(ByRef X As Long) As Short

    End Function

    Public Property PortName() As String
        Get
            Return strPortName
        End Get
        Set(ByVal value As String)
            strPortName = value
        End Set
    End Property


    Public Structure ErrorMessage

        Dim Message As String
        Public Sub Clear()

            Message = ""
        End Sub
    End Structure
    Public Sub Delay(ByVal Delay_mS As Long)
        Dim OldTime As Long, NewTime As Long, ElapTime As Long

        Try
            QueryPerformanceFrequency(PerformFreq)  'get performance counter frequency
            QueryPerformanceCounter(OldTime)        'get start time
            Do Until ElapTime >= Delay_mS           'wait for elap Delay_mS

                Threading.Thread.Sleep(10)
                Application.DoEvents()
                QueryPerformanceCounter(NewTime)
                ElapTime = CLng(1000 * (NewTime - OldTime) / PerformFreq)

            Loop
        Catch ex As Exception
            Throw ex

        End Try
    End Sub
    'Open session through the LAN socket
    Public Function Connect() As Boolean

        Dim IDN As String = ""
        Dim ExceptionName As String
        Dim RetryCount As Integer = 0
        Dim fRetry As Boolean = False
        Dim strModelName As String = ""
        strModelName = PPHSeriesForm.Get_model_name
        Do
            'Try to open the socket. An Exception will be thrown if the instrument is not available
            fRetry = False
            Try
                Sclient.Close()
                Sclient = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
                ' A PortName that is not an IP address makes Parse throw, and Connect rethrows it.
                MyIp = IPAddress.Parse(strPortName) 'instrument IP address
                clientport = New IPEndPoint(MyIp, 1026)
                Sclient.Connect(clientport)
                Sclient.ReceiveBufferSize = 102400
                ' A reply that does not arrive within 10 seconds raises a SocketException, which
                ' SendQuery and Connect pass on to the caller.
                Sclient.ReceiveTimeout = 10000
                IpisOpen = True
                IDN = Me.GetIDN()
            Catch ex As Exception
                'Determine callers exception
                RetryCount = RetryCount + 1
                ExceptionName = ex.GetType.Name
                'This exception happens if the port has already been opened (by this or some other program)
                If ExceptionName = "UnauthorizedAccessException" And RetryCount <= 10% Then
                    fRetry = True
                ElseIf ExceptionName = "IOException" Then
                Else
                    If IpisOpen = True Then Sclient.Close() : IpisOpen = False
                    Throw ex
                End If
            End Try
        Loop While fRetry

        ' Same ID check as the GPIB link: the model name must sit between commas in the reply.
        If InStr(IDN, "," + strModelName + ",", CompareMethod.Text) Then
            Return True
        Else
            If IpisOpen = True Then Sclient.Close() : IpisOpen = False
            Return False
        End If


    End Function

    Public Sub Disconnect()

        Try
            If IpisOpen = True Then

                ' Passing True lets the socket be reused; the 500 ms delay follows the disconnect.
                Sclient.Disconnect(True)
                IpisOpen = False

                Me.Delay(500)
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Public Function SendCMD(ByVal CommandString As String, Optional ByVal Suffix As String = vbCrLf) As Boolean

        Dim Clientbuf(100) As Byte
        Try
            ' When the socket is not open, this returns False without sending.
            If IpisOpen = True Then
                ' ASCII encoding turns non-ASCII characters into '?'.
                Clientbuf = System.Text.Encoding.ASCII.GetBytes(CommandString + Suffix)
                Sclient.Send(Clientbuf)
                Return True

            End If
        Catch ex As Exception

            If ex.GetType.Name <> "TimeoutException" Then ErrMessage.Message = ErrMessage.Message + ex.Message
            Return False
        End Try
    End Function
    Public Function SendQuery(ByVal Command As String, ByRef inString As String, Optional ByVal Delay_mS As Long = 100, Optional ByVal EOFChar As Char = vbCr, Optional ByVal TimeOut_S As Integer = 1) As Boolean
        Dim isConnected As Boolean = False, ReceivedCount As Integer                                    'Flag to indicate successful query
        Dim valueRead As String = ""                             'String that stores the retrieved data
        Dim recvBuffer(102400) As Byte
        Dim SegmentLength As Integer
        Try

            If SendCMD(Command) = True Then

                ' A reply can arrive in several segments, so receiving goes on until its line
                ' feed. ReceivedCount - 1 drops that last byte, so a 30-byte reply keeps 29
                ' characters; a zero-byte receive gives a length of -1, which Mid rejects with an
                ' exception.
                Do
                    SegmentLength = Sclient.Receive(recvBuffer, ReceivedCount, recvBuffer.Length - ReceivedCount, SocketFlags.None)
                    ReceivedCount = ReceivedCount + SegmentLength
                Loop Until SegmentLength = 0 OrElse recvBuffer(ReceivedCount - 1) = 10
                valueRead = System.Text.Encoding.ASCII.GetString(recvBuffer)
                valueRead = Mid(Trim(valueRead), 1, ReceivedCount - 1)
                isConnected = True
            Else
                isConnected = False
            End If
        Catch ex As Exception
            ErrMessage.Message = ErrMessage.Message + ex.Message
            isConnected = False
            Throw ex
        End Try
        inString = valueRead
        Return isConnected
    End Function
    ''' <summary>
    ''' Like SendQuery, but receives until the reply's line feed, so a long reply such as the 5000
    ''' pulse values arrives whole. The line feed is dropped.
    ''' </summary>
    Public Function Send_Query(ByVal Command As String, ByRef inString As String, Optional ByVal Delay_mS As Long = 100, Optional ByVal EOFChar As Char = vbLf, Optional ByVal TimeOut_S As Integer = 1) As Boolean
        Dim isConnected As Boolean = False
        Dim valueRead As String = ""
        Dim recvBuffer(102400) As Byte
        Dim SegmentLength As Integer
        Try
            If SendCMD(Command) = True Then
                Do
                    SegmentLength = Sclient.Receive(recvBuffer)
                    valueRead = valueRead + System.Text.Encoding.ASCII.GetString(recvBuffer, 0, SegmentLength)
                Loop Until SegmentLength = 0 Or InStr(valueRead, EOFChar) > 0
                valueRead = Replace(valueRead, EOFChar, "")
                isConnected = True
            End If
        Catch ex As Exception
            ErrMessage.Message = ErrMessage.Message + ex.Message
            isConnected = False
            Throw ex
        End Try
        inString = valueRead
        Return isConnected
    End Function
    'Send a query through the LAN socket and obtain response. An exception will be thrown if the port is closed
    Public Function GetIDN() As String
        Dim valueRead As String = ""

        'Test if the socket is open
        If IpisOpen = False Then
            Throw New Exception("Serialport Closed")
        End If
        Me.SendQuery("*IDN?", valueRead)
        Return valueRead
    End Function

End Class
