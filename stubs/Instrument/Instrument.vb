' A plain stand-in for the power supply itself, so that the program's links have something to
' talk to: it listens on 127.0.0.1 only (port 1026 by default, PPHLAN's port), serves several
' connections at once with one shared state, stores what the set commands send and answers the
' queries the panels make. Usage: mono Instrument.exe MODEL [PORT], MODEL being PPH1503,
' PPH-1503D, PPH-1506D or PPH-1510D.
Imports System.Collections.Generic
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Module Instrument

    ''' <summary>
    ''' The fixed load on the output terminals, in ohms.
    ''' </summary>
    Const LoadOhms As Double = 10

    Dim Model As String = "PPH1503"
    ReadOnly Settings As New Dictionary(Of String, String)
    ReadOnly Steps As New List(Of String)

    ''' <summary>
    ''' Power-on values, by header without its channel, in the spelling the panels parse.
    ''' </summary>
    ReadOnly Defaults As New Dictionary(Of String, String) From {
        {"outp", "OFF"}, {"outp:rel", "ZERO"}, {"outp:ovp:stat", "OFF"}, {"outp:ovp", "8.0000"},
        {"rout:term", "FRONT"}, {"sour:volt", "0.0000"}, {"sour:curr", "0.1000"},
        {"sour:curr:type", "LIMit"}, {"sour:res", "0.0000"}, {"syst:pos", "RST"}, {"syst:lfr", "60"},
        {"sens:func", "VOLTage"}, {"sens:curr:rang:auto", "ON"}, {"sens:curr:rang", "5.0000"},
        {"sens:aver", "1"}, {"sens:nplc", "1.0000"}, {"sens:pcur:mode", "HIGH"},
        {"sens:pcur:time:high", "0.000033"}, {"sens:pcur:time:low", "0.000033"},
        {"sens:pcur:time:aver", "0.000033"}, {"sens:pcur:sync:delay", "0.0000"},
        {"sens:pcur:sync:tlevel", "0.0000"}, {"sens:pcur:aver", "1"}, {"sens:lint:tedg", "RISING"},
        {"sens:lint:time", "1.0000"}, {"sens:lint:timeout", "2.0000"}, {"sens:lint:tlevel", "0.0000"},
        {"trig:ext:enab", "OFF"}}

    ''' <summary>
    ''' SCPI long forms and their short forms; a header matches either, in any case.
    ''' </summary>
    ReadOnly ShortForms As New Dictionary(Of String, String) From {
        {"output", "outp"}, {"source", "sour"}, {"sense", "sens"}, {"current", "curr"},
        {"voltage", "volt"}, {"function", "func"}, {"average", "aver"}, {"trigger", "trig"},
        {"measure", "meas"}, {"route", "rout"}, {"terminal", "term"}, {"system", "syst"},
        {"range", "rang"}, {"pcurrent", "pcur"}, {"lintegration", "lint"}, {"resistance", "res"},
        {"external", "ext"}, {"enable", "enab"}, {"points", "poin"}, {"relay", "rel"}}

    Sub Main(ByVal args As String())
        If args.Length > 0 Then Model = args(0)
        Dim port As Integer = If(args.Length > 1, CInt(args(1)), 1026)
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Server.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
        listener.Start()
        Console.WriteLine("Instrument stand-in " & Model & " on 127.0.0.1:" & port)
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim worker As New Thread(Sub() Serve(client))
            worker.IsBackground = True
            worker.Start()
        Loop
    End Sub

    Sub Serve(ByVal client As TcpClient)
        Using client
            Dim stream As NetworkStream = client.GetStream()
            Dim reader As New StreamReader(stream, Encoding.ASCII)
            Do
                Dim line As String
                Try
                    line = reader.ReadLine()
                Catch ex As IOException
                    Exit Do
                End Try
                If line Is Nothing Then Exit Do
                If line.Trim() = "" Then Continue Do
                Dim reply As String
                SyncLock Settings
                    reply = Execute(line.Trim())
                End SyncLock
                If reply IsNot Nothing Then
                    Dim data As Byte() = Encoding.ASCII.GetBytes(reply & vbLf)
                    Try
                        ' A long reply, such as the 5000 pulse values, leaves in 4 KB segments
                        ' with a short gap between them, as over a real network.
                        For offset As Integer = 0 To data.Length - 1 Step 4096
                            If offset > 0 Then Thread.Sleep(5)
                            stream.Write(data, offset, Math.Min(4096, data.Length - offset))
                        Next
                    Catch ex As IOException
                        Exit Do
                    End Try
                End If
            Loop
        End Using
    End Sub

    ''' <summary>
    ''' Carries out one command; returns its reply, or Nothing for a set command.
    ''' </summary>
    Function Execute(ByVal command As String) As String
        Dim space As Integer = command.IndexOf(" "c)
        Dim header As String = If(space < 0, command, command.Substring(0, space)).ToLowerInvariant()
        Dim value As String = If(space < 0, "", command.Substring(space + 1).Trim())
        If header = "*idn?" Then Return "StandIn," & Model & ",000001,1.00"

        Dim query As Boolean = header.EndsWith("?")
        Dim channel As String = "1"
        Dim tokens As New List(Of String)
        For Each token As String In header.TrimEnd("?"c).TrimStart(":"c).Split(":"c)
            Dim name As String = token.TrimEnd("0123456789".ToCharArray())
            If name <> token AndAlso name <> "" AndAlso Not name.StartsWith("*") Then channel = token.Substring(name.Length)
            If ShortForms.ContainsKey(name) Then name = ShortForms(name)
            tokens.Add(name)
        Next
        If tokens(0) = "curr" OrElse tokens(0) = "volt" Then tokens.Insert(0, "sour")
        Dim path As String = String.Join(":", tokens)

        If path = "trig:ext:step:read" Then
            Settings(channel & ":" & path) = value.ToUpperInvariant()
            Return "ACK"
        ElseIf path = "trig:ext:step" Then
            ' A step is "n,V,t" on the single model and "n,V,t,I" on the dual ones, in plain
            ' numbers; anything else is refused.
            Dim fields As String() = value.Split(","c)
            Dim number As Double
            If fields.Length <> If(Model.EndsWith("D"), 4, 3) Then Return "ERR"
            For Each field As String In fields
                If Not Double.TryParse(field, NumberStyles.Float, CultureInfo.InvariantCulture, number) Then Return "ERR"
            Next
            Steps.Add(value)
            Return "ACK"
        ElseIf query Then
            Return Answer(channel, path)
        End If
        ' Values are stored with no range check, so an out-of-range setting is kept as sent, where
        ' a real SCPI instrument rejects it with an error.
        Settings(channel & ":" & path) = Normalize(path, value)
        Return Nothing
    End Function

    Function Normalize(ByVal path As String, ByVal value As String) As String
        Dim word As String = value.ToUpperInvariant()
        Select Case path
            Case "outp", "outp:ovp:stat", "sens:curr:rang:auto", "trig:ext:enab", "sens:pcur:sync"
                Return If(word = "ON" OrElse word = "1", "ON", "OFF")
            Case "rout:term"
                Return If(word.StartsWith("REAR"), "REAR", "FRONT")
            Case "sens:func"
                For Each spelling As String In {"VOLTage", "CURRent", "DVMeter", "PCURrent", "LINTegration"}
                    If word.StartsWith(spelling.Substring(0, 3).ToUpperInvariant()) Then Return spelling
                Next
            Case "sens:pcur:mode"
                If word.StartsWith("AVER") Then Return "AVERage"
                Return word
            Case "sens:lint:tedg"
                Return word
            Case "sens:curr:rang"
                Dim range As Double
                If word = "MAX" Then
                    range = 5
                ElseIf word = "MIN" Then
                    range = 0.005
                ElseIf word = "MID" Then
                    range = 0.5
                Else
                    range = Double.Parse(value, CultureInfo.InvariantCulture)
                End If
                Return range.ToString("0.0000", CultureInfo.InvariantCulture)
        End Select
        Return value
    End Function

    Function Setting(ByVal channel As String, ByVal path As String) As String
        Dim stored As String = Nothing
        If Settings.TryGetValue(channel & ":" & path, stored) Then Return stored
        If Defaults.TryGetValue(path, stored) Then Return stored
        ' An unknown header is answered with "0". A real SCPI instrument instead queues an
        ' undefined-header error and sends no reply.
        Return "0"
    End Function

    Function Number(ByVal channel As String, ByVal path As String) As Double
        Return Double.Parse(Setting(channel, path), CultureInfo.InvariantCulture)
    End Function

    Function Answer(ByVal channel As String, ByVal path As String) As String
        Dim isOn As Boolean = Setting(channel, "outp") = "ON"
        Dim volts As Double = If(isOn, Number(channel, "sour:volt"), 0)
        ' Voltage and current readings are not measured at the terminals, as on the real supply:
        ' they come from a fixed 10-ohm load, the set voltage and the current limit, and read 0
        ' while the output is off. For example, 5 V with a 1 A limit gives min(0.5, 1) = 0.5 A.
        Dim amps As Double = If(isOn, Math.Min(volts / LoadOhms, Number(channel, "sour:curr")), 0)
        Select Case path
            Case "meas:volt", "meas:dvm"
                Return volts.ToString("0.0000", CultureInfo.InvariantCulture)
            Case "meas:curr", "meas:pcur", "meas:lint"
                Return amps.ToString("0.000000", CultureInfo.InvariantCulture)
            Case "read:arr"
                ' One pulse of the output current in the middle of 5000 samples.
                Dim samples(4999) As String
                ' The pulse array is always one rectangle: samples 1000 to 3999 hold the computed
                ' current and all others hold 0. The pulse mode, time and averaging settings are
                ' ignored here.
                For i As Integer = 0 To 4999
                    samples(i) = If(i >= 1000 AndAlso i < 4000, amps, 0.0).ToString("0.000000", CultureInfo.InvariantCulture)
                Next
                Return String.Join(",", samples)
        End Select
        Return Setting(channel, path)
    End Function

End Module
