' Reads and writes logger calibration values over the USB serial link, and builds the rows of
' controls in the ADC settings panel. The read-all handler walks two measurement kinds and three
' MUX selections. It sends offset and gain queries through ChannelSetting.SendChannelSetting,
' scales each numeric reply by an InputRangeMax entry, and fills the calibration text boxes. It
' then reads the RTC and temperature calibration. The RTC buttons read or write a single value,
' and every serial path does nothing unless USBSerialPort is open. ADCSETTINGLayout places one row
' of controls for the index triple (i, j, k) from left to right, and on a repeat call it copies
' row 0's selections into the sub-rows.
Imports System.IO.Ports
Imports System.DirectoryServices

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The button stays disabled for the whole exchange and is re-enabled after End Try, so it
    ''' comes back after an "Err" exit or after the error dialog. With the port open, j = 0 sends
    ''' four queries for each k and j = 1 sends two, which makes 18 channel queries before the RTC
    ''' and temperature queries.
    ''' </summary>
    Private Sub ReadAllParameterButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReadAllParameterButton.Click
        ReadAllParameterButton.Enabled = False
        Try
            If USBSerialPort.IsOpen = True Then
                Dim ReadSerialData As String = ""
                Dim Readint As Integer
                Dim Readdouble As Double
                For j As Integer = 0 To 1                       '1is DIFF measuremnet 0is SIGNAL measure
                    For k As Integer = 0 To 2                       '0~2 is MUX selecting num.
                        ' ConvertVolRangeIndex is called twice for each query. The "Set" result
                        ' goes into the command text, and the "Read" result picks the
                        ' InputRangeMax entry used to scale the reply.
                        Readint = ChannelSetting.ConvertVolRangeIndex(j, k, "Set")
                        ReadSerialData = ChannelSetting.SendChannelSetting(1, 0, 0, "SYSOValue " & j.ToString & " " & Readint.ToString, SerialTimeout)
                        ' A reply containing "Err" leaves the box as it was. Any other reply must
                        ' parse as a Double; if it does not, Double.Parse throws and the Catch
                        ' ends the whole sequence.
                        If ReadSerialData.Contains("Err") = False Then
                            Readint = ChannelSetting.ConvertVolRangeIndex(j, k, "Read")
                            ' Worked example: a reply of "4194304" gives half of
                            ' InputRangeMax(Readint), and a negative reply gives a negative value.
                            ' The result is shown to three decimals.
                            Readdouble = Double.Parse(ReadSerialData) * InputRangeMax(Readint) / 8388608 '<--- ConvertValue > Readdouble
                            If j = 0 Then
                                ADC_SINGLE_ODD_SYSOffsetMaskedTextBox(k).Text = Readdouble.ToString("0.000")
                            Else
                                ADC_DIFF_SYSOffsetMaskedTextBox(k).Text = Readdouble.ToString("0.000")
                            End If
                        End If
                        ' Only the single-ended pass repeats each query with the second argument
                        ' set to 1, and those replies fill the EVEN boxes. The first query, sent
                        ' with 0, fills the ODD boxes; for j = 1 it fills the DIFF boxes.
                        If (j = 0) Then
                            Readint = ChannelSetting.ConvertVolRangeIndex(j, k, "Set")
                            ReadSerialData = ChannelSetting.SendChannelSetting(1, 1, 0, "SYSOValue " & j.ToString & " " & Readint.ToString, SerialTimeout)
                            If ReadSerialData.Contains("Err") = False Then
                                Readint = ChannelSetting.ConvertVolRangeIndex(j, k, "Read")
                                Readdouble = Double.Parse(ReadSerialData) * InputRangeMax(Readint) / 8388608 '<--- ConvertValue > Readdouble
                                ADC_SINGLE_EVEN_SYSOffsetMaskedTextBox(k).Text = Readdouble.ToString("0.000")
                            End If
                        End If
                        Readint = ChannelSetting.ConvertVolRangeIndex(j, k, "Set")
                        ReadSerialData = ChannelSetting.SendChannelSetting(1, 0, 0, "SYSGValue " & j.ToString & " " & Readint.ToString, SerialTimeout)
                        If ReadSerialData.Contains("Err") = False Then
                            Readint = ChannelSetting.ConvertVolRangeIndex(j, k, "Read")
                            Readdouble = Double.Parse(ReadSerialData) * InputRangeMax(Readint) / 8388608 '<--- ConvertValue > Readdouble
                            If (j = 0) Then
                                ADC_SINGLE_ODD_SYSFullScaleMaskedTextBox(k).Text = Readdouble.ToString("0.000")
                            Else
                                ' For the differential gain at k = 0, the scaled value is also
                                ' multiplied by InputRangeMax(1) / InputRangeMax(0). For example,
                                ' if entry 1 were twice entry 0, the displayed value would double.
                                If (k = 0) Then Readdouble *= InputRangeMax(1) / InputRangeMax(0)
                                ADC_DIFF_SYSFullScaleMaskedTextBox(k).Text = Readdouble.ToString("0.000")
                            End If
                        End If
                        If (j = 0) Then
                            Readint = ChannelSetting.ConvertVolRangeIndex(j, k, "Set")
                            ReadSerialData = ChannelSetting.SendChannelSetting(1, 1, 0, "SYSGValue " & j.ToString & " " & Readint.ToString, SerialTimeout)
                            If ReadSerialData.Contains("Err") = False Then
                                Readint = ChannelSetting.ConvertVolRangeIndex(j, k, "Read")
                                Readdouble = Double.Parse(ReadSerialData) * InputRangeMax(Readint) / 8388608 '<--- ConvertValue > Readdouble
                                ADC_SINGLE_EVEN_SYSFullScaleMaskedTextBox(k).Text = Readdouble.ToString("0.000")
                            End If
                        End If
                    Next
                Next
                ReadSerialData = "RTC CAL"
                ' The RTC calibration reply is shown as an integer with no scaling. A reply that
                ' is not an integer makes Integer.Parse throw into the Catch.
                ReadSerialData = ChannelSetting.SendChannelSetting(0, 0, 0, "RTCCALVAL", SerialTimeout)
                If ReadSerialData.Contains("Err") = False Then
                    RTCCalValue_NumericUpDown.Text = Integer.Parse(ReadSerialData) ' <--- Not required to calculate
                End If
                ReadSerialData = "tempCALOffset"
                ReadSerialData = ChannelSetting.SendChannelSetting(0, 0, 0, "TempCalVol", SerialTimeout)
                If ReadSerialData.Contains("Err") = False Then
                    Dim Readdoublevalue As Double
                    ' The temperature calibration voltage uses a fixed 5000 in place of an
                    ' InputRangeMax entry. A reply of 8388608 gives 5000.000 and a reply of
                    ' 4194304 gives 2500.000. The value is kept in TempCalvoltage as well as shown
                    ' in the box.
                    Readdoublevalue = Double.Parse(ReadSerialData) * 5000 / 8388608
                    TempCalvoltage = Readdoublevalue
                    TempCalVoltageMaskedTextBox.Text = Readdoublevalue.ToString("0.000")
                Else
                    ' An "Err" reply here leaves the Try block, so the room-temperature query is
                    ' skipped. The button is still re-enabled because that line sits after End
                    ' Try.
                    Exit Try
                End If
                ReadSerialData = ChannelSetting.SendChannelSetting(0, 0, 0, "TempCalRoomTemp", SerialTimeout)
                If ReadSerialData.Contains("Err") = False Then
                    Dim ReadRoomTempValue As Double
                    ' The room temperature arrives in tenths, so a reply of "253" becomes 25.3.
                    ' Setting NumericUpDown.Value outside its Minimum/Maximum throws, which is
                    ' caught below like a timeout.
                    ReadRoomTempValue = Double.Parse(ReadSerialData) / 10
                    TempCaRoomTemp = ReadRoomTempValue
                    TempCalRoomTempNumericUpDown.Value = ReadRoomTempValue
                End If
            End If
        Catch excpt As Exception
            Dim DR As DialogResult
            ' Every exception, whether a timeout, a parse failure or an out-of-range value, shows
            ' its own message followed by the timeout text. Answering OK closes the main form.
            DR = MessageBox.Show(excpt.Message & vbCr & "communication timeout!" & vbCrLf & "Logger Not Found!", DialogTitleStr, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            If DR = Windows.Forms.DialogResult.OK Then
                Me.Close()
            End If
        End Try
        ReadAllParameterButton.Enabled = True
    End Sub

    ''' <summary>
    ''' Writes the current NumericUpDown value, as text, to the logger through SetChannelSetting.
    ''' The path runs only when the port is open and sends no confirming read afterwards.
    ''' </summary>
    Private Sub RTC_CalValueWriteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RTC_CalValueWriteButton.Click
        Try
            If USBSerialPort.IsOpen = True Then
                Dim ReadSerialData As String = ""
                ' An "Err" reply gives the same message as an exception, and on this path the form
                ' stays open.
                ReadSerialData = ChannelSetting.SetChannelSetting(0, 0, 0, "RTCCAL", RTCCalValue_NumericUpDown.Value.ToString) '<--- Not required to calculate
                If ReadSerialData.Contains("Err") Then Throw New TimeoutException()
            End If
        Catch excpt As Exception
            Dim DR As DialogResult
            ' Unlike the read-all handler, this dialog leaves out the exception's own message, so
            ' a parse or argument error is reported as a timeout.
            DR = MessageBox.Show("Communication timeout!" & vbCrLf & "Logger Not Found!", DialogTitleStr, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            If DR = Windows.Forms.DialogResult.OK Then
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Sends the same query that the read-all handler uses for RTC calibration. An "Err" reply
    ''' silently leaves the control unchanged, and any exception shows the dialog without closing
    ''' the form.
    ''' </summary>
    Private Sub RTC_CalValueReadButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RTC_CalValueReadButton.Click
        Try
            If USBSerialPort.IsOpen = True Then
                Dim ReadSerialData As String = ""
                ReadSerialData = ChannelSetting.SendChannelSetting(0, 0, 0, "RTCCALVAL", SerialTimeout)
                If ReadSerialData.Contains("Err") = False Then
                    RTCCalValue_NumericUpDown.Text = Integer.Parse(ReadSerialData) ' <--- Not required to calculate
                End If
            End If
        Catch excpt As Exception
            Dim DR As DialogResult
            DR = MessageBox.Show("Communication timeout!" & vbCrLf & "Logger Not Found!", DialogTitleStr, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            If DR = Windows.Forms.DialogResult.OK Then
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Lays out one row for index triple (i, j, k), starting at (nextpos_x, nextpos_y). Each
    ''' control is placed at the running x position, and x then moves past the control's width plus
    ''' hGap. The order is label, name, activation, MUX, sensor type, method, range, voltage,
    ''' preheat, and the two display boxes. The method can be called again on controls that already
    ''' exist; the Created checks then keep their lists and copy row 0's selections.
    ''' </summary>
    Private Sub ADCSETTINGLayout(ByVal i As Integer, ByVal j As Integer, ByVal k As Integer, _
                                 ByVal nextpos_x As Integer, ByVal nextpos_y As Integer)
        Dim hGap As Integer = 5   ' horizontal gap
        ' AutoScrollPosition.Y is zero or negative, so adding it turns the logical y into the
        ' scrolled client position. For example, with the panel scrolled by 100, a logical y of
        ' 250 is placed at 150.
        nextpos_y += ADCSETTINGPanelGroupBox.AutoScrollPosition.Y
        '========= ADCchlabel00 =====================================================================
        With ADChNumLabels(i, j, k)
            .Name = "ADCChlabel" & i.ToString & j.ToString & k.ToString
            .Font = New Font("MS UI Gothic", 9.5, FontStyle.Regular)
            ' The label follows row 0's method combo rather than this row's own combo. That keeps
            ' the labels of all sub-rows of a pair in step.
            If ADCMeasureMethodComboBox(i, j, 0).SelectedIndex = 0 Then
                'SE<ADC+1><-(ADC*2+Sel-1)>
                If ADCMUXCheckBoxCh(i, j).Checked = True And k <> 0 Then
                    ' For example, i = 0, j = 1, k = 2 gives "SE1-4". Without MUX, or on row k =
                    ' 0, i = 1, j = 0 gives "SE3".
                    .Text = "SE" & (i + 1).ToString & "-" & (k * 2 + j - 1).ToString
                Else
                    .Text = "SE" & (i * 2 + j + 1).ToString
                End If
            Else 'Diff>ch1
                ' In differential mode only the j = 0 row gets a label and the j = 1 row is left
                ' blank. With MUX on, for example, i = 0 and k = 2 gives "DIFF1-2".
                If ADCMUXCheckBoxCh(i, j).Checked = True Then
                    If j = 0 Then
                        .Text = "DIFF" & (i + 1).ToString & "-" & k.ToString
                    Else
                        .Text = ""
                    End If
                Else
                    If j = 0 Then
                        .Text = "DIFF" & (i + 1).ToString
                    Else
                        .Text = ""
                    End If
                End If
            End If
            .Size = New System.Drawing.Size(55, 20)
            .Location = New System.Drawing.Point(nextpos_x, nextpos_y)
            nextpos_x = .Location.X + .Size.Width + hGap
            nextpos_y = .Location.Y
        End With
        '========= ADCSensorNameTextBox00 =====================================================================
        With ADCSensorNameTextBox(i, j, k)
            .Name = "ADCSensorNameTextBox" & i.ToString & j.ToString & k.ToString
            .Font = New Font("MS UI Gothic", 9.5, FontStyle.Regular)
            .ImeMode = Windows.Forms.ImeMode.Off
            .Size = New Size(110, 20)
            .Tag = i.ToString & j.ToString & k.ToString 'ADC num(0-1) / 0or1(Imp) / Sel(0-2)
            .Visible = True
            .Enabled = True
            .ImeMode = Windows.Forms.ImeMode.Disable
            .MaxLength = 16
            ' Each call resets the name to its default, so a name typed earlier is replaced on a
            ' re-layout. For example, i = 0, j = 1, k = 0 gives "Sensor2", and i = 1, j = 0, k = 2
            ' gives "Sensor2" followed by "03", which is "Sensor203".
            If k = 0 Then
                .Text = "Sensor" & (i * 2 + j + 1).ToString
            Else
                .Text = "Sensor" & (i + 1).ToString & (k * 2 + j - 1).ToString("00")
            End If
            .TextAlign = HorizontalAlignment.Left
            .Location = New System.Drawing.Point(nextpos_x, nextpos_y)
            nextpos_x = .Location.X + .Size.Width + hGap
            nextpos_y = .Location.Y
        End With
        ' Handlers are attached only while the control has no window handle. A repeat call on a
        ' control that has already been shown therefore does not attach a second handler and fire
        ' the event twice.
        If ADCSensorNameTextBox(i, j, k).IsHandleCreated = False Then
            AddHandler ADCSensorNameTextBox(i, j, k).TextChanged, AddressOf ADCSensorNameTextBox_TextChanged
        End If
        ' The row is marked as active on every call, whatever the activation check box shows.
        AnalogAcitivate(i, j, k) = True
        '========= ADCActivationCheckBox00 =====================================================================
        With ADCActivationCheckBox(i, j, k)
            .Name = "ADCActivationCheckBox" & i.ToString & j.ToString & k.ToString
            .Font = New Font("MS UI Gothic", 9.5, FontStyle.Regular)
            .Size = New Size(65, 16)
            .Text = "Active"
            .AutoCheck = True
            .Visible = True
            .ThreeState = False
            .Tag = i.ToString & j.ToString & k.ToString 'ADC num(0-1) / 0or1(Imp) / Sel(0-2)
            .Enabled = True
            .Location = New System.Drawing.Point(nextpos_x, nextpos_y)
            nextpos_x = .Location.X + .Size.Width + hGap
            nextpos_y = .Location.Y
        End With
        If ADCActivationCheckBox(i, j, k).IsHandleCreated = False Then
            AddHandler ADCActivationCheckBox(i, j, k).CheckedChanged, AddressOf ADCActivateCheckBox_CheckedChanged
        End If
        '========= ADCMUXCheckBoxCh00 =====================================================================
        If k = 0 Then
            With ADCMUXCheckBoxCh(i, j)
                .Name = "MUXADCChCheckBox" & i.ToString & j.ToString
                .Font = New Font("MS UI Gothic", 9.5, FontStyle.Regular)
                .Text = "MUX"
                .Size = New System.Drawing.Size(70, 16)
                .AutoSize = True
                .AutoCheck = True
                .Visible = True
                .ThreeState = False
                ' Assigning the CheckState enum to the Boolean turns Unchecked into False and any
                ' other state into True, so the box keeps its current checked state.
                .Checked = .CheckState
                .Tag = i.ToString & j.ToString 'ADC num(0-1) / 0or1(Imp)
                .Enabled = True
                .Location = New System.Drawing.Point(nextpos_x, nextpos_y)
                nextpos_x = .Location.X + .Size.Width + hGap
                nextpos_y = .Location.Y
            End With
            If ADCMUXCheckBoxCh(i, j).IsHandleCreated = False Then
                AddHandler ADCMUXCheckBoxCh(i, j).CheckedChanged, AddressOf ADCMUXCheckBoxCh_CheckedChanged
            End If
        Else
            With ADCMUXCheckBoxCh(i, j)
                .Size = New System.Drawing.Size(70, 16)
            End With
            nextpos_x = ADCMUXCheckBoxCh(i, j).Location.X + ADCMUXCheckBoxCh(i, j).Size.Width + hGap
        End If
        '========= ADCSensorTypeComboBox00 =====================================================================
        With ADCSensorTypeComboBox(i, j, k)
            .Name = "ADCSensorTypeComboBox" & i.ToString & j.ToString & k.ToString
            .Font = New Font("MS UI Gothic", 9.5, FontStyle.Regular)
            .Size = New Size(120, 20)
            .Tag = i.ToString & j.ToString & k.ToString 'ADC num(0-1) / 0or1(Imp) / Sel(0-2)
            .Visible = True
            .Enabled = True
            ' On a rebuild the type list depends on the method of row 0: five types for method 0,
            ' three otherwise. With MUX on, the sub-rows copy row 0's selection; otherwise the
            ' selection held before Items.Clear is put back.
            If ADCSensorTypeComboBox(i, j, k).Created = True Then
                Dim TypeIndex As Integer = .SelectedIndex
                If ADCMeasureMethodComboBox(i, j, 0).SelectedIndex = 0 Then
                    .Items.Clear()
                    .Items.Add(SensorTypeArray(0))
                    .Items.Add(SensorTypeArray(1))
                    .Items.Add(SensorTypeArray(2))
                    .Items.Add(SensorTypeArray(3))
                    .Items.Add(SensorTypeArray(4))
                Else
                    .Items.Clear()
                    .Items.Add(SensorTypeArray(0))
                    .Items.Add(SensorTypeArray(1))
                    .Items.Add(SensorTypeArray(2))
                End If
                If ADCMUXCheckBoxCh(i, j).Checked = True Then 'if mux Checked
                    .SelectedIndex = ADCSensorTypeComboBox(i, j, 0).SelectedIndex
                Else
                    .SelectedIndex = TypeIndex
                End If
            Else
                ' On a first build the list always holds three types with index 0 selected,
                ' whatever the method. The five-type list appears only on a rebuild when row 0's
                ' method index is 0.
                .Items.Clear()
                .Items.Add(SensorTypeArray(0))
                .Items.Add(SensorTypeArray(1))
                .Items.Add(SensorTypeArray(2))
                .SelectedIndex = 0
                .Text = SensorTypeArray(.SelectedIndex)
            End If
            .DropDownStyle = ComboBoxStyle.DropDownList
            .Location = New System.Drawing.Point(nextpos_x, nextpos_y)
            nextpos_x = .Location.X + .Size.Width + hGap
            nextpos_y = .Location.Y
        End With
        If ADCSensorTypeComboBox(i, j, k).IsHandleCreated = False Then
            AddHandler ADCSensorTypeComboBox(i, j, k).SelectedIndexChanged, AddressOf ADCSensorTypeComboBox_SelectedIndexChanged
        End If
        '========= ADCMeasureMethodComboBox00 =====================================================================
        With ADCMeasureMethodComboBox(i, j, k)
            .Name = "ADCMeasureMethodComboBox" & i.ToString & j.ToString & k.ToString
            .Font = New Font("MS UI Gothic", 9.5, FontStyle.Regular)
            .Size = New Size(90, 20)
            .Tag = i.ToString & j.ToString & k.ToString 'ADC num(0-1) / 0or1(Imp) / Sel(0-2)
            .Visible = True
            .Enabled = True
            ' On a rebuild every row copies row 0's method index, and row 0 copies itself. The
            ' item list is not reloaded, so the two methods added on the first build stay in
            ' place.
            If ADCMeasureMethodComboBox(i, j, k).Created = True Then
                .SelectedIndex = ADCMeasureMethodComboBox(i, j, 0).SelectedIndex
            Else
                .Items.Clear()
                .Items.Add(MeasureMethodArray(0))
                .Items.Add(MeasureMethodArray(1))
                .SelectedIndex = 0
            End If
            ' This relies on SelectedIndex being 0 or more. An index of -1 copied from row 0 would
            ' make the array lookup throw.
            .Text = MeasureMethodArray(.SelectedIndex)
            .DropDownStyle = ComboBoxStyle.DropDownList
            .Location = New System.Drawing.Point(nextpos_x, nextpos_y)
            nextpos_x = .Location.X + .Size.Width + hGap
            nextpos_y = .Location.Y
        End With
        If ADCMeasureMethodComboBox(i, j, k).IsHandleCreated = False Then
            AddHandler ADCMeasureMethodComboBox(i, j, k).SelectedIndexChanged, AddressOf ADCMeasureMethodComboBox_SelectedIndexChanged
        End If
        '========= ADCInputRangeComboBox00 =====================================================================
        With ADCInputRangeComboBox(i, j, k)
            .Name = "ADCInputRangeComboBox" & i.ToString & j.ToString & k.ToString
            .Font = New Font("MS UI Gothic", 9.5, FontStyle.Regular)
            .Size = New Size(90, 20)
            .Tag = i.ToString & j.ToString & k.ToString 'ADC num(0-1) / 0or1(Imp) / Sel(0-2)
            .Visible = True
            .Enabled = True
            If ADCInputRangeComboBox(i, j, k).Created = True Then
                ' On a rebuild the range items are left as they are and only row 0's index is
                ' copied. The list therefore still holds whichever half of InputRangeArray was
                ' loaded on the first build.
                .SelectedIndex = ADCInputRangeComboBox(i, j, 0).SelectedIndex
            Else
                ' The method combo is laid out just above, so on a first build its index is 0 and
                ' this list holds InputRangeArray 0 to 2 with the last one selected. Entries 3 to
                ' 5 are loaded only when this combo is new while the method combo already exists
                ' with another index.
                If ADCMeasureMethodComboBox(i, j, k).SelectedIndex = 0 Then
                    .Items.Clear()
                    .Items.Add(InputRangeArray(0))
                    .Items.Add(InputRangeArray(1))
                    .Items.Add(InputRangeArray(2))
                    .SelectedIndex = 2
                    .Text = InputRangeArray(2)
                Else
                    .Items.Clear()
                    .Items.Add(InputRangeArray(3))
                    .Items.Add(InputRangeArray(4))
                    .Items.Add(InputRangeArray(5))
                    .SelectedIndex = 2
                    .Text = InputRangeArray(5)
                End If
            End If
            ' The text is taken from the loaded items rather than from InputRangeArray directly,
            ' so it matches either half of the array.
            .Text = .Items(.SelectedIndex)
            .DropDownStyle = ComboBoxStyle.DropDownList
            .Location = New System.Drawing.Point(nextpos_x, nextpos_y)
            nextpos_x = .Location.X + .Size.Width + hGap
            nextpos_y = .Location.Y
        End With
        If ADCInputRangeComboBox(i, j, k).IsHandleCreated = False Then
            AddHandler ADCInputRangeComboBox(i, j, k).SelectedIndexChanged, AddressOf ADCInputRangeComboBox_SelectedIndexChanged
        End If
        '========= ADCSensorVoltageComboBox00 =====================================================================
        With ADCSensorVoltageComboBox(i, j, k)
            .Name = "ADCSensorVoltageComboBox" & i.ToString & j.ToString & k.ToString
            .Font = New Font("MS UI Gothic", 9.5, FontStyle.Regular)
            .Size = New Size(90, 20)
            .Tag = i.ToString & j.ToString & k.ToString 'ADC num(0-1) / 0or1(Imp) / Sel(0-2)
            .Visible = True
            .Enabled = True
            ' The voltage and preheat combos follow the same pattern. A first build fills the list
            ' from the matching array and selects index 0; a rebuild copies row 0's index, and the
            ' text is then looked up in the array by that index.
            If ADCSensorVoltageComboBox(i, j, k).Created = True Then
                .SelectedIndex = ADCSensorVoltageComboBox(i, j, 0).SelectedIndex
            Else
                .Items.Clear()
                .Items.Add(SensorVoltageArray(0))
                .Items.Add(SensorVoltageArray(1))
                .Items.Add(SensorVoltageArray(2))
                .Items.Add(SensorVoltageArray(3))
                .SelectedIndex = 0
            End If
            .Text = SensorVoltageArray(.SelectedIndex)
            .DropDownStyle = ComboBoxStyle.DropDownList
            .Location = New System.Drawing.Point(nextpos_x, nextpos_y)
            nextpos_x = .Location.X + .Size.Width + hGap
            nextpos_y = .Location.Y
        End With
        If ADCSensorVoltageComboBox(i, j, k).IsHandleCreated = False Then
            AddHandler ADCSensorVoltageComboBox(i, j, k).SelectedIndexChanged, AddressOf ADCSensorVoltageComboBox_SelectedIndexChanged
        End If
        '========= ADCPreheatTimeComboBox00 =====================================================================
        With ADCPreheatTimeComboBox(i, j, k)
            .Name = "ADCPreheatTimeComboBox" & i.ToString & j.ToString & k.ToString
            .Font = New Font("MS UI Gothic", 9.5, FontStyle.Regular)
            .Size = New Size(80, 20)
            .Tag = i.ToString & j.ToString & k.ToString 'ADC num(0-1) / 0or1(Imp) / Sel(0-2)
            .Visible = True
            .Enabled = True
            If ADCPreheatTimeComboBox(i, j, k).Created = True Then
                .SelectedIndex = ADCPreheatTimeComboBox(i, j, 0).SelectedIndex
            Else
                .Items.Clear()
                .Items.Add(PreheatTimeArray(0))
                .Items.Add(PreheatTimeArray(1))
                .Items.Add(PreheatTimeArray(2))
                .Items.Add(PreheatTimeArray(3))
                .Items.Add(PreheatTimeArray(4))
                .Items.Add(PreheatTimeArray(5))
                .Items.Add(PreheatTimeArray(6))
                .Items.Add(PreheatTimeArray(7))
                .Items.Add(PreheatTimeArray(8))
                .Items.Add(PreheatTimeArray(9))
                .Items.Add(PreheatTimeArray(10))
                .Items.Add(PreheatTimeArray(11))
                .Items.Add(PreheatTimeArray(12))
                .Items.Add(PreheatTimeArray(13))
                .SelectedIndex = 0
            End If
            .Text = PreheatTimeArray(.SelectedIndex)
            .DropDownStyle = ComboBoxStyle.DropDownList
            .Location = New System.Drawing.Point(nextpos_x, nextpos_y)
            nextpos_x = .Location.X + .Size.Width + hGap
            nextpos_y = .Location.Y
        End With
        If ADCPreheatTimeComboBox(i, j, k).IsHandleCreated = False Then
            AddHandler ADCPreheatTimeComboBox(i, j, k).SelectedIndexChanged, AddressOf ADCPreheatTimeComboBox_SelectedIndexChanged
        End If
        '========= DispMeasuredVoltageMaskedTextBox00 =====================================================================
        With DispMeasuredVoltageMaskedTextBox(i, j, k)
            .Name = "DispMeasuredVoltageMaskedTextBox" & i.ToString & j.ToString & k.ToString
            .Font = New Font("MS UI Gothic", 9.5, FontStyle.Regular)
            .Size = New Size(70, 20)
            .BackColor = Color.LightGray
            .RightToLeft = RightToLeft.Yes
            .TextAlign = HorizontalAlignment.Right
            .RightToLeft = RightToLeft.Inherit
            ' Both display boxes are read-only and are reset to the dashed text on each layout
            ' call.
            .Text = "----.----"
            .ReadOnly = True
            .Location = New System.Drawing.Point(nextpos_x, nextpos_y)
            nextpos_x = .Location.X + .Size.Width + hGap
            nextpos_y = .Location.Y
            .Visible = True
        End With
        '========= DispEquationResultMaskedTextBox00 =====================================================================
        With DispEquationResultMaskedTextBox(i, j, k)
            .Name = "DispEquationResultMaskedTextBox" & i.ToString & j.ToString & k.ToString
            .Font = New Font("MS UI Gothic", 9.5, FontStyle.Regular)
            .Size = New Size(70, 20)
            .BackColor = Color.LightGray
            .RightToLeft = RightToLeft.Yes
            .TextAlign = HorizontalAlignment.Right
            .RightToLeft = RightToLeft.Inherit
            .Text = "----.----"
            .ReadOnly = True
            .Location = New System.Drawing.Point(nextpos_x, nextpos_y)
            nextpos_x = .Location.X + .Size.Width + hGap
            nextpos_y = .Location.Y
            .Visible = True
        End With
        'Link control positon
        ADCSETTINGPanelGroupBox.Controls.Add(ADChNumLabels(i, j, k))
        ' All of the row's controls go into the scrolling panel. The shared MUX box is passed to
        ' Controls.Add from every row of its pair.
        ADCSETTINGPanelGroupBox.Controls.Add(ADCActivationCheckBox(i, j, k))
        ADCSETTINGPanelGroupBox.Controls.Add(ADCMUXCheckBoxCh(i, j))
        ADCSETTINGPanelGroupBox.Controls.Add(ADCSensorNameTextBox(i, j, k))
        ADCSETTINGPanelGroupBox.Controls.Add(ADCSensorTypeComboBox(i, j, k))
        ADCSETTINGPanelGroupBox.Controls.Add(ADCMeasureMethodComboBox(i, j, k))
        ADCSETTINGPanelGroupBox.Controls.Add(ADCInputRangeComboBox(i, j, k))
        ADCSETTINGPanelGroupBox.Controls.Add(ADCSensorVoltageComboBox(i, j, k))
        ADCSETTINGPanelGroupBox.Controls.Add(ADCPreheatTimeComboBox(i, j, k))
        ADCSETTINGPanelGroupBox.Controls.Add(DispMeasuredVoltageMaskedTextBox(i, j, k))
        ADCSETTINGPanelGroupBox.Controls.Add(DispEquationResultMaskedTextBox(i, j, k))
        ' When a j = 1 row's method index is 1, its k = 0 row is disabled and unchecked, along
        ' with the shared MUX box. This matches the blank label given to that row in differential
        ' mode. Setting Checked to False raises the CheckedChanged handler attached above if the
        ' box was checked.
        If (ADCMeasureMethodComboBox(i, j, k).SelectedIndex = 1) And (k = 0) And (j = 1) Then
            ADCActivationCheckBox(i, j, k).Enabled = False
            ADCActivationCheckBox(i, j, k).Checked = False
            ADCMUXCheckBoxCh(i, j).Enabled = False
            ADCSensorNameTextBox(i, j, k).Enabled = False
            ADCSensorTypeComboBox(i, j, k).Enabled = False
            ADCMeasureMethodComboBox(i, j, k).Enabled = False
            ADCInputRangeComboBox(i, j, k).Enabled = False
            ADCSensorVoltageComboBox(i, j, k).Enabled = False
            ADCPreheatTimeComboBox(i, j, k).Enabled = False
        End If

    End Sub


End Class
