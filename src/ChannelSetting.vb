''' <summary>
''' Sends text commands to a device over MainForm's shared USB serial port and converts range codes
''' between numbering schemes. SetChannelSetting and SendChannelSetting each clear both port
''' buffers, set timeouts, write one carriage-return-terminated command and read replies with
''' ReadLine. SetChannelSetting checks that a "Set" reply echoes the command name, while
''' SendChannelSetting reads the line after the echo as the value. A closed port or any exception
''' makes either method return "Err". SendCR writes only a carriage return and reads nothing back,
''' and ConvertVolRangeIndex is a pure lookup that does not touch the port.
''' </summary>
Public Class ChannelSetting
    Inherits MainForm

    ' Measure method, as the index of MeasureMethodArray in the method combo boxes.
    Public Enum ADCMesureMethod
        SingleEnded = 0
        Differential = 1
    End Enum

    ''' <summary>
    ''' The address is the three indexes joined with no separator, so index 1, subindex 2, extindex
    ''' 0 gives "Set 120 cmd value" plus CR. A multi-digit index such as 12 makes the address
    ''' ambiguous.
    ''' </summary>
    Friend Function SetChannelSetting(ByVal index As Integer, ByVal subindex As Integer, ByVal extindex As Integer, ByVal cmd As String, ByVal value As String) As String
        Dim result As String

        Try
            Dim cmdstr As String
            Dim retstr As String
            Dim loopcnt As Integer
            retstr = ""
            ' send command
            If MainForm.USBSerialPort.IsOpen Then
                MainForm.USBSerialPort.DiscardInBuffer()
                MainForm.USBSerialPort.DiscardOutBuffer()
                ' The port is shared, so its timeouts keep whatever an earlier call set unless
                ' they are reset here on every call.
                MainForm.USBSerialPort.ReadTimeout = SerialTimeout
                MainForm.USBSerialPort.WriteTimeout = SerialTimeout

                ' An empty value waits up to 20000 ms. Its first reply line is then returned
                ' unchecked, with no echo test.
                If value = "" Then
                    MainForm.USBSerialPort.ReadTimeout = 20000
                    MainForm.USBSerialPort.WriteTimeout = 20000
                End If
                cmdstr = "Set " & index.ToString & subindex.ToString & extindex.ToString & " " & cmd & " " & value & Chr(13)
                MainForm.USBSerialPort.Write(cmdstr)
                If value = "" Then
                    retstr = MainForm.USBSerialPort.ReadLine()
                    ' read back value
                    result = retstr
                Else
                    retstr = ""
                    MainForm.timer1start = True
                    ' This loop skips empty lines. loopcnt starts at 0 and the loop exits once it
                    ' passes 3, so ReadLine is called at most four times. A read timeout throws
                    ' and is caught, which returns "Err".
                    While retstr = ""
                        retstr = MainForm.USBSerialPort.ReadLine()
                        loopcnt = loopcnt + 1
                        If (loopcnt > 3) Then
                            Exit While
                        End If
                    End While

                    ' A reply counts as success only if it contains the command name. It is
                    ' returned whole, not just the value.
                    If retstr.Contains(cmd) Then
                        result = retstr ' ok
                    Else
                        result = "Err"
                    End If
                End If

            Else
                result = "Err"
            End If

        Catch exc As Exception
            result = "Err"
        End Try
        SetChannelSetting = result
    End Function

    ''' <summary>
    ''' The timeout is in milliseconds and is passed to CInt. A value above Int32.MaxValue, such as
    ''' 3000000000, throws an overflow that is caught, so the method returns "Err" without writing
    ''' anything.
    ''' </summary>
    Friend Function SendChannelSetting(ByVal index As Integer, ByVal subindex As Integer, ByVal extindex As Integer, ByVal cmd As String, ByVal timeout As UInt32) As String
        Dim result As String
        Try
            Dim cmdstr As String
            Dim retstr As String
            Dim loopcnt As Integer
            If MainForm.USBSerialPort.IsOpen Then
                MainForm.USBSerialPort.DiscardInBuffer()
                MainForm.USBSerialPort.DiscardOutBuffer()
                retstr = ""
                MainForm.USBSerialPort.DiscardInBuffer()
                MainForm.USBSerialPort.DiscardOutBuffer()
                MainForm.USBSerialPort.ReadTimeout = CInt(timeout)
                MainForm.USBSerialPort.WriteTimeout = CInt(timeout)
                ' There is no value field here: "Send 120 cmd" plus CR asks the device to report
                ' the setting.
                cmdstr = "Send " & index.ToString & subindex.ToString & extindex.ToString & " " & cmd & Chr(13)
                MainForm.USBSerialPort.Write(cmdstr)
                retstr = ""
                MainForm.timer1start = True
                ' This uses the same skip-empty loop as SetChannelSetting, with at most four
                ' reads, to find the echo line.
                While retstr = ""
                    retstr = MainForm.USBSerialPort.ReadLine()
                    loopcnt = loopcnt + 1
                    If (loopcnt > 3) Then
                        Exit While
                    End If
                End While
                Threading.Thread.Sleep(20)
                ' The result is the next line after the echo. If that line does not arrive within
                ' the timeout, the result is "Err".
                If retstr.Contains(cmd) Then
                    ' read back value
                    result = MainForm.USBSerialPort.ReadLine()
                Else
                    result = "Err"
                End If
            Else
                result = "Err"
            End If
        Catch exc As Exception
            result = "Err"
        End Try
        SendChannelSetting = result
    End Function

    ''' <summary>
    ''' When the port is closed, or if writing fails, this does nothing and gives no sign of the
    ''' failure.
    ''' </summary>
    Friend Sub SendCR()
        ' Send Prompt (<CR>)
        Try
            Dim cmdstr As String
            If MainForm.USBSerialPort.IsOpen Then
                MainForm.USBSerialPort.DiscardInBuffer()
                MainForm.USBSerialPort.DiscardOutBuffer()

                cmdstr = Chr(13)
                MainForm.USBSerialPort.Write(cmdstr)
            End If
        Catch exc As Exception
        End Try
    End Sub

    ' method form: 0 = Mode1(DT9803) , 1 = Mode2(1250)
    ' range from: 4 mV(DT9803)/mV(1250), 5 = v, 7 = 20 mA 
    Public Function ConvertVolRangeIndex(ByVal method As Integer, ByVal range As Integer, ByVal direction As String)
        ' A range that matches no case leaves this at 0, which is also a valid output of "Send",
        ' "Conv" and "Read".
        Dim voltagerangeindex As Integer
        ' "Send" maps mode codes 4, 5, 7 to 0, 1, 2, and "Set" reverses that. Both give the same
        ' result for either method.
        If direction = "Send" Then   ' Mode index to voltage range index
            If method = 0 Then ' DT9803
                If range = 4 Then
                    voltagerangeindex = 0
                ElseIf range = 5 Then
                    voltagerangeindex = 1
                ElseIf range = 7 Then
                    voltagerangeindex = 2
                End If
            Else   ' 1250
                If range = 4 Then
                    voltagerangeindex = 0
                ElseIf range = 5 Then
                    voltagerangeindex = 1
                ElseIf range = 7 Then
                    voltagerangeindex = 2
                End If
            End If
        ElseIf direction = "Set" Then   ' voltage range index to Mode index 
            If method = 0 Then
                If range = 0 Then
                    voltagerangeindex = 4
                ElseIf range = 1 Then
                    voltagerangeindex = 5
                ElseIf range = 2 Then
                    voltagerangeindex = 7
                End If
            Else
                If range = 0 Then
                    voltagerangeindex = 4
                ElseIf range = 1 Then
                    voltagerangeindex = 5
                ElseIf range = 2 Then
                    voltagerangeindex = 7
                End If
            End If
        ElseIf direction = "Conv" Then ' DT9803 to 1250
            If method = 0 Then
                If range = 4 Then
                    voltagerangeindex = 1
                ElseIf range = 5 Then
                    voltagerangeindex = 2
                ElseIf range = 7 Then
                    voltagerangeindex = 3
                End If
            Else
                If range = 4 Then
                    voltagerangeindex = 0
                ElseIf range = 5 Then
                    voltagerangeindex = 2
                ElseIf range = 7 Then
                    voltagerangeindex = 3
                End If
            End If
        ElseIf direction = "Read" Then ' Read index to range index
            If method = 0 Then
                If range = 0 Then
                    voltagerangeindex = 1
                ElseIf range = 1 Then
                    voltagerangeindex = 2
                ElseIf range = 2 Then
                    voltagerangeindex = 3
                End If
            Else
                If range = 0 Then
                    voltagerangeindex = 0
                ElseIf range = 1 Then
                    voltagerangeindex = 2
                ElseIf range = 2 Then
                    voltagerangeindex = 3
                End If
            End If
        Else
            ' Any direction string other than the four handled ones returns -1. The function has
            ' no declared return type, so callers receive the Integer boxed as Object.
            voltagerangeindex = -1
        End If
        ConvertVolRangeIndex = voltagerangeindex
    End Function

End Class
