' Drives a firmware update over a serial bootloader from a Windows Forms dialog. Choosing a file
' runs OpenFirmware, which checks the Intel HEX file with ValidateHEXFile. ImportP24HEXFile then
' sorts its data records and writes program memory to a text file of 256-byte rows, sixteen bytes
' per line after a six-digit hex address. Start is enabled only after that succeeds.
' StartButton_Click resets the device through the main form's port, reopens it with OpenPIC,
' checks the device ID and reset vector, erases with EraseRangeDevMem and streams the row file
' through WriteRangeDevMem, which reads each block back with VerifyWrite into an error log. The
' shared PicBootS structure carries the port handle, address limits and working file names between
' these steps, and StartButton_Click reports both its failures and its success by throwing a
' MinorException that it catches at its end.
Imports System.IO
Imports System.Threading

Public Class FirmwareUpdateDialog
    ''' <summary>
    ''' Settings and state for the bootloader session, shared by every method here. Load fills in
    ''' the port name and retry count, OpenFirmware sets the working file names, and
    ''' StartButton_Click sets the device address limits. PortHandle tracks the open connection:
    ''' values of zero or below are treated as not open.
    ''' </summary>
    Public PicBootS As PICBOOT
    Public bpic As PIC
    Public MyFlag As Byte
    Public DataPacket(256) As Byte
    'Bootloader grobal value
    Public TimeOutFlag As Byte
    ''' <summary>
    ''' Set to 1 as erase and write begin; both loops let pending window events run with DoEvents
    ''' and return -100 if the flag has become 0 by then.
    ''' </summary>
    Public AbortFlag As Byte

    Public Const LOWER_BYTE_MASK As Integer = &HFF
    Public Const LOWER_WORD_MASK As Integer = &HFFFF
    ''' <summary>
    ''' Keeps the low 25 bits of a row-file address before it is divided into a device address.
    ''' </summary>
    Public Const FULL_ADDRESS_MASK As Integer = &H1FFFFFF
    Public Const UPPER_BYTE_MASK As Integer = &HFF0000
    ''' <summary>
    ''' Clears the low eight bits to give the start of the 256-byte row holding an address, e.g.
    ''' &amp;H1234 And ROW_START_MASK = &amp;H1200.
    ''' </summary>
    Public Const ROW_START_MASK As Integer = &HFFFF00
    ''' <summary>
    ''' Clears the low four bits, giving the 16-byte-aligned base that VerifyWrite uses to widen its
    ''' tolerated addresses.
    ''' </summary>
    Public Const HEX_LINE_MASK As Integer = &HFFFFF0
    ''' <summary>
    ''' Keeps bits 16 to 24, so dividing by 65536 yields a segment from 0 to &amp;H1FF that
    ''' ImportP24HEXFile uses to send a record to program, EE or config output.
    ''' </summary>
    Public Const UPPER_BYTE_MASK2 As Integer = &H1FF0000

    ''' <summary>
    ''' One HEX data record: its absolute byte address (segment times 65536 plus record offset), its
    ''' byte count, and its data as a hex string of two characters per byte.
    ''' </summary>
    Public Structure HEXDATA
        Dim address As Long
        Dim datLen As Integer
        Dim data As String
    End Structure

    Public Property LineData As String
    ''' <summary>
    ''' Working state of ImportP24HEXFile: RowStartAddr is the 256-byte-aligned address of the row
    ''' being assembled, and OutAddr is the address written at the head of each output line.
    ''' </summary>
    Public Property RowStartAddr As Long
    Public Property OutAddr As Long
    Public Property TmpStr As String
    ''' <summary>
    ''' Status shared by StartButton_Click and OpenFirmware; its meaning depends on whichever call
    ''' set it last.
    ''' </summary>
    Public Property RetStat As Integer
    ''' <summary>
    ''' Runs the whole update once the user confirms the warning. Each failure, and the success
    ''' case, fills Msg with a title, a first line and a second line, then throws MinorException.
    ''' The single Catch block shows the message, closes any open bootloader handle and resets the
    ''' buttons. Start stays disabled afterwards, so the user must pick a file again before another
    ''' attempt.
    ''' </summary>
    Private Sub StartButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartButton.Click

        Dim Address As Long
        Dim PICDataPacket(20) As Byte
        Dim Msg(5) As String
        Dim MsgBtn As MessageBoxButtons = MessageBoxButtons.OK
        Dim MsgIcon As MessageBoxIcon = MessageBoxIcon.Error
        Dim MsgDefault As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1

        ' Set before anything else, so the dialog reports OK even when a later step fails;
        ' Cancel_Button_Click sets Cancel instead.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Try
            Dim btn As System.Windows.Forms.DialogResult
            btn = MessageBox.Show(
             "Don't disconnect power source and USB cable!",
             "Warnig!",
             System.Windows.Forms.MessageBoxButtons.OKCancel,
             System.Windows.Forms.MessageBoxIcon.Information,
             MessageBoxDefaultButton.Button1)
            Select Case btn
                Case System.Windows.Forms.DialogResult.OK
                    'Open COM port
                    If MainForm.USBSerialPort.IsOpen = False Then
                        MainForm.USBSerialPort.PortName = MainForm.SerialPortComboBox.Text
                        MainForm.USBSerialPort.Open()
                        ' Line settings are applied after Open; SerialPort accepts these changes
                        ' on an open port.
                        MainForm.USBSerialPort.BaudRate = 57600
                        MainForm.USBSerialPort.Parity = IO.Ports.Parity.None
                        MainForm.USBSerialPort.DataBits = 8
                        MainForm.USBSerialPort.StopBits = IO.Ports.StopBits.One
                        MainForm.USBSerialPort.Handshake = IO.Ports.Handshake.None
                        MainForm.USBSerialPort.ReadTimeout = MainForm.SerialTimeout
                        MainForm.USBSerialPort.WriteTimeout = MainForm.SerialTimeout
                        Thread.Sleep(100)                                               'Wait 0.1sec
                    End If
                    ' Sends the reset command through the normal channel protocol, then waits half
                    ' a second before the port is closed.
                    ChannelSetting.SetChannelSetting(0, 0, 0, "MCURESET", CStr(MainForm.SerialTimeout))
                    Thread.Sleep(500)
                    If MainForm.USBSerialPort.IsOpen Then MainForm.USBSerialPort.Close()
                    ' Marks the bootloader handle as closed so the OpenPIC call below runs.
                    PicBootS.PortHandle = -1
                Case Else
                    ' Choosing Cancel on the warning returns without touching the device or the
                    ' buttons.
                    Exit Sub
            End Select
            ' Buttons stay disabled while the update runs; the Catch block re-enables file
            ' selection and Cancel.
            FileSelectButton.Enabled = False
            StartButton.Enabled = False
            Cancel_Button.Enabled = False

            FirmwareUpdateProgresseLabel.Text = "Reconnect MCU..."
            ' Update() repaints the form so the label text shows while this thread is busy with
            ' blocking serial calls.
            Update()

            ' Fixed device profile: program memory from 0 to &H157FF, EE and config ranges, write,
            ' read and erase block sizes in bytes, and two bytes per address. These limits drive
            ' EraseRangeDevMem, the progress bars and VerifyWrite.
            PicBootS.DebugLevel = 1
            PicBootS.DeviceName = "PIC24FJ128GA310"
            PicBootS.AESEnable = False
            PicBootS.DeviceMode = 0
            PicBootS.ProgMemAddrL = CLng("&H0000000")
            PicBootS.ProgMemAddrH = CLng("&H0157FF")
            PicBootS.EEDataAddrL = CLng("&H07FFE00")
            PicBootS.EEDataAddrH = CLng("&H07FFFFF")
            PicBootS.ConfigAddrL = CLng("&H0F80000")
            PicBootS.ConfigAddrH = CLng("&H0F80011")
            PicBootS.UserResetVector = CLng("&H0C00")
            PicBootS.BootDelayAddr = CLng("&H0102")
            PicBootS.DeviceWrtBlock = 256
            PicBootS.DeviceRdBlock = 4
            PicBootS.DeviceErsBlock = 2048
            PicBootS.DeviceType = 2
            PicBootS.MaxPacketSize = 261
            PicBootS.DevBytesPerAddr = 2
            If PicBootS.PortHandle <= 0 Then
                ' Opens the bootloader connection on the port chosen at Load, at 115200 baud with
                ' a 3000 timeout; a negative handle is reported below as a port failure.
                PicBootS.PortHandle = OpenPIC(PicBootS.CommPort, 115200, 3000)
            End If
            FirmwareUpdateProgresseLabel.Text = "Reconnect MCU success!"
            Update()

            If PicBootS.PortHandle < 0 Then
                Msg(0) = "Error"
                Msg(1) = "Can't Open comport!"
                Msg(2) = "Logger Not Found!"
                Throw New MinorException
            End If

            ' ReadDeviceID returns a string that is converted on assignment. Any value of zero or
            ' below counts as failure, and -5 is reported as a response timeout.
            PicBootS.DeviceCode = ReadDeviceID()
            If PicBootS.DeviceCode <= 0 Then
                Msg(0) = "Error"
                If PicBootS.DeviceCode = -5 Then
                    Msg(1) = "MCU response TimeOut!"
                    Msg(2) = "Confirm reset and LED status"
                Else
                    Msg(1) = "MCU type mismatch!"
                    Msg(2) = "Confirm Device type!"
                End If
                Throw New MinorException
            End If

            FirmwareUpdateProgresseLabel.Text = "MCU type confirm..."
            Update()
            Thread.Sleep(300)
            'Read reset vector
            If PicBootS.AESEnable = False Then
                ' Five-byte request whose reply comes back in the same buffer. The eight bytes
                ' from index 5 are kept in ResetVector as space-separated hex pairs, e.g. bytes
                ' &H4 and &HC become "04 0C ".
                PICDataPacket(0) = &H1
                PICDataPacket(1) = &H2
                PICDataPacket(2) = &H0
                PICDataPacket(3) = &H0
                PICDataPacket(4) = &H0
                RetStat = SendGetPacket(PicBootS.PortHandle, PICDataPacket(0), 5, LOWER_BYTE_MASK, 5)
                If RetStat < 0 Then
                    Msg(0) = "Error"
                    Msg(1) = "MCU reset vector can't read!"
                    Msg(2) = "Confirm Device type!"
                    Throw New MinorException
                End If
                PicBootS.ResetVector = ""
                For j As Integer = 0 To 7
                    PicBootS.ResetVector = PicBootS.ResetVector & Dec2Hex(PICDataPacket(j + 5), 2) & " "
                Next j
            End If
            Thread.Sleep(300)

            'Erase PIC24F progmem
            FirmwareUpdateProgresseLabel.Text = "Erase current firmware..."
            Update()

            If PicBootS.PortHandle > 0 Then
                ' Erase stops 1024 addresses short of ProgMemAddrH: &H157FF - 1024 = &H153FF, so
                ' the range erased is 0 to &H153FF.
                Address = PicBootS.ProgMemAddrH
                Address = Address - 1024
                RetStat = EraseRangeDevMem(PicBootS.ProgMemAddrL, Address)
                ' EraseRangeDevMem gives 1 on success, -100 when aborted, or the negative status
                ' of the failing ErasePIC call.
                Select Case RetStat
                    Case -100
                        Msg(0) = "Abort!"
                        Msg(1) = "Can't Update firmware!"
                        Msg(2) = "Confirm PCB"
                        Throw New MinorException
                    Case 1
                        Thread.Sleep(300)
                    Case Else
                        Msg(0) = "Error!"
                        Msg(1) = "Firmware write failure!"
                        Msg(2) = "Confirm PCB"
                        Throw New MinorException
                End Select
            End If

            'Writing PIC24F progmem
            FirmwareUpdateProgresseLabel.Text = "Write new firmware..."
            Update()

            If PicBootS.PortHandle > 0 Then
                ' Writes the row file as 256-byte blocks with two bytes per address using command
                ' 2; -101 comes from a verify mismatch and -100 from an abort.
                RetStat = WriteRangeDevMem(PicBootS.DeviceWrtBlock, PicBootS.DevBytesPerAddr, 2, PicBootS.ProgMemFile)
                Select Case RetStat
                    Case -101
                        Msg(0) = "Verify Error"
                        Msg(1) = "Write FileSize mismatch!"
                        Msg(2) = "Retrty Writing or firmware file read again!"
                        Throw New MinorException
                    Case -100
                        Msg(0) = "Abort!"
                        Msg(1) = "Can't Update firmware!"
                        Msg(2) = "Confirm PCB"
                        Throw New MinorException
                    Case 1
                        Thread.Sleep(300)
                    Case Else
                        Msg(0) = "Error!"
                        Msg(1) = "Firmware write failure!"
                        Msg(2) = "Confirm PCB"
                        Throw New MinorException
                End Select

                ' After a good write the device is sent the run-mode packet. The error log is
                ' removed if verification wrote nothing to it, and the row file is deleted;
                ' File.Delete raises no error if WriteRangeDevMem has already removed it.
                GotoRunMode()
                ' CurrentDirectory & ".\" leaves a trailing period on the last folder name, which
                ' Windows path handling drops, so these paths name files in the current directory.
                Dim FI As New IO.FileInfo(My.Computer.FileSystem.CurrentDirectory & ".\" & PicBootS.ErrorLogFile)
                If FI.Length = 0 Then File.Delete(My.Computer.FileSystem.CurrentDirectory & ".\" & PicBootS.ErrorLogFile)
                File.Delete(My.Computer.FileSystem.CurrentDirectory & ".\" & PicBootS.ProgMemFile)
                Msg(0) = "Success!"
                Msg(1) = "Firmware write done!"
                Msg(2) = "Pleases reconnect logger and confirm OS version"
                ' Success reuses the exception path so the same message box and cleanup run, with
                ' an information icon instead of the error icon.
                MsgIcon = MessageBoxIcon.Information
                Throw New MinorException
            End If
        Catch ex As MinorException
            ' Shows the collected title and two lines with the chosen icon; the box has only an OK
            ' button, so its answer needs no handling.
            Dim Click1 As System.Windows.Forms.DialogResult = _
                System.Windows.Forms.MessageBox.Show( _
                    Msg(1) & vbCrLf & Msg(2), _
                    Msg(0), _
                    MsgBtn, _
                    MsgIcon, _
                    MsgDefault)
            Select Case Click1
                Case System.Windows.Forms.DialogResult.OK
            End Select
            ' Closes the bootloader connection opened by OpenPIC; the main form's port was closed
            ' before that connection was opened.
            If PicBootS.PortHandle > 0 Then
                ClosePIC(PicBootS.PortHandle)
                PicBootS.PortHandle = -1
            End If
            FirmwareUpdateProgresseBar.Value = 0
            FileSelectButton.Enabled = True
            ' Start is disabled even after a failure, so a new attempt needs OpenFirmware to
            ' succeed again.
            StartButton.Enabled = False
            Cancel_Button.Enabled = True

            ' Only the success path closes the dialog; after an error it stays open for another
            ' file.
            If Msg(0) = "Success!" Then
                Me.Close()
                Exit Sub
            End If
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub FileSelectButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileSelectButton.Click
        OpenFirmware()
    End Sub

    ''' <summary>
    ''' Derives the bootloader port name from the main form's port and stores timeout, data size and
    ''' retry values in PicBootS; MaxRetry is used by WriteRangeDevMem for each block.
    ''' </summary>
    Private Sub FirmwareUpdateDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim Offset As Integer
        StartButton.Enabled = False
        FirmwareUpdateProgresseLabel.Text = ""
        SelectedHexFileMaskedTextBox.Text = ""
        ' E.g. "COM12" gives 12. Ports above 9 need the \\.\ device prefix when opened by name. A
        ' port name with no number after its first three characters, such as /dev/ttyACM0, gives 0.
        Offset = Val(MainForm.USBSerialPort.PortName.Substring(3))
        If Offset > 9 Then
            PicBootS.CommPort = "\\.\" & MainForm.USBSerialPort.PortName
        Else
            PicBootS.CommPort = MainForm.USBSerialPort.PortName
        End If
        PicBootS.CommTimeOut = 3000
        PicBootS.BitRate = 8            'Data Size is 8bit
        PicBootS.MaxRetry = 2
        Thread.Sleep(100)               'Wait udp 0.1 second
    End Sub

    ''' <summary>
    ''' Lets the user pick a firmware file and accepts it only when its file name starts with MIJ01_
    ''' and ImportP24HEXFile converts it; it then enables Start and shows the path. Any rejection
    ''' shows an error box and returns, leaving Start as it was.
    ''' </summary>
    Friend Sub OpenFirmware()
        Dim Click As System.Windows.Forms.DialogResult

        'ファイルを開くダイアログ
        Dim FirmwareFileDialog As New OpenFileDialog()
        'はじめのフォルダを指定する
        FirmwareFileDialog.InitialDirectory = "C:\"

        'ダイアログに表示される拡張子を指定する
        FirmwareFileDialog.Filter = "E-LOGFirm(*.hex)|*.hex|すべてのファイル(*.*)|*.*"
        'ダイアログ左下のファイルの種類（デフォルトで選ばれている拡張子)
        FirmwareFileDialog.FilterIndex = 1
        'ダイアログの標題(ウインドウのタイトルバーに表示される)
        FirmwareFileDialog.Title = "Select E-LOG FirmwareFile"
        'ダイアログを閉じる前に現在のディレクトリを復元するようにする
        FirmwareFileDialog.RestoreDirectory = True
        'ファイルが存在しないときは警告を表示する
        FirmwareFileDialog.CheckFileExists = True
        'PATHが存在しないときは警告を表示する(デフォルトでTrue)
        FirmwareFileDialog.CheckPathExists = True

        If FirmwareFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' Working file names are fixed; ImportP24HEXFile writes these files into the current
            ' directory and removes the EE and config files when it is done.
            PicBootS.ProgMemFile = "progmem.txt"
            PicBootS.EEDataFile = "eedata.txt"
            PicBootS.ConfigFile = "config.txt"
            PicBootS.ErrorLogFile = "errorlog.txt"
            If Path.GetFileName(FirmwareFileDialog.FileName).StartsWith("MIJ01_") Then
                RetStat = ImportP24HEXFile(FirmwareFileDialog.FileName)
                ' ImportP24HEXFile passes on ValidateHEXFile's status, which is 1 for a good file.
                ' -2 is also accepted, and any other value is rejected.
                If RetStat = -2 Then
                ElseIf RetStat > 0 Then
                Else
                    Click = System.Windows.Forms.MessageBox.Show(
                        "Invalid file!",
                        "Error!",
                        System.Windows.Forms.MessageBoxButtons.OK,
                        System.Windows.Forms.MessageBoxIcon.Error,
                             MessageBoxDefaultButton.Button1)
                    If Click = Windows.Forms.DialogResult.OK Then
                        Exit Sub
                    End If
                End If
            Else
                Click = System.Windows.Forms.MessageBox.Show(
                    "Invalid file!",
                    "Error!",
                    System.Windows.Forms.MessageBoxButtons.OK,
                    System.Windows.Forms.MessageBoxIcon.Error,
                         MessageBoxDefaultButton.Button1)
                If Click = Windows.Forms.DialogResult.OK Then
                    Exit Sub
                End If
            End If
            StartButton.Enabled = True
            SelectedHexFileMaskedTextBox.Text = FirmwareFileDialog.FileName
        End If
    End Sub

    ''' <summary>
    ''' Sends a two-byte request and builds the version from reply bytes 3 and 2 in decimal, e.g. 1
    ''' and 5 give "v1.5"; a status of zero or below gives an empty string. DoEvents first lets
    ''' pending window messages run.
    ''' </summary>
    Public Function ReadVersion() As String
        Dim Version As String
        Dim stat As Integer
        Dim TxPacket(10) As Byte
        System.Windows.Forms.Application.DoEvents()
        TxPacket(0) = &H0
        TxPacket(1) = &H2
        stat = SendGetPacket(PicBootS.PortHandle, TxPacket(0), 2, 10, 1)
        If stat <= 0 Then
            Version = ""
        Else
            Version = "v" & TxPacket(3) & "." & TxPacket(2)
        End If
        Return Version
    End Function

    ''' <summary>
    ''' Builds a read request for address &amp;HFF0000 with command 1 and a length of 4. It then
    ''' combines the first two returned bytes little-endian, e.g. &amp;H34 then &amp;H12 give "4660"
    ''' (&amp;H1234). A ReadPIC status of zero or below is returned as its own text, such as "-5".
    ''' The local bpic hides the class field of the same name.
    ''' </summary>
    Public Function ReadDeviceID() As String
        Dim DeviceID As String
        Dim PICDataPacket(10) As Byte
        Dim stat As Integer
        Dim bpic As PIC
        'ReadDeviceL
        PICDataPacket(0) = &H0
        PICDataPacket(1) = &H0
        bpic.BootAddr = &HFF0000UI
        bpic.BootCmd = &H1
        bpic.BytesPerBlock = &H4
        bpic.BytesPerAddr = &H2
        bpic.BootDatLen = &H4
        bpic.DeviceType = &H2
        bpic.MaxRetrys = &H2
        stat = ReadPIC(PicBootS.PortHandle, bpic, PICDataPacket(0))
        If stat <= 0 Then
            DeviceID = CStr(stat)
        Else
            DeviceID = CStr(PICDataPacket(1) * 256 + PICDataPacket(0))
        End If
        Return DeviceID
    End Function

    ''' <summary>
    ''' Sends two zero bytes over the bootloader connection. The send status is not passed on, so
    ''' the function returns 0, the default for an Integer.
    ''' </summary>
    Public Function GotoRunMode() As Integer
        Dim PICDataPacket(10) As Byte
        Dim stat As Integer
        Dim bpic As PIC
        PICDataPacket(0) = &H0
        PICDataPacket(1) = &H0
        stat = SendPacket(PicBootS.PortHandle, PICDataPacket(0), 2)
    End Function

    ''' <summary>
    ''' Checks an Intel HEX file line by line before conversion. It returns -1 for an empty file and
    ''' -3 for a checksum error. It returns -4 when a line starts with anything but a colon or
    ''' whitespace, and -5 when the file ends before an end-of-file record. Any runtime error gives
    ''' -6, and the result is 1 once a record of type 1 is met.
    ''' </summary>
    Public Function ValidateHEXFile(ByVal InHEXFile As String) As Integer
        Dim CheckSum As Integer
        Dim LineHex As String
        Dim Res As Integer
        Dim Fs As Object
        Dim MyTxtFile As Object
        Dim MyAddress As Long
        Dim Dat As Integer

        ' Any runtime error, such as a missing or unreadable file, jumps to errorgoto and gives
        ' -6.
        On Error GoTo errorgoto

        Fs = CreateObject("Scripting.FileSystemObject")
        MyTxtFile = Fs.OpenTextFile(InHEXFile, 1)
        If MyTxtFile.AtEndOfStream = True Then
            ValidateHEXFile = -1
            MyTxtFile.Close()
            Exit Function
        End If
        Do Until MyTxtFile.atEndOfStream = True
            LineHex = MyTxtFile.ReadLine
            Res = 0
            ' An empty line is treated as if it began with a space, so it is skipped like other
            ' blank lines.
            Select Case Mid(LineHex, 1, 1)
                Case Is = ""
                    Dat = Asc(" ")
                Case Else
                    Dat = Asc(Mid(LineHex, 1, 1))
            End Select
            Select Case Dat
                Case Asc(":")
                    'total byte
                    Res = Val("&H" & Mid(LineHex, 8, 2))
                    'Byte of data
                    Dat = Val("&H" & Mid(LineHex, 2, 2))
                    'Start Address
                    MyAddress = Val("&H" & Mid(LineHex, 4, 4)) And LOWER_WORD_MASK
                    ' Sums the count byte, the two address bytes, the type byte, every data byte
                    ' and the checksum, Dat + 5 bytes in all; the low byte of the sum must be 0.
                    ' E.g. ":00000001FF" gives 00+00+00+01+FF = &H100, whose low byte is 0, so it
                    ' passes.
                    CheckSum = 0
                    For i As Integer = 0 To Dat + 4
                        CheckSum = CheckSum + Val("&H" & Mid(LineHex, 2 * i + 2, 2))
                    Next i
                    If (CheckSum And LOWER_BYTE_MASK) Then
                        ValidateHEXFile = -3
                        MyTxtFile.Close()
                        Exit Function
                    End If
                Case Asc(vbTab), Asc(vbCr), Asc(vbLf), Asc(" ")
                Case Else
                    ValidateHEXFile = -4   'Invalid Syntax
                    MyTxtFile.Close()
                    Exit Function
            End Select
            ' Checking stops at the first end-of-file record, and lines after it are not read.
            ' Reaching the end of the file without one gives -5.
            If Res = 1 Then Exit Do            'Detected EOF Line
            If MyTxtFile.AtEndOfStream = True Then
                ValidateHEXFile = -5       'Invalid Stucture Data
                MyTxtFile.Close()
                Exit Function
            End If
        Loop
        If ValidateHEXFile <> -2 Then ValidateHEXFile = 1
        '    Complete HEX File Validation
        '    Close Input HEX File
        MyTxtFile.Close()
        Exit Function
errorgoto:
        Err.Clear()
        ValidateHEXFile = -6 'Can't Read File
        If MyTxtFile IsNot Nothing Then MyTxtFile.Close()
        Exit Function
    End Function
    '
    'Read out a 24 bit binary file
    '
    Public Function ImportP24HEXFile(ByVal InHEXFile As String) As Integer
        Dim Stat As Integer
        Dim HigherPartAddr As Long
        Dim LineHex As String
        Dim DataLenCnt As Integer
        Dim TotalLen As Byte
        Dim LowerWordAddr As Long
        Dim LineType As Byte
        Dim Fs As Object
        Dim MyTxtFile As Object
        Dim EETxtFile As Object
        Dim ConfigTxtFile As Object
        Dim SrcFile As Object
        Dim LineTmp As String
        Dim ArrayTmp() As String
        Dim DataCnt As Byte
        Dim ArrayLineCnt As Integer
        Dim I As Integer
        Dim NoBlankRow As Boolean
        Dim Container(16) As Byte

        Stat = ValidateHEXFile(InHEXFile)
        If Stat < 0 Then
            ' A negative validation status is only shown in a message box; no files are created
            ' and the status is returned.
            MsgBox(Stat)
        Else
            Fs = CreateObject("Scripting.FileSystemObject")
            SrcFile = Fs.OpenTextFile(InHEXFile, 1, False, 0)
            MyTxtFile = Fs.CreateTextFile(My.Computer.FileSystem.CurrentDirectory & ".\" & PicBootS.ProgMemFile, True)
            EETxtFile = Fs.CreateTextFile(My.Computer.FileSystem.CurrentDirectory & ".\" & PicBootS.EEDataFile, True)
            ConfigTxtFile = Fs.CreateTextFile(My.Computer.FileSystem.CurrentDirectory & ".\" & PicBootS.ConfigFile, True)
            LineTmp = SrcFile.ReadAll()                                                     'Read All Data
            ' Expects CR LF line endings and a final line break: the last two characters are
            ' dropped before splitting, so the last record keeps its text.
            ArrayTmp = Split(LineTmp.Substring(0, Len(LineTmp) - 2), vbCrLf)
            SrcFile.Close()
            ' Sized for every line; only the first ArrayLineCnt entries are filled with data
            ' records.
            Dim HexFile(UBound(ArrayTmp)) As HEXDATA
            'Mesure array size of HEXDATA
            ArrayLineCnt = 0
            For I = 0 To UBound(ArrayTmp)
                Application.DoEvents()
                ' Record fields: count at characters 2-3, 16-bit offset at 4-7, type at 8-9 and
                ' data from 10. The & suffix asks Val for a Long, and the mask keeps the low 16
                ' bits.
                TotalLen = Val("&H" & Mid(ArrayTmp(I), 2, 2))
                LowerWordAddr = Val("&H" & Mid(ArrayTmp(I), 4, 4) & "&") And LOWER_WORD_MASK
                LineType = Val("&H" & Mid(ArrayTmp(I), 8, 2))
                LineData = Mid(ArrayTmp(I), 10, (TotalLen * 2))
                'Packing data
                Select Case LineType
                    Case 0
                        ' For type 0 data, the absolute address is the last type 4 segment times
                        ' 65536 plus the offset, e.g. segment 1 with offset &H0010 gives &H10010.
                        HexFile(ArrayLineCnt).address = (HigherPartAddr * 65536) + (LowerWordAddr And LOWER_WORD_MASK)
                        HexFile(ArrayLineCnt).data = Mid(ArrayTmp(I), 10, (TotalLen * 2))
                        HexFile(ArrayLineCnt).datLen = TotalLen
                        ArrayLineCnt += 1
                    Case 1
                        Exit For
                    Case 4
                        ' Type 4 sets the upper 16 bits for the records that follow; type 1 ends
                        ' collection, and other types are ignored.
                        HigherPartAddr = (Val("&H" & Mid(ArrayTmp(I), 10, 4) & "&")) And LOWER_WORD_MASK
                    Case Else
                        'Do nothing
                End Select
            Next I
            '    For QuickSort
            Dim SortHex(ArrayLineCnt - 1) As HEXDATA
            Array.Copy(HexFile, SortHex, ArrayLineCnt)
            QuickSortHex(SortHex, LBound(SortHex), UBound(SortHex))
            Array.Copy(SortHex, HexFile, ArrayLineCnt)
            'Create binary program data
            Dim RowData(255) As Byte
            ' Blank row pattern: index 3, 7, 11 and every fourth byte after them are 0, and all
            ' other bytes are &HFF.
            For DataLenCnt = 0 To 255
                If (DataLenCnt + 1) Mod 4 = 0 Then
                    RowData(DataLenCnt) = 0
                Else
                    RowData(DataLenCnt) = &HFF
                End If
            Next
            Dim DataIndex As Integer
            I = 0
            ' The first row starts at the aligned address of the lowest record. NoBlankRow stays
            ' True until a byte outside the zero positions differs from &HFF, and a row is written
            ' only once the flag has turned False.
            RowStartAddr = HexFile(0).address And ROW_START_MASK
            NoBlankRow = True
            Do Until I >= UBound(HexFile) + 1
                Application.DoEvents()
                ' Segment number from 0 to &H1FF; segments up to 253 are packed as program memory.
                HigherPartAddr = (HexFile(I).address And UPPER_BYTE_MASK2) / 65536
                If HigherPartAddr >= 0 And HigherPartAddr <= 253 Then
                    'Check row number
                    If HexFile(I).address - RowStartAddr > 255 Then
                        OutAddr = RowStartAddr
                        DataIndex = 0
                        If NoBlankRow = False Then
                            Do While DataIndex <> 256
                                ' Each output line is a six-digit address plus 16 hex bytes, e.g.
                                ' "000100 FF FF ..."; a 256-byte row becomes 16 lines whose
                                ' addresses advance by 16.
                                If DataIndex Mod 16 = 0 Then LineHex = Dec2Hex(OutAddr, 6) & " "
                                LineHex = LineHex & Dec2Hex(RowData(DataIndex), 2) & " "
                                OutAddr += 1
                                DataIndex += 1
                                If (DataIndex Mod 16 = 0) And (DataIndex <> 0) Then
                                    MyTxtFile.WriteLine(LineHex)
                                End If
                            Loop
                            NoBlankRow = True
                        End If
                        RowStartAddr = HexFile(I).address And ROW_START_MASK
                        For DataIndex = 0 To 255
                            If (DataIndex + 1) Mod 4 = 0 Then
                                RowData(DataIndex) = 0
                            Else
                                RowData(DataIndex) = &HFF
                            End If
                        Next
                        For DataIndex = 0 To DataCnt - 1
                            RowData(DataIndex) = Container(DataIndex)
                            If ((DataIndex + 1) Mod 4 <> 0) Then
                                If Container(DataIndex) <> &HFF Then NoBlankRow = False
                            End If
                        Next
                        DataCnt = 0
                    End If
                    '
                    'Check row boundary status
                    '
                    If HexFile(I).address + HexFile(I).datLen - RowStartAddr > 255 Then          'How long is this row's data ?
                        ' Bytes past the row end are moved to Container for the next row. E.g. a
                        ' 16-byte record at offset &HF8 in its row gives 248 + 16 - 256 = 8: the
                        ' record is cut to 8 bytes and its last 8 bytes are carried. Container has
                        ' 17 slots, so the carried count must stay within that.
                        DataCnt = (255 And HexFile(I).address) + HexFile(I).datLen - 256
                        HexFile(I).datLen = HexFile(I).datLen - DataCnt
                        For DataIndex = 0 To DataCnt - 1
                            Container(DataIndex) = Val("&H" & Mid(HexFile(I).data, DataIndex * 2 + 1 + HexFile(I).datLen * 2, 2))
                        Next
                    End If
                    '
                    '   Write Program data
                    '
                    DataIndex = HexFile(I).address And LOWER_BYTE_MASK
                    For DataLenCnt = 0 To HexFile(I).datLen - 1
                        RowData(DataIndex) = Val("&H" & Mid(HexFile(I).data, DataLenCnt * 2 + 1, 2))
                        DataIndex += 1
                        If ((DataLenCnt + 1) Mod 4 <> 0) Then
                            If (Val("&H" & Mid(HexFile(I).data, DataLenCnt * 2 + 1, 2)) <> &HFF) Then NoBlankRow = False
                        End If
                    Next
                Else
                    '         Save EE Data
                    If HigherPartAddr >= 254 And HigherPartAddr <= 255 Then               'For the PIC24FJ128GA310
                        ' EE records keep their six-digit address and list their bytes as
                        ' space-separated pairs, one line per record; the loop stops when Mid runs
                        ' past the data and returns an empty string.
                        LineHex = Dec2Hex(HexFile(I).address, 6) & " "
                        DataIndex = 1
                        TmpStr = Mid(HexFile(I).data, DataIndex, 2)
                        Do While TmpStr <> ""
                            LineHex = LineHex & TmpStr & " "
                            DataIndex += 1
                            TmpStr = Mid(HexFile(I).data, DataIndex * 2 - 1, 2)
                        Loop
                        EETxtFile.WriteLine(LineHex)
                    ElseIf HigherPartAddr = &H1F0 Then
                        ' Config addresses need seven hex digits, since a six-digit Dec2Hex would
                        ' drop the leading digit of &H1F00000 and above.
                        LineHex = Dec2Hex(HexFile(I).address, 7) & " "
                        DataIndex = 1
                        TmpStr = Mid(HexFile(I).data, DataIndex, 2)
                        Do While TmpStr <> ""
                            LineHex = LineHex & TmpStr & " "
                            DataIndex += 1
                            TmpStr = Mid(HexFile(I).data, DataIndex * 2 - 1, 2)
                        Loop
                        ConfigTxtFile.WriteLine(LineHex)
                    End If
                End If
                I = I + 1
            Loop
            ' Writes the final row, which no later record closes.
            OutAddr = RowStartAddr
            DataIndex = 0
            If NoBlankRow = False Then                       'Write last contaner data to file
                Do While DataIndex <> 256
                    If DataIndex Mod 16 = 0 Then LineHex = Dec2Hex(OutAddr, 6) & " "
                    LineHex = LineHex & Dec2Hex(RowData(DataIndex), 2) & " "
                    OutAddr += 1
                    DataIndex += 1
                    If (DataIndex Mod 16 = 0) And (DataIndex <> 0) Then
                        MyTxtFile.WriteLine(LineHex)
                    End If
                Loop
            End If
            '
            '   Complete HEX File convert to binary file
            '
            MyTxtFile.Close()
            EETxtFile.Close()
            ConfigTxtFile.Close()
            ' The EE and config files are written but removed here, so only the program row file
            ' remains for WriteRangeDevMem.
            File.Delete(My.Computer.FileSystem.CurrentDirectory & ".\" & PicBootS.EEDataFile)
            File.Delete(My.Computer.FileSystem.CurrentDirectory & ".\" & PicBootS.ConfigFile)
        End If
        Return Stat
    End Function

    ''' <summary>
    ''' Sorts records in place by ascending address. The array argument is a reference, so swaps
    ''' reach the caller's array even though it is passed ByVal. It partitions around the middle
    ''' element and recurses on both sides, and records with equal addresses end up in no fixed
    ''' order.
    ''' </summary>
    Public Sub QuickSortHex(ByVal hexArray As HEXDATA(), ByVal inLow As Long, ByVal inHi As Long)
        Dim stmp As HEXDATA
        Dim midVal As String
        Dim i As Long
        Dim j As Long
        i = inLow
        j = inHi
        'middle item as pivot
        midVal = hexArray((inLow + inHi) \ 2).address
        'divide into two arrays
        Do While i <= j
            Do While hexArray(i).address < midVal And i < inHi
                i = i + 1
            Loop
            Do While midVal < hexArray(j).address And j > inLow
                j = j - 1
            Loop
            If i <= j Then
                stmp = hexArray(i)
                hexArray(i) = hexArray(j)
                hexArray(j) = stmp
                i = i + 1
                j = j - 1
            End If
        Loop
        'Recursion
        If inLow < j Then QuickSortHex(hexArray, inLow, j)
        If i < inHi Then QuickSortHex(hexArray, i, inHi)
    End Sub

    ''' <summary>
    ''' Erases from AddrL up to AddrH in groups of erase blocks through ErasePIC. After each call it
    ''' advances by the address span of the blocks sent and moves the progress bar. Returns 1 when
    ''' the range is covered, -100 if AbortFlag is cleared during DoEvents, or ErasePIC's negative
    ''' status.
    ''' </summary>
    Public Function EraseRangeDevMem(ByVal AddrL As Long, ByVal AddrH As Long) As Integer
        Dim Stat As Integer

        Dim TmpAddr As Long
        Dim TotalBlocks As Byte
        AbortFlag = 1
        TmpAddr = AddrL

        FirmwareUpdateProgresseBar.Minimum = 0
        FirmwareUpdateProgresseBar.Maximum = AddrH + 1
        Do While TmpAddr < AddrH + 1
            System.Windows.Forms.Application.DoEvents()
            If AbortFlag = 0 Then
                EraseRangeDevMem = -100
                Exit Function
            End If
            ' Block count for the whole range, capped at 255. With AddrL 0 and AddrH &H153FF:
            ' (87039 + 1) × 2 / 2048 = 85 blocks. The address then advances by 2048 / 2 × 85 =
            ' 87040, past AddrH, so one ErasePIC call covers the range.
            TotalBlocks = (((AddrH - AddrL) + 1) * PicBootS.DevBytesPerAddr) / PicBootS.DeviceErsBlock
            If TotalBlocks > LOWER_BYTE_MASK Then
                TotalBlocks = LOWER_BYTE_MASK
            End If
            Stat = ErasePIC(PicBootS.PortHandle, CUInt(TmpAddr), TotalBlocks, 5)
            If Stat < 0 Then
                EraseRangeDevMem = Stat
                Exit Function
            End If
            TmpAddr = TmpAddr + ((PicBootS.DeviceErsBlock / PicBootS.DevBytesPerAddr) * TotalBlocks)
            FirmwareUpdateProgresseBar.Value = TmpAddr
        Loop
        EraseRangeDevMem = 1
    End Function

    ''' <summary>
    ''' Reads the row file line by line, packs bytes into TxPacket according to the boot command,
    ''' writes each packet with WritePIC and reads it back with VerifyWrite. A WritePIC failure, or
    ''' a verify status other than -12, returns that status at once. A -12 is remembered and writing
    ''' continues, giving -101 at the end. Otherwise the result is 1, or -100 if AbortFlag was
    ''' cleared. The input file is deleted on every return.
    ''' </summary>
    Public Function WriteRangeDevMem(ByVal BlockSize As Integer, ByVal BytsPerAddr As Byte, ByVal BCom As Byte, ByVal InFile As String) As Integer
        Dim MyPic As PIC
        Dim TxPacket(256) As Byte
        Dim Temp As String
        Dim MyTxtFile As Object
        Dim VerifyFlag As Boolean = True
        Dim EOFFlag As Boolean = True
        Dim ByteIndex As Integer = 0
        Dim DCnt As Integer
        Dim DVal As String
        Dim IsAbort As Integer
        Dim TotalCnt As Integer
        Dim Fs As Object
        Dim ErrorLog As Object
        Dim stat As Boolean
        Dim RowCnt As Integer

        RowCnt = CInt(BlockSize / 16)
        Fs = CreateObject("Scripting.FileSystemObject")
        MyTxtFile = Fs.OpenTextFile(My.Computer.FileSystem.CurrentDirectory & ".\" & InFile, 1)
        ' Recreates the error log empty at the start of each run; VerifyWrite then appends to it.
        ErrorLog = Fs.CreateTextFile(PicBootS.ErrorLogFile, True)
        ErrorLog.Close()

        FirmwareUpdateProgresseBar.Minimum = 0
        ' Progress is counted in device addresses: ProgMemAddrH - 1023 = &H15400 for the profile
        ' in StartButton_Click, compared with each block's BootAddr.
        FirmwareUpdateProgresseBar.Maximum = PicBootS.ProgMemAddrH - 1023
        AbortFlag = 1
        IsAbort = 1
        stat = True
        Do Until MyTxtFile.AtEndOfStream = True
            System.Windows.Forms.Application.DoEvents()
            Temp = MyTxtFile.readLine()
            If AbortFlag = 0 Then
                If IsAbort <> -101 Then
                    IsAbort = -100
                End If
                Exit Do
            End If
            MyPic.BootCmd = BCom
            MyPic.BytesPerAddr = BytsPerAddr
            MyPic.BytesPerBlock = BlockSize
            MyPic.MaxRetrys = PicBootS.MaxRetry
            MyPic.DeviceType = PicBootS.DeviceType
            If BCom = 5 Then
                ' Command 5 takes its address from the first six hex digits divided by
                ' BytsPerAddr. Without AES, only bytes 0 and 1 of each group of four are packed,
                ' so a 16-byte line yields 8 bytes.
                MyPic.BootAddr = ((CLng(Val("&H" & Mid(Temp, 1, 6) & "&") And FULL_ADDRESS_MASK)) \ BytsPerAddr)
                ByteIndex = 0
                DCnt = 0
                DVal = Mid(Temp, ByteIndex * 3 + 8, 2)
                Do Until DVal = ""
                    If PicBootS.AESEnable = True Then
                        TxPacket(DCnt) = Val("&H" & DVal)
                        DCnt += 1
                    Else
                        If (ByteIndex + 2) Mod 4 = 0 Or (ByteIndex + 1) Mod 4 = 0 Then
                        Else
                            TxPacket(DCnt) = Val("&H" & DVal)
                            DCnt += 1
                        End If
                    End If
                    ByteIndex += 1
                    DVal = Mid(Temp, ByteIndex * 3 + 8, 2)
                Loop
                MyPic.BootDatLen = DCnt
            ElseIf BCom = 7 Then
                ' Command 7 uses a seven-digit address and data from column 9. Without AES, only
                ' the first byte of each group of four is kept, so 16 bytes yield 4.
                MyPic.BootAddr = ((CLng(Val("&H" & Mid(Temp, 1, 7) & "&") And FULL_ADDRESS_MASK)) \ BytsPerAddr)
                ByteIndex = 0
                DCnt = 0
                DVal = Mid(Temp, ByteIndex * 3 + 9, 2)
                Do Until DVal = ""
                    If PicBootS.AESEnable = True Then           'Follow original code
                        TxPacket(DCnt) = Val("&H" & DVal)
                        DCnt += 1
                    Else                                        'original code
                        If ((ByteIndex + 3) Mod 4 = 0) Or ((ByteIndex + 2) Mod 4 = 0) Or ((ByteIndex + 1) Mod 4 = 0) Then
                        Else
                            TxPacket(DCnt) = Val("&H" & DVal)
                            DCnt += 1
                        End If
                    End If
                    ByteIndex = ByteIndex + 1
                    DVal = Mid(Temp, (ByteIndex * 3 + 9), 2)
                Loop
                MyPic.BootDatLen = DCnt
            Else
                ' Other commands, including the 2 used by StartButton_Click, collect whole lines.
                ' The block address comes from the first line of the block, each line adds 16
                ' bytes from column 8, and ByteIndex keeps counting across lines. E.g. line
                ' "000200 ..." gives BootAddr &H200 / 2 = &H100.
                If ByteIndex = 0 Then
                    MyPic.BootDatLen = BlockSize
                    MyPic.BootAddr = ((CLng(Val("&H" & Mid(Temp, 1, 6) & "&") And FULL_ADDRESS_MASK)) / BytsPerAddr)
                End If
                DCnt = 0
                Do While DCnt < 16
                    TxPacket(ByteIndex) = Val("&H" & Mid(Temp, (DCnt * 3) + 8, 2))
                    ByteIndex = ByteIndex + 1
                    DCnt = DCnt + 1
                Loop

            End If
            ' For command 2, a write happens only when ByteIndex reaches a multiple of BootDatLen,
            ' i.e. after 16 lines of a 256-byte block. ImportP24HEXFile writes every row as
            ' exactly 16 lines, so blocks line up with rows.
            If BCom <> 2 Or ByteIndex Mod MyPic.BootDatLen = 0 Then
                'Call the WritePIC function to write the next block to the PIC24
                TotalCnt = WritePIC(PicBootS.PortHandle, MyPic, TxPacket(0))
                If TotalCnt < 0 Then
                    WriteRangeDevMem = TotalCnt
                    MyTxtFile.Close()
                    File.Delete(My.Computer.FileSystem.CurrentDirectory & ".\" & InFile)
                    Exit Function
                End If
                'Do the verification
                TotalCnt = VerifyWrite(MyPic, TxPacket)
                'Evaluate the status of the TotalCnt number
                If TotalCnt < 0 Then
                    ' -12 means the read-back differed; it is recorded and the loop goes on with
                    ' the next block.
                    If TotalCnt = -12 Then
                        IsAbort = -101
                        stat = False
                    Else
                        WriteRangeDevMem = TotalCnt
                        MyTxtFile.Close()
                        File.Delete(My.Computer.FileSystem.CurrentDirectory & ".\" & InFile)
                        Exit Function
                    End If
                Else
                    IsAbort = 1
                End If
                ByteIndex = 0
            End If
            ' Min keeps the bar value within its Maximum, since setting Value above it raises an
            ' exception.
            FirmwareUpdateProgresseBar.Value = Math.Min(MyPic.BootAddr, FirmwareUpdateProgresseBar.Maximum)
        Loop
        ' A recorded verify mismatch takes precedence over both the abort and the success results.
        If stat = False Then
            WriteRangeDevMem = -101
        Else
            FirmwareUpdateProgresseBar.Value = FirmwareUpdateProgresseBar.Maximum - 1
            WriteRangeDevMem = IsAbort
        End If

        MyTxtFile.Close()
        File.Delete(My.Computer.FileSystem.CurrentDirectory & ".\" & InFile)
        Exit Function
    End Function

    ''' <summary>
    ''' Reads back the block just written and compares it with outArray, appending a line to the
    ''' error log for each mismatch. Subtracting 1 turns the write command into its read command: 2
    ''' becomes 1, compared four bytes at a time, and 5 becomes 4. Other commands only step through
    ''' the data. Returns ReadPIC's count when everything matches, -12 after any logged mismatch, or
    ''' ReadPIC's negative status.
    ''' </summary>
    Public Function VerifyWrite(ByVal picV As PIC, ByVal outArray() As Byte) As Integer
        Dim stat As Integer
        Dim InArray(256) As Byte
        Dim Address As Long
        Dim VerifyFlag As Boolean
        Dim Temp As String
        Dim Fs As Object
        Dim ErrorLog As Object
        Fs = CreateObject("Scripting.FileSystemObject")
        ' Opened for appending (mode 8) without creating it, so the log made by WriteRangeDevMem
        ' must already exist.
        ErrorLog = Fs.OpenTextFile(My.Computer.FileSystem.CurrentDirectory & ".\" & PicBootS.ErrorLogFile, 8, False, 0)

        'setup the IOPACKET structure parameters
        picV.BootCmd -= 1   'Read Command
        If picV.BootCmd = 1 Then
            ' Command 1 reads in blocks of DeviceRdBlock bytes, 4 under the profile in
            ' StartButton_Click.
            picV.BytesPerBlock = PicBootS.DeviceRdBlock
        End If

        'Call the ReadPIC function to get the required data
        stat = ReadPIC(PicBootS.PortHandle, picV, InArray(0))
        Address = picV.BootAddr
        If stat < 0 Then
            VerifyWrite = stat
            ErrorLog.Close()
            Exit Function
        End If
        VerifyFlag = True
        Dim Cnt As Integer
        'Do the comparison of the data
        Cnt = 0
        ' Address advances by 2 per compared group, one device address per two bytes when Cnt
        ' advances by 4.
        Do While Cnt < stat
            '
            '  Verifying Read-out data
            '
            If picV.BootCmd = 1 Then
                If InArray(Cnt) <> outArray(Cnt) Or _
                InArray(Cnt + 1) <> outArray(Cnt + 1) Or _
                InArray(Cnt + 2) <> outArray(Cnt + 2) Or _
                InArray(Cnt + 3) <> outArray(Cnt + 3) Then
                    ' With AES, addresses 0 to 6 are tolerated, along with the reset vector and
                    ' boot delay addresses and base +2, +4 and +6 of their 16-aligned bases. Any
                    ' other mismatch inside BootLoadAddrL to BootLoadAddrH is ignored.
                    If PicBootS.AESEnable = True Then
                        Select Case Address
                            Case (0)
                            Case (2)
                            Case (4)
                            Case (6)
                            Case (PicBootS.UserResetVector)
                            Case ((PicBootS.UserResetVector And HEX_LINE_MASK) + 2)
                            Case ((PicBootS.UserResetVector And HEX_LINE_MASK) + 4)
                            Case ((PicBootS.UserResetVector And HEX_LINE_MASK) + 6)
                            Case (PicBootS.BootDelayAddr)
                            Case ((PicBootS.BootDelayAddr And HEX_LINE_MASK) + 2)
                            Case ((PicBootS.BootDelayAddr And HEX_LINE_MASK) + 4)
                            Case ((PicBootS.BootDelayAddr And HEX_LINE_MASK) + 6)
                            Case Else
                                If Address < PicBootS.BootLoadAddrL Or _
                                   Address > PicBootS.BootLoadAddrH Then
                                    ErrorLog.WriteLine("Verify Error at 0x" & Hex(Address) & " should be: 0x" & Hex(outArray(Cnt + 3) * 16777216L + outArray(Cnt + 2) * 65536 + outArray(Cnt + 1) * 256 + outArray(Cnt)) & " but read: 0x" & Hex(InArray(Cnt + 3) * 16777216L + InArray(Cnt + 2) * 65536 + InArray(Cnt + 1) * 256 + InArray(Cnt)))
                                    VerifyFlag = False
                                End If
                        End Select
                    Else
                        ' Without AES, mismatches at addresses 0 and 2, the user reset vector and
                        ' the boot delay address are passed over without logging.
                        Select Case Address
                            Case (0)
                            Case (2)
                            Case (PicBootS.UserResetVector)
                            Case (PicBootS.BootDelayAddr)
                            Case Else
                                ' Each mismatch line shows the address and the four bytes as one
                                ' little-endian value, e.g. bytes 04 03 02 01 print as 1020304.
                                ErrorLog.WriteLine("Verify Error at 0x" & Hex(Address) & " should be: 0x" & Hex(outArray(Cnt + 3) * 16777216L + outArray(Cnt + 2) * 65536 + outArray(Cnt + 1) * 256 + outArray(Cnt)) & " but read: 0x" & Hex(InArray(Cnt + 3) * 16777216L + InArray(Cnt + 2) * 65536 + InArray(Cnt + 1) * 256 + InArray(Cnt)))
                                VerifyFlag = False
                        End Select
                    End If
                End If
                Cnt = Cnt + 4
                '
                '  Verifying Write-in data
                '
            ElseIf picV.BootCmd = 4 Then
                If PicBootS.AESEnable = True Then
                    If InArray(Cnt) <> outArray(Cnt) Or _
                    InArray(Cnt + 1) <> outArray(Cnt + 1) Or _
                    InArray(Cnt + 2) <> outArray(Cnt + 2) Or _
                    InArray(Cnt + 3) <> outArray(Cnt + 3) Then
                        ErrorLog.WriteLine("Verify Error at 0x" & Hex(Address) & " should be: 0x" & Hex(outArray(Cnt + 3) * 16777216L + outArray(Cnt + 2) * 65536 + outArray(Cnt + 1) * 256 + outArray(Cnt)) & " but read: 0x" & Hex(InArray(Cnt + 3) * 16777216L + InArray(Cnt + 2) * 65536 + InArray(Cnt + 1) * 256 + InArray(Cnt)))
                        VerifyFlag = False
                    End If
                    Cnt = Cnt + 4
                Else
                    ' Without AES, command 4 compares two bytes per step.
                    If InArray(Cnt) <> outArray(Cnt) Or InArray(Cnt + 1) <> outArray(Cnt + 1) Then
                        ErrorLog.WriteLine("Verify Error at 0x" & Hex(Address) & " should be: 0x" & Hex(outArray(Cnt + 1) * 256 + outArray(Cnt)) & " but read: 0x" & Hex(InArray(Cnt + 1) * 256 + InArray(Cnt)))
                        VerifyFlag = False
                    End If
                    Cnt = Cnt + 2
                End If
            Else
                ' Any other command, such as 6 from a command 7 write, steps one byte at a time
                ' with no comparison.
                Cnt = Cnt + 1
            End If
            Address = Address + 2
        Loop
        ErrorLog.Close()
        If VerifyFlag = False Then
            VerifyWrite = -12
        Else
            VerifyWrite = stat
        End If
        Exit Function
    End Function

    '
    'INPUTS: MyInteger as a long integer
    ' MyWidth as a long integer
    '
    'TASK: Convert the integer to an appropriate hex string
    '
    Public Function Dec2Hex(ByVal MyInteger, ByVal MyWidth) As String
        Dim Width As Long
        Dim MyDec As Long
        Dim MyHex As String
        Width = CLng(MyWidth)
        MyDec = CLng(MyInteger)
        MyHex = Hex(MyDec)
        If Len(MyHex) > Width Then
            Dec2Hex = Mid(MyHex, Len(MyHex) - Width + 1, Width)
            Exit Function
        End If
        Do While Len(MyHex) <> Width
            MyHex = "0" & MyHex
        Loop
        Return MyHex
    End Function

End Class
