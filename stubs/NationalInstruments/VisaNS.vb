' Stand-in for NI-VISA's NationalInstruments.VisaNS (see TcpLink.vb).
Imports System.Text
Imports System.Text.RegularExpressions

Namespace NationalInstruments.VisaNS

    Public Enum HardwareInterfaceType
        Gpib = 1
        Serial = 4
        Tcpip = 6
        Usb = 7
    End Enum

    Public Class ResourceManager
        Private Shared ReadOnly Local As New ResourceManager

        Public Shared Function GetLocalManager() As ResourceManager
            Return Local
        End Function

        ''' <summary>
        ''' Open returns a MessageBasedSession directly, whereas VisaNS returns the general Session
        ''' type, which callers cast.
        ''' </summary>
        Public Function Open(ByVal resourceName As String) As MessageBasedSession
            Return New MessageBasedSession(New TcpLink(resourceName))
        End Function

        ''' <summary>
        ''' The configured names that match a VISA expression ("?" any character, "*" repeats).
        ''' </summary>
        Public Function FindResources(ByVal expression As String) As String()
            Dim pattern As New Regex("^" & expression.Replace("?", ".") & "$", RegexOptions.IgnoreCase)
            Dim found As New List(Of String)
            For Each res As KeyValuePair(Of String, String) In TcpLink.Resources()
                If pattern.IsMatch(res.Key) Then found.Add(res.Key)
            Next
            ' No match gives an empty array here, whereas VISA's viFindRsrc reports a
            ' resource-not-found error.
            Return found.ToArray()
        End Function

        Public Sub ParseResource(ByVal resourceName As String, ByRef interfaceType As HardwareInterfaceType, ByRef interfaceNumber As Short)
            Dim m As Match = Regex.Match(resourceName, "^(USB|ASRL|GPIB|TCPIP|COM|/dev/tty\D*)(\d*)", RegexOptions.IgnoreCase)
            If Not m.Success Then Throw New ArgumentException("Invalid resource name: " & resourceName)
            Select Case m.Groups(1).Value.ToUpperInvariant()
                Case "USB" : interfaceType = HardwareInterfaceType.Usb
                Case "GPIB" : interfaceType = HardwareInterfaceType.Gpib
                Case "TCPIP" : interfaceType = HardwareInterfaceType.Tcpip
                Case Else : interfaceType = HardwareInterfaceType.Serial
            End Select
            interfaceNumber = If(m.Groups(2).Value = "", 0S, Short.Parse(m.Groups(2).Value))
        End Sub
    End Class

    Public Class MessageBasedSession
        Implements IDisposable

        Private Link As TcpLink
        ''' <summary>
        ''' Read timeout in ms.
        ''' </summary>
        Public Property Timeout As Integer = 2000

        Friend Sub New(ByVal link As TcpLink)
            Me.Link = link
        End Sub

        Public Sub Write(ByVal buffer As String)
            Link.Write(buffer)
        End Sub

        Public Function ReadString() As String
            Return Encoding.ASCII.GetString(Link.ReadLine(Timeout))
        End Function

        Public Function ReadByteArray() As Byte()
            Return Link.ReadLine(Timeout)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Link.Close()
        End Sub
    End Class

End Namespace
