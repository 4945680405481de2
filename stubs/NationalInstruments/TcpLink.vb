' Stand-in for the NI-VISA and NI-488.2 .NET libraries, written from the program's calls only.
' Every resource name is looked up in the setting VISA_RESOURCES ("name=host:port;name=host:port")
' and opened as a TCP connection, which carries the instrument's text commands and replies.
Imports System.Collections.Generic
Imports System.Net.Sockets
Imports System.Text

Namespace NationalInstruments

    Friend Class TcpLink
        Private Client As TcpClient
        Private Pending As New List(Of Byte)

        ''' <summary>
        ''' The resource names of VISA_RESOURCES with their host:port, in the order given.
        ''' </summary>
        Public Shared Function Resources() As List(Of KeyValuePair(Of String, String))
            Dim list As New List(Of KeyValuePair(Of String, String))
            Dim setting As String = Environment.GetEnvironmentVariable("VISA_RESOURCES")
            If setting Is Nothing Then Return list
            For Each entry As String In setting.Split(";"c)
                Dim eq As Integer = entry.LastIndexOf("="c)
                If eq > 0 Then list.Add(New KeyValuePair(Of String, String)(entry.Substring(0, eq).Trim(), entry.Substring(eq + 1).Trim()))
            Next
            Return list
        End Function

        Public Sub New(ByVal name As String)
            For Each res As KeyValuePair(Of String, String) In Resources()
                If String.Equals(res.Key, name, StringComparison.OrdinalIgnoreCase) Then
                    Dim colon As Integer = res.Value.LastIndexOf(":"c)
                    Client = New TcpClient(res.Value.Substring(0, colon), CInt(res.Value.Substring(colon + 1)))
                    Client.NoDelay = True
                    Return
                End If
            Next
            Throw New ArgumentException("Resource not found: " & name)
        End Sub

        Public Sub Write(ByVal text As String)
            Dim data As Byte() = Encoding.ASCII.GetBytes(text)
            Client.GetStream().Write(data, 0, data.Length)
        End Sub

        ''' <summary>
        ''' One reply up to and including its line feed, or at most count bytes; throws
        ''' TimeoutException when nothing completes it within timeoutMs.
        ''' </summary>
        Public Function ReadLine(ByVal timeoutMs As Integer, Optional ByVal count As Integer = Integer.MaxValue) As Byte()
            Dim deadline As DateTime = DateTime.Now.AddMilliseconds(timeoutMs)
            Dim buffer(65535) As Byte
            Do
                Dim lf As Integer = Pending.IndexOf(10)
                If lf >= 0 OrElse Pending.Count >= count Then
                    Dim n As Integer = If(lf >= 0, Math.Min(lf + 1, count), count)
                    Dim line As Byte() = Pending.GetRange(0, n).ToArray()
                    Pending.RemoveRange(0, n)
                    Return line
                End If
                Dim remaining As Double = (deadline - DateTime.Now).TotalMilliseconds
                If remaining <= 0 OrElse Not Client.Client.Poll(CInt(remaining * 1000), SelectMode.SelectRead) Then
                    Throw New TimeoutException("Timeout expired before operation completed.")
                End If
                Dim got As Integer = Client.GetStream().Read(buffer, 0, buffer.Length)
                If got = 0 Then Throw New System.IO.IOException("The instrument closed the connection.")
                For i As Integer = 0 To got - 1
                    Pending.Add(buffer(i))
                Next
            Loop
        End Function

        Public Sub Close()
            Client.Close()
        End Sub
    End Class

End Namespace
