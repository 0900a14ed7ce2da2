' Holds the main form's state as fields only: arrays of WinForms controls grouped by rank,
' measurement timing and calibration values, two public flags, and WithEvents controls for serial
' port, counter and calibration settings. The arrays are declared without bounds, so each one
' stays Nothing until some code allocates and fills it, and reading an element before that throws
' a NullReferenceException. The Public Double and Boolean fields start at 0.0 and False. Any code
' holding the form can read or change them, so they act as shared state across the whole class.
Imports System.IO

Imports System.ComponentModel
Imports System.IO.Ports

Imports System.Threading
Imports System.Timers

Imports System.Net.Mail

Imports System.DirectoryServices
Imports System.DirectoryServices.ActiveDirectory


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form


    'シリアル機器の定数等
    Public Const SerialTimeout As UInteger = 1500


    'タイマー管理

    Friend aTimer As System.Timers.Timer        'タイマー1

    'メニュー管理


    Friend ADCMUXCheckBoxCh(,) As CheckBox

    ''' <summary>
    ''' Three-dimensional control arrays. Every index expression must supply three subscripts, such
    ''' as ADChNumLabels(a, b, c). A ReDim that changes their bounds discards existing elements
    ''' unless Preserve is used, and Preserve can only resize the last dimension.
    ''' </summary>
    Friend ADChNumLabels(,,) As Label
    Friend ADCActivationCheckBox(,,) As CheckBox
    Friend ADCSensorNameTextBox(,,) As TextBox
    Friend ADCSensorTypeComboBox(,,) As ComboBox
    Friend ADCMeasureMethodComboBox(,,) As ComboBox
    Friend ADCInputRangeComboBox(,,) As ComboBox
    Friend ADCSensorVoltageComboBox(,,) As ComboBox
    Friend ADCPreheatTimeComboBox(,,) As ComboBox

    ''' <summary>
    ''' Three-dimensional MaskedTextBox arrays. When a Mask is set on an element, text written to it
    ''' must fit that mask, or the characters that don't fit are rejected.
    ''' </summary>
    Friend DispMeasuredVoltageMaskedTextBox(,,) As MaskedTextBox
    Friend DispEquationResultMaskedTextBox(,,) As MaskedTextBox

    ''' <summary>
    ''' Three-dimensional label and text box arrays that sit alongside the equation controls below.
    ''' Like the other arrays, they hold Nothing until they are allocated.
    ''' </summary>
    Friend CalcDispVariableLabels(,,) As Label
    Friend CalcDispActiveChLabels(,,) As Label
    Friend CalcDispSensorNameLabels(,,) As Label
    Friend CalcTestValueTextBox(,,) As TextBox

    ''' <summary>
    ''' Arrays cannot be declared WithEvents, so Handles clauses cannot bind to these elements. Any
    ''' TextChanged or Click handling for them, including for CalcCheckEquationBtn, must be attached
    ''' with AddHandler.
    ''' </summary>
    Friend CalcVariablTextBox(,,) As TextBox
    Friend CalcParametersNamelabel(,,) As Label
    Friend CalcDefinedUnitTextBox(,,) As TextBox
    Friend CalcEquationTextBox(,,) As TextBox
    Friend CalcResultTextBox(,,) As TextBox
    Friend CalcCheckEquationBtn(,,) As Button

    ''' <summary>
    ''' Six one-dimensional button arrays, covering the DIFF, SINGLE_ODD and SINGLE_EVEN groups with
    ''' an offset and a full-scale button each. Their Click events also need AddHandler.
    ''' </summary>
    Friend ADC_DIFF_SYSOffsetCALBtn() As Button
    Friend ADC_DIFF_SYSFullScaleCALBtn() As Button
    Friend ADC_SINGLE_ODD_SYSOffsetCALBtn() As Button
    Friend ADC_SINGLE_ODD_SYSFullScaleCALBtn() As Button
    Friend ADC_SINGLE_EVEN_SYSOffsetCALBtn() As Button
    Friend ADC_SINGLE_EVEN_SYSFullScaleCALBtn() As Button

    ''' <summary>
    ''' Six one-dimensional MaskedTextBox arrays that mirror the six button arrays above by name.
    ''' Nothing in these declarations ties their lengths to the lengths of the button arrays.
    ''' </summary>
    Friend ADC_DIFF_SYSOffsetMaskedTextBox() As MaskedTextBox
    Friend ADC_DIFF_SYSFullScaleMaskedTextBox() As MaskedTextBox
    Friend ADC_SINGLE_ODD_SYSOffsetMaskedTextBox() As MaskedTextBox
    Friend ADC_SINGLE_ODD_SYSFullScaleMaskedTextBox() As MaskedTextBox
    Friend ADC_SINGLE_EVEN_SYSOffsetMaskedTextBox() As MaskedTextBox
    Friend ADC_SINGLE_EVEN_SYSFullScaleMaskedTextBox() As MaskedTextBox

    ''' <summary>
    ''' Private Boolean that starts False, and only members of this class can change it.
    ''' </summary>
    Private ADCControlsSetDone As Boolean

    ''' <summary>
    ''' These Doubles default to 0.0. While one is still zero, dividing by it yields Infinity or NaN
    ''' rather than raising an exception.
    ''' </summary>
    Public MeasureMentSpan As Double
    Public TotalPreheatTime As Double

    Public MesurementTime As Double

    ''' <summary>
    ''' Temperature calibration values kept as Double, both 0.0 until assigned.
    ''' </summary>
    Public TempCalvoltage As Double
    Public TempCaRoomTemp As Double

    ''' <summary>
    ''' Public flags that start False. Handlers for a System.Timers.Timer such as aTimer run on a
    ''' thread-pool thread unless its SynchronizingObject is set, so these flags may be read off the
    ''' UI thread.
    ''' </summary>
    Public AutoReloadFlg As Boolean
    Public ReadChCancelFlg As Boolean

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring these controls WithEvents lets event procedures bind to them with Handles clauses.
    ''' Assigning a new control to one of these fields moves those bindings to the new instance.
    ''' </summary>
    Friend WithEvents RTCCalValue_NumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents LogBatteryVoltageCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents TCXO_ClkValue_NumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents CalcRTCCalBtn As System.Windows.Forms.Button
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents TempCalRoomTempNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents TempCalReadButton As System.Windows.Forms.Button
    Friend WithEvents ZeroCrossLabel2 As System.Windows.Forms.Label
    Friend WithEvents ZeroCrossLabel1 As System.Windows.Forms.Label
    Friend WithEvents ZeroCrossCounter2NameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ZeroCrossCounter1NameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ZeroCrossCounter2MaskedTextBox As System.Windows.Forms.MaskedTextBox
    Friend WithEvents ZeroCrossCounter1MaskedTextBox As System.Windows.Forms.MaskedTextBox
    Friend WithEvents ZeroCross2ClearBoxButton As System.Windows.Forms.Button
    Friend WithEvents ZeroCross1ClearBoxButton As System.Windows.Forms.Button
    Friend WithEvents ZeroCrossCh2CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ZeroCrossCh1CheckBox As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Separate baud rate, parity, stop bit and control ComboBoxes exist for COM1 and COM2, so a
    ''' change to one port's settings must be repeated for the other.
    ''' </summary>
    Friend WithEvents COM1ParityComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ParityLabel As System.Windows.Forms.Label
    Friend WithEvents StopbitLabel As System.Windows.Forms.Label
    Friend WithEvents COM1StopbitComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents BaudRatelabel As System.Windows.Forms.Label
    Friend WithEvents COM1BaudrateComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents COMsettingGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents COM2ControlComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents COM2ParityComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents COM2StopbitComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents COM2BaudrateComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ControlsignalLabel As System.Windows.Forms.Label
    Friend WithEvents DatalengthLabel As System.Windows.Forms.Label
    Friend WithEvents COM1ControlComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents IntegralTimelabel As System.Windows.Forms.Label
    Friend WithEvents COMtextlengthLabel As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents COM2SensornameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents COM1SensornameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents COMSensornameLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal, so using these lengths as integer counts needs an explicit
    ''' conversion under Option Strict.
    ''' </summary>
    Friend WithEvents COM2DatastringslengthNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents COM1DatastringslengthNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents DispZeroCrossCounterGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ZeroCrossCounter2Label As System.Windows.Forms.Label
    Friend WithEvents ZeroCrossCounter1Label As System.Windows.Forms.Label
    Friend WithEvents DispZeroCrossCounter2MaskedTextBox As System.Windows.Forms.MaskedTextBox
    Friend WithEvents DispZeroCrossCounter1MaskedTextBox As System.Windows.Forms.MaskedTextBox
    Friend WithEvents DispDigitalCounterGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents DispPanelcounter4Label As System.Windows.Forms.Label
    Friend WithEvents DispPanelcounter3Label As System.Windows.Forms.Label
    Friend WithEvents DispPanelcounter2Label As System.Windows.Forms.Label
    Friend WithEvents DispPanelcounter1Label As System.Windows.Forms.Label
    Friend WithEvents DispCounter4MaskedTextBox As System.Windows.Forms.MaskedTextBox
    Friend WithEvents DispCounter3MaskedTextBox As System.Windows.Forms.MaskedTextBox
    Friend WithEvents DispCounter2MaskedTextBox As System.Windows.Forms.MaskedTextBox
    Friend WithEvents DispCounter1MaskedTextBox As System.Windows.Forms.MaskedTextBox
    ''' <summary>
    ''' Controls placed inside a GroupBox are its children, so their Location is measured from the
    ''' group box rather than from the form.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox

End Class
