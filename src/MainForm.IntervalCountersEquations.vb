' Handlers on the main form that keep the ADC channel grid, the measurement interval, the pulse
' and zero-cross counters and the user's conversion equations consistent with each other.
' Per-channel controls live in arrays indexed by (main, sub, ext) position, and the handlers wired
' without Handles get that position from a three-digit Tag on the sender. The preheat handler
' builds TotalPreheatTime, and Chk_IntervalTime rebuilds MesurementTime after each setting change;
' the interval handler checks both against the chosen span. An equation goes from its text box
' into CalcEquationStr, through RplaceVariable for variable substitution, and into
' DataConvert.CalcEquation, and its result lands in the matching result box. Option Strict Off
' lets calls such as sender.tag and sender.selectedindex bind at run time.
Option Strict Off
Option Explicit On
Imports System
Imports System.IO.Ports
Imports Microsoft
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sums the preheat seconds of every activated channel into TotalPreheatTime for the status
    ''' bar. Then, for ext index 0 only, it keeps the preheat of paired sub channels in step, and
    ''' when preheat index 0 is chosen it sets which sensor-voltage boxes can be edited. The sum
    ''' runs before the pairing below, so a partner channel counts with the preheat it had when the
    ''' event fired.
    ''' </summary>
    Private Sub ADCPreheatTimeComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Chk_pastsetting(1, 0) '前の設定を覚えておく
        Dim i As Integer, j As Integer, k As Integer
        Dim str As String
        Dim mIndex As Integer, sIndex As Integer, eIndex As Integer
        Dim SubStartNum As Integer, SubMaxNum As Integer

        ' The Tag holds three single digits for main, sub and ext index, so "120" gives mIndex 1,
        ' sIndex 2 and eIndex 0; each index must therefore be 0 to 9.
        str = sender.tag
        mIndex = Integer.Parse(str.Substring(0, 1))
        sIndex = Integer.Parse(str.Substring(1, 1))
        eIndex = Integer.Parse(str.Substring(2, 1))

        ' The total is rebuilt from zero on every change rather than adjusted, so it always
        ' matches the current grid.
        TotalPreheatTime = 0
        Dim IndexMaxNum As Integer
        IndexMaxNum = index_max_num
        For i = 0 To IndexMaxNum
            SubMaxNum = subindex_max_num
            For j = 0 To SubMaxNum
                ' The For j bound was fixed when that loop began, so overwriting SubMaxNum here
                ' changes only the k range. With MUX on, ext channels 1 to extindex_max_num count
                ' and k 0 is skipped; with MUX off, only k 0 counts.
                If ADCMUXCheckBoxCh(i, j).Checked = True Then SubStartNum = 1 : SubMaxNum = extindex_max_num Else SubStartNum = 0 : SubMaxNum = 0
                For k = SubStartNum To SubMaxNum
                    If ADCActivationCheckBox(i, j, k).Checked = True Then _
                    TotalPreheatTime = TotalPreheatTime + PreheatTimeSecArray(ADCPreheatTimeComboBox(i, j, k).SelectedIndex)
                Next k
            Next j
        Next i
        ' The value is rounded to two decimals only for display; TotalPreheatTime keeps full
        ' precision for the interval check.
        TotalPreheatTimeToolStripStatusLabel.Text = "Total Preheat Time:" & _
        System.Math.Round(TotalPreheatTime, 2).ToString & "sec"
        ADCPreheatTimeComboBox(mIndex, sIndex, eIndex).SelectedIndex = CType(sender, System.Windows.Forms.ComboBox).SelectedIndex
        k = ADCPreheatTimeComboBox(mIndex, sIndex, eIndex).SelectedIndex
        ' Only ext index 0 takes part in the pairing and voltage logic; for other ext channels the
        ' handler ends after the assignment above.
        If eIndex = 0 Then
            ' With measure method index 0 the channel stands alone. With any other method the
            ' preheat is copied to a partner: sIndex 0 copies to sIndex 1, and any other sIndex
            ' copies to sIndex - 1.
            If ADCMeasureMethodComboBox(mIndex, sIndex, eIndex).SelectedIndex = 0 Then
                ADCPreheatTimeComboBox(mIndex, sIndex, eIndex).SelectedIndex = CType(sender, System.Windows.Forms.ComboBox).SelectedIndex
            Else
                If sIndex = 0 Then
                    ADCPreheatTimeComboBox(mIndex, sIndex, eIndex).SelectedIndex = CType(sender, System.Windows.Forms.ComboBox).SelectedIndex
                    ADCPreheatTimeComboBox(mIndex, sIndex + 1, eIndex).SelectedIndex = CType(sender, System.Windows.Forms.ComboBox).SelectedIndex
                Else
                    ADCPreheatTimeComboBox(mIndex, sIndex, eIndex).SelectedIndex = CType(sender, System.Windows.Forms.ComboBox).SelectedIndex
                    ADCPreheatTimeComboBox(mIndex, sIndex - 1, eIndex).SelectedIndex = CType(sender, System.Windows.Forms.ComboBox).SelectedIndex
                End If
            End If
            ' Preheat index 0 resets this channel's sensor voltage and preheat to index 0. If the
            ' partner's sensor type index is above 2, this channel's voltage box is disabled
            ' instead. Otherwise it is enabled, and the partner's voltage box is disabled under
            ' method 1 or enabled under any other method.
            If sender.selectedindex = 0 Then
                If sIndex = 0 Then
                    If ADCSensorTypeComboBox(mIndex, sIndex + 1, eIndex).SelectedIndex > 2 Then
                        ADCSensorVoltageComboBox(mIndex, sIndex, eIndex).Enabled = False
                        ADCPreheatTimeComboBox(mIndex, sIndex, eIndex).SelectedIndex = 0
                    Else
                        If ADCMeasureMethodComboBox(mIndex, sIndex, eIndex).SelectedIndex = 1 Then
                            ADCSensorVoltageComboBox(mIndex, sIndex, eIndex).Enabled = True
                            ADCSensorVoltageComboBox(mIndex, sIndex + 1, eIndex).Enabled = False
                        Else
                            ADCSensorVoltageComboBox(mIndex, sIndex, eIndex).Enabled = True
                            ADCSensorVoltageComboBox(mIndex, sIndex + 1, eIndex).Enabled = True
                        End If
                        ADCSensorVoltageComboBox(mIndex, sIndex, eIndex).SelectedIndex = 0
                        ADCPreheatTimeComboBox(mIndex, sIndex, eIndex).SelectedIndex = 0
                    End If
                Else
                    If ADCSensorTypeComboBox(mIndex, sIndex - 1, eIndex).SelectedIndex > 2 Then
                        ADCSensorVoltageComboBox(mIndex, sIndex, eIndex).Enabled = False
                        ADCPreheatTimeComboBox(mIndex, sIndex, eIndex).SelectedIndex = 0
                    Else
                        If ADCMeasureMethodComboBox(mIndex, sIndex, eIndex).SelectedIndex = 1 Then
                            ADCSensorVoltageComboBox(mIndex, sIndex, eIndex).Enabled = True
                            ADCSensorVoltageComboBox(mIndex, sIndex - 1, eIndex).Enabled = False
                        Else
                            ADCSensorVoltageComboBox(mIndex, sIndex, eIndex).Enabled = True
                            ADCSensorVoltageComboBox(mIndex, sIndex - 1, eIndex).Enabled = True
                        End If
                        ADCSensorVoltageComboBox(mIndex, sIndex, eIndex).SelectedIndex = 0
                        ADCPreheatTimeComboBox(mIndex, sIndex, eIndex).SelectedIndex = 0
                    End If
                End If
            End If
        Else
        End If
    End Sub

    ''' <summary>
    ''' The Handles clause names Leave, so this runs when the interval combo box loses focus. It
    ''' takes MeasureMentSpan from the chosen entry and refreshes MesurementTime, then checks it
    ''' against the total preheat.
    ''' </summary>
    Private Sub ADCIntervalComboBox_SelectedIndexChanged _
    (ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ADCIntervalComboBox.Leave
        Chk_pastsetting(1, 0) '前の設定を覚えておく
        Dim i As Integer
        Dim SelectedIntervalIndex As Integer
        SelectedIntervalIndex = ADCIntervalComboBox.SelectedIndex
        MeasureMentSpan = MeasureMentSpanSecArray(SelectedIntervalIndex)
        MesurementTime = Chk_IntervalTime()

        ' Example: 5 s of preheat plus 3.2 s of measurement against a 5 s span gives 8.2 > 5, so
        ' the warning shows and a longer entry is sought. A total equal to the span passes, and a
        ' span of 0 skips the check.
        If TotalPreheatTime + MesurementTime > MeasureMentSpan And MeasureMentSpan <> 0 Then
            MessageBox.Show("Measurement Interval shuld to be longer than Total Operatiing Time !", "Warning!", _
            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Only later entries of MeasureMentSpanSecArray are tried. The first one whose span is
            ' strictly greater than the total is selected. If none fits, the selection and its span
            ' stay as they were.
            For i = SelectedIntervalIndex + 1 To MeasureMentSpanSecArray.Length - 1
                MeasureMentSpan = MeasureMentSpanSecArray(i)
                If TotalPreheatTime + MesurementTime < MeasureMentSpan Then
                    ADCIntervalComboBox.SelectedIndex = i
                    Exit For
                End If
            Next i
            ' The search loop overwrote MeasureMentSpan with each entry it tried, so the span is
            ' read again from the index now selected. This keeps it in step with the combo box
            ' whether or not a fitting entry was found.
            MeasureMentSpan = MeasureMentSpanSecArray(ADCIntervalComboBox.SelectedIndex)
        End If
    End Sub

    ''' <summary>
    ''' Estimates the seconds one measurement cycle takes. Each created and activated ADC channel
    ''' adds 0.245 s when its method index is 1 and its input range index is 0, and 0.075 s
    ''' otherwise. Each checked zero-cross channel adds 1 s, and each used COM port adds its send
    ''' time and interval. No return type is declared, so the Double comes back as Object.
    ''' </summary>
    Public Function Chk_IntervalTime()
        Dim i As Integer, j As Integer, k As Integer

        Dim T As Double

        T = 0
        ' Unlike the preheat sum, this loop visits every ext position whatever the MUX setting;
        ' the Created test skips controls that have not been made.
        For i = 0 To index_max_num
            For j = 0 To subindex_max_num
                For k = 0 To extindex_max_num
                    If ADCActivationCheckBox(i, j, k).Created = True Then
                        If ADCActivationCheckBox(i, j, k).Checked = True Then
                            If ADCMeasureMethodComboBox(i, j, k).SelectedIndex = 1 And _
                                ADCInputRangeComboBox(i, j, k).SelectedIndex() = 0 Then
                                T = T + 0.245
                            Else
                                T = T + 0.075
                            End If
                        End If
                    End If
                Next k
            Next j
        Next i

        If ZeroCrossCh1CheckBox.Checked = True Then T = T + 1
        If ZeroCrossCh2CheckBox.Checked = True Then T = T + 1

        If UseCom1CheckBox.Checked = True Then
            ' The term 1 / (baud / 8 / length) equals length × 8 / baud, the time to send one data
            ' string. At 9600 baud and 100 characters this is 9600 / 8 = 1200, then 1200 / 100 =
            ' 12, so 1/12 ≈ 0.083 s. The interval is in milliseconds, hence the / 1000, and the
            ' preheat combo's SelectedIndex is added as whole seconds.
            T = T + 1 / (Integer.Parse(COM1BaudrateComboBox.SelectedItem.ToString) / 8 / COM1DatastringslengthNumericUpDown.Value)
            T = T + (COM1TransmissionIntervalNumericUpDown.Value / 1000)
            T = T + COM_12VPreheatTimeComboBox.SelectedIndex
        End If
        If UseCom2CheckBox.Checked = True Then
            T = T + 1 / (Integer.Parse(COM2BaudrateComboBox.SelectedItem.ToString) / 8 / COM2DatastringslengthNumericUpDown.Value)
            T = T + (COM2TransmissionIntervalNumericUpDown.Value / 1000)
            ' Both ports share COM_12VPreheatTimeComboBox, so its preheat is counted once: COM2
            ' adds it only when COM1 has not already done so.
            If UseCom1CheckBox.Checked <> True Then T = T + COM_12VPreheatTimeComboBox.SelectedIndex
        End If
        Return T

    End Function

    Private Sub CounterIntegralTimelComboBox_SelectedIndexChanged _
    (ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CounterIntegralTimelComboBox.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Checking the box removes every per-channel calculation control from both panels, calls
    ''' DrawControl_all(3), and then shows the headings, panels and hint box. Unchecking only hides
    ''' them and leaves the controls in place.
    ''' </summary>
    Private Sub UseCalculationFormulaCheckBox_CheckedChanged _
    (ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UseCalculationFormulaCheckBox.CheckedChanged
        Dim i As Integer, j As Integer, k As Integer

        If UseCalculationFormulaCheckBox.Checked = True Then
            For i = 0 To index_max_num
                For j = 0 To subindex_max_num
                    For k = 0 To extindex_max_num
                        DataFileConvertSettingPanel.Controls.Remove(CalcDispVariableLabels(i, j, k))
                        DataFileConvertSettingPanel.Controls.Remove(CalcDispActiveChLabels(i, j, k))
                        DataFileConvertSettingPanel.Controls.Remove(CalcDispSensorNameLabels(i, j, k))
                        DataFileConvertSettingPanel.Controls.Remove(CalcTestValueTextBox(i, j, k))
                        DataFileConvertCalclatorPanel.Controls.Remove(CalcVariablTextBox(i, j, k))
                        DataFileConvertCalclatorPanel.Controls.Remove(CalcParametersNamelabel(i, j, k))
                        DataFileConvertCalclatorPanel.Controls.Remove(CalcDefinedUnitTextBox(i, j, k))
                        DataFileConvertCalclatorPanel.Controls.Remove(CalcEquationTextBox(i, j, k))
                    Next k
                Next j
            Next i
            Call DrawControl_all(3)
            SettingVariableLabel.Visible = True
            ActivatedChLabel.Visible = True
            SensorNameLabel.Visible = True
            TestValueLabel.Visible = True

            NameOfStrageParametersLabel.Visible = True

            EquationLabel.Visible = True
            DataFileConvertSettingPanel.Visible = True
            DataFileConvertCalclatorPanel.Visible = True
            EquationHintGroupBox.Visible = True
            CalcResultLabel.Visible = True
        Else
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
        End If
    End Sub

    ''' <summary>
    ''' Copies the sender's text into the box the Tag points to in CalcVariablTextBox, using the
    ''' same three-digit Tag decoding as the ADC handlers.
    ''' </summary>
    Private Sub CalcVariablTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim str As String
        Dim index As Integer, subindex As Integer, extindex As Integer
        str = sender.tag
        index = Integer.Parse(str.Substring(0, 1))
        subindex = Integer.Parse(str.Substring(1, 1))
        extindex = Integer.Parse(str.Substring(2, 1))


        CalcVariablTextBox(index, subindex, extindex).Text = CType(sender, System.Windows.Forms.TextBox).Text
    End Sub
    ''' <summary>
    ''' Stores the unit text without leading spaces, since LTrim drops them before the assignment.
    ''' </summary>
    Private Sub CalcDefinedUnitTextBox_TextChanged _
    (ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim str As String
        Dim index As Integer, subindex As Integer, extindex As Integer
        str = sender.tag
        index = Integer.Parse(str.Substring(0, 1))
        subindex = Integer.Parse(str.Substring(1, 1))
        extindex = Integer.Parse(str.Substring(2, 1))


        CalcDefinedUnitTextBox(index, subindex, extindex).Text = LTrim(CType(sender, System.Windows.Forms.TextBox).Text)
    End Sub


    ''' <summary>
    ''' The test value is stored without leading spaces. RplaceVariable reads this box when it
    ''' substitutes variables with caller 1.
    ''' </summary>
    Private Sub CalcTestValueTextBox_TextChanged _
    (ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim str As String
        Dim index As Integer, subindex As Integer, extindex As Integer
        str = sender.tag
        index = Integer.Parse(str.Substring(0, 1))
        subindex = Integer.Parse(str.Substring(1, 1))
        extindex = Integer.Parse(str.Substring(2, 1))


        CalcTestValueTextBox(index, subindex, extindex).Text = LTrim(CType(sender, System.Windows.Forms.TextBox).Text)
    End Sub

    ''' <summary>
    ''' The check button can be used only while the equation box holds text; clearing the box
    ''' disables it again.
    ''' </summary>
    Private Sub CalcEquationTextBox_TextChanged _
    (ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim str As String
        Dim index As Integer, subindex As Integer, extindex As Integer
        str = sender.tag
        index = Integer.Parse(str.Substring(0, 1))
        subindex = Integer.Parse(str.Substring(1, 1))
        extindex = Integer.Parse(str.Substring(2, 1))


        If CType(sender, System.Windows.Forms.TextBox).Text <> "" Then
            CalcCheckEquationBtn(index, subindex, extindex).Enabled = True
        Else
            CalcCheckEquationBtn(index, subindex, extindex).Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' On a focus change the equation is copied into CalcEquationStr, its variables are replaced by
    ''' test values (caller 1), and the evaluated result is shown in the channel's result box. The
    ''' copy must come first, because RplaceVariable edits CalcEquationStr in place.
    ''' </summary>
    Private Sub CalcEquationTextBox_FocusChanged _
    (ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim str As String
        Dim index As Integer, subindex As Integer, extindex As Integer
        str = sender.tag
        index = Integer.Parse(str.Substring(0, 1))
        subindex = Integer.Parse(str.Substring(1, 1))
        extindex = Integer.Parse(str.Substring(2, 1))

        CalcEquationStr(index, subindex, extindex) = CalcEquationTextBox(index, subindex, extindex).Text
        RplaceVariable(index, subindex, extindex, CalcEquationStr(index, subindex, extindex), 1)

        '計算結果の表示
        Dim CalcResultStr As String
        CalcResultStr = DataConvert.CalcEquation(CalcEquationStr(index, subindex, extindex))
        ' CalcEquation signals failure with "Error" and the message, which also appears in the
        ' result box. The message box shows only on the first failure in a row, because
        ' CalcCheckError stays True until a successful evaluation clears it.
        If CalcResultStr.StartsWith("Error") Then
            If CalcCheckError(index, subindex, extindex) = False Then
                Dim result As DialogResult
                result = MessageBox.Show("Can't Execute Equation!", _
                    DialogTitleStr, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                If result = DialogResult.OK Then
                End If
            End If
            CalcCheckError(index, subindex, extindex) = True
        Else
            CalcCheckError(index, subindex, extindex) = False
        End If
        CalcResultTextBox(index, subindex, extindex).Text = CalcResultStr

    End Sub


    ''' <summary>
    ''' Runs the same evaluation as the focus handler on demand and shares CalcCheckError with it.
    ''' An error already reported through either path is therefore not reported again until an
    ''' evaluation succeeds.
    ''' </summary>
    Private Sub CalcCheckEquationBtn_Click _
    (ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim str As String
        Dim index As Integer, subindex As Integer, extindex As Integer
        str = sender.tag
        index = Integer.Parse(str.Substring(0, 1))
        subindex = Integer.Parse(str.Substring(1, 1))
        extindex = Integer.Parse(str.Substring(2, 1))

        CalcEquationStr(index, subindex, extindex) = CalcEquationTextBox(index, subindex, extindex).Text
        RplaceVariable(index, subindex, extindex, CalcEquationStr(index, subindex, extindex), 1)

        '計算結果の表示
        Dim CalcResultStr As String
        CalcResultStr = DataConvert.CalcEquation(CalcEquationStr(index, subindex, extindex))
        If CalcResultStr.StartsWith("Error") Then
            If CalcCheckError(index, subindex, extindex) = False Then
                Dim result As DialogResult
                result = MessageBox.Show("Can't Execute Equation!", _
                    DialogTitleStr, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                If result = DialogResult.OK Then
                End If
            End If
            CalcCheckError(index, subindex, extindex) = True
        Else
            CalcCheckError(index, subindex, extindex) = False
        End If
        CalcResultTextBox(index, subindex, extindex).Text = CalcResultStr


    End Sub
    ''' <summary>
    ''' Replaces, inside CalcEquationStr(index, subindex, extindex), every occurrence of each
    ''' created variable label's text. Caller 0 substitutes the measured voltage, caller 1 the test
    ''' value, and any other caller changes nothing. The result stays in that array slot, and the
    ''' function returns 1 in every case. Only channels reachable under the MUX rule are scanned:
    ''' ext 1 upward with MUX on, ext 0 with it off.
    ''' </summary>
    Public Function RplaceVariable _
    (ByVal index As Integer, ByVal subindex As Integer, _
    ByVal extindex As Integer, ByVal Equation As String, ByVal caller As Integer)
        Dim mIndex As Integer, sIndex As Integer, eIndex As Integer

        Dim SubStartNum As Integer, SubMaxNum As Integer

        Dim IndexMaxNum As Integer
        IndexMaxNum = index_max_num
        For mIndex = 0 To IndexMaxNum
            For sIndex = 0 To subindex_max_num
                If ADCMUXCheckBoxCh(mIndex, sIndex).Checked = True Then
                    SubStartNum = 1 : SubMaxNum = extindex_max_num
                Else
                    SubStartNum = 0 : SubMaxNum = 0
                End If
                ' Labels are tried in index order, and Replace swaps every match. If one label's
                ' text is contained in another's, the earlier label also rewrites part of the
                ' later one: with labels "A" then "AB" and a test value of 2, "AB+A" becomes
                ' "2B+2".
                For eIndex = SubStartNum To SubMaxNum
                    If CalcDispVariableLabels(mIndex, sIndex, eIndex).Created = True Then
                        If CalcEquationStr(index, subindex, extindex).Contains(CalcDispVariableLabels(mIndex, _
                        sIndex, eIndex).Text) = True Then
                            If caller = 0 Then
                                CalcEquationStr(index, subindex, extindex) = _
                                CalcEquationStr(index, subindex, extindex). _
                                Replace(CalcDispVariableLabels(mIndex, sIndex, eIndex).Text, _
                                MesuredVoltage(mIndex, sIndex, eIndex).ToString)
                            ElseIf caller = 1 Then
                                ' A numeric test value goes through Double, which normalises the
                                ' text, so "1.50" becomes "1.5". Any other text goes in as typed,
                                ' and the evaluation reports it.
                                If CalcTestValueTextBox(mIndex, sIndex, eIndex).Created = True Then
                                    CalcEquationStr(index, subindex, extindex) = _
                                    CalcEquationStr(index, subindex, extindex).Replace _
                                    (CalcDispVariableLabels(mIndex, sIndex, eIndex).Text, _
                                    If(IsNumeric(CalcTestValueTextBox(mIndex, sIndex, eIndex).Text), _
                                    CDbl(CalcTestValueTextBox(mIndex, sIndex, eIndex).Text).ToString, _
                                    CalcTestValueTextBox(mIndex, sIndex, eIndex).Text))
                                End If
                            End If
                        End If
                    End If
                Next eIndex
            Next sIndex
        Next mIndex

        Return 1
    End Function

    ''' <summary>
    ''' Asks for confirmation with Cancel as the default, then sends a clear command for the channel
    ''' in the button's Tag and waits for one reply line. Channels 1 to 4 are counters, and 5 and 6
    ''' are zero-cross counters. Nothing is sent while the port is closed, and any exception,
    ''' including a read timeout, shows the same timeout message.
    ''' </summary>
    Private Sub CounterClearButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles Counter4ClearButton.Click, Counter3ClearButton.Click, Counter2ClearButton.Click, _
    Counter1ClearButton.Click, ZeroCross2ClearBoxButton.Click, ZeroCross1ClearBoxButton.Click
        Dim Ch As Integer
        Dim str As String

        ' The Tag is converted to Integer implicitly, so every wired button needs a numeric Tag.
        Ch = CType(sender, System.Windows.Forms.Button).Tag

        Dim result As DialogResult
        result = MessageBox.Show("Reset Counter Ch" & Ch.ToString & "?", _
            DialogTitleStr, MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
        If result = DialogResult.OK Then
            Try
                If USBSerialPort.IsOpen = True Then
                    ' Both buffers are emptied first so that ReadLine returns the reply to this
                    ' command rather than stale data.
                    USBSerialPort.DiscardInBuffer()
                    USBSerialPort.DiscardOutBuffer()
                    ' For channel 3 the command is "Set 300 ClrCounters" followed by CR LF.
                    str = "Set " & Ch.ToString & "00 ClrCounters" & vbCrLf
                    USBSerialPort.Write(str)
                    Dim responseStr As String
                    ' ReadLine blocks until a newline arrives or the port's ReadTimeout passes; a
                    ' timeout throws into the Catch below.
                    responseStr = USBSerialPort.ReadLine()
                    ' The sent string always contains "ClrCounters", so this test holds exactly
                    ' when the reply contains it too. Only then are the stored count and its box
                    ' reset to 0.
                    If responseStr.Contains("ClrCounters") = str.Contains("ClrCounters") Then

                        CounterAccum(Ch) = 0
                        If Ch = 1 Then
                            Counter1MaskedTextBox.Text = CounterAccum(Ch).ToString
                        End If
                        If Ch = 2 Then
                            Counter2MaskedTextBox.Text = CounterAccum(Ch).ToString
                        End If
                        If Ch = 3 Then
                            Counter3MaskedTextBox.Text = CounterAccum(Ch).ToString
                        End If
                        If Ch = 4 Then
                            Counter4MaskedTextBox.Text = CounterAccum(Ch).ToString
                        End If
                        If Ch = 5 Then
                            ZeroCrossCounter1MaskedTextBox.Text = CounterAccum(Ch).ToString
                        End If
                        If Ch = 6 Then
                            ZeroCrossCounter2MaskedTextBox.Text = CounterAccum(Ch).ToString
                        End If
                    End If
                End If
            Catch ex As Exception
                Dim resulttimeout As DialogResult
                resulttimeout = MessageBox.Show("Communication timeout!" & vbCrLf & "Logger Not Found!", _
        DialogTitleStr, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                If resulttimeout = DialogResult.OK Then

                End If
            End Try
        End If
    End Sub


    ''' <summary>
    ''' When checked, this marks the channel in CounterActivate and shows 0 in its two boxes; when
    ''' unchecked, it blanks them. It then recomputes MesurementTime, in which each checked
    ''' zero-cross channel counts 1 s. Tags map to channels as for the clear buttons: 1 to 4 are
    ''' counters, and 5 and 6 are zero-cross.
    ''' </summary>
    Private Sub CounterCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles Counter4CheckBox.CheckedChanged, Counter1CheckBox.CheckedChanged, _
    Counter2CheckBox.CheckedChanged, Counter3CheckBox.CheckedChanged, _
    ZeroCrossCh2CheckBox.CheckedChanged, ZeroCrossCh1CheckBox.CheckedChanged
        Dim Ch As Integer
        Ch = CType(sender, System.Windows.Forms.CheckBox).Tag

        Chk_pastsetting(1, 0) '前の設定を覚えておく
        If sender.Checked Then
            CounterActivate(Ch) = True
            If Ch = 1 Then
                ' The Integer 0 becomes the text "0" through implicit conversion.
                Counter1MaskedTextBox.Text = 0
                DispCounter1MaskedTextBox.Text = 0
            End If
            If Ch = 2 Then
                Counter2MaskedTextBox.Text = 0
                DispCounter2MaskedTextBox.Text = 0
            End If
            If Ch = 3 Then
                Counter3MaskedTextBox.Text = 0
                DispCounter3MaskedTextBox.Text = 0
            End If
            If Ch = 4 Then
                Counter4MaskedTextBox.Text = 0
                DispCounter4MaskedTextBox.Text = 0
            End If
            If Ch = 5 Then
                ZeroCrossCounter1MaskedTextBox.Text = 0
                DispZeroCrossCounter1MaskedTextBox.Text = 0
            End If
            If Ch = 6 Then
                ZeroCrossCounter2MaskedTextBox.Text = 0
                DispZeroCrossCounter2MaskedTextBox.Text = 0
            End If
        Else
            CounterActivate(Ch) = False
            If Ch = 1 Then
                Counter1MaskedTextBox.Text = ""
                DispCounter1MaskedTextBox.Text = ""
            End If
            If Ch = 2 Then
                Counter2MaskedTextBox.Text = ""
                DispCounter2MaskedTextBox.Text = ""
            End If
            If Ch = 3 Then
                Counter3MaskedTextBox.Text = ""
                DispCounter3MaskedTextBox.Text = ""
            End If
            If Ch = 4 Then
                Counter4MaskedTextBox.Text = ""
                DispCounter4MaskedTextBox.Text = ""
            End If
            If Ch = 5 Then
                ZeroCrossCounter1MaskedTextBox.Text = ""
                DispZeroCrossCounter1MaskedTextBox.Text = ""
            End If
            If Ch = 6 Then
                ZeroCrossCounter2MaskedTextBox.Text = ""
                DispZeroCrossCounter2MaskedTextBox.Text = ""
            End If
        End If
        MesurementTime = Chk_IntervalTime()
    End Sub

    ''' <summary>
    ''' Switching a COM port on or off changes the cycle's send, interval and preheat time, so
    ''' MesurementTime is recomputed here and in the COM2 handler below.
    ''' </summary>
    Private Sub UseEIA232Ch1CheckBox_CheckedChanged _
    (ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UseCom1CheckBox.CheckedChanged
        Chk_pastsetting(1, 0) '前の設定を覚えておく
        MesurementTime = Chk_IntervalTime()
    End Sub
    ''' <summary>
    ''' Chk_IntervalTime decides whether COM2 adds the shared preheat, depending on COM1's state.
    ''' </summary>
    Private Sub UseEIA232Ch2CheckBox_CheckedChanged _
    (ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UseCom2CheckBox.CheckedChanged
        Chk_pastsetting(1, 0) '前の設定を覚えておく
        MesurementTime = Chk_IntervalTime()
    End Sub

    ''' <summary>
    ''' Checking activates every created channel reachable under the MUX rule and enables the
    ''' all-MUX box; unchecking deactivates them and disables it. Sub channel 1 under method index 1
    ''' is left untouched either way.
    ''' </summary>
    Private Sub ADCAllChActivateCheckBox_CheckedChanged _
    (ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ADCAllChActivateCheckBox.CheckedChanged
        Chk_pastsetting(1, 0) '前の設定を覚えておく

        Dim i As Integer, j As Integer, k As Integer, SubMaxNum As Integer
        If ADCAllChActivateCheckBox.Checked Then
            Dim IndexMaxNum As Integer
            IndexMaxNum = index_max_num
            For i = 0 To IndexMaxNum
                For j = 0 To subindex_max_num
                    If ADCMUXCheckBoxCh(i, j).Checked = True Then
                        SubMaxNum = extindex_max_num

                    Else
                        SubMaxNum = 0
                    End If
                    For k = 0 To SubMaxNum
                        If ADCActivationCheckBox(i, j, k).Created = True Then
                            ' VB's And evaluates both sides, so the method combo box at (i, j, k)
                            ' is read for every created channel, not only for j = 1.
                            If (j = 1 And ADCMeasureMethodComboBox(i, j, k).SelectedIndex() = 1) Then


                            ElseIf (SubMaxNum <> 0 And k <> 0) Or SubMaxNum = 0 Then

                                ADCActivationCheckBox(i, j, k).Checked = True
                            End If
                        End If
                    Next k
                Next j
            Next i
            ADCAllMUXCheckBox.Enabled = True
        Else
            Dim IndexMaxNum As Integer
            IndexMaxNum = index_max_num
            For i = 0 To IndexMaxNum
                For j = 0 To subindex_max_num
                    If ADCMUXCheckBoxCh(i, j).Checked = True Then
                        SubMaxNum = extindex_max_num
                    Else
                        SubMaxNum = 0

                    End If
                    For k = 0 To SubMaxNum
                        If ADCActivationCheckBox(i, j, k).Created = True Then
                            ' Unchecking has no k test, so with MUX on ext 0 is cleared along with
                            ' the rest.
                            If (j = 1 And ADCMeasureMethodComboBox(i, j, k).SelectedIndex() = 1) Then

                            Else

                                ADCActivationCheckBox(i, j, k).Checked = False
                            End If
                        End If
                    Next k
                Next j
            Next i
            ADCAllMUXCheckBox.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Layout is suspended while many MUX boxes change and resumed at the end. Checking turns MUX
    ''' on for every sub channel whose MUX box and ext-0 activation box exist, except sub channel 1
    ''' under method index 1, and disables the three set-all combo boxes for method, voltage and
    ''' preheat. Unchecking turns MUX off with the same exception and enables them again.
    ''' </summary>
    Private Sub ADCAllMUXCheckBox_CheckedChanged _
    (ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ADCAllMUXCheckBox.CheckedChanged
        Chk_pastsetting(1, 0) '前の設定を覚えておく

        ADCSETTINGPanelGroupBox.SuspendLayout()
        Dim i As Integer, j As Integer, ua As Integer
        If ADCAllMUXCheckBox.Checked = True Then

            Dim IndexMaxNum As Integer
            IndexMaxNum = index_max_num
            For i = 0 To IndexMaxNum
                Dim SubMaxNum As Integer
                SubMaxNum = subindex_max_num
                For j = 0 To SubMaxNum
                    If ADCMUXCheckBoxCh(i, j).Created = True Then
                        If ADCActivationCheckBox(i, j, 0).Created = True Then
                            If (j = 1 And ADCMeasureMethodComboBox(i, j, 0).SelectedIndex() = 1) Then


                            Else
                                ADCMUXCheckBoxCh(i, j).Checked = True
                            End If
                        End If
                    End If

                Next j
            Next i
            ADCAllMUXCheckBox.Text = "UseMUX"
            ADCSettingAllMeasureMethodSetCombobox.Enabled = False
            ADCSettingAllSensorVoltageSetCombobox.Enabled = False
            ADCSettingAllPreheatTimedSetCombobox.Enabled = False
        Else
            Dim IndexMaxNum As Integer
            IndexMaxNum = index_max_num
            For i = 0 To IndexMaxNum

                Dim SubMaxNum As Integer
                SubMaxNum = subindex_max_num
                For j = 0 To SubMaxNum
                    If ADCMUXCheckBoxCh(i, j).Created = True Then
                        If ADCActivationCheckBox(i, j, 0).Created = True Then
                            If j = 1 And ADCMeasureMethodComboBox(i, j, 0).SelectedIndex() = 1 Then
                                ADCAllMUXCheckBox.Text = "MUX"


                            Else
                                ADCMUXCheckBoxCh(i, j).Checked = False
                            End If
                        End If
                    End If

                Next j
            Next i
            ADCAllMUXCheckBox.Text = "MUX"
            ADCSettingAllMeasureMethodSetCombobox.Enabled = True
            ADCSettingAllSensorVoltageSetCombobox.Enabled = True
            ADCSettingAllPreheatTimedSetCombobox.Enabled = True
        End If
        ADCSETTINGPanelGroupBox.ResumeLayout()
    End Sub


    ''' <summary>
    ''' Rebuilds the sensor-type list each time the box gains focus. If any created channel uses
    ''' method index 1, only the first three entries of SensorTypeArray are offered; otherwise five
    ''' are. After Clear the box has no selection, so setting SelectedIndex to 0 raises
    ''' SelectedIndexChanged, and the handler below applies index 0 to every channel.
    ''' </summary>
    Private Sub ADCSettingAllSensorTypeSetCombobox_GotFocus _
    (ByVal sender As Object, ByVal e As System.EventArgs) Handles ADCSettingAllSensorTypeSetCombobox.GotFocus
        Dim i As Integer, j As Integer, k As Integer


        Dim IndexMaxNum As Integer
        IndexMaxNum = index_max_num
        For i = 0 To IndexMaxNum
            Dim SubMaxNum As Integer
            SubMaxNum = subindex_max_num
            For j = 0 To SubMaxNum
                Dim extMaxNum As Integer
                extMaxNum = extindex_max_num
                For k = 0 To extMaxNum
                    If ADCMeasureMethodComboBox(i, j, k).Created = True Then
                        ' The scan stops at the first channel found with method index 1.
                        If ADCMeasureMethodComboBox(i, j, k).SelectedIndex = 1 Then
                            ADCSettingAllSensorTypeSetCombobox.Items.Clear()
                            ADCSettingAllSensorTypeSetCombobox.Items.Add(SensorTypeArray(0))
                            ADCSettingAllSensorTypeSetCombobox.Items.Add(SensorTypeArray(1))
                            ADCSettingAllSensorTypeSetCombobox.Items.Add(SensorTypeArray(2))
                            sender.selectedindex = 0
                            Exit Sub
                        End If
                    End If
                Next k
            Next j
        Next i
        ADCSettingAllSensorTypeSetCombobox.Items.Clear()
        ADCSettingAllSensorTypeSetCombobox.Items.Add(SensorTypeArray(0))
        ADCSettingAllSensorTypeSetCombobox.Items.Add(SensorTypeArray(1))
        ADCSettingAllSensorTypeSetCombobox.Items.Add(SensorTypeArray(2))
        ADCSettingAllSensorTypeSetCombobox.Items.Add(SensorTypeArray(3))
        ADCSettingAllSensorTypeSetCombobox.Items.Add(SensorTypeArray(4))
        sender.selectedindex = 0
    End Sub
    ''' <summary>
    ''' Copies the chosen index into every created sensor-type box, at every ext position whatever
    ''' the MUX setting. Any nonzero type also checks LogPCBTemperatureCheckBox; nothing here
    ''' unchecks it.
    ''' </summary>
    Private Sub ADCSettingAllSensorTypeSetCombobox_SelectedIndexChanged _
    (ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles ADCSettingAllSensorTypeSetCombobox.SelectedIndexChanged
        Chk_pastsetting(1, 0) '前の設定を覚えておく
        Dim i As Integer, j As Integer, k As Integer
        Dim IndexMaxNum As Integer
        IndexMaxNum = index_max_num
        For i = 0 To IndexMaxNum
            Dim SubMaxNum As Integer
            SubMaxNum = subindex_max_num

            For j = 0 To SubMaxNum
                Dim extMaxNum As Integer
                extMaxNum = extindex_max_num
                For k = 0 To extMaxNum
                    If ADCSensorTypeComboBox(i, j, k).Created = True Then
                        ADCSensorTypeComboBox(i, j, k).SelectedIndex = ADCSettingAllSensorTypeSetCombobox.SelectedIndex
                        If ADCSensorTypeComboBox(i, j, k).SelectedIndex <> 0 Then
                            If LogPCBTemperatureCheckBox.Checked <> True Then
                                LogPCBTemperatureCheckBox.Checked = True
                            End If
                        End If
                    End If
                Next k
            Next j
        Next i
    End Sub

End Class
