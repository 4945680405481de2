' Stand-in for NI-488.2's NationalInstruments.NI4882 (see TcpLink.vb). A Device at board b and
' address a is the resource GPIB<b>::<a>::INSTR of VISA_RESOURCES.
Imports System.Text

Namespace NationalInstruments.NI4882

    Public Enum TimeoutValue
        None = 0
        T10us = 1
        T30us = 2
        T100us = 3
        T300us = 4
        T1ms = 5
        T3ms = 6
        T10ms = 7
        T30ms = 8
        T100ms = 9
        T300ms = 10
        T1s = 11
        T3s = 12
        T10s = 13
        T30s = 14
        T100s = 15
        T300s = 16
        T1000s = 17
    End Enum

    <Flags()> _
    Public Enum GpibStatusFlags
        None = 0
        IOComplete = &H100
        Timeout = &H4000
    End Enum

    Public Class Device
        Implements IDisposable

        Private Shared ReadOnly TimeoutMs As Double() = {Integer.MaxValue, 0.01, 0.03, 0.1, 0.3, 1, 3, 10, 30, 100, 300, 1000, 3000, 10000, 30000, 100000, 300000, 1000000}
        Private Link As TcpLink
        Public Property IOTimeout As TimeoutValue = TimeoutValue.T10s
        Public ReadOnly Property LastStatus As GpibStatusFlags = GpibStatusFlags.None

        Public Sub New(ByVal boardNumber As Integer, ByVal primaryAddress As Byte)
            Link = New TcpLink("GPIB" & boardNumber & "::" & primaryAddress & "::INSTR")
        End Sub

        ''' <summary>
        ''' A read here ends at the first line feed or after count bytes, whereas NI-488.2 by
        ''' default ends a read on the END (EOI) signal, with no termination character enabled.
        ''' </summary>
        Private Function Read(ByVal count As Integer) As Byte()
            Try
                Dim data As Byte() = Link.ReadLine(CInt(Math.Ceiling(TimeoutMs(IOTimeout))), count)
                _LastStatus = GpibStatusFlags.IOComplete
                Return data
            Catch ex As TimeoutException
                _LastStatus = GpibStatusFlags.Timeout
                Throw
            End Try
        End Function

        Public Sub Write(ByVal data As String)
            Link.Write(data)
            _LastStatus = GpibStatusFlags.IOComplete
        End Sub

        ''' <summary>
        ''' Writes are synchronous here, so there is nothing left to wait for.
        ''' </summary>
        Public Sub EndWrite(ByVal asyncResult As IAsyncResult)
        End Sub

        Public Function ReadString() As String
            Return Encoding.ASCII.GetString(Read(Integer.MaxValue))
        End Function

        Public Function ReadString(ByVal count As Integer) As String
            Return Encoding.ASCII.GetString(Read(count))
        End Function

        Public Function ReadByteArray() As Byte()
            Return Read(Integer.MaxValue)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Link.Close()
        End Sub
    End Class

End Namespace
