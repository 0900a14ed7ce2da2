' Stand-in for the Windows bootloader DLL that FirmwareUpdateDialog calls (OpenPIC, ClosePIC,
' SendPacket, SendGetPacket, ReadPIC, WritePIC, ErasePIC and their PIC structure), which can't be
' had here. It does the real work over System.IO.Ports with a framing of its own, that the logger
' stand-in (stubs/LoggerStandIn) answers:
'   frame   = &H55, payload length (low, high), payload, checksum (two's complement of the payload sum)
'   payload = command, count, address (low, middle, upper), data
'   commands: 0 run (count 0), 1 read count instructions of 4 bytes (low, middle, upper, 0),
'             2 write count rows of 256 bytes, 3 erase count blocks of 1024 addresses.
' A reply repeats the five header bytes, followed by the data for a read.
Imports System.Collections.Generic
Imports System.IO.Ports
Imports System.Runtime.CompilerServices

Public Structure PIC
    Dim BootCmd As Byte
    Dim BootDatLen As Integer
    Dim BootAddr As UInteger
    Dim BytesPerBlock As Integer
    Dim BytesPerAddr As Integer
    Dim MaxRetrys As Integer
    Dim DeviceType As Integer
End Structure

Public Module BootFrame
    Public Const FrameStart As Byte = &H55

    Public Function Pack(ByVal payload() As Byte) As Byte()
        Dim frame(payload.Length + 3) As Byte
        Dim sum As Integer = 0
        frame(0) = FrameStart
        frame(1) = CByte(payload.Length And &HFF)
        frame(2) = CByte(payload.Length >> 8)
        For i As Integer = 0 To payload.Length - 1
            frame(i + 3) = payload(i)
            sum += payload(i)
        Next
        frame(frame.Length - 1) = CByte((256 - (sum And &HFF)) And &HFF)
        Return frame
    End Function

    ''' <summary>Reads one frame and returns its payload, or Nothing when the checksum fails.</summary>
    Public Function ReadFrame(ByVal readByte As Func(Of Integer)) As Byte()
        Do Until readByte() = FrameStart
        Loop
        Dim length As Integer = readByte() Or (readByte() << 8)
        Dim payload(length - 1) As Byte
        Dim sum As Integer = 0
        For i As Integer = 0 To length - 1
            payload(i) = CByte(readByte())
            sum += payload(i)
        Next
        If ((sum + readByte()) And &HFF) <> 0 Then Return Nothing
        Return payload
    End Function
End Module

Public Module PICBootloader
    Private ReadOnly Ports As New Dictionary(Of Integer, SerialPort)
    Private NextHandle As Integer = 1

    Public Function OpenPIC(ByVal CommPort As String, ByVal BitRate As Integer, ByVal TimeOut As Integer) As Integer
        Try
            Dim port As New SerialPort(CommPort, BitRate, Parity.None, 8, StopBits.One)
            port.ReadTimeout = TimeOut
            port.WriteTimeout = TimeOut
            port.Open()
            port.DiscardInBuffer()
            Ports(NextHandle) = port
            NextHandle += 1
            Return NextHandle - 1
        Catch ex As Exception
            Return -1
        End Try
    End Function

    Public Function ClosePIC(ByVal PortHandle As Integer) As Integer
        If Not Ports.ContainsKey(PortHandle) Then Return -1
        Ports(PortHandle).Close()
        Ports.Remove(PortHandle)
        Return 1
    End Function

    ''' <summary>Sends Length bytes from Packet framed, without waiting for a reply.</summary>
    Public Function SendPacket(ByVal PortHandle As Integer, ByRef Packet As Byte, ByVal Length As Integer) As Integer
        If Not Ports.ContainsKey(PortHandle) Then Return -1
        Dim frame() As Byte = Pack(Take(Packet, Length))
        Try
            Ports(PortHandle).Write(frame, 0, frame.Length)
        Catch ex As Exception
            Return -2
        End Try
        Return Length
    End Function

    ''' <summary>
    ''' Sends SendLength bytes from Packet and puts the reply (at most ReceiveLength bytes) in its
    ''' place, trying up to Retries times. Returns the reply's length, -5 when no reply came.
    ''' </summary>
    Public Function SendGetPacket(ByVal PortHandle As Integer, ByRef Packet As Byte, ByVal SendLength As Integer, ByVal ReceiveLength As Integer, ByVal Retries As Integer) As Integer
        If Not Ports.ContainsKey(PortHandle) Then Return -1
        Dim port As SerialPort = Ports(PortHandle)
        Dim frame() As Byte = Pack(Take(Packet, SendLength))
        Dim result As Integer = -5
        For attempt As Integer = 1 To Math.Max(Retries, 1)
            Try
                port.DiscardInBuffer()
                port.Write(frame, 0, frame.Length)
                Dim reply() As Byte = ReadFrame(Function() port.ReadByte())
                If reply Is Nothing Then
                    result = -2
                    Continue For
                End If
                Dim n As Integer = Math.Min(reply.Length, ReceiveLength)
                For i As Integer = 0 To n - 1
                    Unsafe.Add(Packet, i) = reply(i)
                Next
                Return n
            Catch ex As TimeoutException
                result = -5
            Catch ex As Exception
                Return -2
            End Try
        Next
        Return result
    End Function

    ''' <summary>Reads BootDatLen bytes from BootAddr; only the data is put at Buffer.</summary>
    Public Function ReadPIC(ByVal PortHandle As Integer, ByRef MyPic As PIC, ByRef Buffer As Byte) As Integer
        Dim count As Integer = MyPic.BootDatLen \ Math.Max(MyPic.BytesPerBlock, 1)
        Dim packet(MyPic.BootDatLen + 4) As Byte
        Header(packet, MyPic.BootCmd, count, MyPic.BootAddr)
        Dim stat As Integer = SendGetPacket(PortHandle, packet(0), 5, packet.Length, MyPic.MaxRetrys)
        If stat < 0 Then Return stat
        For i As Integer = 5 To stat - 1
            Unsafe.Add(Buffer, i - 5) = packet(i)
        Next
        Return Math.Max(stat - 5, 0)
    End Function

    ''' <summary>Writes BootDatLen bytes from Buffer at BootAddr; returns the bytes written.</summary>
    Public Function WritePIC(ByVal PortHandle As Integer, ByRef MyPic As PIC, ByRef Buffer As Byte) As Integer
        Dim packet(MyPic.BootDatLen + 4) As Byte
        Header(packet, MyPic.BootCmd, MyPic.BootDatLen \ Math.Max(MyPic.BytesPerBlock, 1), MyPic.BootAddr)
        For i As Integer = 0 To MyPic.BootDatLen - 1
            packet(i + 5) = Unsafe.Add(Buffer, i)
        Next
        Dim stat As Integer = SendGetPacket(PortHandle, packet(0), packet.Length, 5, MyPic.MaxRetrys)
        If stat < 0 Then Return stat
        Return MyPic.BootDatLen
    End Function

    ''' <summary>Erases Blocks erase blocks from Address on.</summary>
    Public Function ErasePIC(ByVal PortHandle As Integer, ByVal Address As UInteger, ByVal Blocks As Byte, ByVal Retries As Byte) As Integer
        Dim packet(4) As Byte
        Header(packet, 3, Blocks, Address)
        Dim stat As Integer = SendGetPacket(PortHandle, packet(0), 5, 5, Retries)
        If stat < 0 Then Return stat
        Return Blocks
    End Function

    Private Sub Header(ByVal packet() As Byte, ByVal cmd As Byte, ByVal count As Integer, ByVal address As UInteger)
        packet(0) = cmd
        packet(1) = CByte(count And &HFF)
        packet(2) = CByte(address And &HFF)
        packet(3) = CByte((address >> 8) And &HFF)
        packet(4) = CByte((address >> 16) And &HFF)
    End Sub

    Private Function Take(ByRef first As Byte, ByVal length As Integer) As Byte()
        Dim bytes(length - 1) As Byte
        For i As Integer = 0 To length - 1
            bytes(i) = Unsafe.Add(first, i)
        Next
        Return bytes
    End Function
End Module
