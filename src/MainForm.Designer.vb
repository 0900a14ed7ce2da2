Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Me.USBSerialPort = New System.IO.Ports.SerialPort(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenSettingFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveSettingFileStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.DisconnectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConvertToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConvertDataFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OtherToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AbooutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DefaultsToFactorySettingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UpdateFirmwareToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.SerialPortComboBox = New System.Windows.Forms.ComboBox()
        Me.ComConnectButton = New System.Windows.Forms.Button()
        Me.FileSystemWatcher1 = New System.IO.FileSystemWatcher()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SettingFileNameLabel = New System.Windows.Forms.Label()
        Me.SettingFileNameTextBox = New System.Windows.Forms.TextBox()
        Me.StationNameLabel = New System.Windows.Forms.Label()
        Me.StationNameTextBox = New System.Windows.Forms.TextBox()
        Me.SerialNumberLabel = New System.Windows.Forms.Label()
        Me.OSversionLabel = New System.Windows.Forms.Label()
        Me.SerialNumberTextBox = New System.Windows.Forms.TextBox()
        Me.OSversionTextBox = New System.Windows.Forms.TextBox()
        Me.DirectorySearcher1 = New System.DirectoryServices.DirectorySearcher()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.DataFileCalculatorSettingTabPage = New System.Windows.Forms.TabPage()
        Me.CalcResultLabel = New System.Windows.Forms.Label()
        Me.TestValueLabel = New System.Windows.Forms.Label()
        Me.EquationHintGroupBox = New System.Windows.Forms.GroupBox()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.EquationLabel = New System.Windows.Forms.Label()
        Me.NameOfStrageParametersLabel = New System.Windows.Forms.Label()
        Me.SettingVariableLabel = New System.Windows.Forms.Label()
        Me.DataFileConvertCalclatorPanel = New System.Windows.Forms.Panel()
        Me.SensorNameLabel = New System.Windows.Forms.Label()
        Me.ActivatedChLabel = New System.Windows.Forms.Label()
        Me.DataFileConvertSettingPanel = New System.Windows.Forms.Panel()
        Me.UseCalculationFormulaCheckBox = New System.Windows.Forms.CheckBox()
        Me.OtherSettingTabPage = New System.Windows.Forms.TabPage()
        Me.OptionZigbeeSettingGroupBox = New System.Windows.Forms.GroupBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.NumericUpDown4 = New System.Windows.Forms.NumericUpDown()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.ComboBox8 = New System.Windows.Forms.ComboBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.ComboBox10 = New System.Windows.Forms.ComboBox()
        Me.ComboBox11 = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LogPCBTemperatureCheckBox = New System.Windows.Forms.CheckBox()
        Me.LogBatteryVoltageCheckBox = New System.Windows.Forms.CheckBox()
        Me.COMsettingGroupBox = New System.Windows.Forms.GroupBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.COM_12VPreheatTimeComboBox = New System.Windows.Forms.ComboBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.COM2TransmissionIntervalNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.COM1TextEncofingComboBox = New System.Windows.Forms.ComboBox()
        Me.COM1TransmissionIntervalNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.COMContinuousLoggingCheckBox = New System.Windows.Forms.CheckBox()
        Me.COM2TextEncofingComboBox = New System.Windows.Forms.ComboBox()
        Me.COMTransmissionIntervalLabel = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.StopbitLabel = New System.Windows.Forms.Label()
        Me.COM2DatastringslengthNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.COM1StopbitComboBox = New System.Windows.Forms.ComboBox()
        Me.COM1DatastringslengthNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.COM2StopbitComboBox = New System.Windows.Forms.ComboBox()
        Me.COM2SensornameTextBox = New System.Windows.Forms.TextBox()
        Me.COM1SensornameTextBox = New System.Windows.Forms.TextBox()
        Me.COMSensornameLabel = New System.Windows.Forms.Label()
        Me.COMtextlengthLabel = New System.Windows.Forms.Label()
        Me.UseCom1CheckBox = New System.Windows.Forms.CheckBox()
        Me.COM2ControlComboBox = New System.Windows.Forms.ComboBox()
        Me.UseCom2CheckBox = New System.Windows.Forms.CheckBox()
        Me.COM2ParityComboBox = New System.Windows.Forms.ComboBox()
        Me.COM1BaudrateComboBox = New System.Windows.Forms.ComboBox()
        Me.BaudRatelabel = New System.Windows.Forms.Label()
        Me.COM2BaudrateComboBox = New System.Windows.Forms.ComboBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.ControlsignalLabel = New System.Windows.Forms.Label()
        Me.ParityLabel = New System.Windows.Forms.Label()
        Me.DatalengthLabel = New System.Windows.Forms.Label()
        Me.COM1ParityComboBox = New System.Windows.Forms.ComboBox()
        Me.COM1ControlComboBox = New System.Windows.Forms.ComboBox()
        Me.BaseDateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.BaseDateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.SetTimeBtn = New System.Windows.Forms.Button()
        Me.ClockSynchroCheckBox = New System.Windows.Forms.CheckBox()
        Me.DIOSettingTabPage = New System.Windows.Forms.TabPage()
        Me.ZeroCrossCounterSettingGroupBox = New System.Windows.Forms.GroupBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.ZeroCrossLabel1 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.ZeroCrossCh1CheckBox = New System.Windows.Forms.CheckBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.ZeroCrossCouter2unitLabel = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.ZeroCrossCh2CheckBox = New System.Windows.Forms.CheckBox()
        Me.ZeroCrossCouter1unitLabel = New System.Windows.Forms.Label()
        Me.ZeroCross1ClearBoxButton = New System.Windows.Forms.Button()
        Me.ZeroCrossCounter2MultiplierCoefficientNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.ZeroCross2ClearBoxButton = New System.Windows.Forms.Button()
        Me.ZeroCrossCounter1MultiplierCoefficientNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.ZeroCrossCounter1MaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.ZeroCrossCounter2MaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.ZeroCrossCounter1NameTextBox = New System.Windows.Forms.TextBox()
        Me.ZeroCrossLabel2 = New System.Windows.Forms.Label()
        Me.ZeroCrossCounter2NameTextBox = New System.Windows.Forms.TextBox()
        Me.PulseCounterSettingGroupBox = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Counter1CheckBox = New System.Windows.Forms.CheckBox()
        Me.Counter2CheckBox = New System.Windows.Forms.CheckBox()
        Me.Counter3CheckBox = New System.Windows.Forms.CheckBox()
        Me.Couter4unitLabel = New System.Windows.Forms.Label()
        Me.Counter4CheckBox = New System.Windows.Forms.CheckBox()
        Me.Couter3unitLabel = New System.Windows.Forms.Label()
        Me.Counter1ClearButton = New System.Windows.Forms.Button()
        Me.Couter2unitLabel = New System.Windows.Forms.Label()
        Me.Counter2ClearButton = New System.Windows.Forms.Button()
        Me.Couter1unitLabel = New System.Windows.Forms.Label()
        Me.Counter3ClearButton = New System.Windows.Forms.Button()
        Me.Counter4ClearButton = New System.Windows.Forms.Button()
        Me.Counter1MaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.Counter4MultiplierCoefficientNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.Counter2MaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.Counter3MultiplierCoefficientNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.Counter3MaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.Counter2MultiplierCoefficientNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.Counter4MaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.Counter1MultiplierCoefficientNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.PulseCounter1NameTextBox = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PulseCounter2NameTextBox = New System.Windows.Forms.TextBox()
        Me.PulseCounter3NameTextBox = New System.Windows.Forms.TextBox()
        Me.PulseCounter4NameTextBox = New System.Windows.Forms.TextBox()
        Me.PulseCounterLabel1 = New System.Windows.Forms.Label()
        Me.PulseCounterLabel2 = New System.Windows.Forms.Label()
        Me.PulseCounterLabel3 = New System.Windows.Forms.Label()
        Me.PulseCounterLabel4 = New System.Windows.Forms.Label()
        Me.CounterIntegralTimelComboBox = New System.Windows.Forms.ComboBox()
        Me.IntegralTimelabel = New System.Windows.Forms.Label()
        Me.ADSETTINGTabPage = New System.Windows.Forms.TabPage()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ADCSettingMUXLabel = New System.Windows.Forms.Label()
        Me.ADCAllChannelSetGroupBox = New System.Windows.Forms.GroupBox()
        Me.ADCAllMUXCheckBox = New System.Windows.Forms.CheckBox()
        Me.ADCAllChActivateCheckBox = New System.Windows.Forms.CheckBox()
        Me.ADCSettingAllSensorTypeSetCombobox = New System.Windows.Forms.ComboBox()
        Me.ADCSettingAllPreheatTimedSetCombobox = New System.Windows.Forms.ComboBox()
        Me.ADCSettingAllMeasureMethodSetCombobox = New System.Windows.Forms.ComboBox()
        Me.ADCSettingAllSensorVoltageSetCombobox = New System.Windows.Forms.ComboBox()
        Me.ADCSettingAllInputRangeSetCombobox = New System.Windows.Forms.ComboBox()
        Me.ADCSettingSupplyVoltageLabel = New System.Windows.Forms.Label()
        Me.ADCSettingInputRangeLabel = New System.Windows.Forms.Label()
        Me.ADCSettingSensorNameLabel = New System.Windows.Forms.Label()
        Me.ADCSettingActivationlabel = New System.Windows.Forms.Label()
        Me.ADCIntervalComboBox = New System.Windows.Forms.ComboBox()
        Me.ADCSettingPreheatTimeLabel = New System.Windows.Forms.Label()
        Me.ADCSettingMeasureIntervalLabel = New System.Windows.Forms.Label()
        Me.ADCSettingMeasureMethodLabel = New System.Windows.Forms.Label()
        Me.ADCSettingSensorTypeLabel = New System.Windows.Forms.Label()
        Me.ADCSETTINGPanelGroupBox = New System.Windows.Forms.Panel()
        Me.ReadSettingFileButton = New System.Windows.Forms.Button()
        Me.SaveSettingFileButton = New System.Windows.Forms.Button()
        Me.MainTabControl = New System.Windows.Forms.TabControl()
        Me.ProductionTabPage = New System.Windows.Forms.TabPage()
        Me.PreheatVoltageCalGroupBox = New System.Windows.Forms.GroupBox()
        Me.PreheatVoltageOFFButton = New System.Windows.Forms.Button()
        Me.PreheatVol2_5VNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.PreheatVol5VNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.PreheatVol12VNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.PreheatVol2_5VvalueWriteButton = New System.Windows.Forms.Button()
        Me.PreheatVol5VvalueReadButton = New System.Windows.Forms.Button()
        Me.PreheatVol5VvalueWriteButton = New System.Windows.Forms.Button()
        Me.PreheatVol2_5VvalueReadButton = New System.Windows.Forms.Button()
        Me.PreheatVol12VvalueReadButton = New System.Windows.Forms.Button()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.PreheatVol12VvalueWriteButton = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ADCSingleEnd_CAL_GroupBox = New System.Windows.Forms.GroupBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.PCBTempSensorCalGroupBox = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TempCalRoomTempNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.TempCalWriteButton = New System.Windows.Forms.Button()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TempCalVoltageMaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.TempCalReadButton = New System.Windows.Forms.Button()
        Me.ClockCALGroupBox = New System.Windows.Forms.GroupBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.RTC_CalValueWriteButton = New System.Windows.Forms.Button()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.RTC_CalValueReadButton = New System.Windows.Forms.Button()
        Me.RTCCalValue_NumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.CalcRTCCalBtn = New System.Windows.Forms.Button()
        Me.TCXO_ClkValue_NumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.ADC_Differential_CAL_GroupBox = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ReadAllParameterButton = New System.Windows.Forms.Button()
        Me.SerialNumberInputTextBox = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SetSerialNumberButton = New System.Windows.Forms.Button()
        Me.GraphTabPage = New System.Windows.Forms.TabPage()
        Me.DrawchartCheckBox = New System.Windows.Forms.CheckBox()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.DispZeroCrossCounterGroupBox = New System.Windows.Forms.GroupBox()
        Me.ZeroCrossCounter2Label = New System.Windows.Forms.Label()
        Me.ZeroCrossCounter1Label = New System.Windows.Forms.Label()
        Me.DispZeroCrossCounter2MaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.DispZeroCrossCounter1MaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.DispDigitalCounterGroupBox = New System.Windows.Forms.GroupBox()
        Me.DispPanelcounter4Label = New System.Windows.Forms.Label()
        Me.DispPanelcounter3Label = New System.Windows.Forms.Label()
        Me.DispPanelcounter2Label = New System.Windows.Forms.Label()
        Me.DispPanelcounter1Label = New System.Windows.Forms.Label()
        Me.DispCounter4MaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.DispCounter3MaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.DispCounter2MaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.DispCounter1MaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.COM1RecievedDataMaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.COM2RecievedDataMaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.DispRefleshButton = New System.Windows.Forms.Button()
        Me.BatterrCapacityInputNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.BatterrLifeMaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.BatterrLifeCalcButton = New System.Windows.Forms.Button()
        Me.ExpectedTermLabel2 = New System.Windows.Forms.Label()
        Me.ExpectedTermLabel3 = New System.Windows.Forms.Label()
        Me.ExpectedTermLabel1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.BatteryLifeGroupBox = New System.Windows.Forms.GroupBox()
        Me.LoggerStatusGroupBox = New System.Windows.Forms.GroupBox()
        Me.TemperatureLabel = New System.Windows.Forms.Label()
        Me.TemperatureMaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.DispBatteryVoltageMaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.DispBatteryVoltageLabel = New System.Windows.Forms.Label()
        Me.DispLoggerClockMaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.DispLoggerClockLabel = New System.Windows.Forms.Label()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TotalPreheatTimeToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MainFormProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.StatusToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.TotalOperatingTimeToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.AutoReloadCheckBox = New System.Windows.Forms.CheckBox()
        Me.DispRefleshCancelButton = New System.Windows.Forms.Button()
        Me.DispAutoReadButton = New System.Windows.Forms.Button()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataFileCalculatorSettingTabPage.SuspendLayout()
        Me.EquationHintGroupBox.SuspendLayout()
        Me.OtherSettingTabPage.SuspendLayout()
        Me.OptionZigbeeSettingGroupBox.SuspendLayout()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.COMsettingGroupBox.SuspendLayout()
        CType(Me.COM2TransmissionIntervalNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.COM1TransmissionIntervalNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.COM2DatastringslengthNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.COM1DatastringslengthNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DIOSettingTabPage.SuspendLayout()
        Me.ZeroCrossCounterSettingGroupBox.SuspendLayout()
        CType(Me.ZeroCrossCounter2MultiplierCoefficientNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZeroCrossCounter1MultiplierCoefficientNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PulseCounterSettingGroupBox.SuspendLayout()
        CType(Me.Counter4MultiplierCoefficientNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Counter3MultiplierCoefficientNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Counter2MultiplierCoefficientNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Counter1MultiplierCoefficientNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ADSETTINGTabPage.SuspendLayout()
        Me.ADCAllChannelSetGroupBox.SuspendLayout()
        Me.MainTabControl.SuspendLayout()
        Me.ProductionTabPage.SuspendLayout()
        Me.PreheatVoltageCalGroupBox.SuspendLayout()
        CType(Me.PreheatVol2_5VNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PreheatVol5VNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PreheatVol12VNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ADCSingleEnd_CAL_GroupBox.SuspendLayout()
        Me.PCBTempSensorCalGroupBox.SuspendLayout()
        CType(Me.TempCalRoomTempNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClockCALGroupBox.SuspendLayout()
        CType(Me.RTCCalValue_NumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TCXO_ClkValue_NumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ADC_Differential_CAL_GroupBox.SuspendLayout()
        Me.GraphTabPage.SuspendLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DispZeroCrossCounterGroupBox.SuspendLayout()
        Me.DispDigitalCounterGroupBox.SuspendLayout()
        CType(Me.BatterrCapacityInputNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.BatteryLifeGroupBox.SuspendLayout()
        Me.LoggerStatusGroupBox.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 200
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ConvertToolStripMenuItem, Me.OtherToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1008, 24)
        Me.MenuStrip1.TabIndex = 20
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenSettingFileToolStripMenuItem, Me.ToolStripSeparator1, Me.SaveSettingFileStripMenuItem, Me.ToolStripSeparator2, Me.DisconnectToolStripMenuItem, Me.CloseToolStripMenuItem})
        Me.FileToolStripMenuItem.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(39, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'OpenSettingFileToolStripMenuItem
        '
        Me.OpenSettingFileToolStripMenuItem.Name = "OpenSettingFileToolStripMenuItem"
        Me.OpenSettingFileToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.OpenSettingFileToolStripMenuItem.Text = "Read Setting File"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(167, 6)
        '
        'SaveSettingFileStripMenuItem
        '
        Me.SaveSettingFileStripMenuItem.Name = "SaveSettingFileStripMenuItem"
        Me.SaveSettingFileStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.SaveSettingFileStripMenuItem.Text = "Save Setting File"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(167, 6)
        '
        'DisconnectToolStripMenuItem
        '
        Me.DisconnectToolStripMenuItem.Name = "DisconnectToolStripMenuItem"
        Me.DisconnectToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.DisconnectToolStripMenuItem.Text = "Disconnect"
        '
        'CloseToolStripMenuItem
        '
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        Me.CloseToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.CloseToolStripMenuItem.Text = "Close"
        '
        'ConvertToolStripMenuItem
        '
        Me.ConvertToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConvertDataFileToolStripMenuItem})
        Me.ConvertToolStripMenuItem.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ConvertToolStripMenuItem.Name = "ConvertToolStripMenuItem"
        Me.ConvertToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.ConvertToolStripMenuItem.Text = "Convert"
        '
        'ConvertDataFileToolStripMenuItem
        '
        Me.ConvertDataFileToolStripMenuItem.Name = "ConvertDataFileToolStripMenuItem"
        Me.ConvertDataFileToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.ConvertDataFileToolStripMenuItem.Text = "ConvertDataFile"
        '
        'OtherToolStripMenuItem
        '
        Me.OtherToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AbooutToolStripMenuItem, Me.HelpToolStripMenuItem, Me.DefaultsToFactorySettingToolStripMenuItem, Me.UpdateFirmwareToolStripMenuItem})
        Me.OtherToolStripMenuItem.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OtherToolStripMenuItem.Name = "OtherToolStripMenuItem"
        Me.OtherToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.OtherToolStripMenuItem.Text = "Other"
        '
        'AbooutToolStripMenuItem
        '
        Me.AbooutToolStripMenuItem.Name = "AbooutToolStripMenuItem"
        Me.AbooutToolStripMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.AbooutToolStripMenuItem.Text = "About "
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.HelpToolStripMenuItem.Text = "Help"
        Me.HelpToolStripMenuItem.Visible = False
        '
        'DefaultsToFactorySettingToolStripMenuItem
        '
        Me.DefaultsToFactorySettingToolStripMenuItem.Name = "DefaultsToFactorySettingToolStripMenuItem"
        Me.DefaultsToFactorySettingToolStripMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.DefaultsToFactorySettingToolStripMenuItem.Text = "Defaults to Factory Setting"
        '
        'UpdateFirmwareToolStripMenuItem
        '
        Me.UpdateFirmwareToolStripMenuItem.Name = "UpdateFirmwareToolStripMenuItem"
        Me.UpdateFirmwareToolStripMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.UpdateFirmwareToolStripMenuItem.Text = "UpdateFirmware"
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.Label77.Location = New System.Drawing.Point(12, 37)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(87, 12)
        Me.Label77.TabIndex = 22
        Me.Label77.Text = "USB COMPORT"
        '
        'SerialPortComboBox
        '
        Me.SerialPortComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SerialPortComboBox.FormattingEnabled = True
        Me.SerialPortComboBox.Location = New System.Drawing.Point(103, 33)
        Me.SerialPortComboBox.Name = "SerialPortComboBox"
        Me.SerialPortComboBox.Size = New System.Drawing.Size(74, 20)
        Me.SerialPortComboBox.Sorted = True
        Me.SerialPortComboBox.TabIndex = 23
        '
        'ComConnectButton
        '
        Me.ComConnectButton.Location = New System.Drawing.Point(183, 33)
        Me.ComConnectButton.Name = "ComConnectButton"
        Me.ComConnectButton.Size = New System.Drawing.Size(80, 20)
        Me.ComConnectButton.TabIndex = 24
        Me.ComConnectButton.Text = "Connect"
        Me.ComConnectButton.UseVisualStyleBackColor = True
        '
        'FileSystemWatcher1
        '
        Me.FileSystemWatcher1.EnableRaisingEvents = True
        Me.FileSystemWatcher1.SynchronizingObject = Me
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'SettingFileNameLabel
        '
        Me.SettingFileNameLabel.AutoSize = True
        Me.SettingFileNameLabel.Location = New System.Drawing.Point(12, 65)
        Me.SettingFileNameLabel.Name = "SettingFileNameLabel"
        Me.SettingFileNameLabel.Size = New System.Drawing.Size(97, 12)
        Me.SettingFileNameLabel.TabIndex = 25
        Me.SettingFileNameLabel.Text = "Setting File Name"
        '
        'SettingFileNameTextBox
        '
        Me.SettingFileNameTextBox.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.SettingFileNameTextBox.Location = New System.Drawing.Point(115, 62)
        Me.SettingFileNameTextBox.MaxLength = 32
        Me.SettingFileNameTextBox.Name = "SettingFileNameTextBox"
        Me.SettingFileNameTextBox.Size = New System.Drawing.Size(144, 19)
        Me.SettingFileNameTextBox.TabIndex = 26
        Me.SettingFileNameTextBox.Text = "Setting01"
        '
        'StationNameLabel
        '
        Me.StationNameLabel.AutoSize = True
        Me.StationNameLabel.Location = New System.Drawing.Point(269, 65)
        Me.StationNameLabel.Name = "StationNameLabel"
        Me.StationNameLabel.Size = New System.Drawing.Size(74, 12)
        Me.StationNameLabel.TabIndex = 26
        Me.StationNameLabel.Text = "Station Name"
        '
        'StationNameTextBox
        '
        Me.StationNameTextBox.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.StationNameTextBox.Location = New System.Drawing.Point(344, 62)
        Me.StationNameTextBox.MaxLength = 32
        Me.StationNameTextBox.Name = "StationNameTextBox"
        Me.StationNameTextBox.Size = New System.Drawing.Size(93, 19)
        Me.StationNameTextBox.TabIndex = 27
        Me.StationNameTextBox.Text = "Nippon"
        '
        'SerialNumberLabel
        '
        Me.SerialNumberLabel.AutoSize = True
        Me.SerialNumberLabel.Location = New System.Drawing.Point(269, 37)
        Me.SerialNumberLabel.Name = "SerialNumberLabel"
        Me.SerialNumberLabel.Size = New System.Drawing.Size(77, 12)
        Me.SerialNumberLabel.TabIndex = 28
        Me.SerialNumberLabel.Text = "Serial Number"
        '
        'OSversionLabel
        '
        Me.OSversionLabel.AutoSize = True
        Me.OSversionLabel.Location = New System.Drawing.Point(455, 36)
        Me.OSversionLabel.Name = "OSversionLabel"
        Me.OSversionLabel.Size = New System.Drawing.Size(61, 12)
        Me.OSversionLabel.TabIndex = 1
        Me.OSversionLabel.Text = "OS version"
        '
        'SerialNumberTextBox
        '
        Me.SerialNumberTextBox.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.SerialNumberTextBox.Location = New System.Drawing.Point(344, 33)
        Me.SerialNumberTextBox.MaxLength = 16
        Me.SerialNumberTextBox.Name = "SerialNumberTextBox"
        Me.SerialNumberTextBox.ReadOnly = True
        Me.SerialNumberTextBox.Size = New System.Drawing.Size(105, 19)
        Me.SerialNumberTextBox.TabIndex = 30
        '
        'OSversionTextBox
        '
        Me.OSversionTextBox.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.OSversionTextBox.Location = New System.Drawing.Point(522, 34)
        Me.OSversionTextBox.MaxLength = 8
        Me.OSversionTextBox.Name = "OSversionTextBox"
        Me.OSversionTextBox.ReadOnly = True
        Me.OSversionTextBox.Size = New System.Drawing.Size(33, 19)
        Me.OSversionTextBox.TabIndex = 31
        Me.OSversionTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DirectorySearcher1
        '
        Me.DirectorySearcher1.ClientTimeout = System.TimeSpan.Parse("-00:00:01")
        Me.DirectorySearcher1.ServerPageTimeLimit = System.TimeSpan.Parse("-00:00:01")
        Me.DirectorySearcher1.ServerTimeLimit = System.TimeSpan.Parse("-00:00:01")
        '
        'DataFileCalculatorSettingTabPage
        '
        Me.DataFileCalculatorSettingTabPage.Controls.Add(Me.CalcResultLabel)
        Me.DataFileCalculatorSettingTabPage.Controls.Add(Me.TestValueLabel)
        Me.DataFileCalculatorSettingTabPage.Controls.Add(Me.EquationHintGroupBox)
        Me.DataFileCalculatorSettingTabPage.Controls.Add(Me.EquationLabel)
        Me.DataFileCalculatorSettingTabPage.Controls.Add(Me.NameOfStrageParametersLabel)
        Me.DataFileCalculatorSettingTabPage.Controls.Add(Me.SettingVariableLabel)
        Me.DataFileCalculatorSettingTabPage.Controls.Add(Me.DataFileConvertCalclatorPanel)
        Me.DataFileCalculatorSettingTabPage.Controls.Add(Me.SensorNameLabel)
        Me.DataFileCalculatorSettingTabPage.Controls.Add(Me.ActivatedChLabel)
        Me.DataFileCalculatorSettingTabPage.Controls.Add(Me.DataFileConvertSettingPanel)
        Me.DataFileCalculatorSettingTabPage.Controls.Add(Me.UseCalculationFormulaCheckBox)
        Me.DataFileCalculatorSettingTabPage.Location = New System.Drawing.Point(4, 23)
        Me.DataFileCalculatorSettingTabPage.Name = "DataFileCalculatorSettingTabPage"
        Me.DataFileCalculatorSettingTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.DataFileCalculatorSettingTabPage.Size = New System.Drawing.Size(1002, 481)
        Me.DataFileCalculatorSettingTabPage.TabIndex = 4
        Me.DataFileCalculatorSettingTabPage.Text = "Physical Value Setting"
        Me.DataFileCalculatorSettingTabPage.UseVisualStyleBackColor = True
        '
        'CalcResultLabel
        '
        Me.CalcResultLabel.AutoSize = True
        Me.CalcResultLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CalcResultLabel.Location = New System.Drawing.Point(835, 235)
        Me.CalcResultLabel.Name = "CalcResultLabel"
        Me.CalcResultLabel.Size = New System.Drawing.Size(43, 13)
        Me.CalcResultLabel.TabIndex = 113
        Me.CalcResultLabel.Text = "Result"
        '
        'TestValueLabel
        '
        Me.TestValueLabel.AutoSize = True
        Me.TestValueLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TestValueLabel.Location = New System.Drawing.Point(315, 45)
        Me.TestValueLabel.Name = "TestValueLabel"
        Me.TestValueLabel.Size = New System.Drawing.Size(178, 13)
        Me.TestValueLabel.TabIndex = 112
        Me.TestValueLabel.Text = "Enter Any Value(to Check Eq.)"
        '
        'EquationHintGroupBox
        '
        Me.EquationHintGroupBox.Controls.Add(Me.RichTextBox1)
        Me.EquationHintGroupBox.Location = New System.Drawing.Point(530, 6)
        Me.EquationHintGroupBox.Name = "EquationHintGroupBox"
        Me.EquationHintGroupBox.Size = New System.Drawing.Size(450, 222)
        Me.EquationHintGroupBox.TabIndex = 111
        Me.EquationHintGroupBox.TabStop = False
        Me.EquationHintGroupBox.Text = "Equation Hint"
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Location = New System.Drawing.Point(13, 19)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.Size = New System.Drawing.Size(431, 195)
        Me.RichTextBox1.TabIndex = 0
        Me.RichTextBox1.Text = resources.GetString("RichTextBox1.Text")
        '
        'EquationLabel
        '
        Me.EquationLabel.AutoSize = True
        Me.EquationLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.EquationLabel.Location = New System.Drawing.Point(145, 235)
        Me.EquationLabel.Name = "EquationLabel"
        Me.EquationLabel.Size = New System.Drawing.Size(55, 13)
        Me.EquationLabel.TabIndex = 110
        Me.EquationLabel.Text = "Equation"
        '
        'NameOfStrageParametersLabel
        '
        Me.NameOfStrageParametersLabel.AutoSize = True
        Me.NameOfStrageParametersLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameOfStrageParametersLabel.Location = New System.Drawing.Point(20, 235)
        Me.NameOfStrageParametersLabel.Name = "NameOfStrageParametersLabel"
        Me.NameOfStrageParametersLabel.Size = New System.Drawing.Size(82, 13)
        Me.NameOfStrageParametersLabel.TabIndex = 108
        Me.NameOfStrageParametersLabel.Text = "Sensor Name"
        '
        'SettingVariableLabel
        '
        Me.SettingVariableLabel.AutoSize = True
        Me.SettingVariableLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SettingVariableLabel.Location = New System.Drawing.Point(20, 45)
        Me.SettingVariableLabel.Name = "SettingVariableLabel"
        Me.SettingVariableLabel.Size = New System.Drawing.Size(51, 13)
        Me.SettingVariableLabel.TabIndex = 106
        Me.SettingVariableLabel.Text = "Variable"
        '
        'DataFileConvertCalclatorPanel
        '
        Me.DataFileConvertCalclatorPanel.AutoScroll = True
        Me.DataFileConvertCalclatorPanel.Location = New System.Drawing.Point(10, 250)
        Me.DataFileConvertCalclatorPanel.Name = "DataFileConvertCalclatorPanel"
        Me.DataFileConvertCalclatorPanel.Size = New System.Drawing.Size(970, 220)
        Me.DataFileConvertCalclatorPanel.TabIndex = 105
        '
        'SensorNameLabel
        '
        Me.SensorNameLabel.AutoSize = True
        Me.SensorNameLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SensorNameLabel.Location = New System.Drawing.Point(160, 45)
        Me.SensorNameLabel.Name = "SensorNameLabel"
        Me.SensorNameLabel.Size = New System.Drawing.Size(82, 13)
        Me.SensorNameLabel.TabIndex = 102
        Me.SensorNameLabel.Text = "Sensor Name"
        '
        'ActivatedChLabel
        '
        Me.ActivatedChLabel.AutoSize = True
        Me.ActivatedChLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ActivatedChLabel.Location = New System.Drawing.Point(75, 45)
        Me.ActivatedChLabel.Name = "ActivatedChLabel"
        Me.ActivatedChLabel.Size = New System.Drawing.Size(80, 13)
        Me.ActivatedChLabel.TabIndex = 100
        Me.ActivatedChLabel.Text = "Activated Ch"
        '
        'DataFileConvertSettingPanel
        '
        Me.DataFileConvertSettingPanel.AutoScroll = True
        Me.DataFileConvertSettingPanel.Location = New System.Drawing.Point(10, 60)
        Me.DataFileConvertSettingPanel.Name = "DataFileConvertSettingPanel"
        Me.DataFileConvertSettingPanel.Size = New System.Drawing.Size(515, 170)
        Me.DataFileConvertSettingPanel.TabIndex = 103
        '
        'UseCalculationFormulaCheckBox
        '
        Me.UseCalculationFormulaCheckBox.AutoSize = True
        Me.UseCalculationFormulaCheckBox.Location = New System.Drawing.Point(19, 15)
        Me.UseCalculationFormulaCheckBox.Name = "UseCalculationFormulaCheckBox"
        Me.UseCalculationFormulaCheckBox.Size = New System.Drawing.Size(214, 17)
        Me.UseCalculationFormulaCheckBox.TabIndex = 2
        Me.UseCalculationFormulaCheckBox.Text = "Active Physical Value Calculation"
        Me.UseCalculationFormulaCheckBox.UseVisualStyleBackColor = True
        '
        'OtherSettingTabPage
        '
        Me.OtherSettingTabPage.Controls.Add(Me.OptionZigbeeSettingGroupBox)
        Me.OtherSettingTabPage.Controls.Add(Me.GroupBox1)
        Me.OtherSettingTabPage.Controls.Add(Me.COMsettingGroupBox)
        Me.OtherSettingTabPage.Location = New System.Drawing.Point(4, 23)
        Me.OtherSettingTabPage.Name = "OtherSettingTabPage"
        Me.OtherSettingTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.OtherSettingTabPage.Size = New System.Drawing.Size(1002, 481)
        Me.OtherSettingTabPage.TabIndex = 3
        Me.OtherSettingTabPage.Text = "COM Setting"
        Me.OtherSettingTabPage.UseVisualStyleBackColor = True
        '
        'OptionZigbeeSettingGroupBox
        '
        Me.OptionZigbeeSettingGroupBox.Controls.Add(Me.Label34)
        Me.OptionZigbeeSettingGroupBox.Controls.Add(Me.ComboBox2)
        Me.OptionZigbeeSettingGroupBox.Controls.Add(Me.NumericUpDown2)
        Me.OptionZigbeeSettingGroupBox.Controls.Add(Me.Label35)
        Me.OptionZigbeeSettingGroupBox.Controls.Add(Me.Label36)
        Me.OptionZigbeeSettingGroupBox.Controls.Add(Me.Label37)
        Me.OptionZigbeeSettingGroupBox.Controls.Add(Me.ComboBox4)
        Me.OptionZigbeeSettingGroupBox.Controls.Add(Me.NumericUpDown4)
        Me.OptionZigbeeSettingGroupBox.Controls.Add(Me.TextBox3)
        Me.OptionZigbeeSettingGroupBox.Controls.Add(Me.Label38)
        Me.OptionZigbeeSettingGroupBox.Controls.Add(Me.Label39)
        Me.OptionZigbeeSettingGroupBox.Controls.Add(Me.CheckBox2)
        Me.OptionZigbeeSettingGroupBox.Controls.Add(Me.ComboBox8)
        Me.OptionZigbeeSettingGroupBox.Controls.Add(Me.Label40)
        Me.OptionZigbeeSettingGroupBox.Controls.Add(Me.TextBox4)
        Me.OptionZigbeeSettingGroupBox.Controls.Add(Me.Label41)
        Me.OptionZigbeeSettingGroupBox.Controls.Add(Me.Label42)
        Me.OptionZigbeeSettingGroupBox.Controls.Add(Me.Label43)
        Me.OptionZigbeeSettingGroupBox.Controls.Add(Me.ComboBox10)
        Me.OptionZigbeeSettingGroupBox.Controls.Add(Me.ComboBox11)
        Me.OptionZigbeeSettingGroupBox.Location = New System.Drawing.Point(378, 17)
        Me.OptionZigbeeSettingGroupBox.Name = "OptionZigbeeSettingGroupBox"
        Me.OptionZigbeeSettingGroupBox.Size = New System.Drawing.Size(222, 409)
        Me.OptionZigbeeSettingGroupBox.TabIndex = 142
        Me.OptionZigbeeSettingGroupBox.TabStop = False
        Me.OptionZigbeeSettingGroupBox.Text = "Option Zigbee Setting"
        Me.OptionZigbeeSettingGroupBox.Visible = False
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(10, 30)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(61, 18)
        Me.Label34.TabIndex = 145
        Me.Label34.Text = "Activation"
        Me.Label34.UseCompatibleTextRendering = True
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"ASCII", "JIS", "Shift JIS", "EUC", "UTF-8"})
        Me.ComboBox2.Location = New System.Drawing.Point(105, 285)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(100, 21)
        Me.ComboBox2.TabIndex = 143
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Increment = New Decimal(New Integer() {50, 0, 0, 0})
        Me.NumericUpDown2.Location = New System.Drawing.Point(105, 210)
        Me.NumericUpDown2.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NumericUpDown2.Minimum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(100, 20)
        Me.NumericUpDown2.TabIndex = 143
        Me.NumericUpDown2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDown2.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(10, 207)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(87, 26)
        Me.Label35.TabIndex = 142
        Me.Label35.Text = "Transmission" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Interval[msec]"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(10, 290)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(78, 13)
        Me.Label36.TabIndex = 137
        Me.Label36.Text = "Text Encode"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(10, 165)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(53, 13)
        Me.Label37.TabIndex = 120
        Me.Label37.Text = "Stop Bit"
        '
        'ComboBox4
        '
        Me.ComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Items.AddRange(New Object() {"1", "2"})
        Me.ComboBox4.Location = New System.Drawing.Point(105, 160)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(100, 21)
        Me.ComboBox4.TabIndex = 119
        '
        'NumericUpDown4
        '
        Me.NumericUpDown4.Location = New System.Drawing.Point(105, 235)
        Me.NumericUpDown4.Maximum = New Decimal(New Integer() {250, 0, 0, 0})
        Me.NumericUpDown4.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown4.Name = "NumericUpDown4"
        Me.NumericUpDown4.Size = New System.Drawing.Size(100, 20)
        Me.NumericUpDown4.TabIndex = 135
        Me.NumericUpDown4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDown4.Value = New Decimal(New Integer() {32, 0, 0, 0})
        '
        'TextBox3
        '
        Me.TextBox3.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox3.Location = New System.Drawing.Point(105, 55)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(100, 20)
        Me.TextBox3.TabIndex = 133
        Me.TextBox3.Text = "COM1sensor"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(10, 60)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(70, 13)
        Me.Label38.TabIndex = 132
        Me.Label38.Text = "Node Name"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(10, 240)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(76, 13)
        Me.Label39.TabIndex = 132
        Me.Label39.Text = "Text Length"
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Enabled = False
        Me.CheckBox2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBox2.Location = New System.Drawing.Point(105, 30)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(62, 17)
        Me.CheckBox2.TabIndex = 29
        Me.CheckBox2.Text = "Active"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'ComboBox8
        '
        Me.ComboBox8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox8.FormattingEnabled = True
        Me.ComboBox8.Items.AddRange(New Object() {"1200", "2400", "4800", "9600", "19200", "38400", "57600", "115200"})
        Me.ComboBox8.Location = New System.Drawing.Point(105, 105)
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox8.Size = New System.Drawing.Size(100, 21)
        Me.ComboBox8.TabIndex = 117
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(10, 110)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(90, 13)
        Me.Label40.TabIndex = 118
        Me.Label40.Text = "Baud Rate[bps]"
        '
        'TextBox4
        '
        Me.TextBox4.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.TextBox4.Location = New System.Drawing.Point(105, 80)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.ReadOnly = True
        Me.TextBox4.Size = New System.Drawing.Size(99, 20)
        Me.TextBox4.TabIndex = 126
        Me.TextBox4.Text = "8bit only"
        Me.TextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(10, 190)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(87, 13)
        Me.Label41.TabIndex = 125
        Me.Label41.Text = "Control Signal"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(10, 140)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(40, 13)
        Me.Label42.TabIndex = 121
        Me.Label42.Text = "Parity"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(10, 85)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(75, 13)
        Me.Label43.TabIndex = 124
        Me.Label43.Text = "Data Length"
        '
        'ComboBox10
        '
        Me.ComboBox10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox10.FormattingEnabled = True
        Me.ComboBox10.Items.AddRange(New Object() {"None", "Odd", "Even"})
        Me.ComboBox10.Location = New System.Drawing.Point(105, 135)
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox10.Size = New System.Drawing.Size(100, 21)
        Me.ComboBox10.TabIndex = 122
        '
        'ComboBox11
        '
        Me.ComboBox11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox11.FormattingEnabled = True
        Me.ComboBox11.Items.AddRange(New Object() {"None", "CTS/RTS"})
        Me.ComboBox11.Location = New System.Drawing.Point(105, 185)
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox11.Size = New System.Drawing.Size(100, 21)
        Me.ComboBox11.TabIndex = 123
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LogPCBTemperatureCheckBox)
        Me.GroupBox1.Controls.Add(Me.LogBatteryVoltageCheckBox)
        Me.GroupBox1.Location = New System.Drawing.Point(606, 20)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(192, 72)
        Me.GroupBox1.TabIndex = 141
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Log Logger Status"
        Me.GroupBox1.Visible = False
        '
        'LogPCBTemperatureCheckBox
        '
        Me.LogPCBTemperatureCheckBox.AutoSize = True
        Me.LogPCBTemperatureCheckBox.Checked = True
        Me.LogPCBTemperatureCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.LogPCBTemperatureCheckBox.Location = New System.Drawing.Point(16, 19)
        Me.LogPCBTemperatureCheckBox.Name = "LogPCBTemperatureCheckBox"
        Me.LogPCBTemperatureCheckBox.Size = New System.Drawing.Size(128, 17)
        Me.LogPCBTemperatureCheckBox.TabIndex = 115
        Me.LogPCBTemperatureCheckBox.Text = "PCB Temperature"
        Me.LogPCBTemperatureCheckBox.UseVisualStyleBackColor = True
        '
        'LogBatteryVoltageCheckBox
        '
        Me.LogBatteryVoltageCheckBox.AutoSize = True
        Me.LogBatteryVoltageCheckBox.Checked = True
        Me.LogBatteryVoltageCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.LogBatteryVoltageCheckBox.Location = New System.Drawing.Point(16, 42)
        Me.LogBatteryVoltageCheckBox.Name = "LogBatteryVoltageCheckBox"
        Me.LogBatteryVoltageCheckBox.Size = New System.Drawing.Size(114, 17)
        Me.LogBatteryVoltageCheckBox.TabIndex = 116
        Me.LogBatteryVoltageCheckBox.Text = "Battery Voltage"
        Me.LogBatteryVoltageCheckBox.UseVisualStyleBackColor = True
        '
        'COMsettingGroupBox
        '
        Me.COMsettingGroupBox.Controls.Add(Me.Label32)
        Me.COMsettingGroupBox.Controls.Add(Me.COM_12VPreheatTimeComboBox)
        Me.COMsettingGroupBox.Controls.Add(Me.Label31)
        Me.COMsettingGroupBox.Controls.Add(Me.COM2TransmissionIntervalNumericUpDown)
        Me.COMsettingGroupBox.Controls.Add(Me.COM1TextEncofingComboBox)
        Me.COMsettingGroupBox.Controls.Add(Me.COM1TransmissionIntervalNumericUpDown)
        Me.COMsettingGroupBox.Controls.Add(Me.COMContinuousLoggingCheckBox)
        Me.COMsettingGroupBox.Controls.Add(Me.COM2TextEncofingComboBox)
        Me.COMsettingGroupBox.Controls.Add(Me.COMTransmissionIntervalLabel)
        Me.COMsettingGroupBox.Controls.Add(Me.Label3)
        Me.COMsettingGroupBox.Controls.Add(Me.StopbitLabel)
        Me.COMsettingGroupBox.Controls.Add(Me.COM2DatastringslengthNumericUpDown)
        Me.COMsettingGroupBox.Controls.Add(Me.COM1StopbitComboBox)
        Me.COMsettingGroupBox.Controls.Add(Me.COM1DatastringslengthNumericUpDown)
        Me.COMsettingGroupBox.Controls.Add(Me.COM2StopbitComboBox)
        Me.COMsettingGroupBox.Controls.Add(Me.COM2SensornameTextBox)
        Me.COMsettingGroupBox.Controls.Add(Me.COM1SensornameTextBox)
        Me.COMsettingGroupBox.Controls.Add(Me.COMSensornameLabel)
        Me.COMsettingGroupBox.Controls.Add(Me.COMtextlengthLabel)
        Me.COMsettingGroupBox.Controls.Add(Me.UseCom1CheckBox)
        Me.COMsettingGroupBox.Controls.Add(Me.COM2ControlComboBox)
        Me.COMsettingGroupBox.Controls.Add(Me.UseCom2CheckBox)
        Me.COMsettingGroupBox.Controls.Add(Me.COM2ParityComboBox)
        Me.COMsettingGroupBox.Controls.Add(Me.COM1BaudrateComboBox)
        Me.COMsettingGroupBox.Controls.Add(Me.BaudRatelabel)
        Me.COMsettingGroupBox.Controls.Add(Me.COM2BaudrateComboBox)
        Me.COMsettingGroupBox.Controls.Add(Me.TextBox1)
        Me.COMsettingGroupBox.Controls.Add(Me.ControlsignalLabel)
        Me.COMsettingGroupBox.Controls.Add(Me.ParityLabel)
        Me.COMsettingGroupBox.Controls.Add(Me.DatalengthLabel)
        Me.COMsettingGroupBox.Controls.Add(Me.COM1ParityComboBox)
        Me.COMsettingGroupBox.Controls.Add(Me.COM1ControlComboBox)
        Me.COMsettingGroupBox.Location = New System.Drawing.Point(10, 17)
        Me.COMsettingGroupBox.Name = "COMsettingGroupBox"
        Me.COMsettingGroupBox.Size = New System.Drawing.Size(355, 332)
        Me.COMsettingGroupBox.TabIndex = 131
        Me.COMsettingGroupBox.TabStop = False
        Me.COMsettingGroupBox.Text = "COM1 and COM2 Setting"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(10, 260)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(81, 26)
        Me.Label32.TabIndex = 146
        Me.Label32.Text = "+12VPreheat" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Time[sec]"
        '
        'COM_12VPreheatTimeComboBox
        '
        Me.COM_12VPreheatTimeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.COM_12VPreheatTimeComboBox.FormattingEnabled = True
        Me.COM_12VPreheatTimeComboBox.Items.AddRange(New Object() {"OFF", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.COM_12VPreheatTimeComboBox.Location = New System.Drawing.Point(105, 260)
        Me.COM_12VPreheatTimeComboBox.Name = "COM_12VPreheatTimeComboBox"
        Me.COM_12VPreheatTimeComboBox.Size = New System.Drawing.Size(240, 21)
        Me.COM_12VPreheatTimeComboBox.TabIndex = 142
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(10, 30)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(61, 18)
        Me.Label31.TabIndex = 145
        Me.Label31.Text = "Activation"
        Me.Label31.UseCompatibleTextRendering = True
        '
        'COM2TransmissionIntervalNumericUpDown
        '
        Me.COM2TransmissionIntervalNumericUpDown.Increment = New Decimal(New Integer() {50, 0, 0, 0})
        Me.COM2TransmissionIntervalNumericUpDown.Location = New System.Drawing.Point(245, 210)
        Me.COM2TransmissionIntervalNumericUpDown.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.COM2TransmissionIntervalNumericUpDown.Minimum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.COM2TransmissionIntervalNumericUpDown.Name = "COM2TransmissionIntervalNumericUpDown"
        Me.COM2TransmissionIntervalNumericUpDown.Size = New System.Drawing.Size(100, 20)
        Me.COM2TransmissionIntervalNumericUpDown.TabIndex = 144
        Me.COM2TransmissionIntervalNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.COM2TransmissionIntervalNumericUpDown.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'COM1TextEncofingComboBox
        '
        Me.COM1TextEncofingComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.COM1TextEncofingComboBox.FormattingEnabled = True
        Me.COM1TextEncofingComboBox.Items.AddRange(New Object() {"ASCII", "JIS", "Shift JIS", "EUC", "UTF-8"})
        Me.COM1TextEncofingComboBox.Location = New System.Drawing.Point(105, 285)
        Me.COM1TextEncofingComboBox.Name = "COM1TextEncofingComboBox"
        Me.COM1TextEncofingComboBox.Size = New System.Drawing.Size(100, 21)
        Me.COM1TextEncofingComboBox.TabIndex = 143
        '
        'COM1TransmissionIntervalNumericUpDown
        '
        Me.COM1TransmissionIntervalNumericUpDown.Increment = New Decimal(New Integer() {50, 0, 0, 0})
        Me.COM1TransmissionIntervalNumericUpDown.Location = New System.Drawing.Point(105, 210)
        Me.COM1TransmissionIntervalNumericUpDown.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.COM1TransmissionIntervalNumericUpDown.Minimum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.COM1TransmissionIntervalNumericUpDown.Name = "COM1TransmissionIntervalNumericUpDown"
        Me.COM1TransmissionIntervalNumericUpDown.Size = New System.Drawing.Size(100, 20)
        Me.COM1TransmissionIntervalNumericUpDown.TabIndex = 143
        Me.COM1TransmissionIntervalNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.COM1TransmissionIntervalNumericUpDown.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'COMContinuousLoggingCheckBox
        '
        Me.COMContinuousLoggingCheckBox.AutoSize = True
        Me.COMContinuousLoggingCheckBox.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.COMContinuousLoggingCheckBox.Location = New System.Drawing.Point(105, 312)
        Me.COMContinuousLoggingCheckBox.Name = "COMContinuousLoggingCheckBox"
        Me.COMContinuousLoggingCheckBox.Size = New System.Drawing.Size(195, 17)
        Me.COMContinuousLoggingCheckBox.TabIndex = 142
        Me.COMContinuousLoggingCheckBox.Text = "Set Continuous Logging Mode"
        Me.COMContinuousLoggingCheckBox.UseVisualStyleBackColor = True
        '
        'COM2TextEncofingComboBox
        '
        Me.COM2TextEncofingComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.COM2TextEncofingComboBox.FormattingEnabled = True
        Me.COM2TextEncofingComboBox.Items.AddRange(New Object() {"ASCII", "JIS", "Shift JIS", "EUC", "UTF-8"})
        Me.COM2TextEncofingComboBox.Location = New System.Drawing.Point(245, 285)
        Me.COM2TextEncofingComboBox.Name = "COM2TextEncofingComboBox"
        Me.COM2TextEncofingComboBox.Size = New System.Drawing.Size(100, 21)
        Me.COM2TextEncofingComboBox.TabIndex = 142
        '
        'COMTransmissionIntervalLabel
        '
        Me.COMTransmissionIntervalLabel.AutoSize = True
        Me.COMTransmissionIntervalLabel.Location = New System.Drawing.Point(10, 207)
        Me.COMTransmissionIntervalLabel.Name = "COMTransmissionIntervalLabel"
        Me.COMTransmissionIntervalLabel.Size = New System.Drawing.Size(87, 26)
        Me.COMTransmissionIntervalLabel.TabIndex = 142
        Me.COMTransmissionIntervalLabel.Text = "Transmission" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Interval[msec]"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 290)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 13)
        Me.Label3.TabIndex = 137
        Me.Label3.Text = "Text Encode"
        '
        'StopbitLabel
        '
        Me.StopbitLabel.AutoSize = True
        Me.StopbitLabel.Location = New System.Drawing.Point(10, 165)
        Me.StopbitLabel.Name = "StopbitLabel"
        Me.StopbitLabel.Size = New System.Drawing.Size(53, 13)
        Me.StopbitLabel.TabIndex = 120
        Me.StopbitLabel.Text = "Stop Bit"
        '
        'COM2DatastringslengthNumericUpDown
        '
        Me.COM2DatastringslengthNumericUpDown.Location = New System.Drawing.Point(245, 235)
        Me.COM2DatastringslengthNumericUpDown.Maximum = New Decimal(New Integer() {250, 0, 0, 0})
        Me.COM2DatastringslengthNumericUpDown.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.COM2DatastringslengthNumericUpDown.Name = "COM2DatastringslengthNumericUpDown"
        Me.COM2DatastringslengthNumericUpDown.Size = New System.Drawing.Size(100, 20)
        Me.COM2DatastringslengthNumericUpDown.TabIndex = 136
        Me.COM2DatastringslengthNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.COM2DatastringslengthNumericUpDown.Value = New Decimal(New Integer() {32, 0, 0, 0})
        '
        'COM1StopbitComboBox
        '
        Me.COM1StopbitComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.COM1StopbitComboBox.FormattingEnabled = True
        Me.COM1StopbitComboBox.Items.AddRange(New Object() {"1", "2"})
        Me.COM1StopbitComboBox.Location = New System.Drawing.Point(105, 160)
        Me.COM1StopbitComboBox.Name = "COM1StopbitComboBox"
        Me.COM1StopbitComboBox.Size = New System.Drawing.Size(100, 21)
        Me.COM1StopbitComboBox.TabIndex = 119
        '
        'COM1DatastringslengthNumericUpDown
        '
        Me.COM1DatastringslengthNumericUpDown.Location = New System.Drawing.Point(105, 235)
        Me.COM1DatastringslengthNumericUpDown.Maximum = New Decimal(New Integer() {250, 0, 0, 0})
        Me.COM1DatastringslengthNumericUpDown.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.COM1DatastringslengthNumericUpDown.Name = "COM1DatastringslengthNumericUpDown"
        Me.COM1DatastringslengthNumericUpDown.Size = New System.Drawing.Size(100, 20)
        Me.COM1DatastringslengthNumericUpDown.TabIndex = 135
        Me.COM1DatastringslengthNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.COM1DatastringslengthNumericUpDown.Value = New Decimal(New Integer() {32, 0, 0, 0})
        '
        'COM2StopbitComboBox
        '
        Me.COM2StopbitComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.COM2StopbitComboBox.FormattingEnabled = True
        Me.COM2StopbitComboBox.Items.AddRange(New Object() {"1", "2"})
        Me.COM2StopbitComboBox.Location = New System.Drawing.Point(245, 160)
        Me.COM2StopbitComboBox.Name = "COM2StopbitComboBox"
        Me.COM2StopbitComboBox.Size = New System.Drawing.Size(100, 21)
        Me.COM2StopbitComboBox.TabIndex = 128
        '
        'COM2SensornameTextBox
        '
        Me.COM2SensornameTextBox.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.COM2SensornameTextBox.Location = New System.Drawing.Point(245, 55)
        Me.COM2SensornameTextBox.Name = "COM2SensornameTextBox"
        Me.COM2SensornameTextBox.Size = New System.Drawing.Size(100, 20)
        Me.COM2SensornameTextBox.TabIndex = 134
        Me.COM2SensornameTextBox.Text = "COM2sensor"
        '
        'COM1SensornameTextBox
        '
        Me.COM1SensornameTextBox.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.COM1SensornameTextBox.Location = New System.Drawing.Point(105, 55)
        Me.COM1SensornameTextBox.Name = "COM1SensornameTextBox"
        Me.COM1SensornameTextBox.Size = New System.Drawing.Size(100, 20)
        Me.COM1SensornameTextBox.TabIndex = 133
        Me.COM1SensornameTextBox.Text = "COM1sensor"
        '
        'COMSensornameLabel
        '
        Me.COMSensornameLabel.AutoSize = True
        Me.COMSensornameLabel.Location = New System.Drawing.Point(10, 60)
        Me.COMSensornameLabel.Name = "COMSensornameLabel"
        Me.COMSensornameLabel.Size = New System.Drawing.Size(82, 13)
        Me.COMSensornameLabel.TabIndex = 132
        Me.COMSensornameLabel.Text = "Sensor Name"
        '
        'COMtextlengthLabel
        '
        Me.COMtextlengthLabel.AutoSize = True
        Me.COMtextlengthLabel.Location = New System.Drawing.Point(10, 240)
        Me.COMtextlengthLabel.Name = "COMtextlengthLabel"
        Me.COMtextlengthLabel.Size = New System.Drawing.Size(76, 13)
        Me.COMtextlengthLabel.TabIndex = 132
        Me.COMtextlengthLabel.Text = "Text Length"
        '
        'UseCom1CheckBox
        '
        Me.UseCom1CheckBox.AutoSize = True
        Me.UseCom1CheckBox.Enabled = False
        Me.UseCom1CheckBox.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.UseCom1CheckBox.Location = New System.Drawing.Point(105, 30)
        Me.UseCom1CheckBox.Name = "UseCom1CheckBox"
        Me.UseCom1CheckBox.Size = New System.Drawing.Size(101, 17)
        Me.UseCom1CheckBox.TabIndex = 29
        Me.UseCom1CheckBox.Text = "Active COM1"
        Me.UseCom1CheckBox.UseVisualStyleBackColor = True
        '
        'COM2ControlComboBox
        '
        Me.COM2ControlComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.COM2ControlComboBox.FormattingEnabled = True
        Me.COM2ControlComboBox.Items.AddRange(New Object() {"None", "CTS/RTS"})
        Me.COM2ControlComboBox.Location = New System.Drawing.Point(245, 185)
        Me.COM2ControlComboBox.Name = "COM2ControlComboBox"
        Me.COM2ControlComboBox.Size = New System.Drawing.Size(100, 21)
        Me.COM2ControlComboBox.TabIndex = 130
        '
        'UseCom2CheckBox
        '
        Me.UseCom2CheckBox.AutoSize = True
        Me.UseCom2CheckBox.Enabled = False
        Me.UseCom2CheckBox.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.UseCom2CheckBox.Location = New System.Drawing.Point(245, 30)
        Me.UseCom2CheckBox.Name = "UseCom2CheckBox"
        Me.UseCom2CheckBox.Size = New System.Drawing.Size(101, 17)
        Me.UseCom2CheckBox.TabIndex = 30
        Me.UseCom2CheckBox.Text = "Active COM2"
        Me.UseCom2CheckBox.UseVisualStyleBackColor = True
        '
        'COM2ParityComboBox
        '
        Me.COM2ParityComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.COM2ParityComboBox.FormattingEnabled = True
        Me.COM2ParityComboBox.Items.AddRange(New Object() {"None", "Odd", "Even"})
        Me.COM2ParityComboBox.Location = New System.Drawing.Point(245, 135)
        Me.COM2ParityComboBox.Name = "COM2ParityComboBox"
        Me.COM2ParityComboBox.Size = New System.Drawing.Size(100, 21)
        Me.COM2ParityComboBox.TabIndex = 129
        '
        'COM1BaudrateComboBox
        '
        Me.COM1BaudrateComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.COM1BaudrateComboBox.FormattingEnabled = True
        Me.COM1BaudrateComboBox.Items.AddRange(New Object() {"1200", "2400", "4800", "9600", "19200", "38400", "57600", "115200"})
        Me.COM1BaudrateComboBox.Location = New System.Drawing.Point(105, 105)
        Me.COM1BaudrateComboBox.Name = "COM1BaudrateComboBox"
        Me.COM1BaudrateComboBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.COM1BaudrateComboBox.Size = New System.Drawing.Size(100, 21)
        Me.COM1BaudrateComboBox.TabIndex = 117
        '
        'BaudRatelabel
        '
        Me.BaudRatelabel.AutoSize = True
        Me.BaudRatelabel.Location = New System.Drawing.Point(10, 110)
        Me.BaudRatelabel.Name = "BaudRatelabel"
        Me.BaudRatelabel.Size = New System.Drawing.Size(90, 13)
        Me.BaudRatelabel.TabIndex = 118
        Me.BaudRatelabel.Text = "Baud Rate[bps]"
        '
        'COM2BaudrateComboBox
        '
        Me.COM2BaudrateComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.COM2BaudrateComboBox.FormattingEnabled = True
        Me.COM2BaudrateComboBox.Items.AddRange(New Object() {"1200", "2400", "4800", "9600", "19200", "38400", "57600", "115200"})
        Me.COM2BaudrateComboBox.Location = New System.Drawing.Point(245, 105)
        Me.COM2BaudrateComboBox.Name = "COM2BaudrateComboBox"
        Me.COM2BaudrateComboBox.Size = New System.Drawing.Size(100, 21)
        Me.COM2BaudrateComboBox.TabIndex = 127
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.TextBox1.Location = New System.Drawing.Point(105, 80)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(240, 20)
        Me.TextBox1.TabIndex = 126
        Me.TextBox1.Text = "8bit only"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ControlsignalLabel
        '
        Me.ControlsignalLabel.AutoSize = True
        Me.ControlsignalLabel.Location = New System.Drawing.Point(10, 190)
        Me.ControlsignalLabel.Name = "ControlsignalLabel"
        Me.ControlsignalLabel.Size = New System.Drawing.Size(87, 13)
        Me.ControlsignalLabel.TabIndex = 125
        Me.ControlsignalLabel.Text = "Control Signal"
        '
        'ParityLabel
        '
        Me.ParityLabel.AutoSize = True
        Me.ParityLabel.Location = New System.Drawing.Point(10, 140)
        Me.ParityLabel.Name = "ParityLabel"
        Me.ParityLabel.Size = New System.Drawing.Size(40, 13)
        Me.ParityLabel.TabIndex = 121
        Me.ParityLabel.Text = "Parity"
        '
        'DatalengthLabel
        '
        Me.DatalengthLabel.AutoSize = True
        Me.DatalengthLabel.Location = New System.Drawing.Point(10, 85)
        Me.DatalengthLabel.Name = "DatalengthLabel"
        Me.DatalengthLabel.Size = New System.Drawing.Size(75, 13)
        Me.DatalengthLabel.TabIndex = 124
        Me.DatalengthLabel.Text = "Data Length"
        '
        'COM1ParityComboBox
        '
        Me.COM1ParityComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.COM1ParityComboBox.FormattingEnabled = True
        Me.COM1ParityComboBox.Items.AddRange(New Object() {"None", "Odd", "Even"})
        Me.COM1ParityComboBox.Location = New System.Drawing.Point(105, 135)
        Me.COM1ParityComboBox.Name = "COM1ParityComboBox"
        Me.COM1ParityComboBox.Size = New System.Drawing.Size(100, 21)
        Me.COM1ParityComboBox.TabIndex = 122
        '
        'COM1ControlComboBox
        '
        Me.COM1ControlComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.COM1ControlComboBox.FormattingEnabled = True
        Me.COM1ControlComboBox.Items.AddRange(New Object() {"None", "CTS/RTS"})
        Me.COM1ControlComboBox.Location = New System.Drawing.Point(105, 185)
        Me.COM1ControlComboBox.Name = "COM1ControlComboBox"
        Me.COM1ControlComboBox.Size = New System.Drawing.Size(100, 21)
        Me.COM1ControlComboBox.TabIndex = 123
        '
        'BaseDateTimePicker2
        '
        Me.BaseDateTimePicker2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BaseDateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.BaseDateTimePicker2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.BaseDateTimePicker2.Location = New System.Drawing.Point(730, 60)
        Me.BaseDateTimePicker2.Name = "BaseDateTimePicker2"
        Me.BaseDateTimePicker2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BaseDateTimePicker2.ShowUpDown = True
        Me.BaseDateTimePicker2.Size = New System.Drawing.Size(76, 20)
        Me.BaseDateTimePicker2.TabIndex = 14
        '
        'BaseDateTimePicker1
        '
        Me.BaseDateTimePicker1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BaseDateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.BaseDateTimePicker1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.BaseDateTimePicker1.Location = New System.Drawing.Point(633, 60)
        Me.BaseDateTimePicker1.Name = "BaseDateTimePicker1"
        Me.BaseDateTimePicker1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BaseDateTimePicker1.Size = New System.Drawing.Size(100, 20)
        Me.BaseDateTimePicker1.TabIndex = 13
        '
        'SetTimeBtn
        '
        Me.SetTimeBtn.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SetTimeBtn.Location = New System.Drawing.Point(811, 35)
        Me.SetTimeBtn.Name = "SetTimeBtn"
        Me.SetTimeBtn.Size = New System.Drawing.Size(47, 42)
        Me.SetTimeBtn.TabIndex = 12
        Me.SetTimeBtn.Text = "Set Time"
        Me.SetTimeBtn.UseVisualStyleBackColor = True
        '
        'ClockSynchroCheckBox
        '
        Me.ClockSynchroCheckBox.AutoSize = True
        Me.ClockSynchroCheckBox.Checked = True
        Me.ClockSynchroCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ClockSynchroCheckBox.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ClockSynchroCheckBox.Location = New System.Drawing.Point(446, 63)
        Me.ClockSynchroCheckBox.Name = "ClockSynchroCheckBox"
        Me.ClockSynchroCheckBox.Size = New System.Drawing.Size(186, 17)
        Me.ClockSynchroCheckBox.TabIndex = 7
        Me.ClockSynchroCheckBox.Text = "Synchronized with PC Clock"
        Me.ClockSynchroCheckBox.UseVisualStyleBackColor = True
        '
        'DIOSettingTabPage
        '
        Me.DIOSettingTabPage.Controls.Add(Me.ZeroCrossCounterSettingGroupBox)
        Me.DIOSettingTabPage.Controls.Add(Me.PulseCounterSettingGroupBox)
        Me.DIOSettingTabPage.Controls.Add(Me.CounterIntegralTimelComboBox)
        Me.DIOSettingTabPage.Controls.Add(Me.IntegralTimelabel)
        Me.DIOSettingTabPage.Location = New System.Drawing.Point(4, 23)
        Me.DIOSettingTabPage.Name = "DIOSettingTabPage"
        Me.DIOSettingTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.DIOSettingTabPage.Size = New System.Drawing.Size(1002, 481)
        Me.DIOSettingTabPage.TabIndex = 2
        Me.DIOSettingTabPage.Text = "Counter Setting"
        Me.DIOSettingTabPage.UseVisualStyleBackColor = True
        '
        'ZeroCrossCounterSettingGroupBox
        '
        Me.ZeroCrossCounterSettingGroupBox.Controls.Add(Me.Label23)
        Me.ZeroCrossCounterSettingGroupBox.Controls.Add(Me.ZeroCrossLabel1)
        Me.ZeroCrossCounterSettingGroupBox.Controls.Add(Me.Label24)
        Me.ZeroCrossCounterSettingGroupBox.Controls.Add(Me.ZeroCrossCh1CheckBox)
        Me.ZeroCrossCounterSettingGroupBox.Controls.Add(Me.Label25)
        Me.ZeroCrossCounterSettingGroupBox.Controls.Add(Me.ZeroCrossCouter2unitLabel)
        Me.ZeroCrossCounterSettingGroupBox.Controls.Add(Me.Label29)
        Me.ZeroCrossCounterSettingGroupBox.Controls.Add(Me.ZeroCrossCh2CheckBox)
        Me.ZeroCrossCounterSettingGroupBox.Controls.Add(Me.ZeroCrossCouter1unitLabel)
        Me.ZeroCrossCounterSettingGroupBox.Controls.Add(Me.ZeroCross1ClearBoxButton)
        Me.ZeroCrossCounterSettingGroupBox.Controls.Add(Me.ZeroCrossCounter2MultiplierCoefficientNumericUpDown)
        Me.ZeroCrossCounterSettingGroupBox.Controls.Add(Me.ZeroCross2ClearBoxButton)
        Me.ZeroCrossCounterSettingGroupBox.Controls.Add(Me.ZeroCrossCounter1MultiplierCoefficientNumericUpDown)
        Me.ZeroCrossCounterSettingGroupBox.Controls.Add(Me.ZeroCrossCounter1MaskedTextBox)
        Me.ZeroCrossCounterSettingGroupBox.Controls.Add(Me.ZeroCrossCounter2MaskedTextBox)
        Me.ZeroCrossCounterSettingGroupBox.Controls.Add(Me.ZeroCrossCounter1NameTextBox)
        Me.ZeroCrossCounterSettingGroupBox.Controls.Add(Me.ZeroCrossLabel2)
        Me.ZeroCrossCounterSettingGroupBox.Controls.Add(Me.ZeroCrossCounter2NameTextBox)
        Me.ZeroCrossCounterSettingGroupBox.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ZeroCrossCounterSettingGroupBox.Location = New System.Drawing.Point(8, 270)
        Me.ZeroCrossCounterSettingGroupBox.Name = "ZeroCrossCounterSettingGroupBox"
        Me.ZeroCrossCounterSettingGroupBox.Size = New System.Drawing.Size(815, 125)
        Me.ZeroCrossCounterSettingGroupBox.TabIndex = 113
        Me.ZeroCrossCounterSettingGroupBox.TabStop = False
        Me.ZeroCrossCounterSettingGroupBox.Text = "Zero Cross Counter Setting"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(109, 28)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(61, 18)
        Me.Label23.TabIndex = 116
        Me.Label23.Text = "Activation"
        Me.Label23.UseCompatibleTextRendering = True
        '
        'ZeroCrossLabel1
        '
        Me.ZeroCrossLabel1.AutoSize = True
        Me.ZeroCrossLabel1.Location = New System.Drawing.Point(8, 56)
        Me.ZeroCrossLabel1.Name = "ZeroCrossLabel1"
        Me.ZeroCrossLabel1.Size = New System.Drawing.Size(74, 18)
        Me.ZeroCrossLabel1.TabIndex = 61
        Me.ZeroCrossLabel1.Text = "Zero Cross1"
        Me.ZeroCrossLabel1.UseCompatibleTextRendering = True
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(618, 28)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(126, 13)
        Me.Label24.TabIndex = 117
        Me.Label24.Text = "Multiplier Coefficient"
        '
        'ZeroCrossCh1CheckBox
        '
        Me.ZeroCrossCh1CheckBox.AutoSize = True
        Me.ZeroCrossCh1CheckBox.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ZeroCrossCh1CheckBox.Location = New System.Drawing.Point(108, 56)
        Me.ZeroCrossCh1CheckBox.Name = "ZeroCrossCh1CheckBox"
        Me.ZeroCrossCh1CheckBox.Size = New System.Drawing.Size(62, 17)
        Me.ZeroCrossCh1CheckBox.TabIndex = 53
        Me.ZeroCrossCh1CheckBox.Tag = "5"
        Me.ZeroCrossCh1CheckBox.Text = "Active"
        Me.ZeroCrossCh1CheckBox.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(203, 28)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(86, 18)
        Me.Label25.TabIndex = 114
        Me.Label25.Text = "Counter Name"
        Me.Label25.UseCompatibleTextRendering = True
        '
        'ZeroCrossCouter2unitLabel
        '
        Me.ZeroCrossCouter2unitLabel.AutoSize = True
        Me.ZeroCrossCouter2unitLabel.Location = New System.Drawing.Point(722, 89)
        Me.ZeroCrossCouter2unitLabel.Name = "ZeroCrossCouter2unitLabel"
        Me.ZeroCrossCouter2unitLabel.Size = New System.Drawing.Size(70, 13)
        Me.ZeroCrossCouter2unitLabel.TabIndex = 108
        Me.ZeroCrossCouter2unitLabel.Text = "m/s per Hz"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(358, 28)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(87, 13)
        Me.Label29.TabIndex = 115
        Me.Label29.Text = "Current Value"
        '
        'ZeroCrossCh2CheckBox
        '
        Me.ZeroCrossCh2CheckBox.AutoSize = True
        Me.ZeroCrossCh2CheckBox.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ZeroCrossCh2CheckBox.Location = New System.Drawing.Point(108, 86)
        Me.ZeroCrossCh2CheckBox.Name = "ZeroCrossCh2CheckBox"
        Me.ZeroCrossCh2CheckBox.Size = New System.Drawing.Size(62, 17)
        Me.ZeroCrossCh2CheckBox.TabIndex = 54
        Me.ZeroCrossCh2CheckBox.Tag = "6"
        Me.ZeroCrossCh2CheckBox.Text = "Active"
        Me.ZeroCrossCh2CheckBox.UseVisualStyleBackColor = True
        '
        'ZeroCrossCouter1unitLabel
        '
        Me.ZeroCrossCouter1unitLabel.AutoSize = True
        Me.ZeroCrossCouter1unitLabel.Location = New System.Drawing.Point(722, 60)
        Me.ZeroCrossCouter1unitLabel.Name = "ZeroCrossCouter1unitLabel"
        Me.ZeroCrossCouter1unitLabel.Size = New System.Drawing.Size(70, 13)
        Me.ZeroCrossCouter1unitLabel.TabIndex = 107
        Me.ZeroCrossCouter1unitLabel.Text = "m/s per Hz"
        '
        'ZeroCross1ClearBoxButton
        '
        Me.ZeroCross1ClearBoxButton.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ZeroCross1ClearBoxButton.Location = New System.Drawing.Point(528, 56)
        Me.ZeroCross1ClearBoxButton.Name = "ZeroCross1ClearBoxButton"
        Me.ZeroCross1ClearBoxButton.Size = New System.Drawing.Size(76, 24)
        Me.ZeroCross1ClearBoxButton.TabIndex = 55
        Me.ZeroCross1ClearBoxButton.Tag = "5"
        Me.ZeroCross1ClearBoxButton.Text = "Clear ZC1"
        Me.ZeroCross1ClearBoxButton.UseVisualStyleBackColor = True
        '
        'ZeroCrossCounter2MultiplierCoefficientNumericUpDown
        '
        Me.ZeroCrossCounter2MultiplierCoefficientNumericUpDown.DecimalPlaces = 5
        Me.ZeroCrossCounter2MultiplierCoefficientNumericUpDown.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.ZeroCrossCounter2MultiplierCoefficientNumericUpDown.Location = New System.Drawing.Point(618, 86)
        Me.ZeroCrossCounter2MultiplierCoefficientNumericUpDown.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.ZeroCrossCounter2MultiplierCoefficientNumericUpDown.Minimum = New Decimal(New Integer() {1000000000, 0, 0, -2147483648})
        Me.ZeroCrossCounter2MultiplierCoefficientNumericUpDown.Name = "ZeroCrossCounter2MultiplierCoefficientNumericUpDown"
        Me.ZeroCrossCounter2MultiplierCoefficientNumericUpDown.Size = New System.Drawing.Size(98, 20)
        Me.ZeroCrossCounter2MultiplierCoefficientNumericUpDown.TabIndex = 102
        Me.ZeroCrossCounter2MultiplierCoefficientNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ZeroCrossCounter2MultiplierCoefficientNumericUpDown.Value = New Decimal(New Integer() {100, 0, 0, 131072})
        '
        'ZeroCross2ClearBoxButton
        '
        Me.ZeroCross2ClearBoxButton.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ZeroCross2ClearBoxButton.Location = New System.Drawing.Point(528, 86)
        Me.ZeroCross2ClearBoxButton.Name = "ZeroCross2ClearBoxButton"
        Me.ZeroCross2ClearBoxButton.Size = New System.Drawing.Size(76, 24)
        Me.ZeroCross2ClearBoxButton.TabIndex = 56
        Me.ZeroCross2ClearBoxButton.Tag = "6"
        Me.ZeroCross2ClearBoxButton.Text = "Clear ZC2"
        Me.ZeroCross2ClearBoxButton.UseVisualStyleBackColor = True
        '
        'ZeroCrossCounter1MultiplierCoefficientNumericUpDown
        '
        Me.ZeroCrossCounter1MultiplierCoefficientNumericUpDown.DecimalPlaces = 5
        Me.ZeroCrossCounter1MultiplierCoefficientNumericUpDown.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.ZeroCrossCounter1MultiplierCoefficientNumericUpDown.Location = New System.Drawing.Point(618, 56)
        Me.ZeroCrossCounter1MultiplierCoefficientNumericUpDown.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.ZeroCrossCounter1MultiplierCoefficientNumericUpDown.Minimum = New Decimal(New Integer() {1000000000, 0, 0, -2147483648})
        Me.ZeroCrossCounter1MultiplierCoefficientNumericUpDown.Name = "ZeroCrossCounter1MultiplierCoefficientNumericUpDown"
        Me.ZeroCrossCounter1MultiplierCoefficientNumericUpDown.Size = New System.Drawing.Size(98, 20)
        Me.ZeroCrossCounter1MultiplierCoefficientNumericUpDown.TabIndex = 101
        Me.ZeroCrossCounter1MultiplierCoefficientNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ZeroCrossCounter1MultiplierCoefficientNumericUpDown.Value = New Decimal(New Integer() {100, 0, 0, 131072})
        '
        'ZeroCrossCounter1MaskedTextBox
        '
        Me.ZeroCrossCounter1MaskedTextBox.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.ZeroCrossCounter1MaskedTextBox.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ZeroCrossCounter1MaskedTextBox.Location = New System.Drawing.Point(358, 56)
        Me.ZeroCrossCounter1MaskedTextBox.Name = "ZeroCrossCounter1MaskedTextBox"
        Me.ZeroCrossCounter1MaskedTextBox.ReadOnly = True
        Me.ZeroCrossCounter1MaskedTextBox.Size = New System.Drawing.Size(150, 20)
        Me.ZeroCrossCounter1MaskedTextBox.TabIndex = 57
        Me.ZeroCrossCounter1MaskedTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ZeroCrossCounter2MaskedTextBox
        '
        Me.ZeroCrossCounter2MaskedTextBox.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.ZeroCrossCounter2MaskedTextBox.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ZeroCrossCounter2MaskedTextBox.Location = New System.Drawing.Point(358, 86)
        Me.ZeroCrossCounter2MaskedTextBox.Name = "ZeroCrossCounter2MaskedTextBox"
        Me.ZeroCrossCounter2MaskedTextBox.ReadOnly = True
        Me.ZeroCrossCounter2MaskedTextBox.Size = New System.Drawing.Size(150, 20)
        Me.ZeroCrossCounter2MaskedTextBox.TabIndex = 58
        Me.ZeroCrossCounter2MaskedTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ZeroCrossCounter1NameTextBox
        '
        Me.ZeroCrossCounter1NameTextBox.Enabled = False
        Me.ZeroCrossCounter1NameTextBox.Location = New System.Drawing.Point(203, 56)
        Me.ZeroCrossCounter1NameTextBox.Name = "ZeroCrossCounter1NameTextBox"
        Me.ZeroCrossCounter1NameTextBox.Size = New System.Drawing.Size(139, 20)
        Me.ZeroCrossCounter1NameTextBox.TabIndex = 59
        '
        'ZeroCrossLabel2
        '
        Me.ZeroCrossLabel2.AutoSize = True
        Me.ZeroCrossLabel2.Location = New System.Drawing.Point(8, 86)
        Me.ZeroCrossLabel2.Name = "ZeroCrossLabel2"
        Me.ZeroCrossLabel2.Size = New System.Drawing.Size(74, 18)
        Me.ZeroCrossLabel2.TabIndex = 62
        Me.ZeroCrossLabel2.Text = "Zero Cross2"
        Me.ZeroCrossLabel2.UseCompatibleTextRendering = True
        '
        'ZeroCrossCounter2NameTextBox
        '
        Me.ZeroCrossCounter2NameTextBox.Enabled = False
        Me.ZeroCrossCounter2NameTextBox.Location = New System.Drawing.Point(203, 86)
        Me.ZeroCrossCounter2NameTextBox.Name = "ZeroCrossCounter2NameTextBox"
        Me.ZeroCrossCounter2NameTextBox.Size = New System.Drawing.Size(139, 20)
        Me.ZeroCrossCounter2NameTextBox.TabIndex = 60
        '
        'PulseCounterSettingGroupBox
        '
        Me.PulseCounterSettingGroupBox.Controls.Add(Me.Label10)
        Me.PulseCounterSettingGroupBox.Controls.Add(Me.Counter1CheckBox)
        Me.PulseCounterSettingGroupBox.Controls.Add(Me.Counter2CheckBox)
        Me.PulseCounterSettingGroupBox.Controls.Add(Me.Counter3CheckBox)
        Me.PulseCounterSettingGroupBox.Controls.Add(Me.Couter4unitLabel)
        Me.PulseCounterSettingGroupBox.Controls.Add(Me.Counter4CheckBox)
        Me.PulseCounterSettingGroupBox.Controls.Add(Me.Couter3unitLabel)
        Me.PulseCounterSettingGroupBox.Controls.Add(Me.Counter1ClearButton)
        Me.PulseCounterSettingGroupBox.Controls.Add(Me.Couter2unitLabel)
        Me.PulseCounterSettingGroupBox.Controls.Add(Me.Counter2ClearButton)
        Me.PulseCounterSettingGroupBox.Controls.Add(Me.Couter1unitLabel)
        Me.PulseCounterSettingGroupBox.Controls.Add(Me.Counter3ClearButton)
        Me.PulseCounterSettingGroupBox.Controls.Add(Me.Counter4ClearButton)
        Me.PulseCounterSettingGroupBox.Controls.Add(Me.Counter1MaskedTextBox)
        Me.PulseCounterSettingGroupBox.Controls.Add(Me.Counter4MultiplierCoefficientNumericUpDown)
        Me.PulseCounterSettingGroupBox.Controls.Add(Me.Counter2MaskedTextBox)
        Me.PulseCounterSettingGroupBox.Controls.Add(Me.Counter3MultiplierCoefficientNumericUpDown)
        Me.PulseCounterSettingGroupBox.Controls.Add(Me.Counter3MaskedTextBox)
        Me.PulseCounterSettingGroupBox.Controls.Add(Me.Counter2MultiplierCoefficientNumericUpDown)
        Me.PulseCounterSettingGroupBox.Controls.Add(Me.Counter4MaskedTextBox)
        Me.PulseCounterSettingGroupBox.Controls.Add(Me.Counter1MultiplierCoefficientNumericUpDown)
        Me.PulseCounterSettingGroupBox.Controls.Add(Me.PulseCounter1NameTextBox)
        Me.PulseCounterSettingGroupBox.Controls.Add(Me.Label7)
        Me.PulseCounterSettingGroupBox.Controls.Add(Me.Label11)
        Me.PulseCounterSettingGroupBox.Controls.Add(Me.Label12)
        Me.PulseCounterSettingGroupBox.Controls.Add(Me.PulseCounter2NameTextBox)
        Me.PulseCounterSettingGroupBox.Controls.Add(Me.PulseCounter3NameTextBox)
        Me.PulseCounterSettingGroupBox.Controls.Add(Me.PulseCounter4NameTextBox)
        Me.PulseCounterSettingGroupBox.Controls.Add(Me.PulseCounterLabel1)
        Me.PulseCounterSettingGroupBox.Controls.Add(Me.PulseCounterLabel2)
        Me.PulseCounterSettingGroupBox.Controls.Add(Me.PulseCounterLabel3)
        Me.PulseCounterSettingGroupBox.Controls.Add(Me.PulseCounterLabel4)
        Me.PulseCounterSettingGroupBox.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PulseCounterSettingGroupBox.Location = New System.Drawing.Point(8, 58)
        Me.PulseCounterSettingGroupBox.Name = "PulseCounterSettingGroupBox"
        Me.PulseCounterSettingGroupBox.Size = New System.Drawing.Size(815, 206)
        Me.PulseCounterSettingGroupBox.TabIndex = 112
        Me.PulseCounterSettingGroupBox.TabStop = False
        Me.PulseCounterSettingGroupBox.Text = "Pulse Counter Setting"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(109, 27)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(61, 18)
        Me.Label10.TabIndex = 48
        Me.Label10.Text = "Activation"
        Me.Label10.UseCompatibleTextRendering = True
        '
        'Counter1CheckBox
        '
        Me.Counter1CheckBox.AutoSize = True
        Me.Counter1CheckBox.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Counter1CheckBox.Location = New System.Drawing.Point(108, 47)
        Me.Counter1CheckBox.Name = "Counter1CheckBox"
        Me.Counter1CheckBox.Size = New System.Drawing.Size(62, 17)
        Me.Counter1CheckBox.TabIndex = 0
        Me.Counter1CheckBox.Tag = "1"
        Me.Counter1CheckBox.Text = "Active"
        Me.Counter1CheckBox.UseVisualStyleBackColor = True
        '
        'Counter2CheckBox
        '
        Me.Counter2CheckBox.AutoSize = True
        Me.Counter2CheckBox.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Counter2CheckBox.Location = New System.Drawing.Point(108, 87)
        Me.Counter2CheckBox.Name = "Counter2CheckBox"
        Me.Counter2CheckBox.Size = New System.Drawing.Size(62, 17)
        Me.Counter2CheckBox.TabIndex = 1
        Me.Counter2CheckBox.Tag = "2"
        Me.Counter2CheckBox.Text = "Active"
        Me.Counter2CheckBox.UseVisualStyleBackColor = True
        '
        'Counter3CheckBox
        '
        Me.Counter3CheckBox.AutoSize = True
        Me.Counter3CheckBox.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Counter3CheckBox.Location = New System.Drawing.Point(108, 127)
        Me.Counter3CheckBox.Name = "Counter3CheckBox"
        Me.Counter3CheckBox.Size = New System.Drawing.Size(62, 17)
        Me.Counter3CheckBox.TabIndex = 2
        Me.Counter3CheckBox.Tag = "3"
        Me.Counter3CheckBox.Text = "Active"
        Me.Counter3CheckBox.UseVisualStyleBackColor = True
        '
        'Couter4unitLabel
        '
        Me.Couter4unitLabel.AutoSize = True
        Me.Couter4unitLabel.Location = New System.Drawing.Point(722, 171)
        Me.Couter4unitLabel.Name = "Couter4unitLabel"
        Me.Couter4unitLabel.Size = New System.Drawing.Size(75, 13)
        Me.Couter4unitLabel.TabIndex = 106
        Me.Couter4unitLabel.Text = "mm / count"
        '
        'Counter4CheckBox
        '
        Me.Counter4CheckBox.AutoSize = True
        Me.Counter4CheckBox.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Counter4CheckBox.Location = New System.Drawing.Point(108, 167)
        Me.Counter4CheckBox.Name = "Counter4CheckBox"
        Me.Counter4CheckBox.Size = New System.Drawing.Size(62, 17)
        Me.Counter4CheckBox.TabIndex = 3
        Me.Counter4CheckBox.Tag = "4"
        Me.Counter4CheckBox.Text = "Active"
        Me.Counter4CheckBox.UseVisualStyleBackColor = True
        '
        'Couter3unitLabel
        '
        Me.Couter3unitLabel.AutoSize = True
        Me.Couter3unitLabel.Location = New System.Drawing.Point(722, 131)
        Me.Couter3unitLabel.Name = "Couter3unitLabel"
        Me.Couter3unitLabel.Size = New System.Drawing.Size(75, 13)
        Me.Couter3unitLabel.TabIndex = 105
        Me.Couter3unitLabel.Text = "mm / count"
        '
        'Counter1ClearButton
        '
        Me.Counter1ClearButton.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Counter1ClearButton.Location = New System.Drawing.Point(528, 47)
        Me.Counter1ClearButton.Name = "Counter1ClearButton"
        Me.Counter1ClearButton.Size = New System.Drawing.Size(76, 24)
        Me.Counter1ClearButton.TabIndex = 4
        Me.Counter1ClearButton.Tag = "1"
        Me.Counter1ClearButton.Text = "Clear PC1"
        Me.Counter1ClearButton.UseVisualStyleBackColor = True
        '
        'Couter2unitLabel
        '
        Me.Couter2unitLabel.AutoSize = True
        Me.Couter2unitLabel.Location = New System.Drawing.Point(722, 91)
        Me.Couter2unitLabel.Name = "Couter2unitLabel"
        Me.Couter2unitLabel.Size = New System.Drawing.Size(75, 13)
        Me.Couter2unitLabel.TabIndex = 104
        Me.Couter2unitLabel.Text = "mm / count"
        '
        'Counter2ClearButton
        '
        Me.Counter2ClearButton.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Counter2ClearButton.Location = New System.Drawing.Point(528, 87)
        Me.Counter2ClearButton.Name = "Counter2ClearButton"
        Me.Counter2ClearButton.Size = New System.Drawing.Size(76, 24)
        Me.Counter2ClearButton.TabIndex = 5
        Me.Counter2ClearButton.Tag = "2"
        Me.Counter2ClearButton.Text = "Clear PC2"
        Me.Counter2ClearButton.UseVisualStyleBackColor = True
        '
        'Couter1unitLabel
        '
        Me.Couter1unitLabel.AutoSize = True
        Me.Couter1unitLabel.Location = New System.Drawing.Point(722, 50)
        Me.Couter1unitLabel.Name = "Couter1unitLabel"
        Me.Couter1unitLabel.Size = New System.Drawing.Size(75, 13)
        Me.Couter1unitLabel.TabIndex = 103
        Me.Couter1unitLabel.Text = "mm / count"
        '
        'Counter3ClearButton
        '
        Me.Counter3ClearButton.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Counter3ClearButton.Location = New System.Drawing.Point(528, 127)
        Me.Counter3ClearButton.Name = "Counter3ClearButton"
        Me.Counter3ClearButton.Size = New System.Drawing.Size(76, 24)
        Me.Counter3ClearButton.TabIndex = 6
        Me.Counter3ClearButton.Tag = "3"
        Me.Counter3ClearButton.Text = "Clear PC3"
        Me.Counter3ClearButton.UseVisualStyleBackColor = True
        '
        'Counter4ClearButton
        '
        Me.Counter4ClearButton.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Counter4ClearButton.Location = New System.Drawing.Point(528, 167)
        Me.Counter4ClearButton.Name = "Counter4ClearButton"
        Me.Counter4ClearButton.Size = New System.Drawing.Size(76, 24)
        Me.Counter4ClearButton.TabIndex = 7
        Me.Counter4ClearButton.Tag = "4"
        Me.Counter4ClearButton.Text = "Clear PC4"
        Me.Counter4ClearButton.UseVisualStyleBackColor = True
        '
        'Counter1MaskedTextBox
        '
        Me.Counter1MaskedTextBox.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.Counter1MaskedTextBox.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Counter1MaskedTextBox.Location = New System.Drawing.Point(358, 47)
        Me.Counter1MaskedTextBox.Name = "Counter1MaskedTextBox"
        Me.Counter1MaskedTextBox.ReadOnly = True
        Me.Counter1MaskedTextBox.Size = New System.Drawing.Size(150, 20)
        Me.Counter1MaskedTextBox.TabIndex = 38
        Me.Counter1MaskedTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Counter4MultiplierCoefficientNumericUpDown
        '
        Me.Counter4MultiplierCoefficientNumericUpDown.DecimalPlaces = 5
        Me.Counter4MultiplierCoefficientNumericUpDown.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.Counter4MultiplierCoefficientNumericUpDown.Location = New System.Drawing.Point(618, 167)
        Me.Counter4MultiplierCoefficientNumericUpDown.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.Counter4MultiplierCoefficientNumericUpDown.Minimum = New Decimal(New Integer() {1000000000, 0, 0, -2147483648})
        Me.Counter4MultiplierCoefficientNumericUpDown.Name = "Counter4MultiplierCoefficientNumericUpDown"
        Me.Counter4MultiplierCoefficientNumericUpDown.Size = New System.Drawing.Size(98, 20)
        Me.Counter4MultiplierCoefficientNumericUpDown.TabIndex = 100
        Me.Counter4MultiplierCoefficientNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Counter4MultiplierCoefficientNumericUpDown.Value = New Decimal(New Integer() {100, 0, 0, 131072})
        '
        'Counter2MaskedTextBox
        '
        Me.Counter2MaskedTextBox.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.Counter2MaskedTextBox.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Counter2MaskedTextBox.Location = New System.Drawing.Point(358, 87)
        Me.Counter2MaskedTextBox.Name = "Counter2MaskedTextBox"
        Me.Counter2MaskedTextBox.ReadOnly = True
        Me.Counter2MaskedTextBox.Size = New System.Drawing.Size(150, 20)
        Me.Counter2MaskedTextBox.TabIndex = 39
        Me.Counter2MaskedTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Counter3MultiplierCoefficientNumericUpDown
        '
        Me.Counter3MultiplierCoefficientNumericUpDown.DecimalPlaces = 5
        Me.Counter3MultiplierCoefficientNumericUpDown.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.Counter3MultiplierCoefficientNumericUpDown.Location = New System.Drawing.Point(618, 127)
        Me.Counter3MultiplierCoefficientNumericUpDown.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.Counter3MultiplierCoefficientNumericUpDown.Minimum = New Decimal(New Integer() {1000000000, 0, 0, -2147483648})
        Me.Counter3MultiplierCoefficientNumericUpDown.Name = "Counter3MultiplierCoefficientNumericUpDown"
        Me.Counter3MultiplierCoefficientNumericUpDown.Size = New System.Drawing.Size(98, 20)
        Me.Counter3MultiplierCoefficientNumericUpDown.TabIndex = 99
        Me.Counter3MultiplierCoefficientNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Counter3MultiplierCoefficientNumericUpDown.Value = New Decimal(New Integer() {100, 0, 0, 131072})
        '
        'Counter3MaskedTextBox
        '
        Me.Counter3MaskedTextBox.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.Counter3MaskedTextBox.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Counter3MaskedTextBox.Location = New System.Drawing.Point(358, 127)
        Me.Counter3MaskedTextBox.Name = "Counter3MaskedTextBox"
        Me.Counter3MaskedTextBox.ReadOnly = True
        Me.Counter3MaskedTextBox.Size = New System.Drawing.Size(150, 20)
        Me.Counter3MaskedTextBox.TabIndex = 40
        Me.Counter3MaskedTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Counter2MultiplierCoefficientNumericUpDown
        '
        Me.Counter2MultiplierCoefficientNumericUpDown.DecimalPlaces = 5
        Me.Counter2MultiplierCoefficientNumericUpDown.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.Counter2MultiplierCoefficientNumericUpDown.Location = New System.Drawing.Point(618, 87)
        Me.Counter2MultiplierCoefficientNumericUpDown.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.Counter2MultiplierCoefficientNumericUpDown.Minimum = New Decimal(New Integer() {1000000000, 0, 0, -2147483648})
        Me.Counter2MultiplierCoefficientNumericUpDown.Name = "Counter2MultiplierCoefficientNumericUpDown"
        Me.Counter2MultiplierCoefficientNumericUpDown.Size = New System.Drawing.Size(98, 20)
        Me.Counter2MultiplierCoefficientNumericUpDown.TabIndex = 98
        Me.Counter2MultiplierCoefficientNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Counter2MultiplierCoefficientNumericUpDown.Value = New Decimal(New Integer() {100, 0, 0, 131072})
        '
        'Counter4MaskedTextBox
        '
        Me.Counter4MaskedTextBox.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.Counter4MaskedTextBox.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Counter4MaskedTextBox.Location = New System.Drawing.Point(358, 167)
        Me.Counter4MaskedTextBox.Name = "Counter4MaskedTextBox"
        Me.Counter4MaskedTextBox.ReadOnly = True
        Me.Counter4MaskedTextBox.Size = New System.Drawing.Size(150, 20)
        Me.Counter4MaskedTextBox.TabIndex = 41
        Me.Counter4MaskedTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Counter1MultiplierCoefficientNumericUpDown
        '
        Me.Counter1MultiplierCoefficientNumericUpDown.DecimalPlaces = 5
        Me.Counter1MultiplierCoefficientNumericUpDown.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.Counter1MultiplierCoefficientNumericUpDown.Location = New System.Drawing.Point(618, 47)
        Me.Counter1MultiplierCoefficientNumericUpDown.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.Counter1MultiplierCoefficientNumericUpDown.Minimum = New Decimal(New Integer() {1000000000, 0, 0, -2147483648})
        Me.Counter1MultiplierCoefficientNumericUpDown.Name = "Counter1MultiplierCoefficientNumericUpDown"
        Me.Counter1MultiplierCoefficientNumericUpDown.Size = New System.Drawing.Size(98, 20)
        Me.Counter1MultiplierCoefficientNumericUpDown.TabIndex = 97
        Me.Counter1MultiplierCoefficientNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Counter1MultiplierCoefficientNumericUpDown.Value = New Decimal(New Integer() {100, 0, 0, 131072})
        '
        'PulseCounter1NameTextBox
        '
        Me.PulseCounter1NameTextBox.Enabled = False
        Me.PulseCounter1NameTextBox.Location = New System.Drawing.Point(203, 47)
        Me.PulseCounter1NameTextBox.Name = "PulseCounter1NameTextBox"
        Me.PulseCounter1NameTextBox.Size = New System.Drawing.Size(139, 20)
        Me.PulseCounter1NameTextBox.TabIndex = 42
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(618, 27)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(126, 13)
        Me.Label7.TabIndex = 65
        Me.Label7.Text = "Multiplier Coefficient"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(203, 27)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(86, 18)
        Me.Label11.TabIndex = 43
        Me.Label11.Text = "Counter Name"
        Me.Label11.UseCompatibleTextRendering = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(358, 27)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(87, 13)
        Me.Label12.TabIndex = 44
        Me.Label12.Text = "Current Value"
        '
        'PulseCounter2NameTextBox
        '
        Me.PulseCounter2NameTextBox.Enabled = False
        Me.PulseCounter2NameTextBox.Location = New System.Drawing.Point(203, 87)
        Me.PulseCounter2NameTextBox.Name = "PulseCounter2NameTextBox"
        Me.PulseCounter2NameTextBox.Size = New System.Drawing.Size(139, 20)
        Me.PulseCounter2NameTextBox.TabIndex = 45
        '
        'PulseCounter3NameTextBox
        '
        Me.PulseCounter3NameTextBox.Enabled = False
        Me.PulseCounter3NameTextBox.Location = New System.Drawing.Point(203, 127)
        Me.PulseCounter3NameTextBox.Name = "PulseCounter3NameTextBox"
        Me.PulseCounter3NameTextBox.Size = New System.Drawing.Size(139, 20)
        Me.PulseCounter3NameTextBox.TabIndex = 46
        '
        'PulseCounter4NameTextBox
        '
        Me.PulseCounter4NameTextBox.Enabled = False
        Me.PulseCounter4NameTextBox.Location = New System.Drawing.Point(203, 167)
        Me.PulseCounter4NameTextBox.Name = "PulseCounter4NameTextBox"
        Me.PulseCounter4NameTextBox.Size = New System.Drawing.Size(139, 20)
        Me.PulseCounter4NameTextBox.TabIndex = 47
        '
        'PulseCounterLabel1
        '
        Me.PulseCounterLabel1.AutoSize = True
        Me.PulseCounterLabel1.Location = New System.Drawing.Point(8, 47)
        Me.PulseCounterLabel1.Name = "PulseCounterLabel1"
        Me.PulseCounterLabel1.Size = New System.Drawing.Size(92, 18)
        Me.PulseCounterLabel1.TabIndex = 49
        Me.PulseCounterLabel1.Text = "Pulse Counter1"
        Me.PulseCounterLabel1.UseCompatibleTextRendering = True
        '
        'PulseCounterLabel2
        '
        Me.PulseCounterLabel2.AutoSize = True
        Me.PulseCounterLabel2.Location = New System.Drawing.Point(8, 87)
        Me.PulseCounterLabel2.Name = "PulseCounterLabel2"
        Me.PulseCounterLabel2.Size = New System.Drawing.Size(92, 18)
        Me.PulseCounterLabel2.TabIndex = 50
        Me.PulseCounterLabel2.Text = "Pulse Counter2"
        Me.PulseCounterLabel2.UseCompatibleTextRendering = True
        '
        'PulseCounterLabel3
        '
        Me.PulseCounterLabel3.AutoSize = True
        Me.PulseCounterLabel3.Location = New System.Drawing.Point(8, 127)
        Me.PulseCounterLabel3.Name = "PulseCounterLabel3"
        Me.PulseCounterLabel3.Size = New System.Drawing.Size(92, 18)
        Me.PulseCounterLabel3.TabIndex = 51
        Me.PulseCounterLabel3.Text = "Pulse Counter3"
        Me.PulseCounterLabel3.UseCompatibleTextRendering = True
        '
        'PulseCounterLabel4
        '
        Me.PulseCounterLabel4.AutoSize = True
        Me.PulseCounterLabel4.Location = New System.Drawing.Point(8, 167)
        Me.PulseCounterLabel4.Name = "PulseCounterLabel4"
        Me.PulseCounterLabel4.Size = New System.Drawing.Size(92, 18)
        Me.PulseCounterLabel4.TabIndex = 52
        Me.PulseCounterLabel4.Text = "Pulse Counter4"
        Me.PulseCounterLabel4.UseCompatibleTextRendering = True
        '
        'CounterIntegralTimelComboBox
        '
        Me.CounterIntegralTimelComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CounterIntegralTimelComboBox.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CounterIntegralTimelComboBox.FormattingEnabled = True
        Me.CounterIntegralTimelComboBox.Items.AddRange(New Object() {"NONE", "5min", "10min", "30min", "1hour"})
        Me.CounterIntegralTimelComboBox.Location = New System.Drawing.Point(11, 31)
        Me.CounterIntegralTimelComboBox.Name = "CounterIntegralTimelComboBox"
        Me.CounterIntegralTimelComboBox.Size = New System.Drawing.Size(129, 21)
        Me.CounterIntegralTimelComboBox.TabIndex = 64
        Me.CounterIntegralTimelComboBox.Visible = False
        '
        'IntegralTimelabel
        '
        Me.IntegralTimelabel.AutoSize = True
        Me.IntegralTimelabel.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.IntegralTimelabel.Location = New System.Drawing.Point(10, 15)
        Me.IntegralTimelabel.Name = "IntegralTimelabel"
        Me.IntegralTimelabel.Size = New System.Drawing.Size(81, 13)
        Me.IntegralTimelabel.TabIndex = 63
        Me.IntegralTimelabel.Text = "Integral Time"
        Me.IntegralTimelabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IntegralTimelabel.Visible = False
        '
        'ADSETTINGTabPage
        '
        Me.ADSETTINGTabPage.Controls.Add(Me.Label13)
        Me.ADSETTINGTabPage.Controls.Add(Me.Label8)
        Me.ADSETTINGTabPage.Controls.Add(Me.Label14)
        Me.ADSETTINGTabPage.Controls.Add(Me.Label6)
        Me.ADSETTINGTabPage.Controls.Add(Me.ADCSettingMUXLabel)
        Me.ADSETTINGTabPage.Controls.Add(Me.ADCAllChannelSetGroupBox)
        Me.ADSETTINGTabPage.Controls.Add(Me.ADCSettingSupplyVoltageLabel)
        Me.ADSETTINGTabPage.Controls.Add(Me.ADCSettingInputRangeLabel)
        Me.ADSETTINGTabPage.Controls.Add(Me.ADCSettingSensorNameLabel)
        Me.ADSETTINGTabPage.Controls.Add(Me.ADCSettingActivationlabel)
        Me.ADSETTINGTabPage.Controls.Add(Me.ADCIntervalComboBox)
        Me.ADSETTINGTabPage.Controls.Add(Me.ADCSettingPreheatTimeLabel)
        Me.ADSETTINGTabPage.Controls.Add(Me.ADCSettingMeasureIntervalLabel)
        Me.ADSETTINGTabPage.Controls.Add(Me.ADCSettingMeasureMethodLabel)
        Me.ADSETTINGTabPage.Controls.Add(Me.ADCSettingSensorTypeLabel)
        Me.ADSETTINGTabPage.Controls.Add(Me.ADCSETTINGPanelGroupBox)
        Me.ADSETTINGTabPage.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ADSETTINGTabPage.Location = New System.Drawing.Point(4, 23)
        Me.ADSETTINGTabPage.Name = "ADSETTINGTabPage"
        Me.ADSETTINGTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.ADSETTINGTabPage.Size = New System.Drawing.Size(1002, 481)
        Me.ADSETTINGTabPage.TabIndex = 1
        Me.ADSETTINGTabPage.Text = "Analog Setting"
        Me.ADSETTINGTabPage.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.Location = New System.Drawing.Point(905, 58)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(38, 13)
        Me.Label13.TabIndex = 100
        Me.Label13.Text = "Value"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(830, 58)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(75, 13)
        Me.Label8.TabIndex = 98
        Me.Label8.Text = "Voltage[mV]"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.Location = New System.Drawing.Point(905, 41)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(57, 13)
        Me.Label14.TabIndex = 99
        Me.Label14.Text = "Physical "
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(830, 41)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(61, 13)
        Me.Label6.TabIndex = 97
        Me.Label6.Text = "Measured"
        '
        'ADCSettingMUXLabel
        '
        Me.ADCSettingMUXLabel.AutoSize = True
        Me.ADCSettingMUXLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ADCSettingMUXLabel.Location = New System.Drawing.Point(256, 58)
        Me.ADCSettingMUXLabel.Name = "ADCSettingMUXLabel"
        Me.ADCSettingMUXLabel.Size = New System.Drawing.Size(58, 13)
        Me.ADCSettingMUXLabel.TabIndex = 0
        Me.ADCSettingMUXLabel.Text = "Use MUX"
        '
        'ADCAllChannelSetGroupBox
        '
        Me.ADCAllChannelSetGroupBox.Controls.Add(Me.ADCAllMUXCheckBox)
        Me.ADCAllChannelSetGroupBox.Controls.Add(Me.ADCAllChActivateCheckBox)
        Me.ADCAllChannelSetGroupBox.Controls.Add(Me.ADCSettingAllSensorTypeSetCombobox)
        Me.ADCAllChannelSetGroupBox.Controls.Add(Me.ADCSettingAllPreheatTimedSetCombobox)
        Me.ADCAllChannelSetGroupBox.Controls.Add(Me.ADCSettingAllMeasureMethodSetCombobox)
        Me.ADCAllChannelSetGroupBox.Controls.Add(Me.ADCSettingAllSensorVoltageSetCombobox)
        Me.ADCAllChannelSetGroupBox.Controls.Add(Me.ADCSettingAllInputRangeSetCombobox)
        Me.ADCAllChannelSetGroupBox.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.ADCAllChannelSetGroupBox.Location = New System.Drawing.Point(178, 7)
        Me.ADCAllChannelSetGroupBox.Name = "ADCAllChannelSetGroupBox"
        Me.ADCAllChannelSetGroupBox.Size = New System.Drawing.Size(650, 48)
        Me.ADCAllChannelSetGroupBox.TabIndex = 96
        Me.ADCAllChannelSetGroupBox.TabStop = False
        Me.ADCAllChannelSetGroupBox.Text = "Set All Channel"
        '
        'ADCAllMUXCheckBox
        '
        Me.ADCAllMUXCheckBox.Font = New System.Drawing.Font("MS UI Gothic", 9.5!)
        Me.ADCAllMUXCheckBox.Location = New System.Drawing.Point(80, 23)
        Me.ADCAllMUXCheckBox.Name = "ADCAllMUXCheckBox"
        Me.ADCAllMUXCheckBox.Size = New System.Drawing.Size(73, 21)
        Me.ADCAllMUXCheckBox.TabIndex = 98
        Me.ADCAllMUXCheckBox.Text = "MUX"
        Me.ADCAllMUXCheckBox.UseVisualStyleBackColor = True
        '
        'ADCAllChActivateCheckBox
        '
        Me.ADCAllChActivateCheckBox.Font = New System.Drawing.Font("MS UI Gothic", 9.5!)
        Me.ADCAllChActivateCheckBox.Location = New System.Drawing.Point(9, 23)
        Me.ADCAllChActivateCheckBox.Name = "ADCAllChActivateCheckBox"
        Me.ADCAllChActivateCheckBox.Size = New System.Drawing.Size(70, 21)
        Me.ADCAllChActivateCheckBox.TabIndex = 97
        Me.ADCAllChActivateCheckBox.Text = "Active"
        Me.ADCAllChActivateCheckBox.UseVisualStyleBackColor = True
        '
        'ADCSettingAllSensorTypeSetCombobox
        '
        Me.ADCSettingAllSensorTypeSetCombobox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ADCSettingAllSensorTypeSetCombobox.Font = New System.Drawing.Font("MS UI Gothic", 9.5!)
        Me.ADCSettingAllSensorTypeSetCombobox.FormattingEnabled = True
        Me.ADCSettingAllSensorTypeSetCombobox.Items.AddRange(New Object() {"VoltageInput", "Thermocp K", "Thermocp T", "pt100", "Delta Thermistor"})
        Me.ADCSettingAllSensorTypeSetCombobox.Location = New System.Drawing.Point(155, 21)
        Me.ADCSettingAllSensorTypeSetCombobox.Name = "ADCSettingAllSensorTypeSetCombobox"
        Me.ADCSettingAllSensorTypeSetCombobox.Size = New System.Drawing.Size(120, 21)
        Me.ADCSettingAllSensorTypeSetCombobox.TabIndex = 96
        '
        'ADCSettingAllPreheatTimedSetCombobox
        '
        Me.ADCSettingAllPreheatTimedSetCombobox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ADCSettingAllPreheatTimedSetCombobox.Font = New System.Drawing.Font("MS UI Gothic", 9.5!)
        Me.ADCSettingAllPreheatTimedSetCombobox.FormattingEnabled = True
        Me.ADCSettingAllPreheatTimedSetCombobox.Items.AddRange(New Object() {"OFF", "0.1sec", "0.2sec", "0.5sec", "1sec", "2sec", "5sec", "10sec", "30sec", "1min", "5min", "10min", "15min", "30min"})
        Me.ADCSettingAllPreheatTimedSetCombobox.Location = New System.Drawing.Point(565, 21)
        Me.ADCSettingAllPreheatTimedSetCombobox.Name = "ADCSettingAllPreheatTimedSetCombobox"
        Me.ADCSettingAllPreheatTimedSetCombobox.Size = New System.Drawing.Size(80, 21)
        Me.ADCSettingAllPreheatTimedSetCombobox.TabIndex = 100
        '
        'ADCSettingAllMeasureMethodSetCombobox
        '
        Me.ADCSettingAllMeasureMethodSetCombobox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ADCSettingAllMeasureMethodSetCombobox.Font = New System.Drawing.Font("MS UI Gothic", 9.5!)
        Me.ADCSettingAllMeasureMethodSetCombobox.FormattingEnabled = True
        Me.ADCSettingAllMeasureMethodSetCombobox.Items.AddRange(New Object() {"SingleEnd", "Differential"})
        Me.ADCSettingAllMeasureMethodSetCombobox.Location = New System.Drawing.Point(280, 21)
        Me.ADCSettingAllMeasureMethodSetCombobox.Name = "ADCSettingAllMeasureMethodSetCombobox"
        Me.ADCSettingAllMeasureMethodSetCombobox.Size = New System.Drawing.Size(90, 21)
        Me.ADCSettingAllMeasureMethodSetCombobox.TabIndex = 97
        '
        'ADCSettingAllSensorVoltageSetCombobox
        '
        Me.ADCSettingAllSensorVoltageSetCombobox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ADCSettingAllSensorVoltageSetCombobox.Font = New System.Drawing.Font("MS UI Gothic", 9.5!)
        Me.ADCSettingAllSensorVoltageSetCombobox.FormattingEnabled = True
        Me.ADCSettingAllSensorVoltageSetCombobox.Items.AddRange(New Object() {"OFF", "2.5V", "5V", "12V"})
        Me.ADCSettingAllSensorVoltageSetCombobox.Location = New System.Drawing.Point(470, 21)
        Me.ADCSettingAllSensorVoltageSetCombobox.Name = "ADCSettingAllSensorVoltageSetCombobox"
        Me.ADCSettingAllSensorVoltageSetCombobox.Size = New System.Drawing.Size(90, 21)
        Me.ADCSettingAllSensorVoltageSetCombobox.TabIndex = 99
        '
        'ADCSettingAllInputRangeSetCombobox
        '
        Me.ADCSettingAllInputRangeSetCombobox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ADCSettingAllInputRangeSetCombobox.Font = New System.Drawing.Font("MS UI Gothic", 9.5!)
        Me.ADCSettingAllInputRangeSetCombobox.FormattingEnabled = True
        Me.ADCSettingAllInputRangeSetCombobox.Items.AddRange(New Object() {"0-62.5mV", "0-1250mV", "0-5000mV"})
        Me.ADCSettingAllInputRangeSetCombobox.Location = New System.Drawing.Point(375, 21)
        Me.ADCSettingAllInputRangeSetCombobox.Name = "ADCSettingAllInputRangeSetCombobox"
        Me.ADCSettingAllInputRangeSetCombobox.Size = New System.Drawing.Size(90, 21)
        Me.ADCSettingAllInputRangeSetCombobox.TabIndex = 98
        '
        'ADCSettingSupplyVoltageLabel
        '
        Me.ADCSettingSupplyVoltageLabel.AutoSize = True
        Me.ADCSettingSupplyVoltageLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ADCSettingSupplyVoltageLabel.Location = New System.Drawing.Point(647, 58)
        Me.ADCSettingSupplyVoltageLabel.Name = "ADCSettingSupplyVoltageLabel"
        Me.ADCSettingSupplyVoltageLabel.Size = New System.Drawing.Size(85, 13)
        Me.ADCSettingSupplyVoltageLabel.TabIndex = 48
        Me.ADCSettingSupplyVoltageLabel.Text = "Preheat Volts"
        '
        'ADCSettingInputRangeLabel
        '
        Me.ADCSettingInputRangeLabel.AutoSize = True
        Me.ADCSettingInputRangeLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ADCSettingInputRangeLabel.Location = New System.Drawing.Point(552, 58)
        Me.ADCSettingInputRangeLabel.Name = "ADCSettingInputRangeLabel"
        Me.ADCSettingInputRangeLabel.Size = New System.Drawing.Size(73, 13)
        Me.ADCSettingInputRangeLabel.TabIndex = 47
        Me.ADCSettingInputRangeLabel.Text = "Input Range"
        '
        'ADCSettingSensorNameLabel
        '
        Me.ADCSettingSensorNameLabel.AutoSize = True
        Me.ADCSettingSensorNameLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ADCSettingSensorNameLabel.Location = New System.Drawing.Point(70, 58)
        Me.ADCSettingSensorNameLabel.Name = "ADCSettingSensorNameLabel"
        Me.ADCSettingSensorNameLabel.Size = New System.Drawing.Size(82, 13)
        Me.ADCSettingSensorNameLabel.TabIndex = 72
        Me.ADCSettingSensorNameLabel.Text = "Sensor Name"
        '
        'ADCSettingActivationlabel
        '
        Me.ADCSettingActivationlabel.AutoSize = True
        Me.ADCSettingActivationlabel.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ADCSettingActivationlabel.Location = New System.Drawing.Point(185, 58)
        Me.ADCSettingActivationlabel.Name = "ADCSettingActivationlabel"
        Me.ADCSettingActivationlabel.Size = New System.Drawing.Size(64, 13)
        Me.ADCSettingActivationlabel.TabIndex = 71
        Me.ADCSettingActivationlabel.Text = "Activation"
        '
        'ADCIntervalComboBox
        '
        Me.ADCIntervalComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ADCIntervalComboBox.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ADCIntervalComboBox.FormattingEnabled = True
        Me.ADCIntervalComboBox.Items.AddRange(New Object() {"continuous", "1sec", "2sec", "5sec", "10sec", "30sec", "1min", "3min", "5min", "10min", "15min", "30min", "1hour", "3hour", "6hour"})
        Me.ADCIntervalComboBox.Location = New System.Drawing.Point(20, 25)
        Me.ADCIntervalComboBox.Name = "ADCIntervalComboBox"
        Me.ADCIntervalComboBox.Size = New System.Drawing.Size(120, 21)
        Me.ADCIntervalComboBox.TabIndex = 57
        '
        'ADCSettingPreheatTimeLabel
        '
        Me.ADCSettingPreheatTimeLabel.AutoSize = True
        Me.ADCSettingPreheatTimeLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ADCSettingPreheatTimeLabel.Location = New System.Drawing.Point(741, 58)
        Me.ADCSettingPreheatTimeLabel.Name = "ADCSettingPreheatTimeLabel"
        Me.ADCSettingPreheatTimeLabel.Size = New System.Drawing.Size(84, 13)
        Me.ADCSettingPreheatTimeLabel.TabIndex = 58
        Me.ADCSettingPreheatTimeLabel.Text = "Preheat Time"
        '
        'ADCSettingMeasureIntervalLabel
        '
        Me.ADCSettingMeasureIntervalLabel.AutoSize = True
        Me.ADCSettingMeasureIntervalLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ADCSettingMeasureIntervalLabel.Location = New System.Drawing.Point(15, 10)
        Me.ADCSettingMeasureIntervalLabel.Name = "ADCSettingMeasureIntervalLabel"
        Me.ADCSettingMeasureIntervalLabel.Size = New System.Drawing.Size(130, 13)
        Me.ADCSettingMeasureIntervalLabel.TabIndex = 56
        Me.ADCSettingMeasureIntervalLabel.Text = "Measurement Interval"
        '
        'ADCSettingMeasureMethodLabel
        '
        Me.ADCSettingMeasureMethodLabel.AutoSize = True
        Me.ADCSettingMeasureMethodLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ADCSettingMeasureMethodLabel.Location = New System.Drawing.Point(453, 58)
        Me.ADCSettingMeasureMethodLabel.Name = "ADCSettingMeasureMethodLabel"
        Me.ADCSettingMeasureMethodLabel.Size = New System.Drawing.Size(71, 13)
        Me.ADCSettingMeasureMethodLabel.TabIndex = 57
        Me.ADCSettingMeasureMethodLabel.Text = " DIFF or SE"
        '
        'ADCSettingSensorTypeLabel
        '
        Me.ADCSettingSensorTypeLabel.AutoSize = True
        Me.ADCSettingSensorTypeLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ADCSettingSensorTypeLabel.Location = New System.Drawing.Point(330, 58)
        Me.ADCSettingSensorTypeLabel.Name = "ADCSettingSensorTypeLabel"
        Me.ADCSettingSensorTypeLabel.Size = New System.Drawing.Size(78, 13)
        Me.ADCSettingSensorTypeLabel.TabIndex = 51
        Me.ADCSettingSensorTypeLabel.Text = "Sensor Type"
        '
        'ADCSETTINGPanelGroupBox
        '
        Me.ADCSETTINGPanelGroupBox.AutoScroll = True
        Me.ADCSETTINGPanelGroupBox.Location = New System.Drawing.Point(2, 75)
        Me.ADCSETTINGPanelGroupBox.Name = "ADCSETTINGPanelGroupBox"
        Me.ADCSETTINGPanelGroupBox.Size = New System.Drawing.Size(993, 407)
        Me.ADCSETTINGPanelGroupBox.TabIndex = 92
        '
        'ReadSettingFileButton
        '
        Me.ReadSettingFileButton.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ReadSettingFileButton.Location = New System.Drawing.Point(869, 65)
        Me.ReadSettingFileButton.Name = "ReadSettingFileButton"
        Me.ReadSettingFileButton.Size = New System.Drawing.Size(138, 26)
        Me.ReadSettingFileButton.TabIndex = 76
        Me.ReadSettingFileButton.Text = "Read Setting File"
        Me.ReadSettingFileButton.UseVisualStyleBackColor = True
        '
        'SaveSettingFileButton
        '
        Me.SaveSettingFileButton.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SaveSettingFileButton.Location = New System.Drawing.Point(869, 33)
        Me.SaveSettingFileButton.Name = "SaveSettingFileButton"
        Me.SaveSettingFileButton.Size = New System.Drawing.Size(137, 26)
        Me.SaveSettingFileButton.TabIndex = 49
        Me.SaveSettingFileButton.Text = "Save Setting File"
        Me.SaveSettingFileButton.UseVisualStyleBackColor = True
        '
        'MainTabControl
        '
        Me.MainTabControl.Controls.Add(Me.ADSETTINGTabPage)
        Me.MainTabControl.Controls.Add(Me.DIOSettingTabPage)
        Me.MainTabControl.Controls.Add(Me.OtherSettingTabPage)
        Me.MainTabControl.Controls.Add(Me.DataFileCalculatorSettingTabPage)
        Me.MainTabControl.Controls.Add(Me.ProductionTabPage)
        Me.MainTabControl.Controls.Add(Me.GraphTabPage)
        Me.MainTabControl.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MainTabControl.Location = New System.Drawing.Point(0, 90)
        Me.MainTabControl.Name = "MainTabControl"
        Me.MainTabControl.SelectedIndex = 0
        Me.MainTabControl.Size = New System.Drawing.Size(1010, 508)
        Me.MainTabControl.TabIndex = 24
        '
        'ProductionTabPage
        '
        Me.ProductionTabPage.Controls.Add(Me.PreheatVoltageCalGroupBox)
        Me.ProductionTabPage.Controls.Add(Me.ADCSingleEnd_CAL_GroupBox)
        Me.ProductionTabPage.Controls.Add(Me.PCBTempSensorCalGroupBox)
        Me.ProductionTabPage.Controls.Add(Me.ClockCALGroupBox)
        Me.ProductionTabPage.Controls.Add(Me.ADC_Differential_CAL_GroupBox)
        Me.ProductionTabPage.Controls.Add(Me.ReadAllParameterButton)
        Me.ProductionTabPage.Controls.Add(Me.SerialNumberInputTextBox)
        Me.ProductionTabPage.Controls.Add(Me.Label1)
        Me.ProductionTabPage.Controls.Add(Me.SetSerialNumberButton)
        Me.ProductionTabPage.Location = New System.Drawing.Point(4, 23)
        Me.ProductionTabPage.Name = "ProductionTabPage"
        Me.ProductionTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.ProductionTabPage.Size = New System.Drawing.Size(1002, 481)
        Me.ProductionTabPage.TabIndex = 5
        Me.ProductionTabPage.Text = "Initial Production Setting"
        Me.ProductionTabPage.UseVisualStyleBackColor = True
        '
        'PreheatVoltageCalGroupBox
        '
        Me.PreheatVoltageCalGroupBox.Controls.Add(Me.PreheatVoltageOFFButton)
        Me.PreheatVoltageCalGroupBox.Controls.Add(Me.PreheatVol2_5VNumericUpDown)
        Me.PreheatVoltageCalGroupBox.Controls.Add(Me.PreheatVol5VNumericUpDown)
        Me.PreheatVoltageCalGroupBox.Controls.Add(Me.PreheatVol12VNumericUpDown)
        Me.PreheatVoltageCalGroupBox.Controls.Add(Me.PreheatVol2_5VvalueWriteButton)
        Me.PreheatVoltageCalGroupBox.Controls.Add(Me.PreheatVol5VvalueReadButton)
        Me.PreheatVoltageCalGroupBox.Controls.Add(Me.PreheatVol5VvalueWriteButton)
        Me.PreheatVoltageCalGroupBox.Controls.Add(Me.PreheatVol2_5VvalueReadButton)
        Me.PreheatVoltageCalGroupBox.Controls.Add(Me.PreheatVol12VvalueReadButton)
        Me.PreheatVoltageCalGroupBox.Controls.Add(Me.Label22)
        Me.PreheatVoltageCalGroupBox.Controls.Add(Me.PreheatVol12VvalueWriteButton)
        Me.PreheatVoltageCalGroupBox.Controls.Add(Me.Label21)
        Me.PreheatVoltageCalGroupBox.Controls.Add(Me.Label16)
        Me.PreheatVoltageCalGroupBox.Location = New System.Drawing.Point(740, 3)
        Me.PreheatVoltageCalGroupBox.Name = "PreheatVoltageCalGroupBox"
        Me.PreheatVoltageCalGroupBox.Size = New System.Drawing.Size(252, 133)
        Me.PreheatVoltageCalGroupBox.TabIndex = 116
        Me.PreheatVoltageCalGroupBox.TabStop = False
        Me.PreheatVoltageCalGroupBox.Text = "Preheat Voltage Calibration(CH1 only)"
        '
        'PreheatVoltageOFFButton
        '
        Me.PreheatVoltageOFFButton.Location = New System.Drawing.Point(137, 104)
        Me.PreheatVoltageOFFButton.Name = "PreheatVoltageOFFButton"
        Me.PreheatVoltageOFFButton.Size = New System.Drawing.Size(111, 23)
        Me.PreheatVoltageOFFButton.TabIndex = 112
        Me.PreheatVoltageOFFButton.Tag = "2"
        Me.PreheatVoltageOFFButton.Text = "PreheatOff"
        Me.PreheatVoltageOFFButton.UseVisualStyleBackColor = True
        '
        'PreheatVol2_5VNumericUpDown
        '
        Me.PreheatVol2_5VNumericUpDown.Location = New System.Drawing.Point(62, 19)
        Me.PreheatVol2_5VNumericUpDown.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.PreheatVol2_5VNumericUpDown.Name = "PreheatVol2_5VNumericUpDown"
        Me.PreheatVol2_5VNumericUpDown.Size = New System.Drawing.Size(70, 20)
        Me.PreheatVol2_5VNumericUpDown.TabIndex = 99
        Me.PreheatVol2_5VNumericUpDown.Tag = "0"
        Me.PreheatVol2_5VNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.PreheatVol2_5VNumericUpDown.Value = New Decimal(New Integer() {9, 0, 0, 0})
        '
        'PreheatVol5VNumericUpDown
        '
        Me.PreheatVol5VNumericUpDown.Location = New System.Drawing.Point(61, 49)
        Me.PreheatVol5VNumericUpDown.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.PreheatVol5VNumericUpDown.Name = "PreheatVol5VNumericUpDown"
        Me.PreheatVol5VNumericUpDown.Size = New System.Drawing.Size(70, 20)
        Me.PreheatVol5VNumericUpDown.TabIndex = 100
        Me.PreheatVol5VNumericUpDown.Tag = "1"
        Me.PreheatVol5VNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.PreheatVol5VNumericUpDown.Value = New Decimal(New Integer() {67, 0, 0, 0})
        '
        'PreheatVol12VNumericUpDown
        '
        Me.PreheatVol12VNumericUpDown.Location = New System.Drawing.Point(62, 75)
        Me.PreheatVol12VNumericUpDown.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.PreheatVol12VNumericUpDown.Name = "PreheatVol12VNumericUpDown"
        Me.PreheatVol12VNumericUpDown.Size = New System.Drawing.Size(70, 20)
        Me.PreheatVol12VNumericUpDown.TabIndex = 101
        Me.PreheatVol12VNumericUpDown.Tag = "2"
        Me.PreheatVol12VNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.PreheatVol12VNumericUpDown.Value = New Decimal(New Integer() {228, 0, 0, 0})
        '
        'PreheatVol2_5VvalueWriteButton
        '
        Me.PreheatVol2_5VvalueWriteButton.Location = New System.Drawing.Point(137, 16)
        Me.PreheatVol2_5VvalueWriteButton.Name = "PreheatVol2_5VvalueWriteButton"
        Me.PreheatVol2_5VvalueWriteButton.Size = New System.Drawing.Size(51, 23)
        Me.PreheatVol2_5VvalueWriteButton.TabIndex = 102
        Me.PreheatVol2_5VvalueWriteButton.Tag = "0"
        Me.PreheatVol2_5VvalueWriteButton.Text = "Write"
        Me.PreheatVol2_5VvalueWriteButton.UseVisualStyleBackColor = True
        '
        'PreheatVol5VvalueReadButton
        '
        Me.PreheatVol5VvalueReadButton.Location = New System.Drawing.Point(197, 46)
        Me.PreheatVol5VvalueReadButton.Name = "PreheatVol5VvalueReadButton"
        Me.PreheatVol5VvalueReadButton.Size = New System.Drawing.Size(51, 23)
        Me.PreheatVol5VvalueReadButton.TabIndex = 103
        Me.PreheatVol5VvalueReadButton.Tag = "1"
        Me.PreheatVol5VvalueReadButton.Text = "Read"
        Me.PreheatVol5VvalueReadButton.UseVisualStyleBackColor = True
        '
        'PreheatVol5VvalueWriteButton
        '
        Me.PreheatVol5VvalueWriteButton.Location = New System.Drawing.Point(137, 46)
        Me.PreheatVol5VvalueWriteButton.Name = "PreheatVol5VvalueWriteButton"
        Me.PreheatVol5VvalueWriteButton.Size = New System.Drawing.Size(51, 23)
        Me.PreheatVol5VvalueWriteButton.TabIndex = 104
        Me.PreheatVol5VvalueWriteButton.Tag = "1"
        Me.PreheatVol5VvalueWriteButton.Text = "Write"
        Me.PreheatVol5VvalueWriteButton.UseVisualStyleBackColor = True
        '
        'PreheatVol2_5VvalueReadButton
        '
        Me.PreheatVol2_5VvalueReadButton.Location = New System.Drawing.Point(197, 16)
        Me.PreheatVol2_5VvalueReadButton.Name = "PreheatVol2_5VvalueReadButton"
        Me.PreheatVol2_5VvalueReadButton.Size = New System.Drawing.Size(51, 23)
        Me.PreheatVol2_5VvalueReadButton.TabIndex = 111
        Me.PreheatVol2_5VvalueReadButton.Tag = "0"
        Me.PreheatVol2_5VvalueReadButton.Text = "Read"
        Me.PreheatVol2_5VvalueReadButton.UseVisualStyleBackColor = True
        '
        'PreheatVol12VvalueReadButton
        '
        Me.PreheatVol12VvalueReadButton.Location = New System.Drawing.Point(197, 75)
        Me.PreheatVol12VvalueReadButton.Name = "PreheatVol12VvalueReadButton"
        Me.PreheatVol12VvalueReadButton.Size = New System.Drawing.Size(51, 23)
        Me.PreheatVol12VvalueReadButton.TabIndex = 105
        Me.PreheatVol12VvalueReadButton.Tag = "2"
        Me.PreheatVol12VvalueReadButton.Text = "Read"
        Me.PreheatVol12VvalueReadButton.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(5, 77)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(48, 13)
        Me.Label22.TabIndex = 110
        Me.Label22.Text = "12V val"
        '
        'PreheatVol12VvalueWriteButton
        '
        Me.PreheatVol12VvalueWriteButton.Location = New System.Drawing.Point(137, 75)
        Me.PreheatVol12VvalueWriteButton.Name = "PreheatVol12VvalueWriteButton"
        Me.PreheatVol12VvalueWriteButton.Size = New System.Drawing.Size(51, 23)
        Me.PreheatVol12VvalueWriteButton.TabIndex = 106
        Me.PreheatVol12VvalueWriteButton.Tag = "2"
        Me.PreheatVol12VvalueWriteButton.Text = "Write"
        Me.PreheatVol12VvalueWriteButton.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(5, 51)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(41, 13)
        Me.Label21.TabIndex = 109
        Me.Label21.Text = "5V val"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(5, 21)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(51, 13)
        Me.Label16.TabIndex = 108
        Me.Label16.Text = "2.5V val"
        '
        'ADCSingleEnd_CAL_GroupBox
        '
        Me.ADCSingleEnd_CAL_GroupBox.Controls.Add(Me.Label30)
        Me.ADCSingleEnd_CAL_GroupBox.Controls.Add(Me.Label15)
        Me.ADCSingleEnd_CAL_GroupBox.Controls.Add(Me.Label18)
        Me.ADCSingleEnd_CAL_GroupBox.Controls.Add(Me.Label17)
        Me.ADCSingleEnd_CAL_GroupBox.Location = New System.Drawing.Point(10, 142)
        Me.ADCSingleEnd_CAL_GroupBox.Name = "ADCSingleEnd_CAL_GroupBox"
        Me.ADCSingleEnd_CAL_GroupBox.Size = New System.Drawing.Size(900, 120)
        Me.ADCSingleEnd_CAL_GroupBox.TabIndex = 115
        Me.ADCSingleEnd_CAL_GroupBox.TabStop = False
        Me.ADCSingleEnd_CAL_GroupBox.Text = "Analog SingleEnd Calibration"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(660, 15)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(139, 13)
        Me.Label30.TabIndex = 84
        Me.Label30.Text = "Even Channel FullScale"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(230, 15)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(123, 13)
        Me.Label15.TabIndex = 83
        Me.Label15.Text = "Even Channel Offset"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(15, 15)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(117, 13)
        Me.Label18.TabIndex = 81
        Me.Label18.Text = "Odd Channel Offset"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(450, 15)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(133, 13)
        Me.Label17.TabIndex = 82
        Me.Label17.Text = "Odd Channel FullScale"
        '
        'PCBTempSensorCalGroupBox
        '
        Me.PCBTempSensorCalGroupBox.Controls.Add(Me.Label19)
        Me.PCBTempSensorCalGroupBox.Controls.Add(Me.TempCalRoomTempNumericUpDown)
        Me.PCBTempSensorCalGroupBox.Controls.Add(Me.TempCalWriteButton)
        Me.PCBTempSensorCalGroupBox.Controls.Add(Me.Label28)
        Me.PCBTempSensorCalGroupBox.Controls.Add(Me.TempCalVoltageMaskedTextBox)
        Me.PCBTempSensorCalGroupBox.Controls.Add(Me.TempCalReadButton)
        Me.PCBTempSensorCalGroupBox.Location = New System.Drawing.Point(376, 59)
        Me.PCBTempSensorCalGroupBox.Name = "PCBTempSensorCalGroupBox"
        Me.PCBTempSensorCalGroupBox.Size = New System.Drawing.Size(368, 77)
        Me.PCBTempSensorCalGroupBox.TabIndex = 115
        Me.PCBTempSensorCalGroupBox.TabStop = False
        Me.PCBTempSensorCalGroupBox.Text = "PCB TempSensor Calibration"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(9, 16)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(143, 13)
        Me.Label19.TabIndex = 84
        Me.Label19.Text = "Current roomTemp[deg]"
        '
        'TempCalRoomTempNumericUpDown
        '
        Me.TempCalRoomTempNumericUpDown.DecimalPlaces = 1
        Me.TempCalRoomTempNumericUpDown.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.TempCalRoomTempNumericUpDown.Location = New System.Drawing.Point(158, 14)
        Me.TempCalRoomTempNumericUpDown.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.TempCalRoomTempNumericUpDown.Minimum = New Decimal(New Integer() {40, 0, 0, -2147483648})
        Me.TempCalRoomTempNumericUpDown.Name = "TempCalRoomTempNumericUpDown"
        Me.TempCalRoomTempNumericUpDown.Size = New System.Drawing.Size(70, 20)
        Me.TempCalRoomTempNumericUpDown.TabIndex = 96
        Me.TempCalRoomTempNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TempCalRoomTempNumericUpDown.Value = New Decimal(New Integer() {250, 0, 0, 65536})
        '
        'TempCalWriteButton
        '
        Me.TempCalWriteButton.Location = New System.Drawing.Point(231, 11)
        Me.TempCalWriteButton.Name = "TempCalWriteButton"
        Me.TempCalWriteButton.Size = New System.Drawing.Size(127, 23)
        Me.TempCalWriteButton.TabIndex = 86
        Me.TempCalWriteButton.Text = "Set room Temp"
        Me.TempCalWriteButton.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(9, 43)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(113, 13)
        Me.Label28.TabIndex = 97
        Me.Label28.Text = "TempCalValue[mV]"
        '
        'TempCalVoltageMaskedTextBox
        '
        Me.TempCalVoltageMaskedTextBox.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.TempCalVoltageMaskedTextBox.Location = New System.Drawing.Point(158, 40)
        Me.TempCalVoltageMaskedTextBox.Name = "TempCalVoltageMaskedTextBox"
        Me.TempCalVoltageMaskedTextBox.ReadOnly = True
        Me.TempCalVoltageMaskedTextBox.Size = New System.Drawing.Size(70, 20)
        Me.TempCalVoltageMaskedTextBox.TabIndex = 85
        Me.TempCalVoltageMaskedTextBox.Text = "0"
        Me.TempCalVoltageMaskedTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TempCalReadButton
        '
        Me.TempCalReadButton.Location = New System.Drawing.Point(231, 40)
        Me.TempCalReadButton.Name = "TempCalReadButton"
        Me.TempCalReadButton.Size = New System.Drawing.Size(128, 23)
        Me.TempCalReadButton.TabIndex = 98
        Me.TempCalReadButton.Text = "Read TempCalValue"
        Me.TempCalReadButton.UseVisualStyleBackColor = True
        '
        'ClockCALGroupBox
        '
        Me.ClockCALGroupBox.Controls.Add(Me.Label26)
        Me.ClockCALGroupBox.Controls.Add(Me.RTC_CalValueWriteButton)
        Me.ClockCALGroupBox.Controls.Add(Me.Label20)
        Me.ClockCALGroupBox.Controls.Add(Me.RTC_CalValueReadButton)
        Me.ClockCALGroupBox.Controls.Add(Me.RTCCalValue_NumericUpDown)
        Me.ClockCALGroupBox.Controls.Add(Me.CalcRTCCalBtn)
        Me.ClockCALGroupBox.Controls.Add(Me.TCXO_ClkValue_NumericUpDown)
        Me.ClockCALGroupBox.Controls.Add(Me.Label27)
        Me.ClockCALGroupBox.Location = New System.Drawing.Point(10, 59)
        Me.ClockCALGroupBox.Name = "ClockCALGroupBox"
        Me.ClockCALGroupBox.Size = New System.Drawing.Size(370, 77)
        Me.ClockCALGroupBox.TabIndex = 115
        Me.ClockCALGroupBox.TabStop = False
        Me.ClockCALGroupBox.Text = "Clock Calibration"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(11, 23)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(127, 13)
        Me.Label26.TabIndex = 94
        Me.Label26.Text = "TCXO Measured CLK"
        '
        'RTC_CalValueWriteButton
        '
        Me.RTC_CalValueWriteButton.Location = New System.Drawing.Point(242, 48)
        Me.RTC_CalValueWriteButton.Name = "RTC_CalValueWriteButton"
        Me.RTC_CalValueWriteButton.Size = New System.Drawing.Size(51, 23)
        Me.RTC_CalValueWriteButton.TabIndex = 87
        Me.RTC_CalValueWriteButton.Text = "Write"
        Me.RTC_CalValueWriteButton.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(11, 53)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(85, 13)
        Me.Label20.TabIndex = 89
        Me.Label20.Text = "RTC CalValue"
        '
        'RTC_CalValueReadButton
        '
        Me.RTC_CalValueReadButton.Location = New System.Drawing.Point(313, 48)
        Me.RTC_CalValueReadButton.Name = "RTC_CalValueReadButton"
        Me.RTC_CalValueReadButton.Size = New System.Drawing.Size(51, 23)
        Me.RTC_CalValueReadButton.TabIndex = 90
        Me.RTC_CalValueReadButton.Text = "Read"
        Me.RTC_CalValueReadButton.UseVisualStyleBackColor = True
        '
        'RTCCalValue_NumericUpDown
        '
        Me.RTCCalValue_NumericUpDown.Location = New System.Drawing.Point(138, 51)
        Me.RTCCalValue_NumericUpDown.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.RTCCalValue_NumericUpDown.Minimum = New Decimal(New Integer() {127, 0, 0, -2147483648})
        Me.RTCCalValue_NumericUpDown.Name = "RTCCalValue_NumericUpDown"
        Me.RTCCalValue_NumericUpDown.Size = New System.Drawing.Size(76, 20)
        Me.RTCCalValue_NumericUpDown.TabIndex = 91
        Me.RTCCalValue_NumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CalcRTCCalBtn
        '
        Me.CalcRTCCalBtn.Location = New System.Drawing.Point(242, 16)
        Me.CalcRTCCalBtn.Name = "CalcRTCCalBtn"
        Me.CalcRTCCalBtn.Size = New System.Drawing.Size(122, 26)
        Me.CalcRTCCalBtn.TabIndex = 92
        Me.CalcRTCCalBtn.Text = "Calc RTC CalValue"
        Me.CalcRTCCalBtn.UseVisualStyleBackColor = True
        '
        'TCXO_ClkValue_NumericUpDown
        '
        Me.TCXO_ClkValue_NumericUpDown.DecimalPlaces = 2
        Me.TCXO_ClkValue_NumericUpDown.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.TCXO_ClkValue_NumericUpDown.Location = New System.Drawing.Point(138, 21)
        Me.TCXO_ClkValue_NumericUpDown.Maximum = New Decimal(New Integer() {32776, 0, 0, 0})
        Me.TCXO_ClkValue_NumericUpDown.Minimum = New Decimal(New Integer() {32760, 0, 0, 0})
        Me.TCXO_ClkValue_NumericUpDown.Name = "TCXO_ClkValue_NumericUpDown"
        Me.TCXO_ClkValue_NumericUpDown.Size = New System.Drawing.Size(76, 20)
        Me.TCXO_ClkValue_NumericUpDown.TabIndex = 93
        Me.TCXO_ClkValue_NumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TCXO_ClkValue_NumericUpDown.Value = New Decimal(New Integer() {3276800, 0, 0, 131072})
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(218, 23)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(21, 13)
        Me.Label27.TabIndex = 95
        Me.Label27.Text = "Hz"
        '
        'ADC_Differential_CAL_GroupBox
        '
        Me.ADC_Differential_CAL_GroupBox.Controls.Add(Me.Label4)
        Me.ADC_Differential_CAL_GroupBox.Controls.Add(Me.Label9)
        Me.ADC_Differential_CAL_GroupBox.Location = New System.Drawing.Point(10, 280)
        Me.ADC_Differential_CAL_GroupBox.Name = "ADC_Differential_CAL_GroupBox"
        Me.ADC_Differential_CAL_GroupBox.Size = New System.Drawing.Size(450, 120)
        Me.ADC_Differential_CAL_GroupBox.TabIndex = 114
        Me.ADC_Differential_CAL_GroupBox.TabStop = False
        Me.ADC_Differential_CAL_GroupBox.Text = "Analog Differential Calibration"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 15)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 13)
        Me.Label4.TabIndex = 79
        Me.Label4.Text = "Offset"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(230, 15)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(58, 13)
        Me.Label9.TabIndex = 80
        Me.Label9.Text = "FullScale"
        '
        'ReadAllParameterButton
        '
        Me.ReadAllParameterButton.Location = New System.Drawing.Point(861, 445)
        Me.ReadAllParameterButton.Name = "ReadAllParameterButton"
        Me.ReadAllParameterButton.Size = New System.Drawing.Size(128, 23)
        Me.ReadAllParameterButton.TabIndex = 83
        Me.ReadAllParameterButton.Text = "Read All Parameter"
        Me.ReadAllParameterButton.UseVisualStyleBackColor = True
        '
        'SerialNumberInputTextBox
        '
        Me.SerialNumberInputTextBox.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.SerialNumberInputTextBox.Location = New System.Drawing.Point(111, 16)
        Me.SerialNumberInputTextBox.Name = "SerialNumberInputTextBox"
        Me.SerialNumberInputTextBox.Size = New System.Drawing.Size(122, 20)
        Me.SerialNumberInputTextBox.TabIndex = 78
        Me.SerialNumberInputTextBox.Text = "E-LOGdefault"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(19, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 13)
        Me.Label1.TabIndex = 77
        Me.Label1.Text = "Serial Number"
        '
        'SetSerialNumberButton
        '
        Me.SetSerialNumberButton.Location = New System.Drawing.Point(251, 14)
        Me.SetSerialNumberButton.Name = "SetSerialNumberButton"
        Me.SetSerialNumberButton.Size = New System.Drawing.Size(123, 23)
        Me.SetSerialNumberButton.TabIndex = 34
        Me.SetSerialNumberButton.Text = "SetSerialNumber"
        Me.SetSerialNumberButton.UseVisualStyleBackColor = True
        '
        'GraphTabPage
        '
        Me.GraphTabPage.Controls.Add(Me.DrawchartCheckBox)
        Me.GraphTabPage.Controls.Add(Me.Chart1)
        Me.GraphTabPage.Location = New System.Drawing.Point(4, 23)
        Me.GraphTabPage.Name = "GraphTabPage"
        Me.GraphTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.GraphTabPage.Size = New System.Drawing.Size(1002, 481)
        Me.GraphTabPage.TabIndex = 6
        Me.GraphTabPage.Text = "Graph"
        Me.GraphTabPage.UseVisualStyleBackColor = True
        '
        'DrawchartCheckBox
        '
        Me.DrawchartCheckBox.AutoSize = True
        Me.DrawchartCheckBox.Location = New System.Drawing.Point(10, 6)
        Me.DrawchartCheckBox.Name = "DrawchartCheckBox"
        Me.DrawchartCheckBox.Size = New System.Drawing.Size(212, 17)
        Me.DrawchartCheckBox.TabIndex = 149
        Me.DrawchartCheckBox.Text = "Draw chart Active Channel Value"
        Me.DrawchartCheckBox.UseVisualStyleBackColor = True
        '
        'Chart1
        '
        ChartArea1.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Legend1.Name = "Legend1"
        Me.Chart1.Legends.Add(Legend1)
        Me.Chart1.Location = New System.Drawing.Point(10, 53)
        Me.Chart1.Name = "Chart1"
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series1.Legend = "Legend1"
        Series1.Name = "Series1"
        Me.Chart1.Series.Add(Series1)
        Me.Chart1.Size = New System.Drawing.Size(980, 422)
        Me.Chart1.TabIndex = 0
        Me.Chart1.Text = "Chart1"
        '
        'DispZeroCrossCounterGroupBox
        '
        Me.DispZeroCrossCounterGroupBox.Controls.Add(Me.ZeroCrossCounter2Label)
        Me.DispZeroCrossCounterGroupBox.Controls.Add(Me.ZeroCrossCounter1Label)
        Me.DispZeroCrossCounterGroupBox.Controls.Add(Me.DispZeroCrossCounter2MaskedTextBox)
        Me.DispZeroCrossCounterGroupBox.Controls.Add(Me.DispZeroCrossCounter1MaskedTextBox)
        Me.DispZeroCrossCounterGroupBox.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DispZeroCrossCounterGroupBox.Location = New System.Drawing.Point(204, 604)
        Me.DispZeroCrossCounterGroupBox.Name = "DispZeroCrossCounterGroupBox"
        Me.DispZeroCrossCounterGroupBox.Size = New System.Drawing.Size(177, 63)
        Me.DispZeroCrossCounterGroupBox.TabIndex = 111
        Me.DispZeroCrossCounterGroupBox.TabStop = False
        Me.DispZeroCrossCounterGroupBox.Text = "Zero Cross Counter"
        '
        'ZeroCrossCounter2Label
        '
        Me.ZeroCrossCounter2Label.AutoSize = True
        Me.ZeroCrossCounter2Label.Location = New System.Drawing.Point(88, 16)
        Me.ZeroCrossCounter2Label.Name = "ZeroCrossCounter2Label"
        Me.ZeroCrossCounter2Label.Size = New System.Drawing.Size(52, 13)
        Me.ZeroCrossCounter2Label.TabIndex = 78
        Me.ZeroCrossCounter2Label.Text = "Ch2[Hz]"
        '
        'ZeroCrossCounter1Label
        '
        Me.ZeroCrossCounter1Label.AutoSize = True
        Me.ZeroCrossCounter1Label.Location = New System.Drawing.Point(6, 16)
        Me.ZeroCrossCounter1Label.Name = "ZeroCrossCounter1Label"
        Me.ZeroCrossCounter1Label.Size = New System.Drawing.Size(52, 13)
        Me.ZeroCrossCounter1Label.TabIndex = 77
        Me.ZeroCrossCounter1Label.Text = "Ch1[Hz]"
        '
        'DispZeroCrossCounter2MaskedTextBox
        '
        Me.DispZeroCrossCounter2MaskedTextBox.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.DispZeroCrossCounter2MaskedTextBox.Location = New System.Drawing.Point(87, 32)
        Me.DispZeroCrossCounter2MaskedTextBox.Name = "DispZeroCrossCounter2MaskedTextBox"
        Me.DispZeroCrossCounter2MaskedTextBox.ReadOnly = True
        Me.DispZeroCrossCounter2MaskedTextBox.Size = New System.Drawing.Size(75, 20)
        Me.DispZeroCrossCounter2MaskedTextBox.TabIndex = 74
        Me.DispZeroCrossCounter2MaskedTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DispZeroCrossCounter1MaskedTextBox
        '
        Me.DispZeroCrossCounter1MaskedTextBox.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.DispZeroCrossCounter1MaskedTextBox.Location = New System.Drawing.Point(6, 32)
        Me.DispZeroCrossCounter1MaskedTextBox.Name = "DispZeroCrossCounter1MaskedTextBox"
        Me.DispZeroCrossCounter1MaskedTextBox.ReadOnly = True
        Me.DispZeroCrossCounter1MaskedTextBox.Size = New System.Drawing.Size(75, 20)
        Me.DispZeroCrossCounter1MaskedTextBox.TabIndex = 73
        Me.DispZeroCrossCounter1MaskedTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DispDigitalCounterGroupBox
        '
        Me.DispDigitalCounterGroupBox.Controls.Add(Me.DispPanelcounter4Label)
        Me.DispDigitalCounterGroupBox.Controls.Add(Me.DispPanelcounter3Label)
        Me.DispDigitalCounterGroupBox.Controls.Add(Me.DispPanelcounter2Label)
        Me.DispDigitalCounterGroupBox.Controls.Add(Me.DispPanelcounter1Label)
        Me.DispDigitalCounterGroupBox.Controls.Add(Me.DispCounter4MaskedTextBox)
        Me.DispDigitalCounterGroupBox.Controls.Add(Me.DispCounter3MaskedTextBox)
        Me.DispDigitalCounterGroupBox.Controls.Add(Me.DispCounter2MaskedTextBox)
        Me.DispDigitalCounterGroupBox.Controls.Add(Me.DispCounter1MaskedTextBox)
        Me.DispDigitalCounterGroupBox.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DispDigitalCounterGroupBox.Location = New System.Drawing.Point(3, 604)
        Me.DispDigitalCounterGroupBox.Name = "DispDigitalCounterGroupBox"
        Me.DispDigitalCounterGroupBox.Size = New System.Drawing.Size(200, 63)
        Me.DispDigitalCounterGroupBox.TabIndex = 103
        Me.DispDigitalCounterGroupBox.TabStop = False
        Me.DispDigitalCounterGroupBox.Text = "Pulse Counter"
        '
        'DispPanelcounter4Label
        '
        Me.DispPanelcounter4Label.AutoSize = True
        Me.DispPanelcounter4Label.Location = New System.Drawing.Point(156, 15)
        Me.DispPanelcounter4Label.Name = "DispPanelcounter4Label"
        Me.DispPanelcounter4Label.Size = New System.Drawing.Size(30, 13)
        Me.DispPanelcounter4Label.TabIndex = 80
        Me.DispPanelcounter4Label.Text = "Ch4"
        '
        'DispPanelcounter3Label
        '
        Me.DispPanelcounter3Label.AutoSize = True
        Me.DispPanelcounter3Label.Location = New System.Drawing.Point(106, 16)
        Me.DispPanelcounter3Label.Name = "DispPanelcounter3Label"
        Me.DispPanelcounter3Label.Size = New System.Drawing.Size(30, 13)
        Me.DispPanelcounter3Label.TabIndex = 79
        Me.DispPanelcounter3Label.Text = "Ch3"
        '
        'DispPanelcounter2Label
        '
        Me.DispPanelcounter2Label.AutoSize = True
        Me.DispPanelcounter2Label.Location = New System.Drawing.Point(56, 16)
        Me.DispPanelcounter2Label.Name = "DispPanelcounter2Label"
        Me.DispPanelcounter2Label.Size = New System.Drawing.Size(30, 13)
        Me.DispPanelcounter2Label.TabIndex = 78
        Me.DispPanelcounter2Label.Text = "Ch2"
        '
        'DispPanelcounter1Label
        '
        Me.DispPanelcounter1Label.AutoSize = True
        Me.DispPanelcounter1Label.Location = New System.Drawing.Point(6, 16)
        Me.DispPanelcounter1Label.Name = "DispPanelcounter1Label"
        Me.DispPanelcounter1Label.Size = New System.Drawing.Size(30, 13)
        Me.DispPanelcounter1Label.TabIndex = 77
        Me.DispPanelcounter1Label.Text = "Ch1"
        '
        'DispCounter4MaskedTextBox
        '
        Me.DispCounter4MaskedTextBox.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.DispCounter4MaskedTextBox.Location = New System.Drawing.Point(155, 31)
        Me.DispCounter4MaskedTextBox.Name = "DispCounter4MaskedTextBox"
        Me.DispCounter4MaskedTextBox.ReadOnly = True
        Me.DispCounter4MaskedTextBox.Size = New System.Drawing.Size(40, 20)
        Me.DispCounter4MaskedTextBox.TabIndex = 76
        Me.DispCounter4MaskedTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DispCounter3MaskedTextBox
        '
        Me.DispCounter3MaskedTextBox.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.DispCounter3MaskedTextBox.Location = New System.Drawing.Point(105, 32)
        Me.DispCounter3MaskedTextBox.Name = "DispCounter3MaskedTextBox"
        Me.DispCounter3MaskedTextBox.ReadOnly = True
        Me.DispCounter3MaskedTextBox.Size = New System.Drawing.Size(40, 20)
        Me.DispCounter3MaskedTextBox.TabIndex = 75
        Me.DispCounter3MaskedTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DispCounter2MaskedTextBox
        '
        Me.DispCounter2MaskedTextBox.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.DispCounter2MaskedTextBox.Location = New System.Drawing.Point(55, 32)
        Me.DispCounter2MaskedTextBox.Name = "DispCounter2MaskedTextBox"
        Me.DispCounter2MaskedTextBox.ReadOnly = True
        Me.DispCounter2MaskedTextBox.Size = New System.Drawing.Size(40, 20)
        Me.DispCounter2MaskedTextBox.TabIndex = 74
        Me.DispCounter2MaskedTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DispCounter1MaskedTextBox
        '
        Me.DispCounter1MaskedTextBox.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.DispCounter1MaskedTextBox.Location = New System.Drawing.Point(5, 32)
        Me.DispCounter1MaskedTextBox.Name = "DispCounter1MaskedTextBox"
        Me.DispCounter1MaskedTextBox.ReadOnly = True
        Me.DispCounter1MaskedTextBox.Size = New System.Drawing.Size(40, 20)
        Me.DispCounter1MaskedTextBox.TabIndex = 73
        Me.DispCounter1MaskedTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 13)
        Me.Label2.TabIndex = 134
        Me.Label2.Text = "COM1"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 45)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(42, 13)
        Me.Label5.TabIndex = 135
        Me.Label5.Text = "COM2"
        '
        'COM1RecievedDataMaskedTextBox
        '
        Me.COM1RecievedDataMaskedTextBox.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.COM1RecievedDataMaskedTextBox.BeepOnError = True
        Me.COM1RecievedDataMaskedTextBox.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.COM1RecievedDataMaskedTextBox.Location = New System.Drawing.Point(57, 17)
        Me.COM1RecievedDataMaskedTextBox.Name = "COM1RecievedDataMaskedTextBox"
        Me.COM1RecievedDataMaskedTextBox.ReadOnly = True
        Me.COM1RecievedDataMaskedTextBox.Size = New System.Drawing.Size(438, 20)
        Me.COM1RecievedDataMaskedTextBox.TabIndex = 136
        '
        'COM2RecievedDataMaskedTextBox
        '
        Me.COM2RecievedDataMaskedTextBox.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.COM2RecievedDataMaskedTextBox.BeepOnError = True
        Me.COM2RecievedDataMaskedTextBox.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.COM2RecievedDataMaskedTextBox.Location = New System.Drawing.Point(57, 38)
        Me.COM2RecievedDataMaskedTextBox.Name = "COM2RecievedDataMaskedTextBox"
        Me.COM2RecievedDataMaskedTextBox.ReadOnly = True
        Me.COM2RecievedDataMaskedTextBox.Size = New System.Drawing.Size(438, 20)
        Me.COM2RecievedDataMaskedTextBox.TabIndex = 137
        '
        'DispRefleshButton
        '
        Me.DispRefleshButton.Location = New System.Drawing.Point(904, 608)
        Me.DispRefleshButton.Name = "DispRefleshButton"
        Me.DispRefleshButton.Size = New System.Drawing.Size(98, 26)
        Me.DispRefleshButton.TabIndex = 138
        Me.DispRefleshButton.Text = "Read Now"
        Me.DispRefleshButton.UseVisualStyleBackColor = True
        '
        'BatterrCapacityInputNumericUpDown
        '
        Me.BatterrCapacityInputNumericUpDown.Location = New System.Drawing.Point(160, 14)
        Me.BatterrCapacityInputNumericUpDown.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.BatterrCapacityInputNumericUpDown.Name = "BatterrCapacityInputNumericUpDown"
        Me.BatterrCapacityInputNumericUpDown.Size = New System.Drawing.Size(85, 19)
        Me.BatterrCapacityInputNumericUpDown.TabIndex = 144
        Me.BatterrCapacityInputNumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BatterrLifeMaskedTextBox
        '
        Me.BatterrLifeMaskedTextBox.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.BatterrLifeMaskedTextBox.Location = New System.Drawing.Point(400, 13)
        Me.BatterrLifeMaskedTextBox.Name = "BatterrLifeMaskedTextBox"
        Me.BatterrLifeMaskedTextBox.ReadOnly = True
        Me.BatterrLifeMaskedTextBox.Size = New System.Drawing.Size(52, 19)
        Me.BatterrLifeMaskedTextBox.TabIndex = 143
        Me.BatterrLifeMaskedTextBox.Text = "0"
        Me.BatterrLifeMaskedTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BatterrLifeCalcButton
        '
        Me.BatterrLifeCalcButton.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BatterrLifeCalcButton.Location = New System.Drawing.Point(251, 12)
        Me.BatterrLifeCalcButton.Name = "BatterrLifeCalcButton"
        Me.BatterrLifeCalcButton.Size = New System.Drawing.Size(68, 21)
        Me.BatterrLifeCalcButton.TabIndex = 142
        Me.BatterrLifeCalcButton.Text = "Calculate"
        Me.BatterrLifeCalcButton.UseVisualStyleBackColor = True
        '
        'ExpectedTermLabel2
        '
        Me.ExpectedTermLabel2.AutoSize = True
        Me.ExpectedTermLabel2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ExpectedTermLabel2.Location = New System.Drawing.Point(325, 15)
        Me.ExpectedTermLabel2.Name = "ExpectedTermLabel2"
        Me.ExpectedTermLabel2.Size = New System.Drawing.Size(74, 13)
        Me.ExpectedTermLabel2.TabIndex = 141
        Me.ExpectedTermLabel2.Text = "Battery Life"
        '
        'ExpectedTermLabel3
        '
        Me.ExpectedTermLabel3.AutoSize = True
        Me.ExpectedTermLabel3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ExpectedTermLabel3.Location = New System.Drawing.Point(458, 16)
        Me.ExpectedTermLabel3.Name = "ExpectedTermLabel3"
        Me.ExpectedTermLabel3.Size = New System.Drawing.Size(27, 13)
        Me.ExpectedTermLabel3.TabIndex = 140
        Me.ExpectedTermLabel3.Text = "Day"
        '
        'ExpectedTermLabel1
        '
        Me.ExpectedTermLabel1.AutoSize = True
        Me.ExpectedTermLabel1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ExpectedTermLabel1.Location = New System.Drawing.Point(10, 15)
        Me.ExpectedTermLabel1.Name = "ExpectedTermLabel1"
        Me.ExpectedTermLabel1.Size = New System.Drawing.Size(144, 13)
        Me.ExpectedTermLabel1.TabIndex = 139
        Me.ExpectedTermLabel1.Text = "Battery Capacity In mAh"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.COM1RecievedDataMaskedTextBox)
        Me.GroupBox2.Controls.Add(Me.COM2RecievedDataMaskedTextBox)
        Me.GroupBox2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(387, 605)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(507, 62)
        Me.GroupBox2.TabIndex = 145
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "COM Port Recieved Data"
        '
        'BatteryLifeGroupBox
        '
        Me.BatteryLifeGroupBox.Controls.Add(Me.BatterrLifeCalcButton)
        Me.BatteryLifeGroupBox.Controls.Add(Me.BatterrCapacityInputNumericUpDown)
        Me.BatteryLifeGroupBox.Controls.Add(Me.ExpectedTermLabel1)
        Me.BatteryLifeGroupBox.Controls.Add(Me.BatterrLifeMaskedTextBox)
        Me.BatteryLifeGroupBox.Controls.Add(Me.ExpectedTermLabel3)
        Me.BatteryLifeGroupBox.Controls.Add(Me.ExpectedTermLabel2)
        Me.BatteryLifeGroupBox.Location = New System.Drawing.Point(387, 666)
        Me.BatteryLifeGroupBox.Name = "BatteryLifeGroupBox"
        Me.BatteryLifeGroupBox.Size = New System.Drawing.Size(507, 34)
        Me.BatteryLifeGroupBox.TabIndex = 146
        Me.BatteryLifeGroupBox.TabStop = False
        Me.BatteryLifeGroupBox.Text = "Battery Life Calculator"
        '
        'LoggerStatusGroupBox
        '
        Me.LoggerStatusGroupBox.Controls.Add(Me.TemperatureLabel)
        Me.LoggerStatusGroupBox.Controls.Add(Me.TemperatureMaskedTextBox)
        Me.LoggerStatusGroupBox.Controls.Add(Me.DispBatteryVoltageMaskedTextBox)
        Me.LoggerStatusGroupBox.Controls.Add(Me.DispBatteryVoltageLabel)
        Me.LoggerStatusGroupBox.Location = New System.Drawing.Point(3, 664)
        Me.LoggerStatusGroupBox.Name = "LoggerStatusGroupBox"
        Me.LoggerStatusGroupBox.Size = New System.Drawing.Size(378, 36)
        Me.LoggerStatusGroupBox.TabIndex = 147
        Me.LoggerStatusGroupBox.TabStop = False
        Me.LoggerStatusGroupBox.Text = "Logger Status"
        '
        'TemperatureLabel
        '
        Me.TemperatureLabel.AutoSize = True
        Me.TemperatureLabel.Location = New System.Drawing.Point(198, 19)
        Me.TemperatureLabel.Name = "TemperatureLabel"
        Me.TemperatureLabel.Size = New System.Drawing.Size(82, 12)
        Me.TemperatureLabel.TabIndex = 116
        Me.TemperatureLabel.Text = "PCBTemp[deg]"
        '
        'TemperatureMaskedTextBox
        '
        Me.TemperatureMaskedTextBox.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.TemperatureMaskedTextBox.Location = New System.Drawing.Point(286, 15)
        Me.TemperatureMaskedTextBox.Name = "TemperatureMaskedTextBox"
        Me.TemperatureMaskedTextBox.ReadOnly = True
        Me.TemperatureMaskedTextBox.Size = New System.Drawing.Size(49, 19)
        Me.TemperatureMaskedTextBox.TabIndex = 115
        Me.TemperatureMaskedTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DispBatteryVoltageMaskedTextBox
        '
        Me.DispBatteryVoltageMaskedTextBox.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.DispBatteryVoltageMaskedTextBox.Location = New System.Drawing.Point(115, 15)
        Me.DispBatteryVoltageMaskedTextBox.Name = "DispBatteryVoltageMaskedTextBox"
        Me.DispBatteryVoltageMaskedTextBox.ReadOnly = True
        Me.DispBatteryVoltageMaskedTextBox.Size = New System.Drawing.Size(70, 19)
        Me.DispBatteryVoltageMaskedTextBox.TabIndex = 114
        Me.DispBatteryVoltageMaskedTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DispBatteryVoltageLabel
        '
        Me.DispBatteryVoltageLabel.AutoSize = True
        Me.DispBatteryVoltageLabel.Location = New System.Drawing.Point(7, 18)
        Me.DispBatteryVoltageLabel.Name = "DispBatteryVoltageLabel"
        Me.DispBatteryVoltageLabel.Size = New System.Drawing.Size(102, 12)
        Me.DispBatteryVoltageLabel.TabIndex = 113
        Me.DispBatteryVoltageLabel.Text = "Battery Voltage[V]"
        '
        'DispLoggerClockMaskedTextBox
        '
        Me.DispLoggerClockMaskedTextBox.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.DispLoggerClockMaskedTextBox.Location = New System.Drawing.Point(633, 32)
        Me.DispLoggerClockMaskedTextBox.Name = "DispLoggerClockMaskedTextBox"
        Me.DispLoggerClockMaskedTextBox.ReadOnly = True
        Me.DispLoggerClockMaskedTextBox.Size = New System.Drawing.Size(172, 19)
        Me.DispLoggerClockMaskedTextBox.TabIndex = 112
        '
        'DispLoggerClockLabel
        '
        Me.DispLoggerClockLabel.AutoSize = True
        Me.DispLoggerClockLabel.Location = New System.Drawing.Point(561, 37)
        Me.DispLoggerClockLabel.Name = "DispLoggerClockLabel"
        Me.DispLoggerClockLabel.Size = New System.Drawing.Size(72, 12)
        Me.DispLoggerClockLabel.TabIndex = 111
        Me.DispLoggerClockLabel.Text = "Logger Clock"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.AutoSize = False
        Me.ToolStripStatusLabel1.AutoToolTip = True
        Me.ToolStripStatusLabel1.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusLabel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.ToolStripStatusLabel1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(150, 22)
        Me.ToolStripStatusLabel1.Text = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripStatusLabel1.ToolTipText = "Select Com Port on your PC"
        '
        'TotalPreheatTimeToolStripStatusLabel
        '
        Me.TotalPreheatTimeToolStripStatusLabel.AutoSize = False
        Me.TotalPreheatTimeToolStripStatusLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.TotalPreheatTimeToolStripStatusLabel.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.TotalPreheatTimeToolStripStatusLabel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TotalPreheatTimeToolStripStatusLabel.Name = "TotalPreheatTimeToolStripStatusLabel"
        Me.TotalPreheatTimeToolStripStatusLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TotalPreheatTimeToolStripStatusLabel.Size = New System.Drawing.Size(160, 22)
        Me.TotalPreheatTimeToolStripStatusLabel.Text = "Total Preheat Time:"
        Me.TotalPreheatTimeToolStripStatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MainFormProgressBar
        '
        Me.MainFormProgressBar.Name = "MainFormProgressBar"
        Me.MainFormProgressBar.Size = New System.Drawing.Size(200, 21)
        '
        'StatusToolStripStatusLabel
        '
        Me.StatusToolStripStatusLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.StatusToolStripStatusLabel.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.StatusToolStripStatusLabel.Name = "StatusToolStripStatusLabel"
        Me.StatusToolStripStatusLabel.Size = New System.Drawing.Size(42, 22)
        Me.StatusToolStripStatusLabel.Text = "Status"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.TotalOperatingTimeToolStripStatusLabel, Me.TotalPreheatTimeToolStripStatusLabel, Me.ToolStripStatusLabel3, Me.MainFormProgressBar, Me.StatusToolStripStatusLabel})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 703)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1008, 27)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 21
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'TotalOperatingTimeToolStripStatusLabel
        '
        Me.TotalOperatingTimeToolStripStatusLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.TotalOperatingTimeToolStripStatusLabel.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.TotalOperatingTimeToolStripStatusLabel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TotalOperatingTimeToolStripStatusLabel.Name = "TotalOperatingTimeToolStripStatusLabel"
        Me.TotalOperatingTimeToolStripStatusLabel.Size = New System.Drawing.Size(159, 22)
        Me.TotalOperatingTimeToolStripStatusLabel.Text = "Total Operating Time:          "
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.AutoSize = False
        Me.ToolStripStatusLabel3.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusLabel3.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.ToolStripStatusLabel3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(160, 22)
        Me.ToolStripStatusLabel3.Text = "Measure Interval:"
        Me.ToolStripStatusLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AutoReloadCheckBox
        '
        Me.AutoReloadCheckBox.AutoSize = True
        Me.AutoReloadCheckBox.Location = New System.Drawing.Point(913, 681)
        Me.AutoReloadCheckBox.Name = "AutoReloadCheckBox"
        Me.AutoReloadCheckBox.Size = New System.Drawing.Size(83, 16)
        Me.AutoReloadCheckBox.TabIndex = 148
        Me.AutoReloadCheckBox.Text = "AutoReload"
        Me.AutoReloadCheckBox.UseVisualStyleBackColor = True
        '
        'DispRefleshCancelButton
        '
        Me.DispRefleshCancelButton.Location = New System.Drawing.Point(904, 640)
        Me.DispRefleshCancelButton.Name = "DispRefleshCancelButton"
        Me.DispRefleshCancelButton.Size = New System.Drawing.Size(98, 26)
        Me.DispRefleshCancelButton.TabIndex = 149
        Me.DispRefleshCancelButton.Text = "Read Stop"
        Me.DispRefleshCancelButton.UseVisualStyleBackColor = True
        '
        'DispAutoReadButton
        '
        Me.DispAutoReadButton.Location = New System.Drawing.Point(904, 673)
        Me.DispAutoReadButton.Name = "DispAutoReadButton"
        Me.DispAutoReadButton.Size = New System.Drawing.Size(98, 26)
        Me.DispAutoReadButton.TabIndex = 150
        Me.DispAutoReadButton.Text = "Read Auto"
        Me.DispAutoReadButton.UseVisualStyleBackColor = True
        '
        'MainForm
        '
        Me.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 730)
        Me.Controls.Add(Me.DispAutoReadButton)
        Me.Controls.Add(Me.DispRefleshCancelButton)
        Me.Controls.Add(Me.LoggerStatusGroupBox)
        Me.Controls.Add(Me.AutoReloadCheckBox)
        Me.Controls.Add(Me.BatteryLifeGroupBox)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.DispRefleshButton)
        Me.Controls.Add(Me.DispLoggerClockLabel)
        Me.Controls.Add(Me.DispLoggerClockMaskedTextBox)
        Me.Controls.Add(Me.DispZeroCrossCounterGroupBox)
        Me.Controls.Add(Me.ReadSettingFileButton)
        Me.Controls.Add(Me.DispDigitalCounterGroupBox)
        Me.Controls.Add(Me.SaveSettingFileButton)
        Me.Controls.Add(Me.OSversionTextBox)
        Me.Controls.Add(Me.SerialNumberTextBox)
        Me.Controls.Add(Me.OSversionLabel)
        Me.Controls.Add(Me.SerialNumberLabel)
        Me.Controls.Add(Me.StationNameTextBox)
        Me.Controls.Add(Me.StationNameLabel)
        Me.Controls.Add(Me.SettingFileNameTextBox)
        Me.Controls.Add(Me.SettingFileNameLabel)
        Me.Controls.Add(Me.ComConnectButton)
        Me.Controls.Add(Me.BaseDateTimePicker2)
        Me.Controls.Add(Me.SerialPortComboBox)
        Me.Controls.Add(Me.BaseDateTimePicker1)
        Me.Controls.Add(Me.ClockSynchroCheckBox)
        Me.Controls.Add(Me.SetTimeBtn)
        Me.Controls.Add(Me.Label77)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.MainTabControl)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximumSize = New System.Drawing.Size(1024, 768)
        Me.MinimumSize = New System.Drawing.Size(800, 480)
        Me.Name = "MainForm"
        Me.Text = "E-LOG Ver.1.5"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataFileCalculatorSettingTabPage.ResumeLayout(False)
        Me.DataFileCalculatorSettingTabPage.PerformLayout()
        Me.EquationHintGroupBox.ResumeLayout(False)
        Me.OtherSettingTabPage.ResumeLayout(False)
        Me.OptionZigbeeSettingGroupBox.ResumeLayout(False)
        Me.OptionZigbeeSettingGroupBox.PerformLayout()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.COMsettingGroupBox.ResumeLayout(False)
        Me.COMsettingGroupBox.PerformLayout()
        CType(Me.COM2TransmissionIntervalNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.COM1TransmissionIntervalNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.COM2DatastringslengthNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.COM1DatastringslengthNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DIOSettingTabPage.ResumeLayout(False)
        Me.DIOSettingTabPage.PerformLayout()
        Me.ZeroCrossCounterSettingGroupBox.ResumeLayout(False)
        Me.ZeroCrossCounterSettingGroupBox.PerformLayout()
        CType(Me.ZeroCrossCounter2MultiplierCoefficientNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZeroCrossCounter1MultiplierCoefficientNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PulseCounterSettingGroupBox.ResumeLayout(False)
        Me.PulseCounterSettingGroupBox.PerformLayout()
        CType(Me.Counter4MultiplierCoefficientNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Counter3MultiplierCoefficientNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Counter2MultiplierCoefficientNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Counter1MultiplierCoefficientNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ADSETTINGTabPage.ResumeLayout(False)
        Me.ADSETTINGTabPage.PerformLayout()
        Me.ADCAllChannelSetGroupBox.ResumeLayout(False)
        Me.MainTabControl.ResumeLayout(False)
        Me.ProductionTabPage.ResumeLayout(False)
        Me.ProductionTabPage.PerformLayout()
        Me.PreheatVoltageCalGroupBox.ResumeLayout(False)
        Me.PreheatVoltageCalGroupBox.PerformLayout()
        CType(Me.PreheatVol2_5VNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PreheatVol5VNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PreheatVol12VNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ADCSingleEnd_CAL_GroupBox.ResumeLayout(False)
        Me.ADCSingleEnd_CAL_GroupBox.PerformLayout()
        Me.PCBTempSensorCalGroupBox.ResumeLayout(False)
        Me.PCBTempSensorCalGroupBox.PerformLayout()
        CType(Me.TempCalRoomTempNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClockCALGroupBox.ResumeLayout(False)
        Me.ClockCALGroupBox.PerformLayout()
        CType(Me.RTCCalValue_NumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TCXO_ClkValue_NumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ADC_Differential_CAL_GroupBox.ResumeLayout(False)
        Me.ADC_Differential_CAL_GroupBox.PerformLayout()
        Me.GraphTabPage.ResumeLayout(False)
        Me.GraphTabPage.PerformLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DispZeroCrossCounterGroupBox.ResumeLayout(False)
        Me.DispZeroCrossCounterGroupBox.PerformLayout()
        Me.DispDigitalCounterGroupBox.ResumeLayout(False)
        Me.DispDigitalCounterGroupBox.PerformLayout()
        CType(Me.BatterrCapacityInputNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.BatteryLifeGroupBox.ResumeLayout(False)
        Me.BatteryLifeGroupBox.PerformLayout()
        Me.LoggerStatusGroupBox.ResumeLayout(False)
        Me.LoggerStatusGroupBox.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
