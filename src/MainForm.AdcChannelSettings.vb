' Keeps each ADC channel row's WinForms controls consistent when the user changes the row's sensor
' type, measure method, input range or sensor voltage. Each row's controls sit in arrays addressed
' by three digits read from the sender's Tag: index, subindex and extindex. Rows with subindex 0
' and 1 under one index form a pair, which works either as two single-ended inputs or as one
' differential input. Each handler calls Chk_pastsetting(1, 0), decodes the tag, then writes
' selections, item lists, labels and Enabled flags on the row and on its partner. Those writes
' change SelectedIndex on other boxes, which raises SelectedIndexChanged there, so one user change
' can run further handlers before the form settles.
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "OnSelect_and_OnClick_Events_START"
    
    ''' <summary>
    ''' Reacts to a new sensor type on one row. The items are 0 None, 1 and 2 the resistive types, 3
    ''' the current-loop type and 4 Vin. In single mode the type fixes or releases the row's input
    ''' range, and types 3 and 4 also lock the measure method, sensor voltage and preheat time. In
    ''' differential mode the choice is copied to the pair partner so both rows name one sensor.
    ''' </summary>
    Private Sub ADCSensorTypeComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        
        Static LastSensorType(index_max_num, subindex_max_num, extindex_max_num) As Integer
        
        Chk_pastsetting(1, 0)
        ' The tag must start with three digit characters, which become index, subindex and
        ' extindex, each 0 to 9. A shorter tag makes Substring throw, and a non-digit makes
        ' Integer.Parse throw. Because sender is typed Object, reading .tag is late-bound and
        ' needs Option Strict Off.
        Dim temptag As String = sender.tag
        Dim tempindex As Integer = Integer.Parse(temptag.Substring(0, 1)) 'index number
        Dim tempsubindex As Integer = Integer.Parse(temptag.Substring(1, 1)) 'subindex number
        Dim tempextindex As Integer = Integer.Parse(temptag.Substring(2, 1)) 'extindex number

        ' The earlier equation result belongs to the old sensor, so the display drops back to the
        ' placeholder.
        DispEquationResultMaskedTextBox(tempindex, tempsubindex, tempextindex).Text = "----.----"

        ' Method index 0 is single-ended; any other index takes the differential branch further
        ' down. The method is read from this row only, not from the partner.
        If ADCMeasureMethodComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex = 0 Then 'single
            
            ' None releases the input range again. Sensor voltage and measure method are released
            ' only when the row's MUX box is unchecked, so a MUX row keeps them locked.
            If CType(sender, ComboBox).SelectedIndex = 0 Then    'None
                ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).Enabled = True
                If ADCMUXCheckBoxCh(tempindex, tempsubindex).Checked = False Then 'single
                    ADCSensorVoltageComboBox(tempindex, tempsubindex, tempextindex).Enabled = True
                    ADCMeasureMethodComboBox(tempindex, tempsubindex, tempextindex).Enabled = True
                End If
                ' The partner is subindex 1 when subindex is 0, and subindex-1 for any other
                ' subindex. Every handler in this class picks the partner the same way.
                If tempsubindex = 0 Then
                    ' If the partner uses type 3 or 4, that type has pinned the shared sensor
                    ' voltage at entry 2. This row's voltage box is therefore locked again, even
                    ' though it was just enabled above, and preheat goes back to entry 0.
                    If ADCSensorTypeComboBox(tempindex, tempsubindex + 1, tempextindex).SelectedIndex > 2 Then
                        ADCSensorVoltageComboBox(tempindex, tempsubindex, tempextindex).Enabled = False
                        ADCPreheatTimeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex = 0
                    Else
                        ' With MUX checked, both voltage boxes of the pair stay locked. Without
                        ' MUX, both are released together, because the voltage handler mirrors any
                        ' change between them.
                        If ADCMUXCheckBoxCh(tempindex, tempsubindex).Checked = True Then
                            ADCSensorVoltageComboBox(tempindex, tempsubindex, tempextindex).Enabled = False
                            ADCSensorVoltageComboBox(tempindex, tempsubindex + 1, tempextindex).Enabled = False
                        Else
                            ADCSensorVoltageComboBox(tempindex, tempsubindex, tempextindex).Enabled = True
                            ADCSensorVoltageComboBox(tempindex, tempsubindex + 1, tempextindex).Enabled = True
                        End If
                        ADCPreheatTimeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex = 0
                    End If
                Else
                    ' Same decision from the subindex 1 side, where the partner is the row below.
                    If ADCSensorTypeComboBox(tempindex, tempsubindex - 1, tempextindex).SelectedIndex > 2 Then
                        ADCSensorVoltageComboBox(tempindex, tempsubindex, tempextindex).Enabled = False
                        ADCPreheatTimeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex = 0
                    Else
                        If ADCMUXCheckBoxCh(tempindex, tempsubindex).Checked = True Then
                            ADCSensorVoltageComboBox(tempindex, tempsubindex, tempextindex).Enabled = False
                            ADCSensorVoltageComboBox(tempindex, tempsubindex - 1, tempextindex).Enabled = False
                        Else
                            ADCSensorVoltageComboBox(tempindex, tempsubindex, tempextindex).Enabled = True
                            ADCSensorVoltageComboBox(tempindex, tempsubindex - 1, tempextindex).Enabled = True
                        End If
                        ADCPreheatTimeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex = 0
                    End If
                End If
                ' Preheat is released for None only after each branch above has put it back to
                ' entry 0.
                ADCPreheatTimeComboBox(tempindex, tempsubindex, tempextindex).Enabled = True
            End If

            ' Types 1 and 2 pin the input range to entry 0 and lock it. The measure method stays
            ' open on a non-MUX row, so these types can still be switched to differential.
            If CType(sender, ComboBox).SelectedIndex = 1 Or CType(sender, ComboBox).SelectedIndex = 2 Then    'PT1000 or 350
                ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex = 0      '+- 5V
                ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).Enabled = False
                If ADCMUXCheckBoxCh(tempindex, tempsubindex).Checked = False Then 'single
                    ADCMeasureMethodComboBox(tempindex, tempsubindex, tempextindex).Enabled = True
                End If
            End If

            ' Type 3 fixes input range entry 1, sensor voltage entry 2 and preheat entry 1, and
            ' locks all three. It also locks the measure method, which keeps the row single-ended.
            If CType(sender, ComboBox).SelectedIndex = 3 Then    '420mA
                ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex = 1      '+- 10V
                ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).Enabled = False
                ADCMeasureMethodComboBox(tempindex, tempsubindex, tempextindex).Enabled = False

                ' Changing this position raises SelectedIndexChanged on the voltage box. For
                ' extindex 0, the voltage handler then copies entry 2 to the partner. Locking the
                ' partner's box below stops the shared value from being changed from the other
                ' row.
                ADCSensorVoltageComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex = 2   '+- 12V
                ADCSensorVoltageComboBox(tempindex, tempsubindex, tempextindex).Enabled = False
                If tempsubindex = 0 Then
                    ADCSensorVoltageComboBox(tempindex, tempsubindex + 1, tempextindex).Enabled = False
                Else
                    ADCSensorVoltageComboBox(tempindex, tempsubindex - 1, tempextindex).Enabled = False
                End If
                ADCPreheatTimeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex = 1   '10 sec
                ADCPreheatTimeComboBox(tempindex, tempsubindex, tempextindex).Enabled = False
            End If

            ' Type 4 locks the same controls as type 3, but fixes the input range at entry 2.
            If CType(sender, ComboBox).SelectedIndex = 4 Then    'Vin
                ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex = 2      '+- 32V
                ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).Enabled = False
                ADCMeasureMethodComboBox(tempindex, tempsubindex, tempextindex).Enabled = False
                
                ADCSensorVoltageComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex = 2   '+- 12V
                ADCSensorVoltageComboBox(tempindex, tempsubindex, tempextindex).Enabled = False
                If tempsubindex = 0 Then
                    ADCSensorVoltageComboBox(tempindex, tempsubindex + 1, tempextindex).Enabled = False
                Else
                    ADCSensorVoltageComboBox(tempindex, tempsubindex - 1, tempextindex).Enabled = False
                End If
                ADCPreheatTimeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex = 1   '10 sec
                ADCPreheatTimeComboBox(tempindex, tempsubindex, tempextindex).Enabled = False
            End If
            ' Repaints the box at once so its shown text matches the settings just written.
            ADCSensorTypeComboBox(tempindex, tempsubindex, tempextindex).Refresh()

        Else        'differential
            
            ' Only extindex 0 rows are paired here. The sender's type position and its
            ' SensorTypeArray text are copied to the partner. If the partner then raises this
            ' handler, it writes back a position the box already has. That raises no further
            ' SelectedIndexChanged, so the exchange ends after one round.
            If tempsubindex = 0 Then 'sub=0 sub=1
                If tempextindex = 0 Then
                    ADCSensorTypeComboBox(tempindex, tempsubindex + 1, tempextindex).SelectedIndex = CType(sender, ComboBox).SelectedIndex 'differencial
                    ADCSensorTypeComboBox(tempindex, tempsubindex + 1, tempextindex).Text = SensorTypeArray(CType(sender, ComboBox).SelectedIndex)
                    ' In both branches, voltage and preheat are reset on the subindex 0 row, since
                    ' that row carries the pair's settings in differential mode.
                    ADCSensorVoltageComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex = 0
                    ADCPreheatTimeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex = 0
                End If
            Else
                If tempextindex = 0 Then
                    ADCSensorTypeComboBox(tempindex, tempsubindex - 1, tempextindex).SelectedIndex = CType(sender, ComboBox).SelectedIndex 'differencial
                    ADCSensorTypeComboBox(tempindex, tempsubindex - 1, tempextindex).Text = SensorTypeArray(CType(sender, ComboBox).SelectedIndex)
                    ADCSensorVoltageComboBox(tempindex, tempsubindex - 1, tempextindex).SelectedIndex = 0
                    ADCPreheatTimeComboBox(tempindex, tempsubindex - 1, tempextindex).SelectedIndex = 0
                End If
            End If
            ADCSensorTypeComboBox(tempindex, tempsubindex, tempextindex).Refresh()

            ' For None, only the subindex 0 row gets its controls released. The subindex 1 row of
            ' a differential pair is kept disabled by the measure method handler.
            If CType(sender, ComboBox).SelectedIndex = 0 Then 'none
                If tempsubindex = 0 Then
                    ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).Enabled = True
                    If ADCMUXCheckBoxCh(tempindex, tempsubindex).Checked = False Then 'single
                        ADCSensorVoltageComboBox(tempindex, tempsubindex, tempextindex).Enabled = True
                        ADCMeasureMethodComboBox(tempindex, tempsubindex, tempextindex).Enabled = True
                    End If
                    ADCPreheatTimeComboBox(tempindex, tempsubindex, tempextindex).Enabled = True
                End If
            End If

            ' Types 1 and 2 lock this row's input range at entry 0. Preheat and, without MUX, the
            ' measure method are then enabled on the subindex 0 row and disabled on the subindex 1
            ' row, whichever row raised the event. From the subindex 1 side the MUX test reads the
            ' subindex 0 row's box.
            If CType(sender, ComboBox).SelectedIndex = 1 Or CType(sender, ComboBox).SelectedIndex = 2 Then 'Pt1000 or 350
                ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex = 0
                ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).Enabled = False
                If tempsubindex = 0 Then
                    ADCPreheatTimeComboBox(tempindex, tempsubindex, tempextindex).Enabled = True
                    ADCPreheatTimeComboBox(tempindex, tempsubindex + 1, tempextindex).Enabled = False
                    If ADCMUXCheckBoxCh(tempindex, tempsubindex).Checked = False Then 'single
                        ADCMeasureMethodComboBox(tempindex, tempsubindex, tempextindex).Enabled = True
                        ADCMeasureMethodComboBox(tempindex, tempsubindex + 1, tempextindex).Enabled = False
                    End If
                Else
                    ADCPreheatTimeComboBox(tempindex, tempsubindex, tempextindex).Enabled = False
                    ADCPreheatTimeComboBox(tempindex, tempsubindex - 1, tempextindex).Enabled = True
                    If ADCMUXCheckBoxCh(tempindex, tempsubindex - 1).Checked = False Then 'single
                        ADCMeasureMethodComboBox(tempindex, tempsubindex, tempextindex).Enabled = False
                        ADCMeasureMethodComboBox(tempindex, tempsubindex - 1, tempextindex).Enabled = True
                    End If
                End If
            End If
        End If
        
        ' For any type but None, the text is rewritten from SensorTypeArray using the sender's
        ' position, and PCB temperature logging is switched on. Choosing None later does not
        ' switch logging off here.
        If ADCSensorTypeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex <> 0 Then
            ADCSensorTypeComboBox(tempindex, tempsubindex, tempextindex).Text = SensorTypeArray(CType(sender, ComboBox).SelectedIndex) 'differencial
            If LogPCBTemperatureCheckBox.Checked = False Then
                LogPCBTemperatureCheckBox.Checked = True
            End If
        End If

        LastSensorType(tempindex, tempsubindex, tempextindex) = CType(sender, ComboBox).SelectedIndex
    End Sub

    ''' <summary>
    ''' Rebuilds the pair's item lists for the chosen method and relabels the rows. Single mode
    ''' offers InputRangeArray entries 0 to 2 and all five sensor types, and activates both rows.
    ''' Differential mode offers input range entries 3 to 5 and sensor types 0 to 2 only. It leaves
    ''' subindex 0 as the live row and disables and blanks subindex 1.
    ''' </summary>
    Private Sub ADCMeasureMethodComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        
        Chk_pastsetting(1, 0)
        Dim temptag As String = sender.tag
        Dim tempindex As Integer = Integer.Parse(temptag.Substring(0, 1)) 'index number
        Dim tempsubindex As Integer = Integer.Parse(temptag.Substring(1, 1)) 'subindex number
        Dim tempextindex As Integer = Integer.Parse(temptag.Substring(2, 1)) 'extindex number
        ' Keeps a box's position while its list is rebuilt, because Items.Clear sets SelectedIndex
        ' to -1 and the old position would be lost.
        Dim tempselectindex As Integer = 0

        ' Both input range lists get entries 0 to 2, and both are put back at this row's old
        ' position. Positions carry over between modes: position 1 means InputRangeArray(4) in
        ' differential and InputRangeArray(1) in single.
        If ADCMeasureMethodComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex = 0 Then 'change to single
            If tempsubindex = 0 Then
                tempselectindex = ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex

                ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).Items.Clear() 'selectIndex=0 5bit
                ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).Items.Add(InputRangeArray(0))
                ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).Items.Add(InputRangeArray(1))
                ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).Items.Add(InputRangeArray(2))
                ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex = tempselectindex '5bit
                ADCInputRangeComboBox(tempindex, tempsubindex + 1, tempextindex).Items.Clear() 'selectIndex=0 5bit
                ADCInputRangeComboBox(tempindex, tempsubindex + 1, tempextindex).Items.Add(InputRangeArray(0))
                ADCInputRangeComboBox(tempindex, tempsubindex + 1, tempextindex).Items.Add(InputRangeArray(1))
                ADCInputRangeComboBox(tempindex, tempsubindex + 1, tempextindex).Items.Add(InputRangeArray(2))
                ADCInputRangeComboBox(tempindex, tempsubindex + 1, tempextindex).SelectedIndex = tempselectindex '5bit

                ' The type lists get all five entries back, and each row restores its own old
                ' position. The differential list had only three entries, so the old position is
                ' at most 2 and is always valid here.
                tempselectindex = ADCSensorTypeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex
                ADCSensorTypeComboBox(tempindex, tempsubindex, tempextindex).Items.Clear() 'selectIndex=0"------------"
                ADCSensorTypeComboBox(tempindex, tempsubindex, tempextindex).Items.Add(SensorTypeArray(0))
                ADCSensorTypeComboBox(tempindex, tempsubindex, tempextindex).Items.Add(SensorTypeArray(1))
                ADCSensorTypeComboBox(tempindex, tempsubindex, tempextindex).Items.Add(SensorTypeArray(2))
                ADCSensorTypeComboBox(tempindex, tempsubindex, tempextindex).Items.Add(SensorTypeArray(3))
                ADCSensorTypeComboBox(tempindex, tempsubindex, tempextindex).Items.Add(SensorTypeArray(4))
                ADCSensorTypeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex = tempselectindex
                tempselectindex = ADCSensorTypeComboBox(tempindex, tempsubindex + 1, tempextindex).SelectedIndex
                ADCSensorTypeComboBox(tempindex, tempsubindex + 1, tempextindex).Items.Clear() 'selectIndex=0 "------------"
                ADCSensorTypeComboBox(tempindex, tempsubindex + 1, tempextindex).Items.Add(SensorTypeArray(0))
                ADCSensorTypeComboBox(tempindex, tempsubindex + 1, tempextindex).Items.Add(SensorTypeArray(1))
                ADCSensorTypeComboBox(tempindex, tempsubindex + 1, tempextindex).Items.Add(SensorTypeArray(2))
                ADCSensorTypeComboBox(tempindex, tempsubindex + 1, tempextindex).Items.Add(SensorTypeArray(3))
                ADCSensorTypeComboBox(tempindex, tempsubindex + 1, tempextindex).Items.Add(SensorTypeArray(4))
                ADCSensorTypeComboBox(tempindex, tempsubindex + 1, tempextindex).SelectedIndex = tempselectindex

                ' For extindex 0 the labels are SE plus index*2+1 and index*2+2, so index 2 gives
                ' SE5 and SE6. The partner's method is set to single as well, which raises
                ' SelectedIndexChanged on its box if it was differential. Both rows are then
                ' activated and enabled, and the partner's MUX box is released.
                If tempextindex = 0 Then
                    ADChNumLabels(tempindex, tempsubindex, tempextindex).Text = "SE" + (tempindex * 2 + 1).ToString
                    ADChNumLabels(tempindex, tempsubindex + 1, tempextindex).Text = "SE" + (tempindex * 2 + 2).ToString

                    ADCMeasureMethodComboBox(tempindex, tempsubindex + 1, tempextindex).SelectedIndex = 0
                    ADCActivationCheckBox(tempindex, tempsubindex, tempextindex).Checked = True 'activation
                    ADCActivationCheckBox(tempindex, tempsubindex + 1, tempextindex).Checked = True 'activation
                    ADCActivationCheckBox(tempindex, tempsubindex, tempextindex).Enabled = True
                    ADCActivationCheckBox(tempindex, tempsubindex + 1, tempextindex).Enabled = True
                    ADCMUXCheckBoxCh(tempindex, tempsubindex + 1).Enabled = True
                Else
                    ' A row with nonzero extindex is relabelled on its own as SE, index+1, a dash
                    ' and extindex*2-1. For example, index 0 with extindex 2 gives SE1-3.
                    ADChNumLabels(tempindex, tempsubindex, tempextindex).Text = "SE" + (tempindex + 1).ToString + "-" + (tempextindex * 2 - 1).ToString
                End If
            Else
                ' Same rebuild seen from the subindex 1 row. Here each input range box restores
                ' its own old position rather than both taking this row's.
                tempselectindex = ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex

                ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).Items.Clear() 'selectIndex=0 5bit
                ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).Items.Add(InputRangeArray(0))
                ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).Items.Add(InputRangeArray(1))
                ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).Items.Add(InputRangeArray(2))
                ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex = tempselectindex '5bit
                tempselectindex = ADCInputRangeComboBox(tempindex, tempsubindex - 1, tempextindex).SelectedIndex

                ADCInputRangeComboBox(tempindex, tempsubindex - 1, tempextindex).Items.Clear() 'selectIndex=0 5bit
                ADCInputRangeComboBox(tempindex, tempsubindex - 1, tempextindex).Items.Add(InputRangeArray(0))
                ADCInputRangeComboBox(tempindex, tempsubindex - 1, tempextindex).Items.Add(InputRangeArray(1))
                ADCInputRangeComboBox(tempindex, tempsubindex - 1, tempextindex).Items.Add(InputRangeArray(2))
                ADCInputRangeComboBox(tempindex, tempsubindex - 1, tempextindex).SelectedIndex = tempselectindex '5bit

                tempselectindex = ADCSensorTypeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex
                ADCSensorTypeComboBox(tempindex, tempsubindex, tempextindex).Items.Clear() 'selectIndex=0 "------------"
                ADCSensorTypeComboBox(tempindex, tempsubindex, tempextindex).Items.Add(SensorTypeArray(0))
                ADCSensorTypeComboBox(tempindex, tempsubindex, tempextindex).Items.Add(SensorTypeArray(1))
                ADCSensorTypeComboBox(tempindex, tempsubindex, tempextindex).Items.Add(SensorTypeArray(2))
                ADCSensorTypeComboBox(tempindex, tempsubindex, tempextindex).Items.Add(SensorTypeArray(3))
                ADCSensorTypeComboBox(tempindex, tempsubindex, tempextindex).Items.Add(SensorTypeArray(4))
                ADCSensorTypeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex = tempselectindex
                tempselectindex = ADCSensorTypeComboBox(tempindex, tempsubindex - 1, tempextindex).SelectedIndex
                ADCSensorTypeComboBox(tempindex, tempsubindex - 1, tempextindex).Items.Clear() 'selectIndex=0 "------------"
                ADCSensorTypeComboBox(tempindex, tempsubindex - 1, tempextindex).Items.Add(SensorTypeArray(0))
                ADCSensorTypeComboBox(tempindex, tempsubindex - 1, tempextindex).Items.Add(SensorTypeArray(1))
                ADCSensorTypeComboBox(tempindex, tempsubindex - 1, tempextindex).Items.Add(SensorTypeArray(2))
                ADCSensorTypeComboBox(tempindex, tempsubindex - 1, tempextindex).Items.Add(SensorTypeArray(3))
                ADCSensorTypeComboBox(tempindex, tempsubindex - 1, tempextindex).Items.Add(SensorTypeArray(4))
                ADCSensorTypeComboBox(tempindex, tempsubindex - 1, tempextindex).SelectedIndex = tempselectindex

                If tempextindex = 0 Then
                    ' For subindex 1 and index 2, the formulas give SE6 on this row and SE5 on the
                    ' partner, matching the labels produced from the subindex 0 side.
                    ADChNumLabels(tempindex, tempsubindex, tempextindex).Text = "SE" + (tempindex * 2 + tempsubindex + 1).ToString
                    ADChNumLabels(tempindex, tempsubindex - 1, tempextindex).Text = "SE" + (tempindex * 2 + tempsubindex).ToString

                    ADCMeasureMethodComboBox(tempindex, tempsubindex - 1, tempextindex).SelectedIndex = 0
                    ADCActivationCheckBox(tempindex, tempsubindex, tempextindex).Checked = True 'activation
                    ADCActivationCheckBox(tempindex, tempsubindex - 1, tempextindex).Checked = True 'activation
                    ADCActivationCheckBox(tempindex, tempsubindex, tempextindex).Enabled = True
                    ADCActivationCheckBox(tempindex, tempsubindex - 1, tempextindex).Enabled = True
                    ADCMUXCheckBoxCh(tempindex, tempsubindex - 1).Enabled = True
                Else
                    ' The suffix is extindex*2 here, against extindex*2-1 for subindex 0, so index
                    ' 0 with extindex 2 gives SE1-4 beside SE1-3.
                    ADChNumLabels(tempindex, tempsubindex, tempextindex).Text = "SE" + (tempindex + 1).ToString + "-" + (tempextindex * 2).ToString
                End If
            End If
        Else 'change diff
            ' Differential, entered from the subindex 0 row. Both input range lists get entries 3
            ' to 5 at this row's old position.
            If tempsubindex = 0 Then
                tempselectindex = ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex

                ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).Items.Clear() 'selectIndex=0 5bit
                ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).Items.Add(InputRangeArray(3))
                ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).Items.Add(InputRangeArray(4))
                ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).Items.Add(InputRangeArray(5))
                ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex = tempselectindex '5bit
                ADCInputRangeComboBox(tempindex, tempsubindex + 1, tempextindex).Items.Clear() 'selectIndex=0 5bit
                ADCInputRangeComboBox(tempindex, tempsubindex + 1, tempextindex).Items.Add(InputRangeArray(3))
                ADCInputRangeComboBox(tempindex, tempsubindex + 1, tempextindex).Items.Add(InputRangeArray(4))
                ADCInputRangeComboBox(tempindex, tempsubindex + 1, tempextindex).Items.Add(InputRangeArray(5))
                ADCInputRangeComboBox(tempindex, tempsubindex + 1, tempextindex).SelectedIndex = tempselectindex '5bit

                ' Differential mode offers only sensor types 0 to 2. An old position of 3 or 4 has
                ' no entry any more, and assigning it would throw, so it falls back to 0 (None).
                ' Example: a row on type 3 becomes None, while a row on type 1 stays on 1.
                tempselectindex = ADCSensorTypeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex
                ADCSensorTypeComboBox(tempindex, tempsubindex, tempextindex).Items.Clear() 'selectIndex=0 "------------"
                ADCSensorTypeComboBox(tempindex, tempsubindex, tempextindex).Items.Add(SensorTypeArray(0))
                ADCSensorTypeComboBox(tempindex, tempsubindex, tempextindex).Items.Add(SensorTypeArray(1))
                ADCSensorTypeComboBox(tempindex, tempsubindex, tempextindex).Items.Add(SensorTypeArray(2))
                If tempselectindex > 2 Then
                    ADCSensorTypeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex = 0 '5bit
                Else
                    ADCSensorTypeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex = tempselectindex '5bit
                End If

                tempselectindex = ADCSensorTypeComboBox(tempindex, tempsubindex + 1, tempextindex).SelectedIndex
                ADCSensorTypeComboBox(tempindex, tempsubindex + 1, tempextindex).Items.Clear() 'selectIndex=0 "------------"
                ADCSensorTypeComboBox(tempindex, tempsubindex + 1, tempextindex).Items.Add(SensorTypeArray(0))
                ADCSensorTypeComboBox(tempindex, tempsubindex + 1, tempextindex).Items.Add(SensorTypeArray(1))
                ADCSensorTypeComboBox(tempindex, tempsubindex + 1, tempextindex).Items.Add(SensorTypeArray(2))
                If tempselectindex > 2 Then
                    ADCSensorTypeComboBox(tempindex, tempsubindex + 1, tempextindex).SelectedIndex = 0 '5bit
                Else
                    ADCSensorTypeComboBox(tempindex, tempsubindex + 1, tempextindex).SelectedIndex = tempselectindex '5bit
                End If

                ' For extindex 0 the subindex 0 row is labelled DIFF plus index+1 (index 0 gives
                ' DIFF1), and the partner's label is blanked. The partner copies this row's type
                ' and method and is deactivated. Copying the method raises SelectedIndexChanged on
                ' the partner's box when its value changes.
                If tempextindex = 0 Then
                    ADChNumLabels(tempindex, tempsubindex, tempextindex).Text = "DIFF" + (tempindex + 1).ToString
                    ADChNumLabels(tempindex, tempsubindex + 1, tempextindex).Text = ""

                    ADCSensorTypeComboBox(tempindex, tempsubindex + 1, tempextindex).SelectedIndex = ADCSensorTypeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex
                    ADCMeasureMethodComboBox(tempindex, tempsubindex + 1, tempextindex).SelectedIndex = ADCMeasureMethodComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex
                    ADCActivationCheckBox(tempindex, tempsubindex + 1, tempextindex).Checked = False 'activation
                Else
                    ' Nonzero extindex rows get DIFF, index+1, a dash and extindex, for example
                    ' DIFF1-2. The partner's type and method are not synced here.
                    ADChNumLabels(tempindex, tempsubindex, tempextindex).Text = "DIFF" + (tempindex + 1).ToString + "-" + (tempextindex).ToString
                    ADChNumLabels(tempindex, tempsubindex + 1, tempextindex).Text = ""
                End If
                ' Every input and display of the partner row is disabled. From here on the pair is
                ' set up and read only through the subindex 0 row.
                DispMeasuredVoltageMaskedTextBox(tempindex, tempsubindex + 1, tempextindex).Enabled = False
                DispEquationResultMaskedTextBox(tempindex, tempsubindex + 1, tempextindex).Enabled = False

                ADCMUXCheckBoxCh(tempindex, tempsubindex + 1).Enabled = False
                ADCSensorNameTextBox(tempindex, tempsubindex + 1, tempextindex).Enabled = False
                ADCSensorTypeComboBox(tempindex, tempsubindex + 1, tempextindex).Enabled = False
                ADCMeasureMethodComboBox(tempindex, tempsubindex + 1, tempextindex).Enabled = False
                ADCInputRangeComboBox(tempindex, tempsubindex + 1, tempextindex).Enabled = False
                ADCSensorVoltageComboBox(tempindex, tempsubindex + 1, tempextindex).Enabled = False
                ADCPreheatTimeComboBox(tempindex, tempsubindex + 1, tempextindex).Enabled = False
                ADCActivationCheckBox(tempindex, tempsubindex + 1, tempextindex).Enabled = False

                ' The partner's measured voltage and this row's equation result go back to the
                ' placeholder, because earlier values no longer fit the new wiring.
                DispMeasuredVoltageMaskedTextBox(tempindex, tempsubindex + 1, tempextindex).Text = "----.----"
                DispEquationResultMaskedTextBox(tempindex, tempsubindex, tempextindex).Text = "----.----"
            Else
                ' Differential, entered from the subindex 1 row. Both input range lists take this
                ' row's old position.
                tempselectindex = ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex
                
                ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).Items.Clear() 'selectIndex=0 5bit
                ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).Items.Add(InputRangeArray(3))
                ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).Items.Add(InputRangeArray(4))
                ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).Items.Add(InputRangeArray(5))
                ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex = tempselectindex '5bit
                ADCInputRangeComboBox(tempindex, tempsubindex - 1, tempextindex).Items.Clear() 'selectIndex=0 5bit
                ADCInputRangeComboBox(tempindex, tempsubindex - 1, tempextindex).Items.Add(InputRangeArray(3))
                ADCInputRangeComboBox(tempindex, tempsubindex - 1, tempextindex).Items.Add(InputRangeArray(4))
                ADCInputRangeComboBox(tempindex, tempsubindex - 1, tempextindex).Items.Add(InputRangeArray(5))
                ADCInputRangeComboBox(tempindex, tempsubindex - 1, tempextindex).SelectedIndex = tempselectindex '5bit

                tempselectindex = ADCSensorTypeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex
                ADCSensorTypeComboBox(tempindex, tempsubindex, tempextindex).Items.Clear() 'selectIndex=0 "------------"
                ADCSensorTypeComboBox(tempindex, tempsubindex, tempextindex).Items.Add(SensorTypeArray(0))
                ADCSensorTypeComboBox(tempindex, tempsubindex, tempextindex).Items.Add(SensorTypeArray(1))
                ADCSensorTypeComboBox(tempindex, tempsubindex, tempextindex).Items.Add(SensorTypeArray(2))
                If tempselectindex > 2 Then
                    ADCSensorTypeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex = 0 '5bit
                Else
                    ADCSensorTypeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex = tempselectindex '5bit
                End If
                ' The partner takes this row's type after the fall-back to 0, not its own old
                ' type, so both rows end on the same type.
                tempselectindex = ADCSensorTypeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex
                ADCSensorTypeComboBox(tempindex, tempsubindex - 1, tempextindex).Items.Clear() 'selectIndex=0 "------------"
                ADCSensorTypeComboBox(tempindex, tempsubindex - 1, tempextindex).Items.Add(SensorTypeArray(0))
                ADCSensorTypeComboBox(tempindex, tempsubindex - 1, tempextindex).Items.Add(SensorTypeArray(1))
                ADCSensorTypeComboBox(tempindex, tempsubindex - 1, tempextindex).Items.Add(SensorTypeArray(2))
                If tempselectindex > 2 Then
                    ADCSensorTypeComboBox(tempindex, tempsubindex - 1, tempextindex).SelectedIndex = 0 '5bit
                Else
                    ADCSensorTypeComboBox(tempindex, tempsubindex - 1, tempextindex).SelectedIndex = tempselectindex '5bit
                End If
                ' Whichever row the user switched, subindex 0 becomes the live row. It gets the
                ' DIFF label, copies this row's type and method, and is activated, while this
                ' row's label is blanked.
                If tempextindex = 0 Then
                    ADChNumLabels(tempindex, tempsubindex, tempextindex).Text = ""
                    ADChNumLabels(tempindex, tempsubindex - 1, tempextindex).Text = "DIFF" + (tempindex + 1).ToString

                    ADCSensorTypeComboBox(tempindex, tempsubindex - 1, tempextindex).SelectedIndex = ADCSensorTypeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex
                    ADCMeasureMethodComboBox(tempindex, tempsubindex - 1, tempextindex).SelectedIndex = ADCMeasureMethodComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex
                    ADCActivationCheckBox(tempindex, tempsubindex - 1, tempextindex).Checked = True 'activation
                Else
                    ADChNumLabels(tempindex, tempsubindex, tempextindex).Text = ""
                    ADChNumLabels(tempindex, tempsubindex - 1, tempextindex).Text = "DIFF" + (tempindex + 1).ToString + "-" + (tempextindex).ToString
                End If

                ' This row's controls and displays are disabled, cleared and deactivated. This
                ' mirrors what the subindex 0 branch does to its partner.
                DispMeasuredVoltageMaskedTextBox(tempindex, tempsubindex, tempextindex).Enabled = False
                DispEquationResultMaskedTextBox(tempindex, tempsubindex, tempextindex).Enabled = False

                ADCMUXCheckBoxCh(tempindex, tempsubindex).Enabled = False
                ADCSensorNameTextBox(tempindex, tempsubindex, tempextindex).Enabled = False
                ADCSensorTypeComboBox(tempindex, tempsubindex, tempextindex).Enabled = False
                ADCMeasureMethodComboBox(tempindex, tempsubindex, tempextindex).Enabled = False
                ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).Enabled = False
                ADCSensorVoltageComboBox(tempindex, tempsubindex, tempextindex).Enabled = False
                ADCPreheatTimeComboBox(tempindex, tempsubindex, tempextindex).Enabled = False
                ADCActivationCheckBox(tempindex, tempsubindex, tempextindex).Enabled = False

                DispMeasuredVoltageMaskedTextBox(tempindex, tempsubindex, tempextindex).Text = "----.----"
                DispEquationResultMaskedTextBox(tempindex, tempsubindex, tempextindex).Text = "----.----"
                ADCActivationCheckBox(tempindex, tempsubindex, tempextindex).Checked = False

            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the sender's position to the box addressed by its tag. For a differential pair with
    ''' extindex 0, it also writes the position to the partner, so both rows keep the same range. A
    ''' box given the position it already holds raises no SelectedIndexChanged, so the copy back
    ''' from the partner stops the exchange.
    ''' </summary>
    Private Sub ADCInputRangeComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Chk_pastsetting(1, 0)
        Dim temptag As String = sender.tag
        Dim tempindex As Integer = Integer.Parse(temptag.Substring(0, 1)) 'index number
        Dim tempsubindex As Integer = Integer.Parse(temptag.Substring(1, 1)) 'subindex number
        Dim tempextindex As Integer = Integer.Parse(temptag.Substring(2, 1)) 'extindex number

        If tempextindex = 0 Then
            If ADCMeasureMethodComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex = 0 Then 'single
                ' In single mode, or for nonzero extindex, only the addressed box is set, and the
                ' partner keeps its own range.
                ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex = CType(sender, ComboBox).SelectedIndex
            Else
                If tempsubindex = 0 Then
                    ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex = CType(sender, ComboBox).SelectedIndex '5bit
                    ADCInputRangeComboBox(tempindex, tempsubindex + 1, tempextindex).SelectedIndex = ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex
                Else
                    ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex = CType(sender, ComboBox).SelectedIndex '5bit
                    ADCInputRangeComboBox(tempindex, tempsubindex - 1, tempextindex).SelectedIndex = ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex
                End If
            End If
        Else
            ADCInputRangeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex = CType(sender, ComboBox).SelectedIndex '5bit
        End If
    End Sub

    ''' <summary>
    ''' The sensor voltage is one setting per pair. For extindex 0 the sender's position is written
    ''' to both rows, whatever the measure method.
    ''' </summary>
    Private Sub ADCSensorVoltageComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Chk_pastsetting(1, 0)
        Dim temptag As String = sender.tag
        Dim tempindex As Integer = Integer.Parse(temptag.Substring(0, 1)) 'index number
        Dim tempsubindex As Integer = Integer.Parse(temptag.Substring(1, 1)) 'subindex number
        Dim tempextindex As Integer = Integer.Parse(temptag.Substring(2, 1)) 'extindex number
        Dim i As Integer
        If tempextindex = 0 Then
            If tempsubindex = 0 Then
                ADCSensorVoltageComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex = CType(sender, ComboBox).SelectedIndex
                ADCSensorVoltageComboBox(tempindex, tempsubindex + 1, tempextindex).SelectedIndex = CType(sender, ComboBox).SelectedIndex
            Else
                ADCSensorVoltageComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex = CType(sender, ComboBox).SelectedIndex
                ADCSensorVoltageComboBox(tempindex, tempsubindex - 1, tempextindex).SelectedIndex = CType(sender, ComboBox).SelectedIndex
            End If
        End If
        ' With the row's MUX box checked, every extindex slot from 0 to extindex_max_num takes the
        ' same voltage. Slots other than 0 are locked, so only the extindex 0 row can change it
        ' for the whole MUX group.
        If ADCMUXCheckBoxCh(tempindex, tempsubindex).Checked Then
            For i = 0 To extindex_max_num
                ' Slots whose box reports Created as False are skipped, so only boxes that exist
                ' as window controls are touched.
                If ADCSensorVoltageComboBox(tempindex, tempsubindex, i).Created Then
                    ADCSensorVoltageComboBox(tempindex, tempsubindex, i).SelectedIndex = CType(sender, ComboBox).SelectedIndex
                    If i <> 0 Then
                        ADCSensorVoltageComboBox(tempindex, tempsubindex, i).Enabled = False
                    End If
                End If
            Next i
        End If

        ' For position 0 the enabled state is worked out again. If the partner uses type 3 or 4,
        ' this box is locked. In differential mode this row's box is enabled and the partner's
        ' disabled. With MUX, only the extindex 0 box stays enabled. Otherwise both boxes of the
        ' pair are enabled. Preheat returns to entry 0 in every case.
        If sender.selectedindex = 0 Then 'None
            If tempsubindex = 0 Then
                If ADCSensorTypeComboBox(tempindex, tempsubindex + 1, tempextindex).SelectedIndex > 2 Then
                    ADCSensorVoltageComboBox(tempindex, tempsubindex, tempextindex).Enabled = False
                    ADCPreheatTimeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex = 0
                Else
                    If ADCMeasureMethodComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex = 1 Then 'differential,else, if Then single
                        ADCSensorVoltageComboBox(tempindex, tempsubindex, tempextindex).Enabled = True
                        ADCSensorVoltageComboBox(tempindex, tempsubindex + 1, tempextindex).Enabled = False
                    Else
                        If ADCMUXCheckBoxCh(tempindex, tempsubindex).Checked = True Then
                            If tempextindex = 0 Then
                                ADCSensorVoltageComboBox(tempindex, tempsubindex, tempextindex).Enabled = True
                            Else
                                ADCSensorVoltageComboBox(tempindex, tempsubindex, tempextindex).Enabled = False
                            End If
                        Else
                            ADCSensorVoltageComboBox(tempindex, tempsubindex, tempextindex).Enabled = True
                            ADCSensorVoltageComboBox(tempindex, tempsubindex + 1, tempextindex).Enabled = True
                        End If
                    End If
                    ADCPreheatTimeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex = 0
                End If
            Else
                ' Same rules from the subindex 1 side, with subindex-1 as the partner.
                If ADCSensorTypeComboBox(tempindex, tempsubindex - 1, tempextindex).SelectedIndex > 2 Then
                    ADCSensorVoltageComboBox(tempindex, tempsubindex, tempextindex).Enabled = False
                    ADCPreheatTimeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex = 0
                Else
                    If ADCMeasureMethodComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex = 1 Then 'differential
                        ADCSensorVoltageComboBox(tempindex, tempsubindex, tempextindex).Enabled = True
                        ADCSensorVoltageComboBox(tempindex, tempsubindex - 1, tempextindex).Enabled = False
                    Else
                        If ADCMUXCheckBoxCh(tempindex, tempsubindex).Checked = True Then
                            If tempextindex = 0 Then
                                ADCSensorVoltageComboBox(tempindex, tempsubindex, tempextindex).Enabled = True
                            Else
                                ADCSensorVoltageComboBox(tempindex, tempsubindex, tempextindex).Enabled = False
                            End If
                        Else
                            ADCSensorVoltageComboBox(tempindex, tempsubindex, tempextindex).Enabled = True
                            ADCSensorVoltageComboBox(tempindex, tempsubindex - 1, tempextindex).Enabled = True
                        End If
                    End If
                    ADCPreheatTimeComboBox(tempindex, tempsubindex, tempextindex).SelectedIndex = 0
                End If
            End If
        End If


    End Sub

#End Region

End Class
