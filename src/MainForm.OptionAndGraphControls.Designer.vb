Partial Class MainForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents StatusToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents PulseCounterSettingGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ZeroCrossCounterSettingGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents PreheatVoltageCalGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ADCSingleEnd_CAL_GroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents PCBTempSensorCalGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ClockCALGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ADC_Differential_CAL_GroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents TotalOperatingTimeToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents COM2TransmissionIntervalNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents COM1TransmissionIntervalNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents COMTransmissionIntervalLabel As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents COM_12VPreheatTimeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents OptionZigbeeSettingGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents NumericUpDown4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox8 As System.Windows.Forms.ComboBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents ComboBox10 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox11 As System.Windows.Forms.ComboBox
    Friend WithEvents AutoReloadCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents GraphTabPage As System.Windows.Forms.TabPage
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents DispRefleshCancelButton As System.Windows.Forms.Button
    Friend WithEvents DrawchartCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DispAutoReadButton As System.Windows.Forms.Button
    Friend WithEvents DefaultsToFactorySettingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
