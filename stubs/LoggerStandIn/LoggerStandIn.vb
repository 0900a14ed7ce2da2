' Stand-in for the E-LOG data logger, the device that the program sets up over a serial port. It
' is not the logger: it runs on the far end of a pseudo-terminal (socat ... EXEC:"mono
' LoggerStandIn.exe", see start) and speaks the logger protocol as the program's code expects it.
'   "Send ijk CMD[ args]" + CR  ->  a line holding "CMD[ args]", then the value line
'   "Set ijk CMD value" + CR    ->  a line holding "CMD value" (TempCal: then the raw value line;
'                                   an empty value: then the ">" prompt)
' It keeps what is set, per command and channel index ijk, and gives it back when asked; what a
' logger measures it makes from state it keeps: a clock that runs from the time set, counters
' that count until cleared, a board temperature and battery that drift, channel inputs measured
' against the range set for them. After MCURESET it answers the bootloader's packets (the
' framing of stubs/Windows/PICBootloader.vb) on a flash image in memory, until the run command.
Imports System.Collections.Generic
Imports System.Globalization
Imports System.IO
Imports System.Text

Module LoggerStandIn
    Const FullScale As Double = 8388608
    Const DeviceId As Integer = &H4105

    ReadOnly Values As New Dictionary(Of String, String)
    ReadOnly Started As DateTime = DateTime.Now
    ReadOnly CounterCleared(6) As DateTime
    ReadOnly Flash(&H15800 * 2 - 1) As Byte
    Dim ClockBase As DateTime = DateTime.Now
    Dim ClockSet As DateTime = DateTime.Now
    Dim SerialNo As String = "ELOG-0001"
    Dim ComSequence As Integer
    Dim Input As Stream
    Dim Output As Stream

    Sub Main()
        Input = Console.OpenStandardInput()
        Output = Console.OpenStandardOutput()
        For n = 1 To 6
            CounterCleared(n) = DateTime.Now
        Next
        Erase0(0, Flash.Length \ 4)
        Dim line As New StringBuilder
        Do
            Dim b As Integer = Input.ReadByte()
            If b < 0 Then Exit Do
            If b = 13 Then
                Dim command As String = line.ToString()
                line.Clear()
                If command <> "" Then Answer(command)
            ElseIf b <> 10 Then
                line.Append(ChrW(b))
            End If
        Loop
    End Sub

    Sub Reply(ByVal ParamArray lines() As String)
        Dim bytes() As Byte = Encoding.ASCII.GetBytes(String.Join(vbLf, lines) & vbLf)
        Output.Write(bytes, 0, bytes.Length)
        Output.Flush()
    End Sub

    Sub Answer(ByVal command As String)
        Dim parts() As String = command.Split(New Char() {" "c}, 3)
        If parts.Length < 3 Then Return
        Dim ijk As String = parts(1)
        If parts(0) = "Send" Then
            Reply(parts(2), Query(ijk, parts(2)))
        ElseIf parts(0) = "Set" Then
            Dim space As Integer = parts(2).IndexOf(" "c)
            Dim cmd As String = If(space < 0, parts(2), parts(2).Substring(0, space))
            Dim value As String = If(space < 0, "", parts(2).Substring(space + 1))
            Store(ijk, cmd, value)
        End If
    End Sub

    Function Query(ByVal ijk As String, ByVal cmd As String) As String
        Dim channel As Integer = Val(ijk(0))
        Select Case cmd
            Case "ReadSerialNo" : Return SerialNo
            Case "FirmVers" : Return "1.50"
            Case "MediaDetect" : Return "1"
            Case "RTCCTime" : Return (ClockSet + (DateTime.Now - ClockBase)).ToString("yy:MM:dd:HH:mm:ss", CultureInfo.InvariantCulture)
            Case "BATVOL" : Return Code(((Battery() - 0.3) * 1000 / 6.1) / 5000)
            Case "TEMP" : Return Code((SensorMillivolts() - Number(Get0("000 TempCalVol")) * 5000 / FullScale) / 5000)
            Case "TempCalVol", "TempCalRoomTemp", "RTCCALVAL" : Return Get0("000 " & cmd)
            Case "Counters" : Return CLng(Math.Floor((DateTime.Now - CounterCleared(channel)).TotalSeconds * channel)).ToString()
            Case "ScanCh" : Return Scan(ijk)
            Case "COMRECDAT" : Return ComData()
        End Select
        Return Get0(ijk & " " & cmd)
    End Function

    Sub Store(ByVal ijk As String, ByVal cmd As String, ByVal value As String)
        Select Case cmd
            Case "MCURESET"
                Reply(cmd & " " & value)
                Bootloader()
                Return
            Case "FORMAT"
                ' A new setting file under the name set: the settings go, the calibrations stay.
                For Each key In Values.Keys.ToList()
                    If Not (key.Contains("Cal") OrElse key.Contains("CAL") OrElse key.Contains("SYS") OrElse key.EndsWith("SetFName")) Then Values.Remove(key)
                Next
            Case "WriteSerialNo"
                SerialNo = value
            Case "RTCCTime"
                ClockSet = DateTime.ParseExact(value, "yy:MM:dd:HH:mm:ss", CultureInfo.InvariantCulture)
                ClockBase = DateTime.Now
            Case "ClrCounters"
                CounterCleared(Val(ijk(0))) = DateTime.Now
            Case "TempCal"
                Values("000 TempCalRoomTemp") = CInt(Number(value)).ToString()
                Values("000 TempCalVol") = Code(SensorMillivolts() / 5000)
                Reply(cmd & " " & value, Values("000 TempCalVol"))
                Return
            Case "RTCCAL"
                Values("000 RTCCALVAL") = value
            Case "DPCALDAT"
                Dim pair() As String = value.Split(" "c)
                Values(ijk & " DPCALDAT " & pair(0)) = pair(pair.Length - 1)
            Case "SYSOCAL", "SYSGCAL"
                ' The calibration measures the shorted (offset) or full-scale input of this channel.
                Dim key As String = ijk & " " & cmd.Replace("CAL", "Value ") & Get0(ijk & " MeMethod") & " " & Get0(ijk & " VolRange")
                Values(key) = If(cmd = "SYSOCAL", Code((SensorMillivolts() - 750) / 100000), Code(0.999 + (Battery() - 3.6) / 100))
            Case Else
                Values(ijk & " " & cmd) = value
        End Select
        If value = "" Then
            Reply(cmd)
            Output.WriteByte(AscW(">"c))
            Output.Flush()
        Else
            Reply(cmd & " " & value)
        End If
    End Sub

    ''' <summary>The value set for a key, or the logger's own default for it.</summary>
    Function Get0(ByVal key As String) As String
        If Values.ContainsKey(key) Then Return Values(key)
        Dim ijk As String = key.Substring(0, 3)
        Select Case key.Substring(4)
            Case "SetFName" : Return "DefaultSetting"
            Case "StatName" : Return "Nippon"
            Case "SensName" : Return "Sensor" & ijk
            Case "CntName", "ComName" : Return "Input" & ijk(0)
            Case "MeMethod" : Return "1"
            Case "VolRange" : Return "7"
            Case "ActiveCh" : Return If(ijk(2) = "0"c, "1", "0")
            Case "MeasTempBatVol" : Return "3"
            Case "Interval" : Return "9"
            Case "COMPORTSETTING" : Return "3 0 0 0 0 1 32"
            Case "TempCalRoomTemp" : Return "250"
            Case "TempCalVol" : Return Code(750 / 5000)
        End Select
        Return "0"
    End Function

    ''' <summary>A channel's input: 100 mV a channel, 10 mV a port, 1 mV an extension, against its range.</summary>
    Function Scan(ByVal ijk As String) As String
        Dim millivolts As Double = 100 * Val(ijk(0)) + 10 * Val(ijk(1)) + Val(ijk(2)) + 0.5
        Dim span As Double
        Select Case Get0(ijk & " VolRange")
            Case "4" : span = If(Get0(ijk & " MeMethod") = "1", 15, 62.5)
            Case "5" : span = 1250
            Case Else : span = 5000
        End Select
        Return Code(millivolts / span)
    End Function

    Function ComData() As String
        Dim text As String = ""
        ComSequence += 1
        For port = 1 To 2
            If Get0(port & "00 UseCOM") = "1" Then
                Dim length As Integer = CInt(Get0(port & "00 COMPORTSETTING").Split(" "c)(6))
                Dim data As String = Get0(port & "00 ComName") & "#" & ComSequence
                text &= "COM" & port & "DATA:" & data.Substring(0, Math.Min(length, data.Length))
            End If
        Next
        Return text
    End Function

    ''' <summary>Battery volts, running down 1 mV a minute.</summary>
    Function Battery() As Double
        Return 3.6 - (DateTime.Now - Started).TotalMinutes / 1000
    End Function

    ''' <summary>Board temperature sensor: 10 mV/degC + 500 mV, the board at 23 +- 0.5 degC.</summary>
    Function SensorMillivolts() As Double
        Return 500 + 10 * (23 + 0.5 * Math.Sin((DateTime.Now - Started).TotalSeconds / 100))
    End Function

    ''' <summary>A 24-bit count for a fraction of full scale.</summary>
    Function Code(ByVal fraction As Double) As String
        Return CLng(Math.Max(-FullScale, Math.Min(FullScale - 1, Math.Round(fraction * FullScale)))).ToString()
    End Function

    Function Number(ByVal text As String) As Double
        Return Double.Parse(text, CultureInfo.InvariantCulture)
    End Function

    ' The bootloader: packets until the run command, on the flash image (4 bytes an instruction).
    Sub Bootloader()
        Do
            Dim packet() As Byte = ReadFrame(Function() Next0())
            If packet Is Nothing OrElse packet.Length < 2 Then Continue Do
            Dim count As Integer = packet(1)
            Dim address As Integer = If(packet.Length >= 5, packet(2) Or (packet(3) << 8) Or (packet(4) << 16), 0)
            Dim reply As New List(Of Byte)(packet.Take(Math.Min(5, packet.Length)))
            Select Case packet(0)
                Case 0
                    Return
                Case 1
                    For n = 0 To count - 1
                        Dim a As Integer = address + 2 * n
                        If a = &HFF0000 Then
                            reply.AddRange(New Byte() {DeviceId And &HFF, DeviceId >> 8, 0, 0})
                        Else
                            reply.AddRange(New ArraySegment(Of Byte)(Flash, a * 2, 4))
                        End If
                    Next
                Case 2
                    Array.Copy(packet, 5, Flash, address * 2, packet.Length - 5)
                Case 3
                    Erase0(address * 2 \ 4, count * 512)
            End Select
            Dim frame() As Byte = Pack(reply.ToArray())
            Output.Write(frame, 0, frame.Length)
            Output.Flush()
        Loop
    End Sub

    Function Next0() As Integer
        Dim b As Integer = Input.ReadByte()
        If b < 0 Then End
        Return b
    End Function

    ''' <summary>Erases instructions: FF FF FF 00 each.</summary>
    Sub Erase0(ByVal first As Integer, ByVal count As Integer)
        For n = first To Math.Min(first + count, Flash.Length \ 4) - 1
            Flash(4 * n) = &HFF : Flash(4 * n + 1) = &HFF : Flash(4 * n + 2) = &HFF : Flash(4 * n + 3) = 0
        Next
    End Sub
End Module
