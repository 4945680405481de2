''' <summary>
''' Wraps an NI-488.2 GPIB device session for one instrument and provides connect, write, read and
''' query calls on top of it. Connect opens the session at the address in PortName. It then calls
''' GetIDN, which sends "*IDN?" through SendQuery, and keeps the connection only if the reply
''' contains the model name from PPHSeriesForm. bnisOpen tracks whether mbSession holds an open
''' session: GetIDN refuses to run when it is False, and Disconnect and Connect's failure paths
''' dispose the session and clear the flag. Delay is a message-pumping wait on the performance
''' counter, and the query calls use it between writing and reading.
''' </summary>
Public Class PPHGPIB
    Inherits Control
    Private PerformFreq As Long
    Private IConnected As Boolean = False
    Private bnisOpen As Boolean = False

    Private strPortName As String = "10"
    Private PriAddress As Integer = 10

    Public mbSession As NationalInstruments.NI4882.Device
    Public BoardNo As Integer = 0

    ''' <summary>
    ''' Accumulates error text: each failing read, write or query appends ex.Message with no
    ''' separator, so messages run together until Clear empties it.
    ''' </summary>
    Private ErrMessage As ErrorMessage

    Private WriteCompleted As Boolean = False
    ''' <summary>
    ''' Line terminator added after every command; SendCMD lets a caller override it, while both
    ''' query methods always use it.
    ''' </summary>
    Private Const DefaultSuffix As String = vbCrLf
    Private asyncHandle As IAsyncResult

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

    Public Structure ErrorMessage
        Dim Message As String
        Public Sub Clear()
            Message = ""
        End Sub
    End Structure
    Public Property PrimaryAddress() As Integer
        Get
            Return PriAddress
        End Get
        Set(ByVal value As Integer)
            PriAddress = value
        End Set
    End Property

    Public Function Connect() As Boolean
        Dim ExceptionName As String
        Dim RetryCount As Integer = 0
        Dim fRetry As Boolean = False
        Dim IDN As String = ""
        Dim strModelName As String = ""
        ' Model name that the IDN reply is checked against at the end of Connect.
        strModelName = PPHSeriesForm.Get_model_name

        Do
            'Try to open the GPIB session. An Exception will be thrown if the device is not available
            fRetry = False
            Try
                Try
                    ' Uses board 0 and the primary address parsed from PortName, so "10" gives
                    ' address 10. A PortName that is not numeric or does not fit in a byte fails
                    ' CByte and shows a message box, leaving bnisOpen False.
                    mbSession = New NationalInstruments.NI4882.Device(0, CByte(strPortName))
                    bnisOpen = True
                Catch ex As InvalidCastException
                    MsgBox(ex.ToString)
                Catch ex As System.Reflection.TargetInvocationException

                Catch ex As Exception
                    MessageBox.Show(ex.ToString)
                Finally
                    Cursor.Current = Cursors.Default
                End Try
                ' If the inner block failed, bnisOpen is still False, so GetIDN throws "Port
                ' Closed", which the outer handler rethrows to the caller.
                IDN = Me.GetIDN()
                Me.Delay(100)
            Catch ex As Exception
                'Determine callers exception
                RetryCount = RetryCount + 1
                ExceptionName = ex.GetType.Name
                'This exception happens if the port has already been opened (by this or some other program)
                If ExceptionName = "UnauthorizedAccessException" And RetryCount <= 1% Then
                    fRetry = True
                ElseIf ExceptionName = "IOException" Then
                Else
                    If bnisOpen = True Then mbSession.Dispose() : bnisOpen = False
                    Throw ex
                End If
            End Try
        Loop While fRetry
        ' The comparison ignores case, and InStr returns 0 unless the model sits between commas:
        ' for model "PPH-1503", a reply "X,PPH-1503,SN,1.0" passes but "X,PPH-1503D,SN,1.0" does
        ' not.
        If InStr(IDN, "," + strModelName + ",", CompareMethod.Text) Then
            Return True
        Else
            If bnisOpen = True Then mbSession.Dispose() : bnisOpen = False
            Return False
        End If

    End Function
    Public Sub Disconnect()

        Try
            If bnisOpen = True Then

                ' Waits about 100 ms before disposing; when no session is open, Disconnect does
                ' nothing.
                Me.Delay(100)
                mbSession.Dispose()
                bnisOpen = False

            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    Public Sub Delay(ByVal Delay_mS As Long)
        Dim OldTime As Long, NewTime As Long, ElapTime As Long

        Try
            ' Converts counter ticks to milliseconds: at a frequency of 10,000,000 Hz, 1,000,000
            ' ticks gives 1000 * 1,000,000 / 10,000,000 = 100 ms.
            QueryPerformanceFrequency(PerformFreq)  'get performance counter frequency
            QueryPerformanceCounter(OldTime)        'get start time
            ' ElapTime starts at 0, so a delay of 0 or less returns at once. Otherwise each pass
            ' sleeps 50 ms, so Delay(100) returns after roughly 100 to 150 ms.
            Do Until ElapTime >= Delay_mS           'wait for elap Delay_mS

                Threading.Thread.Sleep(50)
                ' Keeps the window responsive while waiting, which also lets other event handlers
                ' run before Delay returns.
                Application.DoEvents()
                QueryPerformanceCounter(NewTime)
                ElapTime = CLng(1000 * (NewTime - OldTime) / PerformFreq)

            Loop
        Catch ex As Exception
            Throw ex

        End Try
    End Sub

    Public Function SendCMD(ByVal CommandString As String, Optional ByVal Suffix As String = DefaultSuffix) As Boolean

        Try
            mbSession.Write(CommandString + Suffix)
            Return True
        Catch ex As Exception
            ' Returns False instead of throwing; a timeout returns False without adding anything
            ' to ErrMessage.
            If ex.GetType.Name <> "TimeoutException" Then ErrMessage.Message = ErrMessage.Message + ex.Message
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Completion callback for an asynchronous write: it ends the write and sets WriteCompleted,
    ''' and any failure is shown in a message box.
    ''' </summary>
    Private Sub OnWriteComplete(ByVal result As IAsyncResult)
        Dim val As String, statusText As String

        Try

            'complete the write and get its status
            mbSession.EndWrite(result)
            statusText = mbSession.LastStatus.ToString()

            'the caller passes in the argument it wants to get back in the callback 
            val = CInt(result.AsyncState).ToString()

            WriteCompleted = True

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Public Function ReadByBytes(ByRef InByte() As Byte) As Boolean
        Dim index As Integer

        Try
            ReDim InByte(index - 1)
            ' The array returned by ReadByteArray replaces the caller's array, and a Nothing
            ' result returns False.
            InByte = mbSession.ReadByteArray()
            If InByte Is Nothing Then
                Return False
            End If
            Return True
        Catch ex As System.TimeoutException
            ErrMessage.Message = ErrMessage.Message + ex.Message
            Return False

        Catch ex As Exception
            ErrMessage.Message = ErrMessage.Message + ex.Message
            Return False
        End Try
    End Function

    Public Function ReadIncomBytes(ByRef InByte() As Byte) As Boolean
        Return Me.ReadByBytes(InByte)
    End Function

    Public Function ReadIncomBytes(ByRef inString As String) As Boolean
        Try
            inString = ""
            inString = mbSession.ReadString()
            ' An empty reply counts as failure, as does any exception, whose message is added to
            ' ErrMessage.
            If Len(inString) = 0 Then
                Return False
            Else
                Return True
            End If
        Catch ex As System.TimeoutException
            ErrMessage.Message = ErrMessage.Message + ex.Message
            Return False
        Catch ex As Exception
            ErrMessage.Message = ErrMessage.Message + ex.Message
            Return False
        End Try
    End Function
    Public Function Send_Query(ByVal Command As String, ByRef inString As String, Optional ByVal Delay_mS As Long = 10, Optional ByVal EOFChar As Char = vbCr, Optional ByVal TimeOut_S As Integer = 1) As Boolean

        Dim Done As Boolean = False, ValueRead As String = ""

        Try
            ' The timeout argument becomes a fixed wait in milliseconds: the default of 1 gives
            ' 7000, so the method waits seven seconds after writing before reading up to 102,400
            ' bytes.
            TimeOut_S = TimeOut_S * 7000
            mbSession.Write(Command + DefaultSuffix)
            Me.Delay(TimeOut_S)
            ValueRead = mbSession.ReadString(102400)
            If Len(ValueRead) > 0 Then
                Done = True
            Else
                Done = False
            End If
        Catch ex As Exception
            ErrMessage.Message = ErrMessage.Message + ex.Message
            Done = False
            ' Errors are recorded and rethrown, so a False result means only that the reply was
            ' empty.
            Throw ex
        End Try
        inString = ValueRead
        Return Done
    End Function

    Public Function SendQuery(ByVal Command As String, ByRef inString As String, Optional ByVal Delay_mS As Long = 10, Optional ByVal EOFChar As Char = vbCr, Optional ByVal TimeOut_S As Integer = 1) As Boolean

        Dim Done As Boolean = False, ValueRead As String = ""
        ' SendState stays True from just before the write until the Finally block, whether the
        ' query succeeds or throws.
        SendState = True
        Try
            mbSession.Write(Command + DefaultSuffix)
            ' Waits a fixed 15 ms before reading. The read then relies on the session's I/O
            ' timeout and takes at most 1,024,000 bytes.
            Me.Delay(15)
            ValueRead = mbSession.ReadString(1024000)
            If Len(ValueRead) > 0 Then
                Done = True
            Else
                Done = False
            End If
        Catch ex As Exception
            ErrMessage.Message = ErrMessage.Message + ex.Message
            Done = False
            Throw ex
        Finally
            SendState = False
        End Try
        inString = ValueRead
        Return Done
    End Function
    Public Function GetIDN() As String
        Dim valueRead As String = ""

        'Test if the port is open
        If bnisOpen = False Then
            Throw New Exception("Port Closed")
        End If
        ' This 100 ms I/O timeout stays set on the session after GetIDN returns, so later reads
        ' through mbSession use it until something changes it.
        mbSession.IOTimeout = NationalInstruments.NI4882.TimeoutValue.T100ms
        'Send query, parameters as explained in function definition
        Me.SendQuery("*IDN?", valueRead)
        Return valueRead
    End Function
End Class
