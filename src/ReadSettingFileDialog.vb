' Loads the measurement configuration into MainForm's controls from one of two sources: the logger
' connected on MainForm.USBSerialPort, or a comma-separated setting file the user chooses. Both
' paths first fill the class-level buffer arrays, indexed by channel, subchannel and extension
' index. They then reset MainForm's per-channel controls to defaults and copy the buffers into
' them. The logger path does this straight after querying, while the file path does it when it
' meets a line whose key contains PulseCounter1. The logger path asks for each setting through
' ChannelSetting.SendChannelSetting and sends every exception to one error message. The file path
' chooses how to parse each line by its line number and its first field. The two button handlers
' disable the dialog's buttons around a read, enable them again afterwards and close the dialog.
Option Strict Off
Option Explicit On

Friend Class ReadSettingFileDialog

    ''' <summary>
    ''' Holds the MUX flag for each channel and subchannel pair, sized with MainForm's inclusive
    ''' upper bounds. Like the arrays below, it is a field, so its values survive between reads on
    ''' the same dialog instance. Any element that a read does not overwrite keeps its earlier
    ''' value, or the type default.
    ''' </summary>
    Dim MUXChBuff(MainForm.index_max_num, MainForm.subindex_max_num) As Boolean
    ''' <summary>
    ''' Per-channel settings indexed by channel, subchannel and extension index, each filled by one
    ''' of the two read paths and later copied into the matching MainForm control. The integer
    ''' arrays are used as combo box indexes, so a value outside a box's item range raises an
    ''' exception when it is applied.
    ''' </summary>
    Dim ADCActivateBuff(MainForm.index_max_num, MainForm.subindex_max_num, MainForm.extindex_max_num) As Boolean
    ''' <summary>
    ''' Sensor names. The logger path never stores an empty string here, because it puts a single
    ''' space in its place.
    ''' </summary>
    Dim ADCSensorNameBuff(MainForm.index_max_num, MainForm.subindex_max_num, MainForm.extindex_max_num) As String
    Dim ADCMesurementMethodBuff(MainForm.index_max_num, MainForm.subindex_max_num, MainForm.extindex_max_num) As Integer
    Dim ADCInputRangeBuff(MainForm.index_max_num, MainForm.subindex_max_num, MainForm.extindex_max_num) As Integer
    Dim ADCSensorTypeBuff(MainForm.index_max_num, MainForm.subindex_max_num, MainForm.extindex_max_num) As Integer
    Dim ADCSensorVoltageBuff(MainForm.index_max_num, MainForm.subindex_max_num, MainForm.extindex_max_num) As Integer
    Dim ADCPreheatTimeBuff(MainForm.index_max_num, MainForm.subindex_max_num, MainForm.extindex_max_num) As Integer

    ''' <summary>
    ''' Closes without reading anything, so MainForm keeps its current settings.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' ReadSettingFile reports a malformed file itself, so the buttons are always given back.
    ''' </summary>
    Private Sub ReadSettingFileFromPCButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReadSettingFileFromPCButton.Click

        ' Both buttons stay disabled for the whole read, including while the file chooser is open.
        ' The logger button is not touched on this path.
        ReadSettingFileFromPCButton.Enabled = False
        Cancel_Button.Enabled = False

        ReadSettingFile()

        ReadSettingFileFromPCButton.Enabled = True
        Cancel_Button.Enabled = True

        ' The dialog closes whether a file was read, the chooser was cancelled or the read stopped
        ' on an error.
        Me.Close()
    End Sub

    Private Sub ReadSettingFileFromLoggerButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReadSettingFileFromLoggerButton.Click
        ' All three buttons are disabled and MainForm's save button is hidden during the serial
        ' read, because ReadSettingFromLogger pumps window messages with Application.DoEvents in
        ' its counter and port loops.
        ReadSettingFileFromPCButton.Enabled = False
        Cancel_Button.Enabled = False

        ReadSettingFileFromLoggerButton.Enabled = False
        MainForm.SaveSettingFileButton.Hide()

        ' ReadSettingFromLogger catches its own exceptions, so the steps below always run, even
        ' after its error handler has already closed the dialog.
        ReadSettingFromLogger()

        ReadSettingFileFromPCButton.Enabled = True
        Cancel_Button.Enabled = True
        ReadSettingFileFromLoggerButton.Enabled = True
        ' Passes False to MainForm.Change_button_color after the read, whatever its outcome,
        ' before the save button is shown again.
        MainForm.Change_button_color(False)
        MainForm.SaveSettingFileButton.Show()
        Me.Close()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Reads the logger's settings in a fixed order: file and station names, then the per-channel
    ''' values into the buffers, then the buffers into MainForm's controls, then the temperature and
    ''' battery flag, six counters, two COM ports and the interval. Nothing happens when the port is
    ''' closed. An empty file-name reply, or one containing "Err", ends the read early.
    ''' MainForm.SyncMesureSettings is set only when the whole sequence finishes.
    ''' </summary>
    Friend Sub ReadSettingFromLogger()
        Dim ChannelNo As Integer = 0
        Dim subChannel As Integer = 0
        Dim subsubChannel As Integer = 0
        Dim sendstring As String
        Dim recvstring As String
        Dim bufstr As String

        Dim buffint As Integer
        Dim Buffa, Buffb As Integer
        Dim DatabufferStr As String
        Dim Databuffer() As String
        Dim buffint2 As Integer
        Dim buffint3 As Integer
        Dim buffint4 As Integer
        Dim buffdbl As Double
        Dim CountNo As Integer
        Dim UseCount As Integer
        Dim CountName As String
        Dim ComName As String
        Dim UseCom As Integer

        Try
            ' The bar moves forward once for each channel triple in the query loop, once for each
            ' counter and once for each COM port.
            ReadSettingFileDialogProgressBar.Minimum = 0
            ReadSettingFileDialogProgressBar.Maximum = 156

            ReadSettingFileDialogProgressBar.Value = 0

            If (MainForm.USBSerialPort.IsOpen = True) Then

                ' Dropping whatever is pending in both directions keeps older bytes from being
                ' taken as the reply to the first query.
                MainForm.USBSerialPort.DiscardInBuffer()
                MainForm.USBSerialPort.DiscardOutBuffer()

                ReadSettingFileDialogLabel.Text = "Read Mesurement setting..."
                'ロガー設定を読み込む
                'Fname
                recvstring = ChannelSetting.SendChannelSetting(0, 0, 0, "SetFName", MainForm.SerialTimeout)
                ' An empty file-name reply ends the read with no message, and a reply containing
                ' "Err" ends it with a storage message. In both cases the station name and
                ' channels are not read, and SyncMesureSettings is left as it was.
                If (recvstring <> "") Then
                    If (recvstring.Contains("Err")) Then
                        MessageBox.Show("Can't find storage!", MainForm.DialogTitleStr, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If
                    ' Carriage returns become spaces and both ends are trimmed, so a reply of
                    ' "LOG01" followed by a CR puts "LOG01" in the box.
                    recvstring = Trim(recvstring.Replace(vbCr, " "))
                    MainForm.SettingFileNameTextBox.Text = recvstring
                Else
                    Exit Sub
                End If
                'Sname
                recvstring = ChannelSetting.SendChannelSetting(0, 0, 0, "StatName", MainForm.SerialTimeout)
                ' Unlike the file name, an "Err" reply here leaves the station name text as it
                ' was, and the read carries on.
                If (recvstring.Contains("Err") = False) Then
                    recvstring = Trim(recvstring.Replace(vbCr, " "))
                    MainForm.StationNameTextBox.Text = recvstring
                End If
                Me.Update()

                ' Resets every channel control to its default before any channel query:
                ' measurement method index 1, input range index 2, sensor type, voltage and
                ' preheat index 0, inactive, and MUX unchecked.
                For ChannelNo = 0 To MainForm.index_max_num
                    For subChannel = 0 To MainForm.subindex_max_num
                        MainForm.ADCMUXCheckBoxCh(ChannelNo, subChannel).Checked = False
                        For subsubChannel = 0 To MainForm.extindex_max_num
                            MainForm.ADCMeasureMethodComboBox(ChannelNo, subChannel, subsubChannel).SelectedIndex = 1
                            MainForm.ADCActivationCheckBox(ChannelNo, subChannel, subsubChannel).Checked = False
                            If (subsubChannel = 0) Then
                                ' The & operator binds more loosely than + and *, so the number is
                                ' worked out first. For example, ChannelNo 1 and subChannel 0 give
                                ' "Sensor3".
                                MainForm.ADCSensorNameTextBox(ChannelNo, subChannel, subsubChannel).Text = "Sensor" & ChannelNo * 2 + subChannel + 1
                            Else
                                ' Here only ChannelNo + 1 is added, and the other values are
                                ' joined digit by digit. For example, ChannelNo 1, subChannel 0
                                ' and subsubChannel 2 give "Sensor202".
                                MainForm.ADCSensorNameTextBox(ChannelNo, subChannel, subsubChannel).Text = "Sensor" & ChannelNo + 1 & subChannel & subsubChannel
                            End If
                            MainForm.ADCSensorTypeComboBox(ChannelNo, subChannel, subsubChannel).SelectedIndex = 0
                            MainForm.ADCInputRangeComboBox(ChannelNo, subChannel, subsubChannel).SelectedIndex = 2
                            MainForm.ADCSensorVoltageComboBox(ChannelNo, subChannel, subsubChannel).SelectedIndex = 0
                            MainForm.ADCPreheatTimeComboBox(ChannelNo, subChannel, subsubChannel).SelectedIndex = 0
                            MainForm.ADChNumLabels(ChannelNo, subChannel, subsubChannel).Refresh()
                        Next
                    Next
                Next

                ' Query loop: each setting of each triple is fetched into the buffers, with the
                ' channel passed one-based (ChannelNo + 1) and the subchannel and extension index
                ' passed as they are. A reply containing "Err" skips the store, so that element
                ' keeps its earlier buffer value. That value, not the reset default above, is what
                ' the apply loop later writes into the control.
                For ChannelNo = 0 To MainForm.index_max_num
                    For subChannel = 0 To MainForm.subindex_max_num
                        MainForm.ADCMUXCheckBoxCh(ChannelNo, subChannel).Checked = False
                        For subsubChannel = 0 To MainForm.extindex_max_num
                            'MUXチャンネルか確認
                            recvstring = ChannelSetting.SendChannelSetting(ChannelNo + 1, subChannel, 0, "UseMUXCh", MainForm.SerialTimeout)
                            If (recvstring.Contains("Err") = False) Then
                                ' Any number other than 1 clears the flag. A reply that is not a
                                ' number throws, which ends the whole read in the handler at the
                                ' bottom.
                                If (Integer.Parse(recvstring) = 1) Then
                                    MUXChBuff(ChannelNo, subChannel) = True
                                Else
                                    MUXChBuff(ChannelNo, subChannel) = False
                                End If
                            End If

                            'MesurementMethod
                            recvstring = ChannelSetting.SendChannelSetting(ChannelNo + 1, subChannel, subsubChannel, "MeMethod", MainForm.SerialTimeout)
                            If (recvstring.Contains("Err") = False) Then
                                ADCMesurementMethodBuff(ChannelNo, subChannel, subsubChannel) = Integer.Parse(recvstring)
                            End If

                            'Activation
                            recvstring = ChannelSetting.SendChannelSetting(ChannelNo + 1, subChannel, subsubChannel, "ActiveCh", MainForm.SerialTimeout)
                            ' As with the MUX flag, only a reply of 1 marks the channel as active.
                            If (recvstring.Contains("Err") = False) Then
                                If (Integer.Parse(recvstring) = 1) Then
                                    ADCActivateBuff(ChannelNo, subChannel, subsubChannel) = True
                                Else
                                    ADCActivateBuff(ChannelNo, subChannel, subsubChannel) = False
                                End If
                            End If

                            'Sensor Name
                            recvstring = ChannelSetting.SendChannelSetting(ChannelNo + 1, subChannel, subsubChannel, "SensName", MainForm.SerialTimeout)
                            If (recvstring.Contains("Err") = False) Then
                                ' Carriage returns become spaces and only leading blanks are
                                ' removed, so trailing spaces from the reply stay in the name.
                                recvstring = LTrim(recvstring.Replace(vbCr, " "))
                                If recvstring = "" Then recvstring = " "  ' テキストの空状態を回避
                                ADCSensorNameBuff(ChannelNo, subChannel, subsubChannel) = recvstring
                            End If

                            'Mesurement Method
                            recvstring = ChannelSetting.SendChannelSetting(ChannelNo + 1, subChannel, subsubChannel, "MeMethod", MainForm.SerialTimeout)
                            If (recvstring.Contains("Err") = False) Then
                                ADCMesurementMethodBuff(ChannelNo, subChannel, subsubChannel) = Integer.Parse(recvstring)
                            End If

                            'Input Range
                            recvstring = ChannelSetting.SendChannelSetting(ChannelNo + 1, subChannel, subsubChannel, "VolRange", MainForm.SerialTimeout)
                            If (recvstring.Contains("Err") = False) Then
                                ' The raw reply is held in buffint4 only until
                                ' ConvertVolRangeIndex turns it into the value stored and later
                                ' used as the input range box index.
                                buffint4 = Integer.Parse(recvstring)
                                ' The conversion uses the method just read and buffered above.
                                buffint4 = ChannelSetting.ConvertVolRangeIndex(ADCMesurementMethodBuff(ChannelNo, subChannel, subsubChannel), buffint4, "Send")
                                ADCInputRangeBuff(ChannelNo, subChannel, subsubChannel) = buffint4
                            End If

                            'Sensor Type 
                            recvstring = ChannelSetting.SendChannelSetting(ChannelNo + 1, subChannel, subsubChannel, "Type", MainForm.SerialTimeout)
                            ' Sensor type, sensor voltage and preheat replies are stored as combo
                            ' box indexes exactly as received, with no conversion.
                            If (recvstring.Contains("Err") = False) Then
                                ADCSensorTypeBuff(ChannelNo, subChannel, subsubChannel) = Integer.Parse(recvstring)
                            End If

                            'Sensor Voltage
                            recvstring = ChannelSetting.SendChannelSetting(ChannelNo + 1, subChannel, subsubChannel, "OutVolta", MainForm.SerialTimeout)
                            If (recvstring.Contains("Err") = False) Then
                                ADCSensorVoltageBuff(ChannelNo, subChannel, subsubChannel) = Integer.Parse(recvstring)
                            End If

                            'Preheat Time
                            recvstring = ChannelSetting.SendChannelSetting(ChannelNo + 1, subChannel, subsubChannel, "PreheatT", MainForm.SerialTimeout)
                            If (recvstring.Contains("Err") = False) Then
                                ADCPreheatTimeBuff(ChannelNo, subChannel, subsubChannel) = Integer.Parse(recvstring)
                            End If

                            ReadSettingFileDialogProgressBar.Value += 1

                            ' Repaints the dialog so the bar's progress shows during this long
                            ' query loop, which makes no DoEvents call.
                            Me.Update()
                        Next
                    Next
                Next

                ' Apply loop: copies the buffers into MainForm. Only the measurement method box
                ' for extension index 0 is set from the buffer; the method boxes for the other
                ' extension indexes keep index 1 from the reset.
                For ChannelNo = 0 To MainForm.index_max_num
                    For subChannel = 0 To MainForm.subindex_max_num
                        MainForm.ADCMeasureMethodComboBox(ChannelNo, subChannel, 0).SelectedIndex = ADCMesurementMethodBuff(ChannelNo, subChannel, 0)
                        MainForm.ADCMeasureMethodComboBox(ChannelNo, subChannel, 0).Refresh()

                        ' When the pair is flagged and the method is single-ended, the subChannel
                        ' 0 pass checks box 0, and checks box 1 too if that pair is flagged. With
                        ' any other method, only box 0 is checked. The subChannel 1 pass writes
                        ' nothing in either case, so box 1 stays as the reset or the subChannel 0
                        ' pass left it. A pair that is not flagged simply gets False.
                        If MUXChBuff(ChannelNo, subChannel) = True Then
                            If ADCMesurementMethodBuff(ChannelNo, subChannel, 0) = ChannelSetting.ADCMesureMethod.SingleEnded Then
                                If subChannel = 0 Then
                                    MainForm.ADCMUXCheckBoxCh(ChannelNo, subChannel).Checked = MUXChBuff(ChannelNo, subChannel)
                                    MainForm.ADCMUXCheckBoxCh(ChannelNo, subChannel).Refresh()
                                    ' The subChannel + 1 index assumes MainForm.subindex_max_num
                                    ' is at least 1.
                                    If MUXChBuff(ChannelNo, subChannel + 1) Then
                                        MainForm.ADCMUXCheckBoxCh(ChannelNo, subChannel + 1).Checked = MUXChBuff(ChannelNo, subChannel + 1)
                                        MainForm.ADCMUXCheckBoxCh(ChannelNo, subChannel + 1).Refresh()
                                    End If
                                End If
                            Else
                                If subChannel = 0 Then
                                    MainForm.ADCMUXCheckBoxCh(ChannelNo, subChannel).Checked = MUXChBuff(ChannelNo, subChannel)
                                    MainForm.ADCMUXCheckBoxCh(ChannelNo, subChannel).Refresh()
                                End If
                            End If
                        Else
                            MainForm.ADCMUXCheckBoxCh(ChannelNo, subChannel).Checked = MUXChBuff(ChannelNo, subChannel)
                            MainForm.ADCMUXCheckBoxCh(ChannelNo, subChannel).Refresh()
                        End If

                        ' Each control is set from its buffer and repainted straight away, so rows
                        ' visibly fill in as they are applied.
                        For subsubChannel = 0 To MainForm.extindex_max_num

                            'Sensor Name
                            MainForm.ADCSensorNameTextBox(ChannelNo, subChannel, subsubChannel).Text = ADCSensorNameBuff(ChannelNo, subChannel, subsubChannel)
                            MainForm.ADCSensorNameTextBox(ChannelNo, subChannel, subsubChannel).Refresh()
                            'Input Range
                            MainForm.ADCInputRangeComboBox(ChannelNo, subChannel, subsubChannel).SelectedIndex = ADCInputRangeBuff(ChannelNo, subChannel, subsubChannel)
                            MainForm.ADCInputRangeComboBox(ChannelNo, subChannel, subsubChannel).Refresh()

                            'Sensor Type 
                            MainForm.ADCSensorTypeComboBox(ChannelNo, subChannel, subsubChannel).SelectedIndex = ADCSensorTypeBuff(ChannelNo, subChannel, subsubChannel)
                            MainForm.ADCSensorTypeComboBox(ChannelNo, subChannel, subsubChannel).Refresh()

                            'Sensor Voltage
                            MainForm.ADCSensorVoltageComboBox(ChannelNo, subChannel, subsubChannel).SelectedIndex = ADCSensorVoltageBuff(ChannelNo, subChannel, subsubChannel)
                            MainForm.ADCSensorVoltageComboBox(ChannelNo, subChannel, subsubChannel).Refresh()

                            'Preheat Time
                            MainForm.ADCPreheatTimeComboBox(ChannelNo, subChannel, subsubChannel).SelectedIndex = ADCPreheatTimeBuff(ChannelNo, subChannel, subsubChannel)
                            MainForm.ADCPreheatTimeComboBox(ChannelNo, subChannel, subsubChannel).Refresh()

                            'Activation
                            MainForm.ADCActivationCheckBox(ChannelNo, subChannel, subsubChannel).Checked = ADCActivateBuff(ChannelNo, subChannel, subsubChannel)
                            MainForm.ADCActivationCheckBox(ChannelNo, subChannel, subsubChannel).Refresh()

                            MainForm.ADChNumLabels(ChannelNo, subChannel, subsubChannel).Refresh()

                        Next subsubChannel
                    Next subChannel
                Next ChannelNo
                '---------------------------------------------------------------
                'Voltage TEMPERATURE
                recvstring = ChannelSetting.SendChannelSetting(0, 0, 0, "MeasTempBatVol", MainForm.SerialTimeout)
                If (Integer.Parse(recvstring) = 0) Then
                    MainForm.LogPCBTemperatureCheckBox.Checked = False
                    MainForm.LogBatteryVoltageCheckBox.Checked = False
                ElseIf (Integer.Parse(recvstring) = 1) Then
                    MainForm.LogPCBTemperatureCheckBox.Checked = True
                    MainForm.LogBatteryVoltageCheckBox.Checked = False
                ElseIf (Integer.Parse(recvstring) = 2) Then
                    MainForm.LogPCBTemperatureCheckBox.Checked = False
                    MainForm.LogBatteryVoltageCheckBox.Checked = True
                ElseIf (Integer.Parse(recvstring) = 3) Then
                    MainForm.LogPCBTemperatureCheckBox.Checked = True
                    MainForm.LogBatteryVoltageCheckBox.Checked = True
                End If
                '---------------------------------------------------------------
                'Counter
                bufstr = ""
                ' Counters 1 to 4 feed the pulse counter controls, and counters 5 and 6 feed the
                ' zero-cross controls. Each counter needs three round trips: the use flag, the
                ' name and the accumulated count.
                UseCount = 0
                For CountNo = 1 To 6
                    ' Lets the window handle pending messages between counters, because these
                    ' replies are awaited on the UI thread.
                    Application.DoEvents()
                    recvstring = ChannelSetting.SendChannelSetting(CountNo, 0, 0, "UseCount", MainForm.SerialTimeout)
                    If Integer.Parse(recvstring) = 1 Then
                        UseCount = 1
                    Else
                        UseCount = 0
                    End If
                    recvstring = ChannelSetting.SendChannelSetting(CountNo, 0, 0, "CntName", MainForm.SerialTimeout)
                    ' Unlike the sensor names, counter names are trimmed on both sides.
                    bufstr = LTrim(RTrim(recvstring.Replace(vbCr, " ")))
                    recvstring = ChannelSetting.SendChannelSetting(CountNo, 0, 0, "Counters", MainForm.SerialTimeout)
                    ' The accumulated count is stored in MainForm.CounterAccum for every counter,
                    ' whether it is used or not. A count that does not parse as a Double throws
                    ' and ends the read.
                    MainForm.CounterAccum(CountNo) = Double.Parse(recvstring)
                    Select Case CountNo
                        Case 1
                            If UseCount = 1 Then
                                MainForm.Counter1CheckBox.Checked = True
                                MainForm.PulseCounter1NameTextBox.Text = bufstr
                                MainForm.Counter1MaskedTextBox.Text = MainForm.CounterAccum(CountNo).ToString
                            Else
                                ' An unused counter is only unchecked; its name and count boxes
                                ' keep their earlier text.
                                MainForm.Counter1CheckBox.Checked = False
                            End If
                        Case 2
                            If UseCount = 1 Then
                                MainForm.Counter2CheckBox.Checked = True
                                MainForm.PulseCounter2NameTextBox.Text = bufstr
                                MainForm.Counter2MaskedTextBox.Text = MainForm.CounterAccum(CountNo).ToString
                            Else
                                MainForm.Counter2CheckBox.Checked = False
                            End If
                        Case 3
                            If UseCount = 1 Then
                                MainForm.Counter3CheckBox.Checked = True
                                MainForm.PulseCounter3NameTextBox.Text = bufstr
                                MainForm.Counter3MaskedTextBox.Text = MainForm.CounterAccum(CountNo).ToString
                            Else
                                MainForm.Counter3CheckBox.Checked = False
                            End If
                        Case 4
                            If UseCount = 1 Then
                                MainForm.Counter4CheckBox.Checked = True
                                MainForm.PulseCounter4NameTextBox.Text = bufstr
                                MainForm.Counter4MaskedTextBox.Text = MainForm.CounterAccum(CountNo).ToString
                            Else
                                MainForm.Counter4CheckBox.Checked = False
                            End If
                        Case 5
                            If UseCount = 1 Then
                                MainForm.ZeroCrossCh1CheckBox.Checked = True
                                MainForm.ZeroCrossCounter1NameTextBox.Text = bufstr
                                MainForm.ZeroCrossCounter1MaskedTextBox.Text = MainForm.CounterAccum(CountNo).ToString
                            Else
                                MainForm.ZeroCrossCh1CheckBox.Checked = False
                            End If
                        Case 6
                            If UseCount = 1 Then
                                MainForm.ZeroCrossCh2CheckBox.Checked = True
                                MainForm.ZeroCrossCounter2NameTextBox.Text = bufstr
                                MainForm.ZeroCrossCounter2MaskedTextBox.Text = MainForm.CounterAccum(CountNo).ToString
                            Else
                                MainForm.ZeroCrossCh2CheckBox.Checked = False
                            End If
                    End Select

                    ReadSettingFileDialogProgressBar.Value += 1
                Next

                '---------------------------------------------------------------
                'ComPort
                bufstr = ""
                UseCom = 0
                For CountNo = 1 To 2
                    Application.DoEvents()
                    ' Each port needs three round trips: the use flag, the sensor name and a
                    ' space-separated settings reply.
                    recvstring = ChannelSetting.SendChannelSetting(CountNo, 0, 0, "UseCOM", MainForm.SerialTimeout)
                    If Integer.Parse(recvstring) = 1 Then
                        UseCom = 1
                    Else
                        UseCom = 0
                    End If
                    recvstring = ChannelSetting.SendChannelSetting(CountNo, 0, 0, "ComName", MainForm.SerialTimeout)
                    bufstr = LTrim(RTrim(recvstring.Replace(vbCr, " ")))
                    ' The sensor name is written whether or not the port is in use.
                    If (CountNo = 1) Then
                        MainForm.COM1SensornameTextBox.Text = bufstr
                    Else
                        MainForm.COM2SensornameTextBox.Text = bufstr
                    End If

                    recvstring = ChannelSetting.SendChannelSetting(CountNo, 0, 0, "COMPORTSETTING", MainForm.SerialTimeout)
                    recvstring = LTrim(recvstring)
                    ' After LTrim, the reply is split on single spaces and must have at least
                    ' seven fields: baud rate, parity, stop bit and control indexes, then the
                    ' preheat index, the interval and the data length. Two spaces in a row produce
                    ' an empty field, and parsing that field throws.
                    Dim colors() As String = Split(recvstring, " ")
                    If (CountNo = 1) Then
                        If UseCom = 1 Then
                            MainForm.UseCom1CheckBox.Checked = True
                        Else
                            MainForm.UseCom1CheckBox.Checked = False
                        End If
                        MainForm.COM1BaudrateComboBox.SelectedIndex = UInteger.Parse(colors(0))
                        MainForm.COM1ParityComboBox.SelectedIndex = UInteger.Parse(colors(1))
                        MainForm.COM1StopbitComboBox.SelectedIndex = UInteger.Parse(colors(2))
                        MainForm.COM1ControlComboBox.SelectedIndex = UInteger.Parse(colors(3))
                        ' Both ports write to the same preheat box, so port 2's value, written
                        ' last, is the one that stays.
                        MainForm.COM_12VPreheatTimeComboBox.SelectedIndex = UInteger.Parse(colors(4))
                        ' The interval field is scaled by 50, so a field of 4 gives 200 in the
                        ' box.
                        MainForm.COM1TransmissionIntervalNumericUpDown.Value = UInteger.Parse(colors(5)) * 50
                        MainForm.COM1DatastringslengthNumericUpDown.Value = UInteger.Parse(colors(6))
                    Else
                        If UseCom = 1 Then
                            MainForm.UseCom2CheckBox.Checked = True
                        Else
                            MainForm.UseCom2CheckBox.Checked = False
                        End If
                        MainForm.COM2BaudrateComboBox.SelectedIndex = UInteger.Parse(colors(0))
                        MainForm.COM2ParityComboBox.SelectedIndex = UInteger.Parse(colors(1))
                        MainForm.COM2StopbitComboBox.SelectedIndex = UInteger.Parse(colors(2))
                        MainForm.COM2ControlComboBox.SelectedIndex = UInteger.Parse(colors(3))
                        MainForm.COM_12VPreheatTimeComboBox.SelectedIndex = UInteger.Parse(colors(4))
                        MainForm.COM2TransmissionIntervalNumericUpDown.Value = UInteger.Parse(colors(5)) * 50
                        MainForm.COM2DatastringslengthNumericUpDown.Value = UInteger.Parse(colors(6))
                    End If
                    ReadSettingFileDialogProgressBar.Value += 1
                Next
                ' An interval reply of 32 selects index 0. Any other number is used directly as
                ' the index, so a reply of 5 selects index 5. An "Err" reply leaves the selection
                ' as it was.
                recvstring = ChannelSetting.SendChannelSetting(0, 0, 0, "Interval", MainForm.SerialTimeout)
                If (recvstring.Contains("Err") = False) Then
                    If (Integer.Parse(recvstring) = 32) Then
                        MainForm.ADCIntervalComboBox.SelectedIndex = 0
                    Else
                        MainForm.ADCIntervalComboBox.SelectedIndex = Integer.Parse(recvstring)
                    End If
                End If

                ' After the last query both buffers are cleared again, and a single carriage
                ' return is written to the port.
                MainForm.USBSerialPort.DiscardInBuffer()
                MainForm.USBSerialPort.DiscardOutBuffer()

                bufstr = vbCr
                MainForm.USBSerialPort.Write(bufstr)
                ' This line is reached only when every step above finished without an exception or
                ' an early exit.
                MainForm.SyncMesureSettings = True

            End If  'If (MainForm.USBSerialPort.IsOpen = True) Then

        Catch ex As Exception
            ' Every exception from the sequence, whether a timeout or a reply that fails to parse
            ' or fit a control, is reported with this one message. Controls that were already
            ' updated keep their new values.
            Dim result As DialogResult = MessageBox.Show("Communication timeout!" & vbCrLf & "Logger Not Found!", MainForm.DialogTitleStr, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            If (result = DialogResult.OK) Then
                Me.Close()
            End If
        End Try
    End Sub

    Friend Sub ReadSettingFile()
        Dim ChannelNo As Integer
        Dim subChannel As Integer
        Dim subsubChannel As Integer

        Dim i As Integer
        Dim buff As String
        '-----------------------------------------------------
        ReadSettingFileDialogProgressBar.Maximum = 200
        '-----------------------------------------------------
        '設定でファイルダイアログを表示
        Dim dialog As OpenFileDialog = New OpenFileDialog()

        Dim CoutNo As Integer
        Dim UseCount As Integer
        Dim UseCom As Integer
        Dim ComName As String

        Dim ADCIntervalIndex As Integer
        Dim buffint As Integer
        Dim LineCounter As Integer = 1
        Dim LastLineIndex As Integer = 6
        Dim Databuffer() As String
        Dim buffint2 As Integer
        Dim buffint3 As Integer
        Dim buffint4 As Integer
        Dim MathEQbuff As Boolean = False
        '-----------------------------------------------------
        dialog.FileName = MainForm.SettingFileNameTextBox.Text
        ' Application.StartupPath is the first folder shown, and RestoreDirectory puts the
        ' process's current folder back after the chooser closes.
        dialog.InitialDirectory = Application.StartupPath
        dialog.Filter = "E-LOGSettingFile(*.esf)|*.esf|すべてのファイル(*.*)|*.*"
        dialog.FilterIndex = 1

        dialog.Title = "Read E-LOG SettingFile"

        dialog.RestoreDirectory = True

        dialog.CheckFileExists = True
        dialog.CheckPathExists = True

        ' Any result other than OK, such as Cancel, returns without touching MainForm.
        If (dialog.ShowDialog() = DialogResult.OK) Then

            ' The file is decoded as Shift-JIS, and the Finally below closes the reader on every
            ' exit from the Try.
            Dim sr As New System.IO.StreamReader(dialog.FileName, System.Text.Encoding.GetEncoding("shift_jis"))
            Try
                ' Clears the equation names and texts first, touching only controls whose handles
                ' have been created, so equations that are not in this file do not linger from an
                ' earlier one.
                For ChannelNo = 0 To MainForm.index_max_num
                    For subChannel = 0 To MainForm.subindex_max_num
                        For subsubChannel = 0 To MainForm.extindex_max_num
                            If (MainForm.CalcParametersNamelabel(ChannelNo, subChannel, subsubChannel).Created) Then
                                MainForm.CalcParametersNamelabel(ChannelNo, subChannel, subsubChannel).Text = ""
                            End If
                            If (MainForm.CalcEquationTextBox(ChannelNo, subChannel, subsubChannel).Created) Then
                                MainForm.CalcEquationTextBox(ChannelNo, subChannel, subsubChannel).Text = ""
                            End If
                        Next
                    Next subChannel
                Next ChannelNo

                ' Each line is split on commas with no quoting, so a comma inside a name shifts
                ' every later field.
                While (sr.Peek() <> -1)
                    Databuffer = Split(sr.ReadLine(), ",")

                    ' If the first line lacks the SettingFileName key, or the second lacks
                    ' StationName, the loop stops at once. The steps after the loop still run and
                    ' select interval index 0.
                    If (LineCounter = 1) Then
                        If (Databuffer(0) = "SettingFileName") Then
                            ' RTrim removes trailing blanks only.
                            MainForm.SettingFileNameTextBox.Text = RTrim(Databuffer(1))
                        Else
                            Exit While
                        End If
                    End If
                    If (LineCounter = 2) Then
                        If (Databuffer(0) = "StationName") Then
                            MainForm.StationNameTextBox.Text = RTrim(Databuffer(1))
                        Else
                            Exit While
                        End If
                    End If
                    If (LineCounter = 3) Then
                        ' As in the logger path, 32 maps to index 0. The index is held until the
                        ' loop ends and applied there.
                        If Databuffer(1) = "32" Then
                            ADCIntervalIndex = 0
                        Else
                            ADCIntervalIndex = Integer.Parse(Databuffer(1))
                        End If
                    End If
                    If (LineCounter = 4) Then
                        ' This uses the same mapping as the logger's reply: 1 for PCB temperature,
                        ' 2 for battery voltage, 3 for both and 0 for neither. Other values leave
                        ' both boxes alone.
                        If Integer.Parse(Databuffer(1)) = 0 Then
                            MainForm.LogPCBTemperatureCheckBox.Checked = False
                            MainForm.LogBatteryVoltageCheckBox.Checked = False
                        ElseIf Integer.Parse(Databuffer(1)) = 1 Then
                            MainForm.LogPCBTemperatureCheckBox.Checked = True
                            MainForm.LogBatteryVoltageCheckBox.Checked = False
                        ElseIf Integer.Parse(Databuffer(1)) = 2 Then
                            MainForm.LogPCBTemperatureCheckBox.Checked = False
                            MainForm.LogBatteryVoltageCheckBox.Checked = True
                        ElseIf Integer.Parse(Databuffer(1)) = 3 Then
                            MainForm.LogPCBTemperatureCheckBox.Checked = True
                            MainForm.LogBatteryVoltageCheckBox.Checked = True
                        End If
                    End If
                    If (LineCounter >= 7) And (Databuffer(0).Contains("CH")) Then
                        ChannelNo = Integer.Parse(Databuffer(0).Substring(2, 1)) - 1
                        subChannel = Integer.Parse(Databuffer(0).Substring(4, 1)) - 1
                        subsubChannel = Integer.Parse(Databuffer(0).Substring(6, 1))

                        If subsubChannel = 0 Then
                            ' With Option Strict Off the field text is converted to Boolean, so
                            ' "True", "False" or a number is accepted and anything else throws.
                            ' The MUX flag is taken only from lines for extension index 0.
                            MUXChBuff(ChannelNo, subChannel) = Databuffer(1)
                        End If
                        ' Field order: 1 MUX, 2 active, 3 name, 4 sensor type, 5 method, 6 input
                        ' range, 8 sensor voltage and 9 preheat; field 7 is not read. The range
                        ' index is stored as written, without the conversion the logger path
                        ' applies.
                        ADCMesurementMethodBuff(ChannelNo, subChannel, subsubChannel) = Integer.Parse(Databuffer(5))
                        ADCActivateBuff(ChannelNo, subChannel, subsubChannel) = Databuffer(2)
                        ADCSensorNameBuff(ChannelNo, subChannel, subsubChannel) = RTrim(Databuffer(3))
                        ADCInputRangeBuff(ChannelNo, subChannel, subsubChannel) = Integer.Parse(Databuffer(6))
                        ADCSensorTypeBuff(ChannelNo, subChannel, subsubChannel) = Integer.Parse(Databuffer(4))
                        ADCSensorVoltageBuff(ChannelNo, subChannel, subsubChannel) = Integer.Parse(Databuffer(8))
                        ADCPreheatTimeBuff(ChannelNo, subChannel, subsubChannel) = Integer.Parse(Databuffer(9))
                    End If
                    ' The buffers reach MainForm only here, so channel lines must come before the
                    ' PulseCounter1 line; channel lines after it are buffered but never shown.
                    ' Triples that have no line in the file apply whatever their buffers already
                    ' held.
                    If (Databuffer(0).Contains("PulseCounter1")) Then
                        '------------------------------------------------------------
                        For ChannelNo = 0 To MainForm.index_max_num
                            For subChannel = 0 To MainForm.subindex_max_num
                                MainForm.ADCMUXCheckBoxCh(ChannelNo, subChannel).Checked = False

                                If MainForm.ADCMeasureMethodComboBox(ChannelNo, subChannel, 0).SelectedIndex = ChannelSetting.ADCMesureMethod.SingleEnded And subChannel Then
                                    MainForm.ADCMUXCheckBoxCh(ChannelNo, subChannel).Checked = False
                                End If

                                For subsubChannel = 0 To MainForm.extindex_max_num
                                    MainForm.ADCActivationCheckBox(ChannelNo, subChannel, subsubChannel).Checked = False
                                    If (subsubChannel = 0) Then
                                        MainForm.ADCSensorNameTextBox(ChannelNo, subChannel, subsubChannel).Text = "Sensor" & ChannelNo * 2 + subChannel + 1
                                    Else
                                        MainForm.ADCSensorNameTextBox(ChannelNo, subChannel, subsubChannel).Text = "Sensor" & ChannelNo + 1 & subChannel & subsubChannel
                                    End If
                                    MainForm.ADCMeasureMethodComboBox(ChannelNo, subChannel, subsubChannel).SelectedIndex = 1
                                    MainForm.ADCSensorTypeComboBox(ChannelNo, subChannel, subsubChannel).SelectedIndex = 0
                                    MainForm.ADCInputRangeComboBox(ChannelNo, subChannel, subsubChannel).SelectedIndex = 2
                                    MainForm.ADCSensorVoltageComboBox(ChannelNo, subChannel, subsubChannel).SelectedIndex = 0
                                    MainForm.ADCPreheatTimeComboBox(ChannelNo, subChannel, subsubChannel).SelectedIndex = 0
                                Next
                            Next
                        Next
                        ' This is the same apply step as in the logger path, except that a pair
                        ' that is not flagged is not written and keeps the False set just above.
                        For ChannelNo = 0 To MainForm.index_max_num
                            For subChannel = 0 To MainForm.subindex_max_num
                                MainForm.ADCMeasureMethodComboBox(ChannelNo, subChannel, 0).SelectedIndex = ADCMesurementMethodBuff(ChannelNo, subChannel, 0)
                                MainForm.ADCMeasureMethodComboBox(ChannelNo, subChannel, 0).Refresh()


                                If MUXChBuff(ChannelNo, subChannel) = True Then
                                    If ADCMesurementMethodBuff(ChannelNo, subChannel, 0) = ChannelSetting.ADCMesureMethod.SingleEnded Then
                                        If subChannel = 0 Then
                                            MainForm.ADCMUXCheckBoxCh(ChannelNo, subChannel).Checked = MUXChBuff(ChannelNo, subChannel)
                                            MainForm.ADCMUXCheckBoxCh(ChannelNo, subChannel).Refresh()
                                            If MUXChBuff(ChannelNo, subChannel + 1) Then
                                                MainForm.ADCMUXCheckBoxCh(ChannelNo, subChannel + 1).Checked = MUXChBuff(ChannelNo, subChannel + 1)
                                                MainForm.ADCMUXCheckBoxCh(ChannelNo, subChannel + 1).Refresh()
                                            End If
                                        End If
                                    Else
                                        If subChannel = 0 Then
                                            MainForm.ADCMUXCheckBoxCh(ChannelNo, subChannel).Checked = MUXChBuff(ChannelNo, subChannel)
                                            MainForm.ADCMUXCheckBoxCh(ChannelNo, subChannel).Refresh()
                                        End If
                                    End If
                                End If
                                For subsubChannel = 0 To MainForm.extindex_max_num
                                    'Sensor Name
                                    MainForm.ADCSensorNameTextBox(ChannelNo, subChannel, subsubChannel).Text = ADCSensorNameBuff(ChannelNo, subChannel, subsubChannel)
                                    MainForm.ADCSensorNameTextBox(ChannelNo, subChannel, subsubChannel).Refresh()
                                    'Input Range
                                    MainForm.ADCInputRangeComboBox(ChannelNo, subChannel, subsubChannel).SelectedIndex = ADCInputRangeBuff(ChannelNo, subChannel, subsubChannel)
                                    MainForm.ADCInputRangeComboBox(ChannelNo, subChannel, subsubChannel).Refresh()

                                    'Sensor Type 
                                    MainForm.ADCSensorTypeComboBox(ChannelNo, subChannel, subsubChannel).SelectedIndex = ADCSensorTypeBuff(ChannelNo, subChannel, subsubChannel)
                                    MainForm.ADCSensorTypeComboBox(ChannelNo, subChannel, subsubChannel).Refresh()

                                    'Sensor Voltage
                                    MainForm.ADCSensorVoltageComboBox(ChannelNo, subChannel, subsubChannel).SelectedIndex = ADCSensorVoltageBuff(ChannelNo, subChannel, subsubChannel)
                                    MainForm.ADCSensorVoltageComboBox(ChannelNo, subChannel, subsubChannel).Refresh()

                                    'Preheat Time
                                    MainForm.ADCPreheatTimeComboBox(ChannelNo, subChannel, subsubChannel).SelectedIndex = ADCPreheatTimeBuff(ChannelNo, subChannel, subsubChannel)
                                    MainForm.ADCPreheatTimeComboBox(ChannelNo, subChannel, subsubChannel).Refresh()

                                    'Activation
                                    MainForm.ADCActivationCheckBox(ChannelNo, subChannel, subsubChannel).Checked = ADCActivateBuff(ChannelNo, subChannel, subsubChannel)
                                    MainForm.ADCActivationCheckBox(ChannelNo, subChannel, subsubChannel).Refresh()

                                    MainForm.ADChNumLabels(ChannelNo, subChannel, subsubChannel).Refresh()
                                Next subsubChannel
                            Next subChannel
                        Next ChannelNo
                    End If

                    If (Databuffer(0).Contains("PulseCounter1")) Then
                        ' Field 1 is converted to Boolean, field 2 is the name as written (not
                        ' trimmed) and field 3 is the multiplier. A multiplier outside the box's
                        ' Minimum or Maximum throws and stops the read.
                        MainForm.Counter1CheckBox.Checked = Databuffer(1)
                        MainForm.PulseCounter1NameTextBox.Text = Databuffer(2)
                        MainForm.Counter1MultiplierCoefficientNumericUpDown.Value = Double.Parse(Databuffer(3))
                    End If
                    If (Databuffer(0).Contains("PulseCounter2")) Then
                        MainForm.Counter2CheckBox.Checked = Databuffer(1)
                        MainForm.PulseCounter2NameTextBox.Text = Databuffer(2)
                        MainForm.Counter2MultiplierCoefficientNumericUpDown.Value = Double.Parse(Databuffer(3))
                    End If
                    If (Databuffer(0).Contains("PulseCounter3")) Then
                        MainForm.Counter3CheckBox.Checked = Databuffer(1)
                        MainForm.PulseCounter3NameTextBox.Text = Databuffer(2)
                        MainForm.Counter3MultiplierCoefficientNumericUpDown.Value = Double.Parse(Databuffer(3))
                    End If
                    If (Databuffer(0).Contains("PulseCounter4")) Then
                        MainForm.Counter4CheckBox.Checked = Databuffer(1)
                        MainForm.PulseCounter4NameTextBox.Text = Databuffer(2)
                        MainForm.Counter4MultiplierCoefficientNumericUpDown.Value = Double.Parse(Databuffer(3))
                    End If
                    If (Databuffer(0).Contains("ZeroCrossCounter1")) Then
                        MainForm.ZeroCrossCh1CheckBox.Checked = Databuffer(1)
                        MainForm.ZeroCrossCounter1NameTextBox.Text = Databuffer(2)
                        MainForm.ZeroCrossCounter1MultiplierCoefficientNumericUpDown.Value = Double.Parse(Databuffer(3))
                    End If
                    If (Databuffer(0).Contains("ZeroCrossCounter2")) Then
                        MainForm.ZeroCrossCh2CheckBox.Checked = Databuffer(1)
                        MainForm.ZeroCrossCounter2NameTextBox.Text = Databuffer(2)
                        MainForm.ZeroCrossCounter2MultiplierCoefficientNumericUpDown.Value = Double.Parse(Databuffer(3))
                    End If

                    ' Fields 1 to 10 are the use flag, sensor name, baud rate, parity, stop bit,
                    ' control, preheat, interval, data length and text encoding index. The
                    ' interval is taken as written, without the scaling by 50 used for the logger
                    ' reply.
                    If (Databuffer(0).Contains("COMPort1")) Then
                        MainForm.UseCom1CheckBox.Checked = Databuffer(1)
                        MainForm.COM1SensornameTextBox.Text = Databuffer(2)
                        MainForm.COM1BaudrateComboBox.SelectedIndex = Integer.Parse(Databuffer(3))
                        MainForm.COM1ParityComboBox.SelectedIndex = Integer.Parse(Databuffer(4))
                        MainForm.COM1StopbitComboBox.SelectedIndex = Integer.Parse(Databuffer(5))
                        MainForm.COM1ControlComboBox.SelectedIndex = Integer.Parse(Databuffer(6))
                        MainForm.COM_12VPreheatTimeComboBox.SelectedIndex = UInteger.Parse(Databuffer(7))
                        MainForm.COM1TransmissionIntervalNumericUpDown.Value = UInteger.Parse(Databuffer(8))
                        MainForm.COM1DatastringslengthNumericUpDown.Value = Integer.Parse(Databuffer(9))
                        MainForm.COM1TextEncofingComboBox.SelectedIndex = Integer.Parse(Databuffer(10))
                    End If
                    If (Databuffer(0).Contains("COMPort2")) Then
                        MainForm.UseCom2CheckBox.Checked = Databuffer(1)
                        MainForm.COM2SensornameTextBox.Text = Databuffer(2)
                        MainForm.COM2BaudrateComboBox.SelectedIndex = Integer.Parse(Databuffer(3))
                        MainForm.COM2ParityComboBox.SelectedIndex = Integer.Parse(Databuffer(4))
                        MainForm.COM2StopbitComboBox.SelectedIndex = Integer.Parse(Databuffer(5))
                        MainForm.COM2ControlComboBox.SelectedIndex = Integer.Parse(Databuffer(6))
                        ' This port shares the preheat box with COMPort1, so whichever port line
                        ' comes later in the file decides its value.
                        MainForm.COM_12VPreheatTimeComboBox.SelectedIndex = UInteger.Parse(Databuffer(7))
                        MainForm.COM2TransmissionIntervalNumericUpDown.Value = UInteger.Parse(Databuffer(8))
                        MainForm.COM2DatastringslengthNumericUpDown.Value = Integer.Parse(Databuffer(9))
                        MainForm.COM2TextEncofingComboBox.SelectedIndex = Integer.Parse(Databuffer(10))
                    End If
                    If (LineCounter >= 159) Then
                        If (Databuffer(0).Contains("Equation")) Then
                            MathEQbuff = True
                            MainForm.UseCalculationFormulaCheckBox.Checked = True
                            ChannelNo = Integer.Parse(Databuffer(0).Substring(8, 1)) - 1
                            subChannel = Integer.Parse(Databuffer(0).Substring(10, 1)) - 1
                            subsubChannel = Integer.Parse(Databuffer(0).Substring(12, 1))
                            MainForm.CalcParametersNamelabel(ChannelNo, subChannel, subsubChannel).Text = Databuffer(1)
                            MainForm.CalcEquationTextBox(ChannelNo, subChannel, subsubChannel).Text = Databuffer(2)
                        Else
                            If Not MathEQbuff Then
                                MainForm.UseCalculationFormulaCheckBox.Checked = False
                            End If
                        End If
                    End If

                    ' Maximum is 200, so the bar stays full for the lines of a longer file.
                    ReadSettingFileDialogProgressBar.Value = Math.Min(LineCounter, ReadSettingFileDialogProgressBar.Maximum)

                    LineCounter += 1

                End While
                ' Applied after the loop, whether the loop ended at the end of the file or stopped
                ' early on a bad header.
                MainForm.ADCIntervalComboBox.SelectedIndex = ADCIntervalIndex

                ' Switching to tab index 3 and back shows the calculator page once, then returns
                ' the user to the tab saved in buffint.
                If MainForm.UseCalculationFormulaCheckBox.Checked Then
                    ' 計算式入力パネルを表示すると計算式名と計算式を読み込む
                    buffint = MainForm.MainTabControl.SelectedIndex
                    MainForm.MainTabControl.SelectedIndex = 3
                    MainForm.DataFileCalculatorSettingTabPage.Update()
                    MainForm.DataFileCalculatorSettingTabPage.Show()
                    MainForm.MainTabControl.SelectedIndex = buffint
                End If
                ' The calculator page is refreshed whether or not formulas were used.
                MainForm.DataFileCalculatorSettingTabPage.Refresh()

            Catch ex As Exception
                ' A missing or malformed field stops the read; what was read before it stays.
                MessageBox.Show(ex.Message, MainForm.DialogTitleStr, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Finally
                ' Closes the reader after a full read, after a caught error and after an early
                ' Exit While.
                sr.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Each time the dialog opens, the bar starts empty and the label asks for a source. The bar's
    ''' Maximum is set later by whichever read runs.
    ''' </summary>
    Private Sub ReadSettingFileDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ReadSettingFileDialogProgressBar.Minimum = 0
        ReadSettingFileDialogProgressBar.Value = 0
        ReadSettingFileDialogLabel.Text = "Select read target"
    End Sub
End Class
