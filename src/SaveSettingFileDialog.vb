' Offers three save targets for the logger settings held in MainForm's controls: a local text
' file, the connected logger over the USB serial port, or both in that order. The click handlers
' disable all four buttons, run WriteSettingFile and/or WriteSettingToLogger, turn the buttons
' back on and close the dialog. A completed logger write also calls
' MainForm.Change_button_color(False). WriteSettingToLogger sends a fixed command sequence through
' ChannelSetting: media check, file name, FORMAT, station, interval, analog channels, counters,
' COM ports and a final CR. It shows progress on this dialog's bar, or on MainForm's bar when
' caller is 1. WriteSettingFile writes the same controls as comma-separated Shift-JIS lines to a
' file picked in a save dialog, reading MainForm's controls directly on the UI thread.
Imports System.ComponentModel
Imports System.IO
Imports System.Threading
Class SaveSettingFileDialog
    Dim Senddat As String
    ''' <summary>
    ''' Holds the latest reply returned by ChannelSetting; only the MediaDetect reply is tested, for
    ''' "Err".
    ''' </summary>
    Dim Readdat As String
    ''' <summary>
    ''' Receives the FORMAT reply and then each ReadExisting chunk while the code waits for the
    ''' "&gt;" prompt.
    ''' </summary>
    Dim Prompt As String
    ''' <summary>
    ''' Room left on this dialog's progress bar after the analog channels; it is computed only when
    ''' caller is 0.
    ''' </summary>
    Dim ProgValue As Integer
    ''' <summary>
    ''' Bar increment for each of the eight counter and COM steps, derived from ProgValue.
    ''' </summary>
    Dim RestProgValue As Integer

    ''' <summary>
    ''' Closes with DialogResult.Cancel and writes nothing.
    ''' </summary>
    Private Sub SaveSettingFileCancelButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveSettingFileCancelButton.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sends the settings to the logger only, with caller 0 so progress shows on this dialog's bar.
    ''' The buttons stay disabled so they can't be clicked again during the exchange, and are
    ''' enabled again before closing whatever the outcome.
    ''' </summary>
    Private Sub SaveSettingFileToLoggerButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveSettingFileToLoggerButton.Click
        Dim Res As Boolean
        Label1.Text = "Send  dat:"
        Label2.Text = "Rcved dat:"
        SaveSettingFileToPCButton.Enabled = False
        SaveSettingFileCancelButton.Enabled = False
        SaveSettingFileToLoggerButton.Enabled = False
        SaveSettingFileBothButton.Enabled = False
        Res = WriteSettingToLogger(0)
        SaveSettingFileToPCButton.Enabled = True
        SaveSettingFileCancelButton.Enabled = True
        SaveSettingFileToLoggerButton.Enabled = True
        SaveSettingFileBothButton.Enabled = True
        ' Res is WriteSettingToLogger's 1 or 0 converted to Boolean, so only a completed sequence
        ' recolours MainForm's button.
        If Res = True Then
            MainForm.Change_button_color(False)
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves to a local file only; the logger is not contacted, so MainForm's button colour is left
    ''' unchanged.
    ''' </summary>
    Private Sub SaveSettingFileToPCButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveSettingFileToPCButton.Click
        Dim Res As Boolean
        Label1.Text = "Send  dat:"
        Label2.Text = "Rcved dat:"
        ' The logger buttons are locked too while WriteSettingFile pumps messages, then given
        ' back the state that the connection set.
        Dim LoggerEnabled As Boolean = SaveSettingFileToLoggerButton.Enabled
        SaveSettingFileToPCButton.Enabled = False
        SaveSettingFileCancelButton.Enabled = False
        SaveSettingFileToLoggerButton.Enabled = False
        SaveSettingFileBothButton.Enabled = False
        Res = WriteSettingFile()
        SaveSettingFileToPCButton.Enabled = True
        SaveSettingFileCancelButton.Enabled = True
        SaveSettingFileToLoggerButton.Enabled = LoggerEnabled
        SaveSettingFileBothButton.Enabled = LoggerEnabled
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves the file first and sends to the logger only if the file was written. Cancelling the
    ''' save dialog makes WriteSettingFile return False, which skips both the logger write and the
    ''' button recolour.
    ''' </summary>
    Private Sub SaveSettingFileBothButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveSettingFileBothButton.Click
        Dim Res As Boolean

        SaveSettingFileToPCButton.Enabled = False
        SaveSettingFileCancelButton.Enabled = False
        SaveSettingFileToLoggerButton.Enabled = False
        SaveSettingFileBothButton.Enabled = False

        Res = WriteSettingFile()
        If Res = True Then
            Res = WriteSettingToLogger(0)
        End If

        SaveSettingFileToPCButton.Enabled = True
        SaveSettingFileCancelButton.Enabled = True
        SaveSettingFileToLoggerButton.Enabled = True
        SaveSettingFileBothButton.Enabled = True

        If Res = True Then
            MainForm.Change_button_color(False)
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' This returns 1 when the sequence completes and 0 on failure or a closed port. Callers store
    ''' the result in a Boolean, so 1 reads as True.
    ''' </summary>
    Friend Function WriteSettingToLogger(caller As Integer)
        ' k is shared across the whole function. The analog loops use it as the sensor index, and
        ' the counter and COM loops reuse it as the 0/1 enable flag sent with UseCount and UseCOM.
        Dim k As Integer

        ' Any exception in the sequence ends up in the Catch below, including the TimeoutException
        ' from the FORMAT wait and serial read or write timeouts. The Catch shows a message and
        ' returns 0, and commands already sent stay sent.
        Try
            ' When the port is closed, nothing is sent and 0 is returned without any message.
            If MainForm.USBSerialPort.IsOpen = True Then
                Senddat = ""
                Prompt = ""

                ' Both timeouts come from MainForm.SerialTimeout, and ReadTimeout is also the
                ' deadline of the FORMAT wait below.
                MainForm.USBSerialPort.ReadTimeout = MainForm.SerialTimeout
                MainForm.USBSerialPort.WriteTimeout = MainForm.SerialTimeout

                'SDカードのアクセスを確認
                Readdat = ChannelSetting.SendChannelSetting(0, 0, 0, "MediaDetect", MainForm.SerialTimeout)
                ' A MediaDetect reply containing "Err" ends the write with a message and returns 0.
                If Readdat.Contains("Err") Then
                    MessageBox.Show("Can't find storage!", MainForm.DialogTitleStr, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    Return (0)
                End If

                '設定ファイル名を設定する
                Senddat = ""
                Prompt = ""
                ' The logger's file name is the trimmed text of MainForm's file name box; the
                ' reply to SetFName is not checked.
                ChannelSetting.SetChannelSetting(0, 0, 0, "SetFName", Trim(MainForm.SettingFileNameTextBox.Text))
                SaveSettingFileDialogLabel.Text = "Write SettingFile..."
                ' Update repaints the label now, because the waits that follow block the UI
                ' thread.
                Update()

                '設定ファイルを初期化する
                Prompt = ChannelSetting.SetChannelSetting(0, 0, 0, "FORMAT", "")
                ' The reply to FORMAT is polled every 200 ms until it contains ">". ReadExisting
                ' replaces Prompt on each pass, so only the latest chunk is tested. The bar gains
                ' 5 per pass and drops back 10 once it passes Maximum - 5. With Maximum 200 it
                ' cycles 195, 200 becomes 190, and so on, so it keeps moving without exceeding
                ' Maximum. ReadExisting never times out, so the port's read timeout ends the wait.
                Dim FormatStart As DateTime = DateTime.Now
                While Not Prompt.Contains(">")
                    ' Elapsed time counts from before the loop, so the whole wait, 200 ms sleeps
                    ' included, is bounded by ReadTimeout. The exception raised here is handled by
                    ' the Catch below.
                    If (DateTime.Now - FormatStart).TotalMilliseconds > MainForm.USBSerialPort.ReadTimeout Then Throw New TimeoutException()
                    Me.Update()
                    Prompt = MainForm.USBSerialPort.ReadExisting
                    System.Threading.Thread.Sleep(200)
                    ' During the FORMAT wait this dialog's bar moves even when caller is 1.
                    SaveSettingFileDialogProgressBar.Value += 5
                    If SaveSettingFileDialogProgressBar.Value > SaveSettingFileDialogProgressBar.Maximum - 5 Then
                        SaveSettingFileDialogProgressBar.Value -= 10
                    End If
                    ' Only a reply that is exactly ">" fills the bar. A chunk that contains ">"
                    ' among other text ends the loop through the While condition and leaves the
                    ' bar where it is.
                    If Prompt = ">" Then
                        SaveSettingFileDialogProgressBar.Value = SaveSettingFileDialogProgressBar.Maximum
                        Update()
                        Exit While
                    End If

                End While


                'ステーション名設定
                ChannelSetting.SetChannelSetting(0, 0, 0, "StatName", Trim(MainForm.StationNameTextBox.Text))

                'setup sampling interval 
                '総測定間隔を求める 
                Dim thistimeinterval As Double = 0
                thistimeinterval = MainForm.Chk_IntervalTime()

                ' When preheat plus interval exceeds a non-zero span, the first span in
                ' MeasureMentSpanSecArray after the current selection that is strictly larger is
                ' chosen. Example: preheat 30 plus interval 10 against span 30 tries later entries
                ' until one exceeds 40. If none does, the combo index and its span are unchanged.
                If MainForm.TotalPreheatTime + thistimeinterval > MainForm.MeasureMentSpan And MainForm.MeasureMentSpan <> 0 Then
                    Dim idx As Integer
                    Dim pidx As Integer
                    ' The search starts one past the current selection. If the last entry is
                    ' already selected, idx exceeds pidx and the loop body never runs.
                    idx = MainForm.ADCIntervalComboBox.SelectedIndex + 1
                    pidx = MainForm.MeasureMentSpanSecArray.Length - 1
                    For j = idx To pidx
                        MainForm.MeasureMentSpan = MainForm.MeasureMentSpanSecArray(j)
                        If MainForm.TotalPreheatTime + thistimeinterval < MainForm.MeasureMentSpan Then
                            MainForm.ADCIntervalComboBox.SelectedIndex = j
                            Exit For
                        End If
                    Next
                    ' Re-reads MeasureMentSpan from the combo index. When no span fits, this
                    ' discards the trial value the loop left behind; when one fits, it yields that
                    ' same value again.
                    MainForm.MeasureMentSpan = MainForm.MeasureMentSpanSecArray(MainForm.ADCIntervalComboBox.SelectedIndex)
                End If

                ' Index 0 is sent as "32" rather than "0", and every other index is sent as the
                ' index itself; WriteSettingFile stores the raw index in both cases.
                If MainForm.ADCIntervalComboBox.SelectedIndex = 0 Then
                    ChannelSetting.SetChannelSetting(0, 0, 0, "Interval", "32")
                Else
                    ChannelSetting.SetChannelSetting(0, 0, 0, "Interval", MainForm.ADCIntervalComboBox.SelectedIndex.ToString)
                End If

                Dim tempresult As Integer
                tempresult = 0
                ' tempresult packs the two checkboxes as bits: PCB temperature adds 1 and battery
                ' voltage adds 2, so both together give 3. Exactly one of the four Ifs matches for
                ' any combination.
                If MainForm.LogPCBTemperatureCheckBox.Checked = False And MainForm.LogBatteryVoltageCheckBox.Checked = False Then
                    tempresult = 0
                End If
                If MainForm.LogPCBTemperatureCheckBox.Checked = True And MainForm.LogBatteryVoltageCheckBox.Checked = False Then
                    tempresult = 1
                End If
                If MainForm.LogPCBTemperatureCheckBox.Checked = False And MainForm.LogBatteryVoltageCheckBox.Checked = True Then
                    tempresult = 2
                End If
                If MainForm.LogPCBTemperatureCheckBox.Checked = True And MainForm.LogBatteryVoltageCheckBox.Checked = True Then
                    tempresult = 3
                End If

                ChannelSetting.SetChannelSetting(0, 0, 0, "MeasTempBatVol", tempresult.ToString)

                '測定パラメータ設定 48Ch
                SaveSettingFileDialogLabel.Text = "Write Analog Measurement Setting..."
                ' From here this dialog's bar restarts at 0 with Maximum 154 for the analog
                ' channels. MainForm's bar only gets its Minimum set and keeps its current Value.
                SaveSettingFileDialogProgressBar.Value = 0
                MainForm.MainFormProgressBar.Minimum = 0
                SaveSettingFileDialogProgressBar.Maximum = 154
                Update()

                ' Channels are sent 1-based (i + 1), while MUX position j and sensor k are sent
                ' 0-based.
                For i As Integer = 0 To MainForm.index_max_num
                    'MUXチェック: チェックがあればMUXon
                    'ホスト本体のMUXは標準で最低１つはチェックされているはず
                    Dim muxnum As Integer = 1
                    Dim tempmux As Integer
                    Dim firstsensor As Integer = 0
                    Dim lastsensor As Integer = 0
                    ' With muxnum at 1, each channel has two MUX positions, j = 0 and j = 1.
                    For j As Integer = 0 To muxnum
                        ' A checked MUX sends every sensor from 0 to extindex_max_num. An
                        ' unchecked one first forces sensors 1 and up inactive and then sends
                        ' sensor 0 only, so the checkboxes of those other sensors are ignored.
                        If MainForm.ADCMUXCheckBoxCh(i, j).Checked = True Then
                            'MUX使用はすべてのセンサーをオンにする
                            firstsensor = 0
                            lastsensor = MainForm.extindex_max_num
                            ChannelSetting.SetChannelSetting(i + 1, j, 0, "UseMUXCh", "1")
                        Else
                            'MUXなしのセンサーは１つめのセンサーのオンオフを採用し、MUXのオンオフは採用し
                            'ないため、
                            firstsensor = 0
                            lastsensor = 0
                            ChannelSetting.SetChannelSetting(i + 1, j, 0, "UseMUXCh", "0")

                            For k = 1 To MainForm.extindex_max_num
                                'active
                                ChannelSetting.SetChannelSetting(i + 1, j, k, "ActiveCh", "0")
                            Next
                        End If

                        '外部MUXは必ず使われるので、上のMUXチェックが外付けビットを決定する
                        For k = firstsensor To lastsensor
                            With MainForm
                                ' Each field is sent only if its control has been created, so
                                ' sensors whose controls MainForm never built are skipped field by
                                ' field.
                                If .ADCActivationCheckBox(i, j, k).Created = True Then
                                    If .ADCActivationCheckBox(i, j, k).Checked = True Then
                                        tempmux = 1
                                    Else
                                        tempmux = 0
                                    End If
                                    ChannelSetting.SetChannelSetting(i + 1, j, k, "ActiveCh", tempmux.ToString)
                                End If

                                If .ADCSensorNameTextBox(i, j, k).Created = True Then
                                    .ADCSensorNameTextBox(i, j, k).Refresh()
                                    ' An empty sensor name is sent as a single space instead of an
                                    ' empty argument.
                                    If .ADCSensorNameTextBox(i, j, k).Text = "" Then
                                        ChannelSetting.SetChannelSetting(i + 1, j, k, "SensName", " ")
                                    Else
                                        ChannelSetting.SetChannelSetting(i + 1, j, k, "SensName", .ADCSensorNameTextBox(i, j, k).Text)
                                    End If
                                End If

                                If .ADCSensorTypeComboBox(i, j, k).Created = True Then
                                    ChannelSetting.SetChannelSetting(i + 1, j, k, "Type", .ADCSensorTypeComboBox(i, j, k).SelectedIndex.ToString)
                                End If

                                If .ADCMeasureMethodComboBox(i, j, k).Created = True Then
                                    ChannelSetting.SetChannelSetting(i + 1, j, k, "MeMethod", .ADCMeasureMethodComboBox(i, j, k).SelectedIndex.ToString)
                                End If

                                If .ADCInputRangeComboBox(i, j, k).Created = True Then
                                    Dim range As Integer
                                    range = 0
                                    ' The value sent is not the raw combo index:
                                    ' ChannelSetting.ConvertVolRangeIndex maps it together with
                                    ' the measuring method index and the "Set" argument.
                                    ' WriteSettingFile stores the raw range index instead.
                                    range = ChannelSetting.ConvertVolRangeIndex(.ADCMeasureMethodComboBox(i, j, k).SelectedIndex, .ADCInputRangeComboBox(i, j, k).SelectedIndex, "Set")
                                    ChannelSetting.SetChannelSetting(i + 1, j, k, "VolRange", range.ToString)
                                End If

                                If .ADCSensorVoltageComboBox(i, j, k).Created = True Then
                                    ChannelSetting.SetChannelSetting(i + 1, j, k, "OutVolta", .ADCSensorVoltageComboBox(i, j, k).SelectedIndex.ToString)
                                End If

                                If .ADCPreheatTimeComboBox(i, j, k).Created = True Then
                                    ChannelSetting.SetChannelSetting(i + 1, j, k, "PreheatT", .ADCPreheatTimeComboBox(i, j, k).SelectedIndex.ToString)
                                End If


                                ' One progress step for each sensor visited; caller 1 moves
                                ' MainForm's bar instead of this dialog's.
                                If caller = 1 Then
                                    MainForm.MainFormProgressBar.Value += 1
                                    MainForm.Update()
                                Else
                                    SaveSettingFileDialogProgressBar.Value += 1
                                    SaveSettingFileDialogProgressBar.Update()
                                End If

                            End With
                        Next
                    Next
                Next

                '残りチャネル数を数え、ProgressBarの残り値を各種設定のチャネル数で均等に割る。
                If caller = 0 Then
                    ProgValue = SaveSettingFileDialogProgressBar.Maximum - SaveSettingFileDialogProgressBar.Value
                    RestProgValue = CInt(ProgValue / 8 - 1)
                End If

                'パルスカウンタ設定   pulse counter1-4,DiFZCx6ch 'メニュー1-5
                Dim CounterName As String
                CounterName = ""
                ' Values 1 to 4 of i are the pulse counters and 5 and 6 the two zero-cross
                ' counters. They are sent as counter numbers 1 to 6, with k as the enable flag.
                For i As Integer = 1 To 6
                    Select Case i
                        Case 1
                            If MainForm.Counter1CheckBox.Checked = True Then
                                k = 1
                            Else
                                k = 0
                            End If
                            CounterName = Trim(MainForm.PulseCounter1NameTextBox.Text)
                        Case 2
                            If MainForm.Counter2CheckBox.Checked = True Then
                                k = 1
                            Else
                                k = 0
                            End If
                            CounterName = Trim(MainForm.PulseCounter2NameTextBox.Text)
                        Case 3
                            If MainForm.Counter3CheckBox.Checked = True Then
                                k = 1
                            Else
                                k = 0
                            End If
                            CounterName = Trim(MainForm.PulseCounter3NameTextBox.Text)
                        Case 4
                            If MainForm.Counter4CheckBox.Checked = True Then
                                k = 1
                            Else
                                k = 0
                            End If
                            CounterName = Trim(MainForm.PulseCounter4NameTextBox.Text)
                        Case 5
                            If MainForm.ZeroCrossCh1CheckBox.Checked = True Then
                                k = 1
                            Else
                                k = 0
                            End If
                            CounterName = Trim(MainForm.ZeroCrossCounter1NameTextBox.Text)
                        Case 6
                            If MainForm.ZeroCrossCh2CheckBox.Checked = True Then
                                k = 1
                            Else
                                k = 0
                            End If
                            CounterName = Trim(MainForm.ZeroCrossCounter2NameTextBox.Text)
                    End Select
                    ' Unread input and unsent output are dropped before each counter's UseCount
                    ' and CntName pair.
                    MainForm.USBSerialPort.DiscardInBuffer()
                    MainForm.USBSerialPort.DiscardOutBuffer()
                    ' The replies to these two commands go into Readdat and are not tested.
                    Readdat = ChannelSetting.SetChannelSetting(i, 0, 0, "UseCount", k.ToString)
                    Readdat = ChannelSetting.SetChannelSetting(i, 0, 0, "CntName", CounterName)

                    If caller = 1 Then
                        MainForm.MainFormProgressBar.Value += 1
                        MainForm.Update()
                    Else
                        SaveSettingFileDialogProgressBar.Value += RestProgValue
                        SaveSettingFileDialogProgressBar.Update()
                    End If
                Next
                    '通信設定 com1,2
                    Dim SensorName As String

                    SensorName = ""
                    ' Each COM port sends COMPORTSETTING first, then UseCOM and ComName, with k as
                    ' the enable flag chosen in the Select.
                    For i As Integer = 1 To 2
                        Select Case i
                            Case 1
                                If MainForm.UseCom1CheckBox.Checked = True Then
                                    k = 1
                                Else
                                    k = 0
                                End If
                                ' COMPORTSETTING is one space-separated string. It holds the baud,
                                ' parity, stop bit and flow control indexes, then the COM 12 V
                                ' preheat index, which comes from one combo shared by both ports.
                                ' The transmission interval divided by 50 and the data string
                                ' length follow. Example: an interval of 500 is sent as 10, while
                                ' WriteSettingFile stores 500.
                                Readdat = ChannelSetting.SetChannelSetting(i, 0, 0, "COMPORTSETTING", _
                                                      MainForm.COM1BaudrateComboBox.SelectedIndex.ToString _
                                                          & " " & MainForm.COM1ParityComboBox.SelectedIndex.ToString _
                                                          & " " & MainForm.COM1StopbitComboBox.SelectedIndex.ToString _
                                                          & " " & MainForm.COM1ControlComboBox.SelectedIndex.ToString _
                                                          & " " & MainForm.COM_12VPreheatTimeComboBox.SelectedIndex.ToString _
                                                          & " " & (MainForm.COM1TransmissionIntervalNumericUpDown.Value / 50).ToString _
                                                          & " " & MainForm.COM1DatastringslengthNumericUpDown.Value.ToString)
                                SensorName = Trim(MainForm.COM1SensornameTextBox.Text)
                            Case 2
                                If MainForm.UseCom2CheckBox.Checked = True Then
                                    k = 1
                                Else
                                    k = 0
                                End If
                                Readdat = ChannelSetting.SetChannelSetting(i, 0, 0, "COMPORTSETTING", _
                                                     MainForm.COM2BaudrateComboBox.SelectedIndex.ToString _
                                                         & " " & MainForm.COM2ParityComboBox.SelectedIndex.ToString _
                                                         & " " & MainForm.COM2StopbitComboBox.SelectedIndex.ToString _
                                                         & " " & MainForm.COM2ControlComboBox.SelectedIndex.ToString _
                                                         & " " & MainForm.COM_12VPreheatTimeComboBox.SelectedIndex.ToString _
                                                         & " " & (MainForm.COM2TransmissionIntervalNumericUpDown.Value / 50).ToString _
                                                         & " " & MainForm.COM2DatastringslengthNumericUpDown.Value.ToString)
                                SensorName = Trim(MainForm.COM2SensornameTextBox.Text)
                        End Select
                        Readdat = ChannelSetting.SetChannelSetting(i, 0, 0, "UseCOM", k.ToString)
                        Readdat = ChannelSetting.SetChannelSetting(i, 0, 0, "ComName", SensorName)
                        If caller = 1 Then
                            MainForm.MainFormProgressBar.Value += 1
                            MainForm.Update()
                        Else
                            SaveSettingFileDialogProgressBar.Value += RestProgValue
                            SaveSettingFileDialogProgressBar.Update()
                        End If
                    Next


                    ' The closing CR and the SyncMesureSettings flag are reached only when every
                    ' step above ran without an exception.
                    ChannelSetting.SendCR()
                    MainForm.SyncMesureSettings = True

            Else
                Return (0)
            End If
        Catch ex As Exception

            ' Both branches return 0; the OK branch also closes this dialog before returning.
            Dim result As System.Windows.Forms.DialogResult = MessageBox.Show(ex.Message & vbCr & "communication timeout!" & vbCrLf & _
                                                                              "Logger Not Found!", _
                                                                              MainForm.DialogTitleStr, MessageBoxButtons.OK, _
                                                                              MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

            'OKがクリックされたとき
            If result = DialogResult.OK Then
                Me.Close()
                Return (0)
            Else
                Return (0)
            End If
        End Try
        ' With caller 1, MainForm's bar is cleared after a successful run. Failures return earlier
        ' and leave that bar as it is.
        If caller = 1 Then
            MainForm.MainFormProgressBar.Value = 0
            MainForm.Update()
        End If
        Return (1)
    End Function


    ''' <summary>
    ''' Asks for a target file, then writes MainForm's settings as CRLF-terminated comma-separated
    ''' lines: header values, one row per analog sensor, counters, COM ports and, optionally,
    ''' equations. Returns False only when the save dialog is cancelled, and True once the file is
    ''' closed.
    ''' </summary>
    Friend Function WriteSettingFile()
        'メニュー2-1
        Dim SfdDialog As New SaveFileDialog()
        Dim i, j, k As Integer

        ' The suggested name is the file name box text without its extension.
        SfdDialog.FileName = Path.GetFileNameWithoutExtension(MainForm.SettingFileNameTextBox.Text)
        SfdDialog.InitialDirectory = Application.StartupPath
        SfdDialog.Filter = "E-LOGSettingFile(*.esf)|*.esf|すべてのファイル(*.*)|*.*"
        SfdDialog.FilterIndex = 1
        SfdDialog.Title = "Save E-LOG SettingFile"
        ' RestoreDirectory puts the process's current directory back after the dialog closes.
        SfdDialog.RestoreDirectory = True
        SfdDialog.OverwritePrompt = True
        SfdDialog.CheckPathExists = True

        If (SfdDialog.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            Console.WriteLine(SfdDialog.FileName)
        Else
            Dim Stop1 As Boolean = True
            Return (False)
        End If

        ' Passing False for append truncates any existing file, which OverwritePrompt has already
        ' had the user confirm. Shift-JIS lets Japanese text in names be stored.
        Dim sr As New System.IO.StreamWriter(SfdDialog.FileName, False, System.Text.Encoding.GetEncoding("shift_jis"))
        ' The box is updated to the chosen name before writing, so the SettingFileName line and
        ' any later logger write both use the name just picked.
        MainForm.SettingFileNameTextBox.Text = Path.GetFileNameWithoutExtension(SfdDialog.FileName)

        sr.Write("SettingFileName," & RTrim(MainForm.SettingFileNameTextBox.Text) & vbCrLf)
        sr.Write("StationName," & RTrim(MainForm.StationNameTextBox.Text) & vbCrLf)
        ' The raw combo index is stored here, whereas the logger write sends index 0 as "32".
        sr.Write("MeasureInterval," & MainForm.ADCIntervalComboBox.SelectedIndex & vbCrLf)
        ' Uses the same bit packing as WriteSettingToLogger: temperature 1, battery 2, both 3.
        Dim tempresult As Integer = 0

        If MainForm.LogPCBTemperatureCheckBox.Checked = False And MainForm.LogBatteryVoltageCheckBox.Checked = False Then
            tempresult = 0
        End If
        If MainForm.LogPCBTemperatureCheckBox.Checked = True And MainForm.LogBatteryVoltageCheckBox.Checked = False Then
            tempresult = 1
        End If
        If MainForm.LogPCBTemperatureCheckBox.Checked = False And MainForm.LogBatteryVoltageCheckBox.Checked = True Then
            tempresult = 2
        End If
        If MainForm.LogPCBTemperatureCheckBox.Checked = True And MainForm.LogBatteryVoltageCheckBox.Checked = True Then
            tempresult = 3
        End If

        sr.Write("Log Temperature BatVol," & tempresult.ToString & vbCrLf)

        'テーブル注釈欄を書き込む
        sr.Write("MeasureMentStatus" & vbCrLf)
        ' Column header for the channel rows below; the Filter column is always written as 0.
        sr.Write("CH,MUX,Active,SensorName,Type,MesurementMethod,Range,Filter,SensorVoltage,PreheatTime" & vbCrLf)

        '測定設定保存
        For i = 0 To MainForm.index_max_num

            Dim formindex As Integer = 0
            ' DoEvents once per channel keeps the window responding while the rows are written.
            Application.DoEvents()
            ' The rows cover j up to subindex_max_num and every k up to extindex_max_num, whatever
            ' the MUX checkbox says.
            For j = 0 To MainForm.subindex_max_num
                For k = 0 To MainForm.extindex_max_num
                    ' The row key is CH, then the 1-based channel, the 1-based MUX position and
                    ' the 0-based sensor; for example, i = 0, j = 0, k = 2 gives CH1-1-2. Booleans
                    ' concatenate as True or False. Indexes are raw SelectedIndex values, so a
                    ' combo with nothing selected is written as -1.
                    sr.Write("CH" & (i + 1).ToString & "-" & (j + 1).ToString & "-" & k.ToString _
                             & "," & MainForm.ADCMUXCheckBoxCh(i, j).Checked _
                             & "," & MainForm.ADCActivationCheckBox(i, j, k).Checked _
                             & "," & Trim(MainForm.ADCSensorNameTextBox(i, j, k).Text) _
                             & "," & MainForm.ADCSensorTypeComboBox(i, j, k).SelectedIndex _
                             & "," & MainForm.ADCMeasureMethodComboBox(i, j, k).SelectedIndex _
                             & "," & MainForm.ADCInputRangeComboBox(i, j, k).SelectedIndex _
                             & "," & "0" _
                             & "," & MainForm.ADCSensorVoltageComboBox(i, j, k).SelectedIndex _
                             & "," & MainForm.ADCPreheatTimeComboBox(i, j, k).SelectedIndex _
                             & vbCrLf)
                Next
            Next
        Next

        ' Each counter line holds the enabled flag, the trimmed name and the multiplier
        ' coefficient; the logger write never sends the coefficient.
        sr.Write("PulseCounter1," & MainForm.Counter1CheckBox.Checked & "," & Trim(MainForm.PulseCounter1NameTextBox.Text) & "," & MainForm.Counter1MultiplierCoefficientNumericUpDown.Value & vbCrLf)
        sr.Write("PulseCounter2," & MainForm.Counter2CheckBox.Checked & "," & Trim(MainForm.PulseCounter2NameTextBox.Text) & "," & MainForm.Counter2MultiplierCoefficientNumericUpDown.Value & vbCrLf)
        sr.Write("PulseCounter3," & MainForm.Counter3CheckBox.Checked & "," & Trim(MainForm.PulseCounter3NameTextBox.Text) & "," & MainForm.Counter3MultiplierCoefficientNumericUpDown.Value & vbCrLf)
        sr.Write("PulseCounter4," & MainForm.Counter4CheckBox.Checked & "," & Trim(MainForm.PulseCounter4NameTextBox.Text) & "," & MainForm.Counter4MultiplierCoefficientNumericUpDown.Value & vbCrLf)

        sr.Write("ZeroCrossCounter1," & MainForm.ZeroCrossCh1CheckBox.Checked & "," & Trim(MainForm.ZeroCrossCounter1NameTextBox.Text) & "," & MainForm.ZeroCrossCounter1MultiplierCoefficientNumericUpDown.Value & vbCrLf)
        sr.Write("ZeroCrossCounter2," & MainForm.ZeroCrossCh2CheckBox.Checked & "," & Trim(MainForm.ZeroCrossCounter2NameTextBox.Text) & "," & MainForm.ZeroCrossCounter2MultiplierCoefficientNumericUpDown.Value & vbCrLf)

        ' COM lines store the transmission interval undivided and add the text encoding index, so
        ' they differ from the COMPORTSETTING string sent to the logger.
        sr.Write("COMPort1," & MainForm.UseCom1CheckBox.Checked & "," & Trim(MainForm.COM1SensornameTextBox.Text) & "," & MainForm.COM1BaudrateComboBox.SelectedIndex & "," & MainForm.COM1ParityComboBox.SelectedIndex _
                 & "," & MainForm.COM1StopbitComboBox.SelectedIndex & "," & MainForm.COM1ControlComboBox.SelectedIndex _
                 & "," & MainForm.COM_12VPreheatTimeComboBox.SelectedIndex.ToString _
                 & "," & MainForm.COM1TransmissionIntervalNumericUpDown.Value.ToString _
                 & "," & MainForm.COM1DatastringslengthNumericUpDown.Value.ToString _
                 & "," & MainForm.COM1TextEncofingComboBox.SelectedIndex _
                 & vbCrLf)
        sr.Write("COMPort2," & MainForm.UseCom2CheckBox.Checked & "," & Trim(MainForm.COM2SensornameTextBox.Text) & "," & MainForm.COM2BaudrateComboBox.SelectedIndex & "," & MainForm.COM2ParityComboBox.SelectedIndex _
                 & "," & MainForm.COM2StopbitComboBox.SelectedIndex & "," & MainForm.COM2ControlComboBox.SelectedIndex _
                 & "," & MainForm.COM_12VPreheatTimeComboBox.SelectedIndex.ToString _
                 & "," & MainForm.COM2TransmissionIntervalNumericUpDown.Value.ToString _
                 & "," & MainForm.COM2DatastringslengthNumericUpDown.Value.ToString _
                 & "," & MainForm.COM2TextEncofingComboBox.SelectedIndex _
                 & vbCrLf)

        ' Equations are written only when formula use is checked, and only for equation boxes that
        ' exist and are not empty. Each line is keyed like the channel rows and puts the parameter
        ' label text before the equation.
        If MainForm.UseCalculationFormulaCheckBox.Checked = True Then
            For i = 0 To MainForm.index_max_num
                For j = 0 To MainForm.subindex_max_num
                    For k = 0 To MainForm.extindex_max_num
                        With MainForm
                            If .CalcEquationTextBox(i, j, k).Created = True And .CalcEquationTextBox(i, j, k).Text <> "" Then
                                sr.Write("Equation" & (i + 1).ToString & "-" & (j + 1).ToString & "-" & k.ToString _
                                         & "," & .CalcParametersNamelabel(i, j, k).Text _
                                         & "," & .CalcEquationTextBox(i, j, k).Text _
                                         & vbCrLf)
                            End If
                        End With

                    Next
                Next
            Next
        End If

        ' Closing flushes the buffered text to disk. An exception from any earlier write leaves
        ' this method before the file is closed.
        sr.Close()

        Return (True)
    End Function


    ''' <summary>
    ''' Resets the bar and the prompt label each time the form loads.
    ''' </summary>
    Private Sub SaveSettingFileDialog_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        SaveSettingFileDialogProgressBar.Minimum = 0
        SaveSettingFileDialogProgressBar.Value = 0
        SaveSettingFileDialogLabel.Text = "Select write target"
    End Sub

    '--------------------------------------------------------------------------------------
    '※　処理速度の影響を確認するためわざとSleepを入れています
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        ' This loop runs up to 100 steps, each sleeping for the interval passed as the argument,
        ' and stops at a cancel request.
        Dim bgWorker As System.ComponentModel.BackgroundWorker = _
            DirectCast(sender, BackgroundWorker)
        ' e.Argument must be convertible by CInt; it is the sleep per step, in milliseconds.
        Dim mSecIntarval As Integer = CInt(e.Argument)

        For i As Integer = 1 To 100
            '中止ボタンがクリックされたか調べる
            If bgWorker.CancellationPending Then
                e.Cancel = True
                Exit For
            End If
            Threading.Thread.Sleep(mSecIntarval)
            '進捗状況を報告する
            bgWorker.ReportProgress(i, CStr(i) & "% 終了しました")
        Next i

        ' The result is the nominal total sleep time; for example, an argument of 50 gives 5000
        ' ms.
        e.Result = mSecIntarval * 100

    End Sub
 
End Class
