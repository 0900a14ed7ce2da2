' Lays out the per-channel calculation rows, works out battery life and a clock calibration value,
' reads and writes logger calibration values through ChannelSetting over USBSerialPort, and reacts
' to option changes. Every control array here is indexed by (main, sub, ext), and the loops walk
' each index inclusively up to index_max_num, subindex_max_num and extindex_max_num. Most option
' handlers only call Chk_pastsetting(1, 0); the handlers whose options change timing also refresh
' MesurementTime through Chk_IntervalTime. ReadChCancelFlg and AutoReloadFlg are set here but not
' read in this file. The factory reset sends settings to the logger twice through
' SaveSettingFileDialog.WriteSettingToLogger, with different MUX and method values.
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.IO.Ports
Imports System.DirectoryServices
Imports System.Resources

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Styles, places and attaches the eight controls of cell (i, j, k), so the arrays must already
    ''' hold control instances for those indices. The first four go in one row at DFSP_nextpos_y on
    ''' DataFileConvertSettingPanel and the last four in a row at DFCCP_nextpos_y on
    ''' DataFileConvertCalclatorPanel. nextpos_x is passed ByVal, so advancing it never moves the
    ''' caller's position. Each control's name suffix and Tag join the three indices as text, so
    ''' cell (1, 0, 2) gets "102".
    ''' </summary>
    Sub CalcConverterLayout(ByVal i As Integer, ByVal j As Integer, ByVal k As Integer, ByVal nextpos_x As Integer, ByVal DFSP_nextpos_y As Integer, ByVal DFCCP_nextpos_y As Integer, ByVal uservariable_num As Integer)
        Dim X_InitPos As Integer = 10
        Dim Y_Init_SensornamePos As Integer = 0
        Dim Horizonta_interval As Integer = 5
        Dim Vertical_interval As Integer = 5

        With CalcDispVariableLabels(i, j, k)
            .Name = "CalcDispVariable" & i.ToString & j.ToString & k.ToString
            .Font = New System.Drawing.Font("MS UI Gothic", 9.5!, System.Drawing.FontStyle.Regular)
            ' Format "D3" pads the number to at least three digits: 7 becomes "X007", while 1234
            ' stays "X1234".
            .Text = "X" & uservariable_num.ToString("D3")
            .Size = New System.Drawing.Size(50, 16)
            .Tag = i.ToString & j.ToString & k.ToString
            .BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            .Location = New System.Drawing.Point(nextpos_x, DFSP_nextpos_y)
            ' Each control moves x past its own width plus the 5-pixel gap. Starting at 10, the
            ' 50-wide label ends the step at 65, the 80-wide label at 150, the 150-wide label at
            ' 305 and the 60-wide test box at 370.
            nextpos_x = (.Size.Width + .Location.X) + Horizonta_interval
            .Refresh()
        End With

        With CalcDispActiveChLabels(i, j, k)
            .Name = "CalcDispActiveChLabels" & i.ToString & j.ToString & k.ToString
            .Font = New System.Drawing.Font("MS UI Gothic", 9.5!, System.Drawing.FontStyle.Regular)
            ' Method index 0 gives an "SE" label and any other index gives "DIFF", and the MUX box
            ' adds a suffix. For i=1, j=0, k=2: SE with MUX gives "SE2-3" ((2*2+0)-1), SE without
            ' MUX gives "SE3" (1*2+0+1), DIFF with MUX gives "DIFF2-2", and DIFF without MUX gives
            ' "DIFF2".
            If ADCMeasureMethodComboBox(i, j, k).SelectedIndex = 0 Then
                If ADCMUXCheckBoxCh(i, j).Checked Then
                    .Text = "SE" & (i + 1).ToString & "-" & ((k * 2 + j) - 1).ToString
                Else
                    .Text = "SE" & (i * 2 + j + 1).ToString
                End If
            Else
                If ADCMUXCheckBoxCh(i, j).Checked Then
                    .Text = "DIFF" & (i + 1).ToString & "-" & k.ToString
                Else
                    .Text = "DIFF" & (i + 1).ToString
                End If
            End If
            .Tag = i.ToString & j.ToString & k.ToString
            .Size = New System.Drawing.Size(80, 16)
            .BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            .Location = New System.Drawing.Point(nextpos_x, DFSP_nextpos_y)
            nextpos_x = (.Size.Width + .Location.X) + Horizonta_interval
            .Refresh()
        End With

        With CalcDispSensorNameLabels(i, j, k)
            .Name = "CalcDispSensorNameLabels" & i.ToString & j.ToString & k.ToString
            .Font = New System.Drawing.Font("MS UI Gothic", 9.5!, System.Drawing.FontStyle.Regular)
            ' The sensor name is copied once per call, so later edits to ADCSensorNameTextBox only
            ' show here after the layout runs again.
            .Text = ADCSensorNameTextBox(i, j, k).Text
            .Size = New System.Drawing.Size(150, 16)
            .BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            .Tag = i.ToString & j.ToString & k.ToString
            .Location = New System.Drawing.Point(nextpos_x, DFSP_nextpos_y)
            nextpos_x = .Size.Width + .Location.X + Horizonta_interval
            .Refresh()
        End With

        '------------------------------------------
        '    Calculation TestValue setting 
        '------------------------------------------
        With CalcTestValueTextBox(i, j, k)
            .Name = "CalcTestValueTextBox" & i.ToString & j.ToString & k.ToString
            .Font = New System.Drawing.Font("MS UI Gothic", 9.5!, System.Drawing.FontStyle.Regular)
            .ImeMode = System.Windows.Forms.ImeMode.Off
            .Size = New System.Drawing.Size(60, 20)
            .Tag = i.ToString & j.ToString & k.ToString
            .Visible = True
            .Enabled = True
            ' This later assignment replaces the Off set a few lines above, so the box ends up
            ' with its IME disabled.
            .ImeMode = Windows.Forms.ImeMode.Disable
            ' The test value starts as the variable number itself, so the label "X007" pairs with
            ' test text "7".
            .Text = uservariable_num.ToString
            .TextAlign = HorizontalAlignment.Right
            .Location = New System.Drawing.Point(nextpos_x, DFSP_nextpos_y)
            nextpos_x = (.Size.Width + .Location.X) + Horizonta_interval
            .Refresh()
        End With
        ' The controls are only added to a panel at the end of this method, so on the first call
        ' for a cell no handle exists yet and the handler is attached. After the panel is shown
        ' the handle exists, and a later relayout skips AddHandler. Without this check each
        ' relayout would subscribe again, and one text change would run the handler several times.
        If Not CalcTestValueTextBox(i, j, k).IsHandleCreated Then
            AddHandler CalcTestValueTextBox(i, j, k).TextChanged, AddressOf CalcTestValueTextBox_TextChanged
        End If


        ' The second row starts again at X_InitPos whatever x the first row reached: 10 to 135 for
        ' the name label, 760 after the 620-wide equation box, 825 after the button and 930 after
        ' the result box.
        nextpos_x = X_InitPos

        With CalcParametersNamelabel(i, j, k)
            .Name = "CalcParametersNamelabel" & i.ToString & j.ToString & k.ToString
            .Font = New System.Drawing.Font("MS UI Gothic", 9.5!, System.Drawing.FontStyle.Regular)
            .Size = New System.Drawing.Size(120, 20)
            .BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            .Tag = i.ToString & j.ToString & k.ToString
            .Visible = True
            ' Created is only true once the control's handle exists. A sensor box that has not
            ' been shown yet therefore leaves the fallback text built from uservariable_num, such
            ' as "Equition3 Result".
            If ADCSensorNameTextBox(i, j, k).Created Then
                .Text = ADCSensorNameTextBox(i, j, k).Text
            Else
                .Text = "Equition" & uservariable_num.ToString & " Result"
            End If
            .Location = New System.Drawing.Point(nextpos_x, DFCCP_nextpos_y)
            nextpos_x = .Size.Width + .Location.X + Horizonta_interval
            .Refresh()
        End With

        With CalcEquationTextBox(i, j, k)
            .Name = "CalcEquationTextBox" & i.ToString & j.ToString & k.ToString
            .Font = New System.Drawing.Font("MS UI Gothic", 9.5!, System.Drawing.FontStyle.Regular)
            .ImeMode = System.Windows.Forms.ImeMode.Off
            .Size = New System.Drawing.Size(620, 20)
            .Tag = i.ToString & j.ToString & k.ToString
            .Visible = True
            .Enabled = True
            .ImeMode = System.Windows.Forms.ImeMode.Disable
            .CausesValidation = True
            .TextAlign = HorizontalAlignment.Left
            .Location = New System.Drawing.Point(nextpos_x, DFCCP_nextpos_y)
            nextpos_x = (.Size.Width + .Location.X) + Horizonta_interval
            .Refresh()
        End With
        If Not CalcEquationTextBox(i, j, k).IsHandleCreated Then
            AddHandler CalcEquationTextBox(i, j, k).TextChanged, AddressOf CalcEquationTextBox_TextChanged
        End If
        ' This relies on the same handle state as the check above, so the TextChanged and Leave
        ' handlers are always attached together or not at all.
        If Not CalcEquationTextBox(i, j, k).IsHandleCreated Then
            AddHandler CalcEquationTextBox(i, j, k).Leave, AddressOf CalcEquationTextBox_FocusChanged
        End If

        '------------------------
        '    Check Button 
        '------------------------   
        With CalcCheckEquationBtn(i, j, k)
            .Name = "CalcCheckEquationBtn" & i.ToString & j.ToString & k.ToString
            .Font = New System.Drawing.Font("MS UI Gothic", 9.5!, System.Drawing.FontStyle.Regular)

            .Size = New System.Drawing.Size(60, 20)
            .Tag = i.ToString & j.ToString & k.ToString
            .Visible = True
            ' The button's enabled state is decided only at layout time from the equation text. An
            ' empty equation leaves Check disabled until something else changes it.
            If CalcEquationTextBox(i, j, k).Text.Length = 0 Then
                .Enabled = False
            Else
                .Enabled = True
            End If
            .Text = "Check"
            .CausesValidation = True

            .Location = New System.Drawing.Point(nextpos_x, DFCCP_nextpos_y)
            nextpos_x = .Size.Width + .Location.X + Horizonta_interval
            .Refresh()
        End With
        If Not CalcCheckEquationBtn(i, j, k).IsHandleCreated Then
            AddHandler CalcCheckEquationBtn(i, j, k).Click, AddressOf CalcCheckEquationBtn_Click
        End If

        With CalcResultTextBox(i, j, k)
            ' This control is named with the "CalcDefinedUnitTextBox" prefix, not the name of the
            ' array that holds it, so any lookup by Name must use that prefix.
            .Name = "CalcDefinedUnitTextBox" & i.ToString & j.ToString & k.ToString
            .Font = New System.Drawing.Font("MS UI Gothic", 9.5!, System.Drawing.FontStyle.Regular)
            .ImeMode = System.Windows.Forms.ImeMode.Off
            .Size = New System.Drawing.Size(100, 20)
            .Tag = i.ToString & j.ToString & k.ToString
            .ReadOnly = True
            .Visible = True
            .Enabled = True
            .TextAlign = HorizontalAlignment.Right
            .Location = New System.Drawing.Point(nextpos_x, DFCCP_nextpos_y)
            nextpos_x = .Size.Width + .Location.X + Horizonta_interval
            ' The result is only cleared when there is no equation; otherwise the earlier result
            ' text is kept through the relayout.
            If CalcEquationTextBox(i, j, k).Text.Length = 0 Then
                .Text = ""
            End If
            .Refresh()
        End With

        '------------------------------
        '   Control addrang 
        '------------------------------
        Me.DataFileConvertSettingPanel.Controls.Add(CalcDispVariableLabels(i, j, k))
        Me.DataFileConvertSettingPanel.Controls.Add(CalcDispActiveChLabels(i, j, k))
        Me.DataFileConvertSettingPanel.Controls.Add(CalcDispSensorNameLabels(i, j, k))
        Me.DataFileConvertSettingPanel.Controls.Add(CalcTestValueTextBox(i, j, k))

        Me.DataFileConvertCalclatorPanel.Controls.Add(CalcParametersNamelabel(i, j, k))
        Me.DataFileConvertCalclatorPanel.Controls.Add(CalcEquationTextBox(i, j, k))
        Me.DataFileConvertCalclatorPanel.Controls.Add(CalcCheckEquationBtn(i, j, k))
        Me.DataFileConvertCalclatorPanel.Controls.Add(CalcResultTextBox(i, j, k))

    End Sub

    ''' <summary>
    ''' Counts the checked activation boxes, builds the time of one sensing cycle in seconds, and
    ''' turns the capacity from BatterrCapacityInputNumericUpDown into the figure shown in
    ''' BatterrLifeMaskedTextBox. NumericUpDown.Value is converted to text and then parsed back to
    ''' Double.
    ''' </summary>
    Private Sub BatterrLifeCalcButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BatterrLifeCalcButton.Click
        Dim mAhPerMeasurement As Double
        Dim onetimeSensingTime As Double = 0
        Dim 使用年数 As Double = 0
        Dim ch_num As Double = 0

        ' Every (main, sub, ext) cell is visited, so an activation box counts even when its MUX
        ' option is off.
        For tmpmain = 0 To index_max_num
            For tmpsub = 0 To subindex_max_num
                For tmpext = 0 To extindex_max_num
                    If ADCActivationCheckBox(tmpmain, tmpsub, tmpext).Checked Then ch_num = ch_num + 1
                Next
            Next
        Next

        '-------------------------------------
        '   ---  自己放電電流  ------------
        '            小さすぎるため無視
        '-------------------------------------

        '-------------------------------------
        '   ---  Sevsor 通信 測定時間  ------------
        '-------------------------------------
        onetimeSensingTime = TotalPreheatTime + (ch_num * 0.1) + 1

        ' With preheat 2 and four active channels, the base time is 2 + 0.4 + 1 = 3.4. Each
        ' zero-cross channel adds 1. Each COM port in use adds the preheat combo index, and both
        ' ports read the same combo box. With no active channel and zero preheat the time is still
        ' 1, so mAhPerMeasurement below is never zero from this term.
        If ZeroCrossCh1CheckBox.Checked Then onetimeSensingTime = onetimeSensingTime + 1
        If ZeroCrossCh2CheckBox.Checked Then onetimeSensingTime = onetimeSensingTime + 1
        If UseCom1CheckBox.Checked Then onetimeSensingTime = onetimeSensingTime + COM_12VPreheatTimeComboBox.SelectedIndex
        If UseCom2CheckBox.Checked Then onetimeSensingTime = onetimeSensingTime + COM_12VPreheatTimeComboBox.SelectedIndex

        ' Interval index 0 ignores the sensing time and divides capacity by 60 and then 24. For
        ' example, 2400 gives 40.0 and then 1.7, rounded to one decimal like the other branch.
        If ADCIntervalComboBox.SelectedIndex = 0 Then
            使用年数 = Double.Parse(BatterrCapacityInputNumericUpDown.Value) / 60.0 '/ mAh --> mAm
            BatterrLifeMaskedTextBox.Text = (使用年数 / 24.0).ToString("0.0")

        Else

            ' A 3.4 s cycle gives 3.4/3600*80 ≈ 0.0756 per measurement. If the chosen
            ' MeasureMentSpanSecArray entry is 600, there are 86400/600 = 144 measurements a day,
            ' so a capacity of 2400 gives 2400/0.0756/144 ≈ 220.6.
            mAhPerMeasurement = ((onetimeSensingTime / 60 / 60) * 80)
            使用年数 = Double.Parse(BatterrCapacityInputNumericUpDown.Value) / mAhPerMeasurement / (60.0 * 60.0 * 24.0 / Double.Parse(MeasureMentSpanSecArray(ADCIntervalComboBox.SelectedIndex)))
            BatterrLifeMaskedTextBox.Text = 使用年数.ToString("0.0")
        End If

    End Sub

    ''' <summary>
    ''' Multiplies the difference between 32768 and the measured clock value by 15 and rounds the
    ''' result into RTCCalValue_NumericUpDown.
    ''' </summary>
    Private Sub CalcRTCCalBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalcRTCCalBtn.Click
        Dim Freq As Double = 32768.0

        ' Math.Round rounds halves to even by default: 32767.5 gives 7.5, which becomes 8, and
        ' 32768.3 gives -4.5, which becomes -4. The result must fall inside the control's Minimum
        ' to Maximum range, because assigning Value outside it throws, and there is no Try here.
        RTCCalValue_NumericUpDown.Value = CDec(Math.Round((Freq - Convert.ToDouble(TCXO_ClkValue_NumericUpDown.Value)) * 15))

    End Sub

    Private Sub LogPCBTemperatureCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogPCBTemperatureCheckBox.CheckedChanged
        Chk_pastsetting(1, 0)
    End Sub

    Private Sub LogBatteryVoltageCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogBatteryVoltageCheckBox.CheckedChanged
        Chk_pastsetting(1, 0)
    End Sub

    ''' <summary>
    ''' Asks the logger for two calibration readings in turn, scales them, and stores them both in
    ''' fields and in the form controls. A reply containing "Err" stops the method at that point, so
    ''' an error on the first request means the second is never sent.
    ''' </summary>
    Private Sub TempCalReadButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TempCalReadButton.Click
        Dim retStr As String
        Dim caloffset As Double
        Dim calroomtemp As Double

        Try

            retStr = ChannelSetting.SendChannelSetting(0, 0, 0, "TempCalVol", SerialTimeout)
            If retStr.Contains("Err") Then Exit Sub
            ' The raw count is scaled by 5000/2^23, so 4194304 gives 2500.000.
            caloffset = Double.Parse(retStr) * 5000.0 / (2 ^ 23)
            TempCalvoltage = caloffset
            TempCalVoltageMaskedTextBox.Text = caloffset.ToString("0.000")

            retStr = ChannelSetting.SendChannelSetting(0, 0, 0, "TempCalRoomTemp", SerialTimeout)
            If retStr.Contains("Err") Then Exit Sub
            ' The reply is in tenths, so 235 becomes 23.5.
            calroomtemp = Double.Parse(retStr) / 10.0
            TempCaRoomTemp = calroomtemp
            TempCalRoomTempNumericUpDown.Value = CDec(calroomtemp)
        Catch ex As Exception
            Dim ret As Windows.Forms.DialogResult
            ret = MessageBox.Show("Communication timeout!" & vbCrLf & "Logger Not Found!", DialogTitleStr, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            If ret = Windows.Forms.DialogResult.OK Then
                If USBSerialPort.IsOpen Then
                    USBSerialPort.Close()
                End If
                ComConnectButton.Text = "Connect"
                DisconnectToolStripMenuItem.Text = "Connect"
                ToggleConnectBtnStatus(False)
            End If
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Turning continuous COM logging on saves and clears every created activation box and locks
    ''' the bulk-setting controls. Turning it off unlocks them and restores the saved states.
    ''' </summary>
    Private Sub COMContinuousLoggingCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles COMContinuousLoggingCheckBox.CheckedChanged

        Chk_pastsetting(1, 0)

        ' Static keeps the saved states between calls. If the box is cleared before it was ever
        ' set in this session, the array still holds False, so every created activation box is
        ' unchecked.
        Static temparray(index_max_num, subindex_max_num, extindex_max_num) As Boolean


        ' sender is typed Object, so .Checked is resolved at run time and needs a control that has
        ' a Checked property.
        If sender.Checked = True Then

            For tmpmain = 0 To index_max_num

                For tmpsub = 0 To subindex_max_num

                    ADCMUXCheckBoxCh(tmpmain, tmpsub).Enabled = False

                    For tmpext = 0 To extindex_max_num

                        If ADCActivationCheckBox(tmpmain, tmpsub, tmpext).Created Then


                            ' The state is saved before the box is cleared, so turning the option
                            ' off again can put it back.
                            temparray(tmpmain, tmpsub, tmpext) = ADCActivationCheckBox(tmpmain, tmpsub, tmpext).Checked
                            If ADCActivationCheckBox(tmpmain, tmpsub, tmpext).Checked = True Then
                                ADCActivationCheckBox(tmpmain, tmpsub, tmpext).Checked = False
                            End If

                            ADCActivationCheckBox(tmpmain, tmpsub, tmpext).Enabled = False
                        End If
                    Next
                Next
            Next

            ADCAllChActivateCheckBox.Enabled = False
            ADCAllMUXCheckBox.Enabled = False
            ADCSettingAllSensorTypeSetCombobox.Enabled = False
            ADCSettingAllMeasureMethodSetCombobox.Enabled = False
            ADCSettingAllInputRangeSetCombobox.Enabled = False
            ADCSettingAllSensorVoltageSetCombobox.Enabled = False
            ADCSettingAllPreheatTimedSetCombobox.Enabled = False
            ' Continuous logging forces interval index 0 and turns off both internal log options.
            ' Unchecking the boxes here also runs their CheckedChanged handlers.
            ADCIntervalComboBox.SelectedIndex = 0
            ADCIntervalComboBox.Enabled = False
            LogPCBTemperatureCheckBox.Checked = False
            LogPCBTemperatureCheckBox.Enabled = False
            LogBatteryVoltageCheckBox.Checked = False
            LogBatteryVoltageCheckBox.Enabled = False

        Else
            For tmpmain = 0 To index_max_num
                For tmpsub = 0 To subindex_max_num

                    ' When method index 1 is selected for (main, sub, 0), only the sub-0 MUX and
                    ' activation boxes are enabled again. Otherwise the boxes for the current sub
                    ' index are enabled.
                    If ADCMeasureMethodComboBox(tmpmain, tmpsub, 0).SelectedIndex = 1 Then
                        ADCMUXCheckBoxCh(tmpmain, 0).Enabled = True
                    Else
                        ADCMUXCheckBoxCh(tmpmain, tmpsub).Enabled = True
                    End If

                    For tmpext = 0 To extindex_max_num
                        If ADCActivationCheckBox(tmpmain, tmpsub, tmpext).Created Then
                            If ADCMeasureMethodComboBox(tmpmain, tmpsub, 0).SelectedIndex = 1 Then
                                ADCActivationCheckBox(tmpmain, 0, tmpext).Enabled = True
                            Else
                                ADCActivationCheckBox(tmpmain, tmpsub, tmpext).Enabled = True
                            End If
                            ' The restore covers every created box, including ones left disabled
                            ' by the method-1 rule above.
                            ADCActivationCheckBox(tmpmain, tmpsub, tmpext).Checked = temparray(tmpmain, tmpsub, tmpext)
                        End If
                    Next
                Next
            Next
            ADCAllChActivateCheckBox.Enabled = True
            ADCAllMUXCheckBox.Enabled = True
            ADCSettingAllSensorTypeSetCombobox.Enabled = True
            ADCSettingAllMeasureMethodSetCombobox.Enabled = True
            ADCSettingAllInputRangeSetCombobox.Enabled = True
            ADCSettingAllSensorVoltageSetCombobox.Enabled = True
            ADCSettingAllPreheatTimedSetCombobox.Enabled = True

            ADCIntervalComboBox.Enabled = True
            LogPCBTemperatureCheckBox.Enabled = True
            LogBatteryVoltageCheckBox.Enabled = True
            ' Both log options come back checked whatever their state was before continuous
            ' logging was turned on.
            LogPCBTemperatureCheckBox.Checked = True
            LogBatteryVoltageCheckBox.Checked = True


        End If


    End Sub

    ''' <summary>
    ''' One handler serves all three write buttons. The button's Tag (0, 1 or 2) picks the
    ''' NumericUpDown, and "DPCALDAT" is sent with the tag and the value separated by a space, such
    ''' as "1 250".
    ''' </summary>
    Private Sub PreheatVol2_5VvalueWriteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreheatVol2_5VvalueWriteButton.Click, _
        PreheatVol5VvalueWriteButton.Click, PreheatVol12VvalueWriteButton.Click
        Dim retStr As String
        ' Tag must convert to an integer. A tag other than 0, 1 or 2 leaves PreheatVolVal at 0,
        ' and that 0 is what gets sent.
        Dim PreheatVolNum As Integer = CInt(CType(sender, Button).Tag)
        Dim PreheatVolVal As Integer


        If PreheatVolNum = 0 Then
            PreheatVolVal = CInt(PreheatVol2_5VNumericUpDown.Value)

        ElseIf PreheatVolNum = 1 Then
            PreheatVolVal = CInt(PreheatVol5VNumericUpDown.Value)
        ElseIf PreheatVolNum = 2 Then
            PreheatVolVal = CInt(PreheatVol12VNumericUpDown.Value)
        End If

        Try
            ' With the port closed nothing is sent and no message is shown.
            If USBSerialPort.IsOpen Then
                retStr = ""

                retStr = ChannelSetting.SetChannelSetting(0, 0, 0, "DPCALDAT", PreheatVolNum.ToString & " " & PreheatVolVal.ToString)

            End If
        Catch ex As Exception
            Dim result As DialogResult = MessageBox.Show("Communication timeout!" & vbCrLf & "Logger Not Found!", DialogTitleStr, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            If result = Windows.Forms.DialogResult.OK Then

            End If
        End Try
    End Sub

    ''' <summary>
    ''' Sends "DPCALDAT n" for the button's Tag and writes the integer reply into the matching
    ''' NumericUpDown. A reply that does not parse, or a value outside the control's range, throws
    ''' and shows the timeout message, but unlike TempCalReadButton_Click the port stays open.
    ''' </summary>
    Private Sub PreheatVol2_5VvalueReadButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreheatVol2_5VvalueReadButton.Click, _
                                                                                                                      PreheatVol5VvalueReadButton.Click, PreheatVol12VvalueReadButton.Click
        Dim retStr As String
        Dim PreheatVolNum As Integer = CInt(CType(sender, Button).Tag)

        Try

            If USBSerialPort.IsOpen Then
                retStr = ""
                retStr = ChannelSetting.SendChannelSetting(0, 0, 0, "DPCALDAT " & PreheatVolNum.ToString, SerialTimeout)
                If PreheatVolNum = 0 Then
                    PreheatVol2_5VNumericUpDown.Value = Integer.Parse(retStr)
                ElseIf PreheatVolNum = 1 Then
                    PreheatVol5VNumericUpDown.Value = Integer.Parse(retStr)
                ElseIf PreheatVolNum = 2 Then
                    PreheatVol12VNumericUpDown.Value = Integer.Parse(retStr)
                End If

            End If
        Catch ex As Exception
            Dim result As DialogResult = MessageBox.Show("Communication timeout!" & vbCrLf & "Logger Not Found!", DialogTitleStr, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            If result = Windows.Forms.DialogResult.OK Then

            End If
        End Try
    End Sub

    Private Sub PreheatVoltageOFFButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreheatVoltageOFFButton.Click
        Dim retStr As String
        Try
            If USBSerialPort.IsOpen Then
                retStr = ""
                ' "POUTDIS" is sent with a single space as its argument, and only while the port
                ' is open.
                retStr = ChannelSetting.SetChannelSetting(0, 0, 0, "POUTDIS", " ")
            End If
        Catch ex As Exception
            Dim result As DialogResult = MessageBox.Show("Communication timeout!" & vbCrLf & "Logger Not Found!", DialogTitleStr, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            If result = Windows.Forms.DialogResult.OK Then

            End If
        End Try

    End Sub

    Private Sub PulseCounter1NameTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PulseCounter1NameTextBox.TextChanged
        Chk_pastsetting(1, 0)
    End Sub

    Private Sub SerialPortComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SerialPortComboBox.SelectedIndexChanged

        ' Picking a port while the button reads "DisConnect" only resets the menu item text; the
        ' button text itself is left unchanged.
        If ComConnectButton.Text = ("DisConnect") Then
            DisconnectToolStripMenuItem.Text = "Connect"
        End If

        ' Only entries starting with "COM" change the port name, and only while the port is
        ' closed; any other entry keeps the previous one. The comparison is case-sensitive.
        If SerialPortComboBox.Text.StartsWith("COM") And Not USBSerialPort.IsOpen Then
            USBSerialPort.PortName = SerialPortComboBox.Text
        End If
    End Sub

    Private Sub COMSensornameTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles COM1SensornameTextBox.TextChanged, COM2SensornameTextBox.TextChanged
        Chk_pastsetting(1, 0)
    End Sub

    ''' <summary>
    ''' Baud rate, data length, transmission interval and COM preheat time also recompute
    ''' MesurementTime. Parity, stop bits, flow control and encoding only mark the settings.
    ''' </summary>
    Private Sub COMBaudrateComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles COM1BaudrateComboBox.SelectedIndexChanged, COM2BaudrateComboBox.SelectedIndexChanged
        Chk_pastsetting(1, 0)
        MesurementTime = Chk_IntervalTime()
    End Sub

    Private Sub COMParityComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles COM2ParityComboBox.SelectedIndexChanged, COM1ParityComboBox.SelectedIndexChanged
        Chk_pastsetting(1, 0)
    End Sub

    Private Sub COMStopbitComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles COM1StopbitComboBox.SelectedIndexChanged, COM2StopbitComboBox.SelectedIndexChanged
        Chk_pastsetting(1, 0)
    End Sub

    Private Sub COMControlComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles COM1ControlComboBox.SelectedIndexChanged, COM2ControlComboBox.SelectedIndexChanged
        Chk_pastsetting(1, 0)
    End Sub

    ''' <summary>
    ''' These run on Leave rather than on value changes, so a typed value only updates
    ''' MesurementTime once focus moves off the control.
    ''' </summary>
    Private Sub COMDatastringslengthNumericUpDown_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles COM1DatastringslengthNumericUpDown.Leave, COM2DatastringslengthNumericUpDown.Leave
        Chk_pastsetting(1, 0)
        MesurementTime = Chk_IntervalTime()
    End Sub

    Private Sub COMTextEncofingComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles COM1TextEncofingComboBox.SelectedIndexChanged, COM2TextEncofingComboBox.SelectedIndexChanged
        Chk_pastsetting(1, 0)
    End Sub

    Private Sub COMTransmissionIntervalNumericUpDown_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles COM2TransmissionIntervalNumericUpDown.Leave, COM1TransmissionIntervalNumericUpDown.Leave
        Chk_pastsetting(1, 0)
        MesurementTime = Chk_IntervalTime()
    End Sub

    Private Sub COM_12VPreheatTimeComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles COM_12VPreheatTimeComboBox.SelectedIndexChanged
        Chk_pastsetting(1, 0)
        MesurementTime = Chk_IntervalTime()
    End Sub

    Private Sub CounterMultiplierCoefficientNumericUpDown_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Counter4MultiplierCoefficientNumericUpDown.ValueChanged, ZeroCrossCounter2MultiplierCoefficientNumericUpDown.ValueChanged, ZeroCrossCounter1MultiplierCoefficientNumericUpDown.ValueChanged, Counter3MultiplierCoefficientNumericUpDown.ValueChanged, Counter2MultiplierCoefficientNumericUpDown.ValueChanged, Counter1MultiplierCoefficientNumericUpDown.ValueChanged
        Chk_pastsetting(1, 0)
    End Sub

    Private Sub DispRefleshCancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DispRefleshCancelButton.Click
        ' Only raises the flag; nothing in this file clears it.
        ReadChCancelFlg = True

    End Sub

    Private Sub DrawchartCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DrawchartCheckBox.CheckedChanged
        If DrawchartCheckBox.Checked Then
        Else
        End If
    End Sub

    ''' <summary>
    ''' The button's BackColor stores the on/off state: the default color means stopped and red
    ''' means running. Starting sets AutoReloadFlg only when DispRefleshButton is enabled, and
    ''' stopping also raises ReadChCancelFlg.
    ''' </summary>
    Private Sub DispAutoReadButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DispAutoReadButton.Click
        If DispAutoReadButton.BackColor = Control.DefaultBackColor Then
            DispAutoReadButton.BackColor = Color.Red
            DispAutoReadButton.Text = "Stop"
            DispRefleshCancelButton.Enabled = False
            If DispRefleshButton.Enabled Then
                AutoReloadFlg = True
            End If
        Else
            DispAutoReadButton.BackColor = Control.DefaultBackColor
            DispAutoReadButton.Text = "Read Auto"
            AutoReloadFlg = False
            ReadChCancelFlg = True

        End If
    End Sub

    ''' <summary>
    ''' After confirmation, sets every option to its default and writes to the logger. It then
    ''' clears all MUX boxes, sets the method to index 1 for every (main, sub) and writes again, so
    ''' the form keeps the second set.
    ''' </summary>
    Private Sub DefaultsToFactorySettingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DefaultsToFactorySettingToolStripMenuItem.Click

        '-- ウインドウの表示
        Dim retDLG As DialogResult = MessageBox.Show("Restore Defaults Factory Setting?", DialogTitleStr, MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
        If retDLG = Windows.Forms.DialogResult.OK Then
            MainFormProgressBar.Value = 0

            MainFormProgressBar.Minimum = 0
            MainFormProgressBar.Maximum = 152
            ADCIntervalComboBox.SelectedIndex = 9
            Counter1CheckBox.Checked = False
            Counter2CheckBox.Checked = False
            Counter3CheckBox.Checked = False
            Counter4CheckBox.Checked = False
            PulseCounter1NameTextBox.Text = "PulseCounter1"
            PulseCounter2NameTextBox.Text = "PulseCounter2"
            PulseCounter3NameTextBox.Text = "PulseCounter3"
            PulseCounter4NameTextBox.Text = "PulseCounter4"

            ZeroCrossCh1CheckBox.Checked = False
            ZeroCrossCh2CheckBox.Checked = False
            ZeroCrossCounter1NameTextBox.Text = "ZCCounter1"
            ZeroCrossCounter2NameTextBox.Text = "ZCCounter2"

            UseCalculationFormulaCheckBox.Checked = False

            LogPCBTemperatureCheckBox.Checked = True
            LogBatteryVoltageCheckBox.Checked = True
            UseCom1CheckBox.Checked = False
            COM1SensornameTextBox.Text = "COM1sensor"
            COM1BaudrateComboBox.SelectedIndex = 3
            COM1StopbitComboBox.SelectedIndex = 0
            COM1ParityComboBox.SelectedIndex = 0
            COM1ControlComboBox.SelectedIndex = 0
            COM1TransmissionIntervalNumericUpDown.Value = 50
            COM1DatastringslengthNumericUpDown.Value = 32
            COM1TextEncofingComboBox.SelectedIndex = 0
            UseCom2CheckBox.Checked = False
            COM2SensornameTextBox.Text = "COM2sensor"
            COM2BaudrateComboBox.SelectedIndex = 3
            COM2StopbitComboBox.SelectedIndex = 0
            COM2ParityComboBox.SelectedIndex = 0
            COM2ControlComboBox.SelectedIndex = 0
            COM2TransmissionIntervalNumericUpDown.Value = 50
            COM2DatastringslengthNumericUpDown.Value = 32
            COM2TextEncofingComboBox.SelectedIndex = 0
            COM_12VPreheatTimeComboBox.SelectedIndex = 0

            ' If continuous logging was on, this assignment runs the handler's restore branch,
            ' which brings the saved activations back and re-checks both log options. The loop
            ' below then clears the activations again.
            COMContinuousLoggingCheckBox.Checked = False

            ADCSettingAllSensorTypeSetCombobox.SelectedIndex = 0
            ADCSettingAllMeasureMethodSetCombobox.SelectedIndex = 1
            ADCSettingAllInputRangeSetCombobox.SelectedIndex = 2
            ADCSettingAllSensorVoltageSetCombobox.SelectedIndex = 0
            ADCSettingAllPreheatTimedSetCombobox.SelectedIndex = 0
            SettingFileNameTextBox.Text = "DefaultSetting"
            StationNameTextBox.Text = "Nippon"

            For i = 0 To index_max_num

                For j = 0 To subindex_max_num
                    ADCMeasureMethodComboBox(i, j, 0).SelectedIndex = 0
                    ADCMUXCheckBoxCh(i, j).Checked = True
                    For k = 0 To extindex_max_num
                        ADCActivationCheckBox(i, j, k).Checked = False
                        If k = 0 Then
                            ' Sub-index 0 names use a running number, so (1, 1, 0) becomes
                            ' "Sensor4". The other names join the digits, so (0, 1, 2) becomes
                            ' "Sensor012".
                            ADCSensorNameTextBox(i, j, k).Text = "Sensor" & ((i * 2) + j + 1).ToString
                        Else
                            ADCSensorNameTextBox(i, j, k).Text = "Sensor" & (i + 1).ToString & j.ToString & k.ToString
                        End If

                        ADCSensorTypeComboBox(i, j, k).SelectedIndex = 0
                        ADCInputRangeComboBox(i, j, k).SelectedIndex = 2
                        ADCSensorVoltageComboBox(i, j, k).SelectedIndex = 0
                        ADCPreheatTimeComboBox(i, j, k).SelectedIndex = 0

                    Next
                Next

            Next
            ' The first write sends the settings with method index 0 and every MUX box checked.
            SaveSettingFileDialog.WriteSettingToLogger(1)

            For i = 0 To index_max_num
                For j = 0 To subindex_max_num
                    ADCMUXCheckBoxCh(i, j).Checked = False
                Next
            Next

            For i = 0 To index_max_num
                For j = 0 To subindex_max_num
                    ADCMeasureMethodComboBox(i, j, 0).SelectedIndex = 1
                Next
            Next

            ' The second write sends the settings after the MUX boxes were cleared and the method
            ' was set to index 1.
            SaveSettingFileDialog.WriteSettingToLogger(1)

        End If

    End Sub

    ''' <summary>
    ''' Disposes the components container only on an explicit dispose, and the Finally makes sure
    ''' the base Form is disposed even if that throws.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
