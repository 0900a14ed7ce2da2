' Sets up and runs the main window that configures a measuring device over a serial port. It holds
' per-channel state arrays sized by three index bounds, lookup tables that turn combo box indices
' into seconds or captions, and the handlers for load, connect, timer and menu actions. Load must
' run first: it builds every per-channel and calibration control, lists serial ports, applies
' defaults and sums preheat time over the active channels. The connect handler sends queries
' through ChannelSetting in a fixed order and fills the serial, firmware and temperature
' calibration fields; any exception closes the port. Timer1, started in Load, updates the status
' bar, clock pickers and connection captions on each tick and can trigger the display refresh.
Imports System.IO.Ports

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' While True, each Timer1 tick adds one to timer1counter; while False, the tick resets the
    ''' counter to 0.
    ''' </summary>
    Public timer1start As Boolean = False
    ' The connect button's caption at the last auto-reload tick.
    Public BtnStatus As String = ""
    Public timer1counter As UInteger = 0
    ''' <summary>
    ''' These are upper bounds, not counts, because VB arrays declared with them run from 0 to the
    ''' bound. Each per-channel array below therefore holds (7+1)*(1+1)*(8+1) = 144 slots, the same
    ''' figure as max_channel_num.
    ''' </summary>
    Public index_max_num As Integer = 7
    Public subindex_max_num As Integer = 1
    Public extindex_max_num As Integer = 8
    ''' <summary>
    ''' Used as the upper bound of LoggedMesuredVoltage, which gets 145 elements, 0 through 144.
    ''' </summary>
    Public max_channel_num As Integer = 144
    Public MUXoffset As Integer = 16
    Public VoltageRangeNum As Integer = 7
    ''' <summary>
    ''' Field initializers run in declaration order, so these arrays pick up the bound values set
    ''' just above. Changing the bounds later does not resize them. Load ReDims the control arrays
    ''' from the bounds current at that time, and its loops index data and control arrays together,
    ''' so both sets must keep the same shape.
    ''' </summary>
    Public AnalogAcitivate(index_max_num, subindex_max_num, extindex_max_num) As Boolean
    Public DataConvertVariable(index_max_num, subindex_max_num, extindex_max_num) As Double
    Public MesuredVoltage(index_max_num, subindex_max_num, extindex_max_num) As Double
    Public LoggedMesuredVoltage(max_channel_num) As Double
    Public CalcEquationStr(index_max_num, subindex_max_num, extindex_max_num) As String
    Public CalcResultStr(index_max_num, subindex_max_num, extindex_max_num) As String
    ''' <summary>
    ''' Declared with upper bound 6, but the code here uses only indices 1 to 6. Indices 1-4 feed
    ''' the pulse counter boxes, 5-6 feed the zero-cross boxes, and index 0 is never touched.
    ''' </summary>
    Public CounterAccum(6) As Double
    Public CounterActivate(6) As Boolean
    Public DetectSDcard As Boolean = False
    Public CalcCheckError(index_max_num, subindex_max_num, extindex_max_num) As Boolean
    Public SyncMesureSettings As Boolean = False
    ''' <summary>
    ''' Indexed by ADCIntervalComboBox.SelectedIndex. Load picks index 9, which gives 600 seconds,
    ''' and the 0 entry makes the tick show the interval as continuous.
    ''' </summary>
    Public MeasureMentSpanSecArray() As Double = {0, 1, 2, 5, 10, 30, 60, 180, 300, 600, 900, 1800, 3600, 10800, 21600, 43200, 86400}
    ''' <summary>
    ''' Indexed by each channel's preheat combo SelectedIndex when Load totals the preheat time. The
    ''' entries line up with the captions in PreheatTimeArray: "OFF" at index 0 maps to 0, and
    ''' "1min" at index 9 maps to 60 seconds.
    ''' </summary>
    Public PreheatTimeSecArray() As Double = {0, 0.1, 0.2, 0.5, 1, 2, 5, 10, 30, 60, 300, 600, 900, 1800, 0}
    Public SensorTypeArray() As String = {"VoltageInput", "Thermocp K", "Thermocp T", "pt100", "Delta Thermistor"}
    Public MeasureMethodArray() As String = {"SingleEnd", "Differential"}
    Public InputRangeArray() As String = {"0-62.5mV", "0-1250mV", "0-5000mV", "±15mV", "±1250mV", "±5000mV"}
    Public InputRangeMax() As Double = {15, 62.5, 1250, 5000}
    Public SensorVoltageArray() As String = {"OFF", "2.5V", "5V", "12V"}
    Public PreheatTimeArray() As String = {"OFF", "0.1sec", "0.2sec", "0.5sec", "1sec", "2sec", "5sec", "10sec", "30sec", "1min", "5min", "10min", "15min", "30min"}
    Public SettingFileLabelArray() As String = {"FileName", "FileNo", "Serial", "FirmVersion", "SettingFilename", "StationName", "MeasureInterval", "MeasurePoint", "StartTime", "EndTime", ""}
    ''' <summary>
    ''' Caption used for every message box in this file.
    ''' </summary>
    Public DialogTitleStr As String = "E-LOG"

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Order matters here. The control arrays are ReDimmed and filled with new instances before any
    ''' Checked or SelectedIndex is set on them and before the preheat sum reads them. A slot still
    ''' holding Nothing would throw NullReferenceException at those steps.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ResizeRedraw = True


        ' ReDim discards any earlier contents, so every slot is Nothing until the loops below fill
        ' it. The mux checkbox array has only two dimensions, and each calibration array is sized
        ' by VoltageRangeNum, giving 8 elements.
        ReDim DispMeasuredVoltageMaskedTextBox(index_max_num, subindex_max_num, extindex_max_num)
        ReDim DispEquationResultMaskedTextBox(index_max_num, subindex_max_num, extindex_max_num)
        ReDim ADChNumLabels(index_max_num, subindex_max_num, extindex_max_num)
        ReDim ADCActivationCheckBox(index_max_num, subindex_max_num, extindex_max_num)
        ReDim ADCMUXCheckBoxCh(index_max_num, subindex_max_num)
        ReDim ADCSensorNameTextBox(index_max_num, subindex_max_num, extindex_max_num)
        ReDim ADCSensorTypeComboBox(index_max_num, subindex_max_num, extindex_max_num)
        ReDim ADCMeasureMethodComboBox(index_max_num, subindex_max_num, extindex_max_num)
        ReDim ADCInputRangeComboBox(index_max_num, subindex_max_num, extindex_max_num)
        ReDim ADCSensorVoltageComboBox(index_max_num, subindex_max_num, extindex_max_num)
        ReDim ADCPreheatTimeComboBox(index_max_num, subindex_max_num, extindex_max_num)
        ReDim CalcDispVariableLabels(index_max_num, subindex_max_num, extindex_max_num)
        ReDim CalcDispActiveChLabels(index_max_num, subindex_max_num, extindex_max_num)
        ReDim CalcDispSensorNameLabels(index_max_num, subindex_max_num, extindex_max_num)
        ReDim CalcTestValueTextBox(index_max_num, subindex_max_num, extindex_max_num)
        ReDim CalcVariablTextBox(index_max_num, subindex_max_num, extindex_max_num)
        ReDim CalcParametersNamelabel(index_max_num, subindex_max_num, extindex_max_num)
        ReDim CalcDefinedUnitTextBox(index_max_num, subindex_max_num, extindex_max_num)
        ReDim CalcEquationTextBox(index_max_num, subindex_max_num, extindex_max_num)
        ReDim CalcResultTextBox(index_max_num, subindex_max_num, extindex_max_num)
        ReDim CalcCheckEquationBtn(index_max_num, subindex_max_num, extindex_max_num)
        ReDim ADC_DIFF_SYSOffsetCALBtn(VoltageRangeNum)
        ReDim ADC_DIFF_SYSFullScaleCALBtn(VoltageRangeNum)
        ReDim ADC_SINGLE_ODD_SYSOffsetCALBtn(VoltageRangeNum)
        ReDim ADC_SINGLE_ODD_SYSFullScaleCALBtn(VoltageRangeNum)
        ReDim ADC_SINGLE_EVEN_SYSOffsetCALBtn(VoltageRangeNum)
        ReDim ADC_SINGLE_EVEN_SYSFullScaleCALBtn(VoltageRangeNum)
        ReDim ADC_DIFF_SYSOffsetMaskedTextBox(VoltageRangeNum)
        ReDim ADC_DIFF_SYSFullScaleMaskedTextBox(VoltageRangeNum)
        ReDim ADC_SINGLE_ODD_SYSOffsetMaskedTextBox(VoltageRangeNum)
        ReDim ADC_SINGLE_ODD_SYSFullScaleMaskedTextBox(VoltageRangeNum)
        ReDim ADC_SINGLE_EVEN_SYSOffsetMaskedTextBox(VoltageRangeNum)
        ReDim ADC_SINGLE_EVEN_SYSFullScaleMaskedTextBox(VoltageRangeNum)




        ' Cleared while the per-channel controls are built and given defaults, and set True again
        ' once the counter boxes have been written.
        ADCControlsSetDone = False
        Dim index As Integer
        Dim subindex As Integer
        Dim extindex As Integer
        Dim Path As String
        For index = 0 To index_max_num
            For subindex = 0 To subindex_max_num
                ADCMUXCheckBoxCh(index, subindex) = New CheckBox
                For extindex = 0 To extindex_max_num
                    ADChNumLabels(index, subindex, extindex) = New Label
                    ADCActivationCheckBox(index, subindex, extindex) = New CheckBox
                    ADCSensorNameTextBox(index, subindex, extindex) = New TextBox
                    ADCSensorTypeComboBox(index, subindex, extindex) = New ComboBox
                    ADCMeasureMethodComboBox(index, subindex, extindex) = New ComboBox
                    ADCInputRangeComboBox(index, subindex, extindex) = New ComboBox
                    ADCSensorVoltageComboBox(index, subindex, extindex) = New ComboBox
                    ADCPreheatTimeComboBox(index, subindex, extindex) = New ComboBox
                    DispMeasuredVoltageMaskedTextBox(index, subindex, extindex) = New MaskedTextBox
                    DispEquationResultMaskedTextBox(index, subindex, extindex) = New MaskedTextBox
                    AnalogAcitivate(index, subindex, extindex) = False
                    ' Every ext slot under one index gets the same default name; for example, all
                    ' 18 slots with index 3 become "Sensor3".
                    ADCSensorNameTextBox(index, subindex, extindex).Text = "Sensor" + index.ToString
                    CalcDispVariableLabels(index, subindex, extindex) = New Label
                    CalcDispActiveChLabels(index, subindex, extindex) = New Label
                    CalcDispSensorNameLabels(index, subindex, extindex) = New Label
                    CalcTestValueTextBox(index, subindex, extindex) = New TextBox
                    CalcVariablTextBox(index, subindex, extindex) = New TextBox
                    CalcParametersNamelabel(index, subindex, extindex) = New Label
                    CalcDefinedUnitTextBox(index, subindex, extindex) = New TextBox
                    CalcEquationTextBox(index, subindex, extindex) = New TextBox
                    CalcResultTextBox(index, subindex, extindex) = New TextBox
                    CalcCheckEquationBtn(index, subindex, extindex) = New Button
                    DataConvertVariable(index, subindex, extindex) = 0.0
                Next
            Next
        Next
        ' All six kinds of calibration button start disabled, for every voltage range.
        For index = 0 To VoltageRangeNum
            ADC_DIFF_SYSOffsetCALBtn(index) = New Button
            ADC_DIFF_SYSFullScaleCALBtn(index) = New Button
            ADC_SINGLE_ODD_SYSOffsetCALBtn(index) = New Button
            ADC_SINGLE_ODD_SYSFullScaleCALBtn(index) = New Button
            ADC_SINGLE_EVEN_SYSOffsetCALBtn(index) = New Button
            ADC_SINGLE_EVEN_SYSFullScaleCALBtn(index) = New Button
            ADC_DIFF_SYSOffsetMaskedTextBox(index) = New MaskedTextBox
            ADC_DIFF_SYSFullScaleMaskedTextBox(index) = New MaskedTextBox
            ADC_SINGLE_ODD_SYSOffsetMaskedTextBox(index) = New MaskedTextBox
            ADC_SINGLE_ODD_SYSFullScaleMaskedTextBox(index) = New MaskedTextBox
            ADC_SINGLE_EVEN_SYSOffsetMaskedTextBox(index) = New MaskedTextBox
            ADC_SINGLE_EVEN_SYSFullScaleMaskedTextBox(index) = New MaskedTextBox
            ADC_DIFF_SYSOffsetCALBtn(index).Enabled = False
            ADC_DIFF_SYSFullScaleCALBtn(index).Enabled = False
            ADC_SINGLE_ODD_SYSOffsetCALBtn(index).Enabled = False
            ADC_SINGLE_ODD_SYSFullScaleCALBtn(index).Enabled = False
            ADC_SINGLE_EVEN_SYSOffsetCALBtn(index).Enabled = False
            ADC_SINGLE_EVEN_SYSFullScaleCALBtn(index).Enabled = False
        Next '

        ' Lists the port names the system reports. BeginUpdate and EndUpdate hold off repainting
        ' while the items are added.
        With SerialPortComboBox
            ' テキスト設定.
            .Text = "Port"
            ' 一旦すべてクリア.
            .Items.Clear()
            '句が始まりを表しす
            .BeginUpdate()
            '接続されているポート名を取得し、先頭から追加していく.
            Dim port As String
            For Each port In System.IO.Ports.SerialPort.GetPortNames()
                .Items.Add(port)
            Next port
            '句の修了を表す.
            .EndUpdate()
            '解放宣言
        End With
        ' With no ports found, the connect button stays disabled, and the timer tick then reports
        ' "Can not find COM Port". Otherwise the first listed port is preselected.
        If SerialPortComboBox.Items.Count = 0 Then
            ComConnectButton.Enabled = False
        Else
            SerialPortComboBox.SelectedIndex = 0
        End If
        ComConnectButton.Text = "Connect"
        DisconnectToolStripMenuItem.Text = "Connect"
        ProductionTabPage.Show()
        DataFileCalculatorSettingTabPage.Show()
        DrawControl_all(0)
        ADSETTINGTabPage.Show()

        '　ADCの設定をしたあとで
        ADCAllMUXCheckBox.Checked = True '
        ' By default only extindex 0 of each index/subindex pair is active, so 8*2 = 16 channels
        ' start enabled, each with input range index 2. CalcCheckError is cleared for all 144
        ' slots.
        For index = 0 To index_max_num
            For subindex = 0 To subindex_max_num
                For extindex = 0 To extindex_max_num
                    If extindex = 0 Then '
                        ADCActivationCheckBox(index, subindex, extindex).Checked = True
                    Else '
                        ADCActivationCheckBox(index, subindex, extindex).Checked = False
                    End If
                    ADCInputRangeComboBox(index, subindex, extindex).SelectedIndex = 2
                    CalcCheckError(index, subindex, extindex) = False
                Next
            Next
        Next
        For index = 1 To 6
            CounterAccum(index) = 0.0
            CounterActivate(index) = False
        Next

        ' Set back to False after being set True above, so any CheckedChanged handler on it runs
        ' once for each change during load.
        ADCAllMUXCheckBox.Checked = False
        ADCSettingAllMeasureMethodSetCombobox.SelectedIndex = 1

        '　マスターからチェックチャンネルを外す
        For index = 0 To index_max_num
            For subindex = 0 To subindex_max_num
                ADCMUXCheckBoxCh(index, subindex).Checked = False
            Next
        Next '
        ' CounterAccum was zeroed just above, so every counter box starts at "0".
        Counter1MaskedTextBox.Text = CounterAccum(1).ToString()
        Counter2MaskedTextBox.Text = CounterAccum(2).ToString()
        Counter3MaskedTextBox.Text = CounterAccum(3).ToString()
        Counter4MaskedTextBox.Text = CounterAccum(4).ToString()
        ZeroCrossCounter1MaskedTextBox.Text = CounterAccum(5).ToString()
        ZeroCrossCounter2MaskedTextBox.Text = CounterAccum(6).ToString()

        DispCounter1MaskedTextBox.Text = CounterAccum(1).ToString()
        DispCounter2MaskedTextBox.Text = CounterAccum(2).ToString()
        DispCounter3MaskedTextBox.Text = CounterAccum(3).ToString()
        DispCounter4MaskedTextBox.Text = CounterAccum(4).ToString()
        DispZeroCrossCounter1MaskedTextBox.Text = CounterAccum(5).ToString()
        DispZeroCrossCounter2MaskedTextBox.Text = CounterAccum(6).ToString()
        ADCControlsSetDone = True
        PulseCounter1NameTextBox.Text = "PulseCounter1"
        PulseCounter2NameTextBox.Text = "PulseCounter2"
        PulseCounter3NameTextBox.Text = "PulseCounter3"
        PulseCounter4NameTextBox.Text = "PulseCounter4"
        ZeroCrossCounter1NameTextBox.Text = "ZCCounter1"
        ZeroCrossCounter2NameTextBox.Text = "ZCCounter2"

        PulseCounter1NameTextBox.Enabled = True
        PulseCounter2NameTextBox.Enabled = True
        PulseCounter3NameTextBox.Enabled = True
        PulseCounter4NameTextBox.Enabled = True
        ZeroCrossCounter1NameTextBox.Enabled = True
        ZeroCrossCounter2NameTextBox.Enabled = True

        ' Index 9 picks 600 seconds from MeasureMentSpanSecArray, and that value is copied into
        ' MeasureMentSpan below. The combo's items and the array must stay aligned.
        ADCIntervalComboBox.SelectedIndex = 9
        CounterIntegralTimelComboBox.SelectedIndex = 1

        MeasureMentSpan = MeasureMentSpanSecArray(ADCIntervalComboBox.SelectedIndex)
        ReadSettingFileDialog.ReadSettingFileFromLoggerButton.Enabled = False
        SaveSettingFileDialog.SaveSettingFileToLoggerButton.Enabled = False
        SaveSettingFileDialog.SaveSettingFileBothButton.Enabled = False
        ' The refresh and auto-read buttons start disabled. The tick calls the refresh handler
        ' only while DispRefleshButton is enabled, so auto-reload has no effect until something
        ' enables it.
        DispRefleshButton.Enabled = False
        DispAutoReadButton.Enabled = False
        SetTimeBtn.Enabled = False
        Counter1ClearButton.Enabled = False
        Counter2ClearButton.Enabled = False
        Counter3ClearButton.Enabled = False
        Counter4ClearButton.Enabled = False
        ZeroCross1ClearBoxButton.Enabled = False
        ZeroCross2ClearBoxButton.Enabled = False
        Counter1CheckBox.Enabled = True
        Counter2CheckBox.Enabled = True
        Counter3CheckBox.Enabled = True
        Counter4CheckBox.Enabled = True
        ZeroCrossCh1CheckBox.Enabled = True
        ZeroCrossCh2CheckBox.Enabled = True
        LogPCBTemperatureCheckBox.Enabled = True
        LogBatteryVoltageCheckBox.Enabled = True
        SetSerialNumberButton.Enabled = False
        TempCalWriteButton.Enabled = False
        DefaultsToFactorySettingToolStripMenuItem.Enabled = False
        ' BaseDateTimePicker2 shows only the time, matching the tick that writes DateTime.Now into
        ' it while clock sync is on.
        BaseDateTimePicker2.Format = DateTimePickerFormat.Custom
        BaseDateTimePicker2.CustomFormat = "HH:mm:ss"
        UpdateFirmwareToolStripMenuItem.Enabled = True
        ' The formula checkbox starts unchecked, and the calculator labels, panels and hint box
        ' are hidden to match.
        UseCalculationFormulaCheckBox.Checked = False
        SettingVariableLabel.Visible = False
        ActivatedChLabel.Visible = False
        SensorNameLabel.Visible = False
        TestValueLabel.Visible = False
        NameOfStrageParametersLabel.Visible = False
        EquationLabel.Visible = False
        DataFileConvertSettingPanel.Visible = False
        DataFileConvertCalclatorPanel.Visible = False
        EquationHintGroupBox.Visible = False
        CalcResultLabel.Visible = False

        ReadAllParameterButton.Enabled = False
        CalcRTCCalBtn.Enabled = False
        TempCalWriteButton.Enabled = False
        TempCalReadButton.Enabled = False
        RTC_CalValueWriteButton.Enabled = False
        RTC_CalValueReadButton.Enabled = False
        UseCom1CheckBox.Enabled = True
        ' Both COM ports get the same default indices: entry 3 for baud rate and entry 0 for stop
        ' bits, parity, flow control and text encoding.
        COM1BaudrateComboBox.SelectedIndex = 3
        COM1StopbitComboBox.SelectedIndex = 0
        COM1ParityComboBox.SelectedIndex = 0
        COM1ControlComboBox.SelectedIndex = 0
        COM_12VPreheatTimeComboBox.SelectedIndex = 0
        COM1TextEncofingComboBox.SelectedIndex = 0
        COM1SensornameTextBox.Enabled = True
        COM1BaudrateComboBox.Enabled = True
        COM1StopbitComboBox.Enabled = True
        COM1ParityComboBox.Enabled = True
        COM1ControlComboBox.Enabled = True
        COM1DatastringslengthNumericUpDown.Enabled = True
        COM1TextEncofingComboBox.Enabled = True

        UseCom2CheckBox.Enabled = True
        COM2BaudrateComboBox.SelectedIndex = 3
        COM2StopbitComboBox.SelectedIndex = 0
        COM2ParityComboBox.SelectedIndex = 0
        COM2ControlComboBox.SelectedIndex = 0
        COM2TextEncofingComboBox.SelectedIndex = 0
        COM2SensornameTextBox.Enabled = True
        COM2BaudrateComboBox.Enabled = True
        COM2StopbitComboBox.Enabled = True
        COM2ParityComboBox.Enabled = True
        COM2ControlComboBox.Enabled = True
        COM2DatastringslengthNumericUpDown.Enabled = True
        COM2TextEncofingComboBox.Enabled = True


        ' These are bulk-setting defaults. The measure method index repeats the value set after
        ' the channel loop, and input range index 2 matches the per-channel default.
        ADCSettingAllSensorTypeSetCombobox.SelectedIndex = 0
        ADCSettingAllMeasureMethodSetCombobox.SelectedIndex = 1
        ADCSettingAllInputRangeSetCombobox.SelectedIndex = 2
        ADCSettingAllSensorVoltageSetCombobox.SelectedIndex = 0
        ADCSettingAllPreheatTimedSetCombobox.SelectedIndex = 0

        Timer1.Enabled = True
        ' Sum of the preheat seconds of every active channel; for example, 16 active channels each
        ' set to "0.5sec" give 8 seconds. Each active channel's preheat combo must have a
        ' SelectedIndex of 0 or more here, because -1 lies outside the array.
        TotalPreheatTime = 0.0
        For index = 0 To index_max_num
            For subindex = 0 To subindex_max_num
                For extindex = 0 To extindex_max_num
                    If ADCActivationCheckBox(index, subindex, extindex).Checked = True Then
                        TotalPreheatTime += PreheatTimeSecArray(ADCPreheatTimeComboBox(index, subindex, extindex).SelectedIndex)
                    End If
                Next
            Next
        Next

        ' Each counter display box shows the accumulated value only while that counter's checkbox
        ' is ticked and is blank otherwise. This replaces the text written just after the counters
        ' were zeroed.
        If Counter1CheckBox.Checked Then
            DispCounter1MaskedTextBox.Text = CounterAccum(1).ToString
        Else
            DispCounter1MaskedTextBox.Text = ""
        End If
        If Counter2CheckBox.Checked Then
            DispCounter2MaskedTextBox.Text = CounterAccum(2).ToString
        Else
            DispCounter2MaskedTextBox.Text = ""
        End If
        If Counter3CheckBox.Checked Then
            DispCounter3MaskedTextBox.Text = CounterAccum(3).ToString
        Else
            DispCounter3MaskedTextBox.Text = ""
        End If
        If Counter4CheckBox.Checked Then
            DispCounter4MaskedTextBox.Text = CounterAccum(4).ToString
        Else
            DispCounter4MaskedTextBox.Text = ""
        End If

        If ZeroCrossCh1CheckBox.Checked Then
            DispZeroCrossCounter1MaskedTextBox.Text = CounterAccum(5).ToString
        Else
            DispZeroCrossCounter1MaskedTextBox.Text = ""
        End If
        If ZeroCrossCh2CheckBox.Checked Then
            DispZeroCrossCounter2MaskedTextBox.Text = CounterAccum(6).ToString
        Else
            DispZeroCrossCounter2MaskedTextBox.Text = ""
        End If


        ' Both pages are taken out of the tab control after being shown, so they are absent from
        ' the running window. The page objects still exist and can be added back.
        MainTabControl.TabPages.Remove(ProductionTabPage)
        MainTabControl.TabPages.Remove(GraphTabPage)

        Chk_pastsetting(0, 0)
        ' Resumes layout without an immediate pass, then PerformLayout forces one, so all the
        ' controls set up above are laid out together.
        Me.ResumeLayout(False)
        Me.PerformLayout()

        '　デフォルトフォルダのファイルパスを取得
        Path = System.Windows.Forms.Application.StartupPath '
        Path = Path + "\settings.esf"
        If System.IO.File.Exists(Path) Then
        End If

    End Sub

    ''' <summary>
    ''' Shared by the button and the menu item. SetComport runs first, and the queries below are
    ''' sent only if the button caption then reads "DisConnect". The queries go out in a fixed order
    ''' (serial number, firmware, calibration voltage, room temperature), each through
    ''' SendChannelSetting with SerialTimeout. Any exception inside the Try, including a parse
    ''' failure, takes the same path, which closes the port.
    ''' </summary>
    Private Sub ComConnectButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComConnectButton.Click, DisconnectToolStripMenuItem.Click
        Dim ResponseStr As String
        Dim Index As Integer


        Dim RTCTimeStr As String
        Dim RTCTimeSec As Double
        Dim RTCTimeMin As Double
        SetComport()
        Try
            If ComConnectButton.Text = "DisConnect" Then
                ResponseStr = ChannelSetting.SendChannelSetting(0, 0, 0, "ReadSerialNo", SerialTimeout)
                ' Checked before the generic "Err" test, which would also match "Err 01". On this
                ' reply the handler stops without sending the remaining queries, and fields filled
                ' by earlier replies stay as they are.
                If ResponseStr.Contains("Err 01") Then
                    MessageBox.Show("Can't find storage or" + vbCrLf + _
                                    "Settingfile Not found!", DialogTitleStr, MessageBoxButtons.OK, MessageBoxIcon.Stop, _
                                     MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
                ' Other errors only change the display box; SerialNumberInputTextBox keeps its
                ' previous text.
                If ResponseStr.Contains("Err") Then
                    SerialNumberTextBox.Text = "Can't Get SerialNo!"
                Else
                    SerialNumberTextBox.Text = ResponseStr
                    SerialNumberInputTextBox.Text = ResponseStr
                End If
                ResponseStr = ChannelSetting.SendChannelSetting(0, 0, 0, "FirmVers", SerialTimeout)
                If ResponseStr.Contains("Err 01") Then '
                    MessageBox.Show("Can't find storage or" + vbCrLf + _
                                    "Settingfile Not found!", DialogTitleStr, MessageBoxButtons.OK, MessageBoxIcon.Stop, _
                                     MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
                If ResponseStr.Contains("Err") Then
                    OSversionTextBox.Text = "Error"
                Else
                    OSversionTextBox.Text = ResponseStr
                End If
                ResponseStr = ""

                ' No generic "Err" check follows for this reply. An error text other than "Err 01"
                ' therefore reaches Double.Parse, throws, and is reported by the Catch as a
                ' communication timeout.
                ResponseStr = ChannelSetting.SendChannelSetting(0, 0, 0, "TempCalVol", SerialTimeout)

                If ResponseStr.Contains("Err 01") Then
                    MessageBox.Show("Can't find storage or" + vbCrLf + _
                                    "Settingfile Not found!", DialogTitleStr, MessageBoxButtons.OK, MessageBoxIcon.Stop, _
                                                        MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
                Dim VoltageData As Double
                ' Scales the raw reply by 5000 / &H800000 (8388608); for example, a reply of
                ' 4194304 gives 2500, shown as "2500.000". Double.Parse reads the reply in the
                ' current culture's number format.
                VoltageData = Double.Parse(ResponseStr) * 5000 / &H800000
                TempCalvoltage = VoltageData
                TempCalVoltageMaskedTextBox.Text = VoltageData.ToString("0.000")
                ResponseStr = ChannelSetting.SendChannelSetting(0, 0, 0, "TempCalRoomTemp", SerialTimeout)
                If ResponseStr.Contains("Err 01") Then
                    MessageBox.Show("Can't find storage or" + vbCrLf + _
                                    "Settingfile Not found!", DialogTitleStr, MessageBoxButtons.OK, MessageBoxIcon.Stop, _
                                                        MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
                Dim TempData As Double
                ' The reply is divided by 10, so "235" becomes 23.5. Assigning a value outside the
                ' NumericUpDown's Minimum to Maximum range throws ArgumentOutOfRangeException,
                ' which the Catch also reports as a timeout.
                TempData = (Double.Parse(ResponseStr)) / 10
                TempCaRoomTemp = TempData
                TempCalRoomTempNumericUpDown.Value = CDec(TempData)
            End If
        Catch ex As Exception
            ' Offers only an OK button. After it, the port is closed if open, both captions go
            ' back to "Connect", and the connect controls are toggled to their disconnected state.
            Dim mResult As DialogResult
            mResult = MessageBox.Show("Communication timeout!" + vbCrLf + _
                                "Logger Not Found!", DialogTitleStr, MessageBoxButtons.OK, MessageBoxIcon.Stop, _
                                                MessageBoxDefaultButton.Button1)
            If mResult = Windows.Forms.DialogResult.OK Then
                If USBSerialPort.IsOpen = True Then
                    USBSerialPort.Close()
                End If
                ComConnectButton.Text = "Connect"
                DisconnectToolStripMenuItem.Text = "Connect"
                ToggleConnectBtnStatus(False)
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Runs on every Timer1 tick from Load onward. It updates the clock pickers, the tick counter,
    ''' the connection status and the status-bar time totals, then optionally re-reads the display.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' While clock sync is on, picker 1 gets today's date at midnight and picker 2 the current
        ' time, which it shows as HH:mm:ss.
        If ClockSynchroCheckBox.Checked = True Then
            BaseDateTimePicker1.Value = DateTime.Today
            BaseDateTimePicker2.Value = DateTime.Now
        Else
        End If
        If timer1start Then
            timer1counter += 1UI
        Else
            timer1counter = 0

        End If

        ' An open port shows a yellow status. A closed port with a disabled connect button means
        ' no ports were listed at load. Any other closed state resets both captions to "Connect"
        ' and re-enables port selection on every tick.
        If USBSerialPort.IsOpen Then
            ToolStripStatusLabel1.Text = SerialPortComboBox.Text + " is Open"
            ToolStripStatusLabel1.BackColor = Color.Yellow
        Else
            If ComConnectButton.Enabled = False Then
                ToolStripStatusLabel1.Text = "Can not find COM Port"
            Else
                ToolStripStatusLabel1.Text = "Select COM Port"
                ToolStripStatusLabel1.BackColor = StatusStrip1.BackColor
                ComConnectButton.Text = "Connect"
                DisconnectToolStripMenuItem.Text = "Connect"
                SerialPortComboBox.Enabled = True
                Dim index As Integer
                ' BtnStatus changes only while auto-reload is on. With auto-reload off it keeps
                ' its initial empty value, the comparison differs, and
                ' ToggleConnectBtnStatus(False) runs on each tick while the port is closed.
                If BtnStatus <> ComConnectButton.Text Then
                    ToggleConnectBtnStatus(False)
                End If
            End If
        End If


        ' Example: a TotalPreheatTime of 8 and a MesurementTime of 3.456 show "Total Preheat
        ' Time:8sec" and "Total Operating Time:11.46sec". The second label always shows two
        ' decimals.
        TotalPreheatTimeToolStripStatusLabel.Text = "Total Preheat Time:" + Math.Round(TotalPreheatTime, 2).ToString + "sec"
        TotalOperatingTimeToolStripStatusLabel.Text = "Total Operating Time:" + Math.Round(MesurementTime + TotalPreheatTime, 2).ToString("0.00") + "sec"
        ' A span of 0, which is index 0 of MeasureMentSpanSecArray, is shown as continuous; a span
        ' of 600 shows "Measure Interval:600sec".
        If MeasureMentSpan = 0.0 Then
            ToolStripStatusLabel3.Text = "Measure Interval:Continuous"
        Else
            ToolStripStatusLabel3.Text = "Measure Interval:" + Math.Round(MeasureMentSpan, 2).ToString + "sec"
        End If

        ' The refresh handler is called directly, and only while its button is enabled. The
        ' current caption is then recorded for the status comparison above.
        If AutoReloadFlg Then
            If DispRefleshButton.Enabled Then
                DispRefleshButton_Click()

            End If
            BtnStatus = ComConnectButton.Text

        End If

    End Sub

    ''' <summary>
    ''' Reading and writing setting files are left to the dialog objects' own methods.
    ''' </summary>
    Private Sub OpenSettingFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenSettingFileToolStripMenuItem.Click
        ReadSettingFileDialog.ReadSettingFile()
    End Sub

    Private Sub SaveSettingFileStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveSettingFileStripMenuItem.Click
        SaveSettingFileDialog.WriteSettingFile()
    End Sub

    ''' <summary>
    ''' Close raises the Closing handler below, so the confirmation prompt still applies.
    ''' </summary>
    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Button2 (Cancel) is the default, so pressing Enter keeps the application open; only OK lets
    ''' the close go ahead.
    ''' </summary>
    Private Sub MainForm_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim mResult As DialogResult
        mResult = MessageBox.Show("Close Aplication?", DialogTitleStr, MessageBoxButtons.OKCancel, MessageBoxIcon.Information, _
                       MessageBoxDefaultButton.Button2)
        If mResult = Windows.Forms.DialogResult.OK Then
            e.Cancel = False
        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub AbooutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AbooutToolStripMenuItem.Click
        AboutBox1.ShowDialog()
    End Sub

    Private Sub HelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem.Click
    End Sub

    ''' <summary>
    ''' Shown modally; Load enables this menu item whether or not a port is connected.
    ''' </summary>
    Private Sub UpdateFirmwareToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateFirmwareToolStripMenuItem.Click
        FirmwareUpdateDialog.ShowDialog()
    End Sub


End Class
