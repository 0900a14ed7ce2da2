Imports System.IO
Imports E_LOGsetting

' Firmware: Other > UpdateFirmware writes a HEX file into the logger through its
' bootloader. The dialog's work files go to the current folder, named as folder & ".\" & name,
' which MONO_IOMAP and a "<folder>." link make the folder itself, as the start command does.
Public Class FirmwareTests
    Private Shared ReadOnly Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "elog-fw")).FullName

    Shared Sub New()
        Diagnostics.Process.Start("ln", "-sfn " & Folder & " " & Folder & ".").WaitForExit()
        Directory.SetCurrentDirectory(Folder)
    End Sub

    ''' <summary>An Intel HEX record with its checksum.</summary>
    Private Shared Function Record(ByVal address As Integer, ByVal type As Integer, ByVal data() As Byte) As String
        Dim bytes = {CByte(data.Length), CByte(address >> 8), CByte(address And &HFF), CByte(type)}.Concat(data).ToArray()
        Dim sum = bytes.Sum(Function(b) CInt(b))
        Return ":" & String.Concat(bytes.Select(Function(b) b.ToString("X2"))) & ((256 - sum And &HFF) And &HFF).ToString("X2")
    End Function

    ''' <summary>Instructions: low, middle, upper byte and 0, from a seed.</summary>
    Private Shared Function Code(ByVal seed As Integer, ByVal count As Integer) As Byte()
        Return Enumerable.Range(0, count * 4).Select(Function(n) CByte(If(n Mod 4 = 3, 0, (seed + 7 * n) And &HFF))).ToArray()
    End Function

    ''' <summary>
    ''' A MIJ01_ HEX file whose records are out of address order: one in row 0, two at device
    ''' address 0x1000 (the first of them given) and one in the top erase page, at 0x15780.
    ''' </summary>
    Private Shared Function HexFile(ByVal name As String, ByVal firstRecord As String) As String
        Dim file = Path.Combine(Folder, name)
        IO.File.WriteAllText(file, String.Join(vbCrLf, {Record(0, 4, {0, 0}), firstRecord, Record(0, 0, Code(1, 4)), Record(&H2010, 0, Code(2, 4)),
                                                         Record(0, 4, {0, 2}), Record(&HAF00, 0, Code(4, 4)), Record(0, 1, {})}) & vbCrLf)
        Return file
    End Function

    ''' <summary>Opens Other > UpdateFirmware and picks a HEX file, answering the boxes that shows.</summary>
    Private Shared Function PickFile(ByVal p As Program, ByVal file As String, ParamArray boxes() As DialogResult) As FirmwareUpdateDialog
        Dim d = p.Open(Of FirmwareUpdateDialog)(Sub() p.Main.UpdateFirmwareToolStripMenuItem.PerformClick())
        Dim done = d.BeginInvoke(Sub() d.FileSelectButton.PerformClick())
        p.AnswerFile(file)
        p.AnswerBoxes(done, boxes)
        Return d
    End Function

    <Fact>
    Public Sub UpdateFirmwareWritesTheFileIntoTheLogger()
        Dim good = HexFile("MIJ01_test.hex", Record(&H2000, 0, Code(3, 4)))
        Using p As New Program
            Dim f As MainForm = p.Main
            p.Connect()
            Dim d = PickFile(p, good)
            Assert.True(p.Ui(Function() d.StartButton.Enabled))
            Dim texts = p.Answer(Sub() d.StartButton.PerformClick(), DialogResult.OK, DialogResult.OK)
            Assert.Equal("Firmware write done!" & vbCrLf & "Pleases reconnect logger and confirm OS version", texts(1))
            Assert.True(d.IsDisposed OrElse Not d.Visible)

            ' The logger's flash holds the file's instructions, read back through its bootloader.
            p.Connect()
            p.SetValue(0, 0, 0, "MCURESET", "1500")
            p.Ui(Sub() f.USBSerialPort.Close())
            Dim handle = OpenPIC(Program.LoggerPort, 115200, 3000)
            For Each row In {(0UI, Code(1, 4)), (&H1000UI, Code(3, 4).Concat(Code(2, 4)).ToArray()), (&H15780UI, Code(4, 4))}
                Dim pic As New PIC With {.BootCmd = 1, .BootAddr = row.Item1, .BytesPerBlock = 4, .BootDatLen = row.Item2.Length, .MaxRetrys = 2}
                Dim buffer(row.Item2.Length - 1) As Byte
                Assert.Equal(row.Item2.Length, ReadPIC(handle, pic, buffer(0)))
                Assert.Equal(row.Item2, buffer)
            Next
            Dim run() As Byte = {0, 0}
            SendPacket(handle, run(0), 2)
            ClosePIC(handle)
        End Using
    End Sub

    <Fact>
    Public Sub AHexFileWithABadChecksumIsRefused()
        Dim bad = HexFile("MIJ01_bad.hex", Record(&H2000, 0, Code(3, 4)).Substring(0, 41) & "00")
        Using p As New Program
            Dim d = PickFile(p, bad, DialogResult.OK, DialogResult.OK)
            p.Ui(Sub()
                     Assert.False(d.StartButton.Enabled)
                     d.Close()
                 End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub WithNoBootloaderTheDialogTimesOutAndGivesItsButtonsBack()
        Dim good = HexFile("MIJ01_test.hex", Record(&H2000, 0, Code(3, 4)))
        Using silent = Diagnostics.Process.Start("socat", "pty,link=/dev/ttyACM1,raw,echo=0 EXEC:'sleep 300'")
            Threading.Thread.Sleep(1000)
            Using p As New Program
                p.Answer(Sub() p.Connect("/dev/ttyACM1"), DialogResult.OK)
                Dim d = PickFile(p, good)
                Dim texts = p.Answer(Sub() d.StartButton.PerformClick(), DialogResult.OK, DialogResult.OK)
                Assert.Equal("MCU response TimeOut!" & vbCrLf & "Confirm reset and LED status", texts(1))
                p.Ui(Sub()
                         Assert.True(d.FileSelectButton.Enabled)
                         Assert.True(d.Cancel_Button.Enabled)
                         Assert.False(d.StartButton.Enabled)
                         d.Close()
                     End Sub)
            End Using
            silent.Kill()
        End Using
    End Sub
End Class
