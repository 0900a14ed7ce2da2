' Pushes the "set all" combobox choices (measure method, input range, sensor voltage and preheat
' time) into the created per-channel ADC comboboxes, each after calling Chk_pastsetting(1, 0). It
' also drives the logger over USBSerialPort through ChannelSetting to write a serial number, run
' room-temperature calibration, and run system offset and full-scale calibration for channel 1.
' Each calibration keeps one command order: measure method, voltage range, the calibration
' command, a wait in WaitForCalibrationReply, then a result query scaled by InputRangeMax /
' 8388608 into a masked text box. A step goes on only when its reply contains the command's name.
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Refills the range list to match the measure method. Index 1 offers InputRangeArray entries 3
    ''' to 5, and any other index offers entries 0 to 2. The old range index is saved in j first
    ''' because Items.Clear drops the selection. Both lists hold three items, so a saved index of 2
    ''' still picks the third entry after the swap.
    ''' </summary>
    Private Sub ADCSettingAllMeasureMethodSetCombobox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ADCSettingAllMeasureMethodSetCombobox.SelectedIndexChanged
        Chk_pastsetting(1, 0)

        Dim i, j As Integer
        j = ADCSettingAllInputRangeSetCombobox.SelectedIndex
        If ADCSettingAllMeasureMethodSetCombobox.SelectedIndex = 1 Then
            ADCSettingAllInputRangeSetCombobox.Items.Clear()
            ADCSettingAllInputRangeSetCombobox.Items.Add(InputRangeArray(3))
            ADCSettingAllInputRangeSetCombobox.Items.Add(InputRangeArray(4))
            ADCSettingAllInputRangeSetCombobox.Items.Add(InputRangeArray(5))
        Else
            ADCSettingAllInputRangeSetCombobox.Items.Clear()
            ADCSettingAllInputRangeSetCombobox.Items.Add(InputRangeArray(0))
            ADCSettingAllInputRangeSetCombobox.Items.Add(InputRangeArray(1))
            ADCSettingAllInputRangeSetCombobox.Items.Add(InputRangeArray(2))

        End If
        ' Restoring the saved index raises the range combobox's own SelectedIndexChanged when it
        ' differs from the cleared selection. The range handler below then also pushes the range
        ' to every channel; a saved -1 changes nothing.
        ADCSettingAllInputRangeSetCombobox.SelectedIndex = j

        'ADC
        For i = 0 To index_max_num
            For j = 0 To subindex_max_num
                ' For each index, the subindex loop stops as soon as a MUX checkbox is found
                ' checked. It tests j itself, then subindex 1 when j is 0, or j - 1 otherwise.
                ' Exit For leaves only this j loop, so later indexes are still processed. Example:
                ' with (i,0) clear and (i,1) checked, j = 0 exits at once and no combobox of index
                ' i changes. With none checked, every subindex is set.
                If ADCMUXCheckBoxCh(i, j).Checked = True Then
                    Exit For
                ElseIf j = 0 Then
                    If ADCMUXCheckBoxCh(i, j + 1).Checked = True Then
                        Exit For
                    End If
                Else
                    If ADCMUXCheckBoxCh(i, j - 1).Checked = True Then
                        Exit For
                    End If
                End If
                For k = 0 To extindex_max_num
                    ' The Created test limits the write to comboboxes whose window exists. Every
                    ' extended index k of a subindex that was not skipped takes the master's
                    ' index.
                    If ADCMeasureMethodComboBox(i, j, k).Created = True Then
                        ADCMeasureMethodComboBox(i, j, k).SelectedIndex = ADCSettingAllMeasureMethodSetCombobox.SelectedIndex
                    End If
                Next
            Next
        Next

    End Sub

    ''' <summary>
    ''' Unlike the measure-method handler, this one consults no MUX checkbox. Every created range
    ''' combobox across all indexes gets the master's index, including -1 when the master has no
    ''' selection.
    ''' </summary>
    Private Sub ADCSettingAllInputRangeSetCombobox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ADCSettingAllInputRangeSetCombobox.SelectedIndexChanged
        Chk_pastsetting(1, 0)


        'ADC
        For i = 0 To index_max_num
            For j = 0 To subindex_max_num
                For k = 0 To extindex_max_num
                    If ADCInputRangeComboBox(i, j, k).Created = True Then
                        ADCInputRangeComboBox(i, j, k).SelectedIndex = ADCSettingAllInputRangeSetCombobox.SelectedIndex
                    End If
                Next
            Next
        Next

    End Sub
    ''' <summary>
    ''' Same full sweep as the range handler, without MUX filtering, applied to the sensor-voltage
    ''' comboboxes.
    ''' </summary>
    Private Sub ADCSettingAllSensorVoltageSetCombobox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ADCSettingAllSensorVoltageSetCombobox.SelectedIndexChanged
        Chk_pastsetting(1, 0)


        'ADC
        For i = 0 To index_max_num
            For j = 0 To subindex_max_num
                For k = 0 To extindex_max_num
                    If ADCSensorVoltageComboBox(i, j, k).Created = True Then
                        ADCSensorVoltageComboBox(i, j, k).SelectedIndex = ADCSettingAllSensorVoltageSetCombobox.SelectedIndex
                    End If
                Next
            Next
        Next

    End Sub
    ''' <summary>
    ''' Makes two passes over the same index ranges. The first totals preheat seconds; the second
    ''' copies the master's index into each created preheat combobox.
    ''' </summary>
    Private Sub ADCSettingAllPreheatTimedSetCombobox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ADCSettingAllPreheatTimedSetCombobox.SelectedIndexChanged
        Dim i, j, k As Integer
        Dim preheat_secall As Double = 0

        preheat_secall = 0
        Chk_pastsetting(1, 0)
        'ADC
        For i = 0 To index_max_num
            For j = 0 To subindex_max_num
                For k = 0 To extindex_max_num
                    If ADCActivationCheckBox(i, j, k).Created = True Then
                        If ADCActivationCheckBox(i, j, k).Checked = True Then
                            ' Each created and checked activation box adds the selected
                            ' PreheatTimeSecArray entry once. The total is therefore that entry
                            ' times the number of such boxes, e.g. three checked boxes and a
                            ' 10-second entry give 30.
                            preheat_secall = preheat_secall + PreheatTimeSecArray(ADCSettingAllPreheatTimedSetCombobox.SelectedIndex)

                        End If
                    End If
                Next
            Next

        Next

        For i = 0 To index_max_num
            For j = 0 To subindex_max_num
                For k = 0 To extindex_max_num
                    If ADCPreheatTimeComboBox(i, j, k).Created = True Then
                        ADCPreheatTimeComboBox(i, j, k).SelectedIndex = ADCSettingAllPreheatTimedSetCombobox.SelectedIndex
                    End If
                Next
            Next
        Next
    End Sub


    Private Sub SerialNumberInputTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SerialNumberInputTextBox.TextChanged

        ' Assigning Text raises TextChanged again, and the second pass sees at most 16 characters
        ' and stops.
        If SerialNumberInputTextBox.TextLength > 16 Then
            ' Keeps the first 16 characters, so a longer paste loses its tail.
            SerialNumberInputTextBox.Text = SerialNumberInputTextBox.Text.Substring(0, 16)
        End If

    End Sub
    Private Sub SetSerialNumberButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetSerialNumberButton.Click
        Dim ReturnDataStr As String
        Try
            ' With the port closed, the click does nothing and shows no message.
            If USBSerialPort.IsOpen = True Then
                ' Discarding both buffers drops bytes left from earlier traffic before the command
                ' is sent.
                USBSerialPort.DiscardInBuffer()
                USBSerialPort.DiscardOutBuffer()
                '安全OK!
                ReturnDataStr = ChannelSetting.SetChannelSetting(0, 0, 0, "WriteSerialNo", Trim(SerialNumberInputTextBox.Text))
                ' Success is judged by the reply echoing "WriteSerialNo". The display then copies
                ' the input box as typed, not the trimmed value that was sent.
                If ReturnDataStr.Contains("WriteSerialNo") = True Then
                    SerialNumberTextBox.Text = SerialNumberInputTextBox.Text
                End If
            End If
        Catch ex As Exception
            Dim dr As DialogResult
            dr = MessageBox.Show("Communication timeout!" + ControlChars.CrLf + "Logger Not Found!", DialogTitleStr, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            If dr = Windows.Forms.DialogResult.OK Then
            End If
        End Try


    End Sub

    ''' <summary>
    ''' Waits for the logger after a calibration command. The first non-empty read ends the wait,
    ''' whether or not it holds the ">" prompt; only empty reads repeat, every 10 ms. The progress
    ''' bar steps meanwhile and wraps at 99. ReadExisting never times out, so the port's read
    ''' timeout ends the wait.
    ''' </summary>
    Private Sub WaitForCalibrationReply()
        Dim Reply As String = ""
        ' CalStart is taken once, so ReadTimeout (in milliseconds) bounds the whole wait rather
        ' than each read. With 1000, the loop throws TimeoutException after about a second of
        ' empty reads.
        Dim CalStart As DateTime = DateTime.Now
        While Reply = ""
            If (DateTime.Now - CalStart).TotalMilliseconds > USBSerialPort.ReadTimeout Then Throw New TimeoutException()

            ' ReadExisting consumes whatever has arrived so far, so this text is not left in the
            ' buffer for the result query that follows.
            Reply = USBSerialPort.ReadExisting()
            ' The sleep runs on the UI thread, so the form neither repaints nor takes input meanwhile.
            Threading.Thread.Sleep(10)
            ' A non-empty reply without ">" still steps the bar once before the loop condition
            ' ends the wait.
            If Reply.Contains(">") = True Then
                MainFormProgressBar.Value = 0
                Exit While
            Else
                MainFormProgressBar.Value += 1
                ' Wrapping at 99 keeps Value under Maximum; a Value above Maximum throws
                ' ArgumentOutOfRangeException, which the caller's Catch would show as a timeout.
                If MainFormProgressBar.Value >= 99 Then
                    MainFormProgressBar.Value = 0
                End If
            End If
        End While
    End Sub

    ''' <summary>
    ''' Differential offset calibration of channel 1. After one confirmation it calibrates all three
    ''' ranges in turn, with measure method "1" at ChannelSetting address 1, 0, 0. Cancel is the
    ''' default button, so pressing Enter aborts before anything is sent.
    ''' </summary>
    Private Sub ADC_DIFF_SYSOffsetCALBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ReturnDataStr As String
        Dim Messagestring As String
        Dim ClickName As String = sender.text
        Dim volindex As Integer
        Dim volindex_new As Integer
        Dim SYS_Offset_code As Double
        If USBSerialPort.IsOpen = True Then
            Messagestring = "Short CH1+ to CH1-"

            Dim dr As DialogResult
            dr = MessageBox.Show(Messagestring, DialogTitleStr, MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
            If dr = Windows.Forms.DialogResult.OK Then
                Try

                    ' A range whose reply lacks the expected command name is skipped silently, and
                    ' the loop moves on. An exception ends the whole run, and boxes of ranges
                    ' already done keep their new values.
                    For i = 0 To 2
                        ' The "Read" index picks the InputRangeMax entry used for scaling. The
                        ' "Set" index below is the one sent to the logger in VolRange and in the
                        ' SYSOValue query.
                        volindex = CInt(ChannelSetting.ConvertVolRangeIndex(1, i, "Read"))
                        Messagestring = ""
                        ReturnDataStr = ""
                        ReturnDataStr = ChannelSetting.SetChannelSetting(1, 0, 0, "MeMethod", "1")
                        If ReturnDataStr.Contains("MeMethod") = True Then

                            volindex_new = CInt(ChannelSetting.ConvertVolRangeIndex(1, i, "Set"))
                            ReturnDataStr = ChannelSetting.SetChannelSetting(1, 0, 0, "VolRange", volindex_new.ToString())
                            If ReturnDataStr.Contains("VolRange") = True Then
                                ReturnDataStr = ChannelSetting.SetChannelSetting(1, 0, 0, "SYSOCAL", "")
                                If ReturnDataStr.Contains("SYSOCAL") = True Then

                                    ' The bar is reset and its Maximum fixed at 100 for each range
                                    ' before the wait steps it.
                                    MainFormProgressBar.Value = 0
                                    MainFormProgressBar.Maximum = 100
                                    WaitForCalibrationReply()
                                    ReturnDataStr = ChannelSetting.SendChannelSetting(1, 0, 0, "SYSOValue 1 " + volindex_new.ToString(), SerialTimeout)
                                    ' The reply is parsed with the current culture and scaled into
                                    ' InputRangeMax units. E.g. 4194304 with an InputRangeMax of
                                    ' 5000 gives 4194304 * 5000 / 8388608 = 2500.000. A
                                    ' non-numeric reply throws FormatException, which lands in the
                                    ' Catch.
                                    SYS_Offset_code = Double.Parse(ReturnDataStr) * InputRangeMax(volindex) / 8388608
                                    ' Box i receives range i's value, rounded to three decimals.
                                    ADC_DIFF_SYSOffsetMaskedTextBox(i).Text = SYS_Offset_code.ToString("0.000")
                                End If

                            End If
                        End If

                    Next i

                Catch ex As Exception
                    Dim ContErrordr As DialogResult
                    ContErrordr = MessageBox.Show(ex.Message + ControlChars.Cr + "communication timeout!" + ControlChars.CrLf + "Logger Not Found!", DialogTitleStr, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    If ContErrordr = Windows.Forms.DialogResult.OK Then
                        Exit Sub
                    Else
                        Exit Sub
                    End If
                End Try
            End If
        End If


    End Sub
    ''' <summary>
    ''' Full-scale calibration for one differential range, chosen from the button's text. "15" gives
    ''' 0, "1250" gives 1 and "5000" gives 2, tested in that order. Text matching none leaves
    ''' rangeindex at its default of 0.
    ''' </summary>
    Private Sub ADC_DIFF_SYSFullScaleCALBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim rangeindex As Integer
        Dim ReturnDataStr As String
        Dim Messagestring As String
        ' sender.text is a late-bound call, resolved at run time on whatever control raised the
        ' event.
        Dim ClickName As String = sender.text
        Dim volindex As Integer
        Dim volindex_new As Integer
        Dim SYS_Offset_code As Double

        If ClickName.Contains("15") Then
            rangeindex = 0
        ElseIf ClickName.Contains("1250") Then
            rangeindex = 1
        ElseIf ClickName.Contains("5000") Then
            rangeindex = 2
        End If

        If USBSerialPort.IsOpen = True Then
            volindex = CInt(ChannelSetting.ConvertVolRangeIndex(1, rangeindex, "Read"))
            ' The prompt names the full-scale value, InputRangeMax of the "Read" index, that must
            ' be applied before confirming.
            Messagestring = "Set " + InputRangeMax(volindex).ToString() + "mV between CH1+ and CH1-"

            Dim dr As DialogResult
            dr = MessageBox.Show(Messagestring, DialogTitleStr, MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
            If dr = Windows.Forms.DialogResult.OK Then
                Try

                    Messagestring = ""
                    ReturnDataStr = ""
                    ReturnDataStr = ChannelSetting.SetChannelSetting(1, 0, 0, "MeMethod", "1")
                    If ReturnDataStr.Contains("MeMethod") = True Then

                        volindex_new = CInt(ChannelSetting.ConvertVolRangeIndex(1, rangeindex, "Set"))
                        ReturnDataStr = ChannelSetting.SetChannelSetting(1, 0, 0, "VolRange", volindex_new.ToString())
                        If ReturnDataStr.Contains("VolRange") = True Then
                            ReturnDataStr = ChannelSetting.SetChannelSetting(1, 0, 0, "SYSGCAL", "")
                            If ReturnDataStr.Contains("SYSGCAL") = True Then

                                ' Unlike the differential offset run, Value and Maximum are not
                                ' reset first, so the bar continues from its current state.
                                WaitForCalibrationReply()
                                ReturnDataStr = ChannelSetting.SendChannelSetting(1, 0, 0, "SYSGValue 1 " + volindex_new.ToString(), SerialTimeout)
                                SYS_Offset_code = Double.Parse(ReturnDataStr) * InputRangeMax(volindex) / 8388608
                                If (rangeindex = 0) Then
                                    ' Only range 0 takes this extra factor. Its full formula
                                    ' becomes code * InputRangeMax(volindex) * InputRangeMax(1) /
                                    ' (InputRangeMax(0) * 8388608).
                                    SYS_Offset_code = SYS_Offset_code * (InputRangeMax(1) / InputRangeMax(0))
                                End If
                                ADC_DIFF_SYSFullScaleMaskedTextBox(rangeindex).Text = SYS_Offset_code.ToString("0.000")

                                ' Handles one range per click. A reply missing its command name
                                ' falls through to End Sub with no message and no box updated.
                                Exit Sub

                            End If

                        End If
                    End If


                Catch ex As Exception
                    Dim ContErrordr As DialogResult
                    ContErrordr = MessageBox.Show(ex.Message + ControlChars.Cr + "communication timeout!" + ControlChars.CrLf + "Logger Not Found!", DialogTitleStr, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    If ContErrordr = Windows.Forms.DialogResult.OK Then
                        Exit Sub
                    Else
                        Exit Sub
                    End If
                End Try
            End If
        End If


    End Sub
    ''' <summary>
    ''' Single-ended offset calibration of one input of channel 1 over all three ranges. It uses
    ''' measure method "0" and range conversion type 0 where the differential code uses 1.
    ''' </summary>
    Private Sub ADC_SINGLE_SYSOffsetCALBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ReturnDataStr As String
        Dim Messagestring As String

        Dim volindex As Integer
        Dim volindex_new As Integer
        Dim SYS_Offset_code As Double

        ' An even Tag gives ODD = 1 (CH1- prompt, EVEN boxes), and an odd Tag gives ODD = 0 (CH1+
        ' prompt, ODD boxes). A Tag of Nothing converts to 0 and counts as even. ODD is then sent
        ' as the second address argument of every command.
        Dim ODD As Integer = CInt(CType(sender, Button).Tag)
        If ODD Mod 2 = 0 Then
            ODD = 1
        Else
            ODD = 0
        End If


        If USBSerialPort.IsOpen = True Then
            If ODD = 0 Then
                Messagestring = "Short CH1+ to AGND"
            Else
                Messagestring = "Short CH1- to AGND"
            End If


            Dim dr As DialogResult
            dr = MessageBox.Show(Messagestring, DialogTitleStr, MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
            If dr = Windows.Forms.DialogResult.OK Then
                Try

                    For i = 0 To 2
                        volindex = CInt(ChannelSetting.ConvertVolRangeIndex(0, i, "Read"))
                        Messagestring = ""
                        ReturnDataStr = ""
                        ReturnDataStr = ChannelSetting.SetChannelSetting(1, ODD, 0, "MeMethod", "0")
                        If ReturnDataStr.Contains("MeMethod") = True Then

                            volindex_new = CInt(ChannelSetting.ConvertVolRangeIndex(0, i, "Set"))
                            ReturnDataStr = ChannelSetting.SetChannelSetting(1, ODD, 0, "VolRange", volindex_new.ToString())
                            If ReturnDataStr.Contains("VolRange") = True Then
                                ReturnDataStr = ChannelSetting.SetChannelSetting(1, ODD, 0, "SYSOCAL", "")
                                If ReturnDataStr.Contains("SYSOCAL") = True Then

                                    WaitForCalibrationReply()
                                    ' The query names measure type 0 and the "Set" range index,
                                    ' e.g. "SYSOValue 0 2" when that index is 2.
                                    ReturnDataStr = ChannelSetting.SendChannelSetting(1, ODD, 0, "SYSOValue 0 " + volindex_new.ToString(), SerialTimeout)
                                    SYS_Offset_code = Double.Parse(ReturnDataStr) * InputRangeMax(volindex) / 8388608
                                    ' Same scaling as the differential offset. The result goes to
                                    ' range i's box in the ODD or EVEN set chosen by the Tag.
                                    If (ODD = 0) Then
                                        ADC_SINGLE_ODD_SYSOffsetMaskedTextBox(i).Text = SYS_Offset_code.ToString("0.000")
                                    Else
                                        ADC_SINGLE_EVEN_SYSOffsetMaskedTextBox(i).Text = SYS_Offset_code.ToString("0.000")
                                    End If

                                End If

                            End If
                        End If

                    Next i

                Catch ex As Exception
                    Dim ContErrordr As DialogResult
                    ContErrordr = MessageBox.Show(ex.Message + ControlChars.Cr + "communication timeout!" + ControlChars.CrLf + "Logger Not Found!", DialogTitleStr, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    If ContErrordr = Windows.Forms.DialogResult.OK Then
                        Exit Sub
                    Else
                        Exit Sub
                    End If
                End Try
            End If
        End If


    End Sub
    ''' <summary>
    ''' Single-ended full-scale calibration of one range on one input. The Tag picks the input as in
    ''' the offset handler, and the button text picks the range, with "62.5" meaning range 0 instead
    ''' of the differential "15". Text matching none leaves rangeindex at 0.
    ''' </summary>
    Private Sub ADC_SINGLE_SYSFullScaleCALBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim rangeindex As Integer
        Dim ReturnDataStr As String
        Dim Messagestring As String
        Dim volindex As Integer
        Dim volindex_new As Integer
        Dim SYS_Offset_code As Double
        Dim ODD As Integer = CInt(CType(sender, Button).Tag)
        If ODD Mod 2 = 0 Then
            ODD = 1
        Else
            ODD = 0
        End If
        Dim ClickName As String = sender.text


        If ClickName.Contains("62.5") Then
            rangeindex = 0
        ElseIf ClickName.Contains("1250") Then
            rangeindex = 1
        ElseIf ClickName.Contains("5000") Then
            rangeindex = 2
        End If

        If USBSerialPort.IsOpen = True Then
            ' The prompt names which input, CH1+ or CH1-, must receive the range's full-scale
            ' value against AGND.
            volindex = CInt(ChannelSetting.ConvertVolRangeIndex(0, rangeindex, "Read"))
            If ODD = 0 Then
                Messagestring = "Set " + InputRangeMax(volindex).ToString() + "mV CH1+ between AGND"
            Else
                Messagestring = "Set " + InputRangeMax(volindex).ToString() + "mV CH1- between AGND"
            End If


            Dim dr As DialogResult
            dr = MessageBox.Show(Messagestring, DialogTitleStr, MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
            If dr = Windows.Forms.DialogResult.OK Then
                Try

                    Messagestring = ""
                    ReturnDataStr = ""
                    ReturnDataStr = ChannelSetting.SetChannelSetting(1, ODD, 0, "MeMethod", "0")
                    If ReturnDataStr.Contains("MeMethod") = True Then

                        volindex_new = CInt(ChannelSetting.ConvertVolRangeIndex(0, rangeindex, "Set"))
                        ReturnDataStr = ChannelSetting.SetChannelSetting(1, ODD, 0, "VolRange", volindex_new.ToString())
                        If ReturnDataStr.Contains("VolRange") = True Then
                            ReturnDataStr = ChannelSetting.SetChannelSetting(1, ODD, 0, "SYSGCAL", "")
                            If ReturnDataStr.Contains("SYSGCAL") = True Then
                                WaitForCalibrationReply()
                                ReturnDataStr = ChannelSetting.SendChannelSetting(1, ODD, 0, "SYSGValue 0 " + volindex_new.ToString(), SerialTimeout)
                                ' Unlike the differential full-scale handler, no range-0
                                ' correction is applied here.
                                SYS_Offset_code = Double.Parse(ReturnDataStr) * InputRangeMax(volindex) / 8388608

                                If (ODD = 0) Then
                                    ADC_SINGLE_ODD_SYSFullScaleMaskedTextBox(rangeindex).Text = SYS_Offset_code.ToString("0.000")
                                Else
                                    ADC_SINGLE_EVEN_SYSFullScaleMaskedTextBox(rangeindex).Text = SYS_Offset_code.ToString("0.000")
                                End If
                                ' Success ends the handler; a failed echo check falls through to
                                ' End Sub silently.
                                Exit Sub

                            End If

                        End If
                    End If


                Catch ex As Exception
                    Dim ContErrordr As DialogResult = MessageBox.Show(ex.Message + ControlChars.Cr + "communication timeout!" + ControlChars.CrLf + "Logger Not Found!", DialogTitleStr, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    If ContErrordr = Windows.Forms.DialogResult.OK Then
                        Exit Sub
                    Else
                        Exit Sub
                    End If
                End Try
            End If
        End If


    End Sub

    ''' <summary>
    ''' Rebuilds the port list each time the drop-down opens, so ports attached since the last look
    ''' appear.
    ''' </summary>
    Private Sub SerialPortComboBox_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SerialPortComboBox.DropDown

        With SerialPortComboBox
            ' Clear the list
            .Items.Clear()

            ' Use this to prevent the combobox from displaying its list as it is
            ' updated (which looks a bit odd, and can make the combo box hard to
            ' find when it "pops" back up after update!)
            .BeginUpdate()

            ' Get a list of ports on this system and add all to the list.
            For Each PORT_NAME As String In IO.Ports.SerialPort.GetPortNames()
                .Items.Add(PORT_NAME)
            Next

            ' Allow the the combobox to be displayed as it was
            .EndUpdate()

            .SelectedText = USBSerialPort.PortName()

        End With

    End Sub

    Private Sub SerialPortComboBox_DropDownClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SerialPortComboBox.DropDownClosed
        ' Check to see if any ports are listed
        If SerialPortComboBox.Items.Count <> 0 Then
            ' Only ever enables the button; an empty list leaves ComConnectButton as it was.
            ComConnectButton.Enabled = True
        End If

    End Sub


    Private Sub TempCalWriteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TempCalWriteButton.Click

        Try

            If USBSerialPort.IsOpen = True Then
                Dim ReturnDataStr As String = ""
                Dim dr As DialogResult
                dr = MessageBox.Show("Confirm input current room temperature.", Me.DialogTitleStr, MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
                If dr = Windows.Forms.DialogResult.OK Then
                    ' TempCaRoomTemp keeps the confirmed value on the form.
                    TempCaRoomTemp = TempCalRoomTempNumericUpDown.Value
                    ' The temperature goes out as ten times the value, e.g. 23.5 becomes 235,
                    ' formatted by Decimal.ToString.
                    ReturnDataStr = ChannelSetting.SetChannelSetting(0, 0, 0, "TempCal", (Me.TempCalRoomTempNumericUpDown.Value * 10).ToString())

                    If ReturnDataStr.Contains("TempCal") = True Then
                        ' After the echo, a second line holds the raw reading. ReadLine blocks
                        ' until a newline arrives or ReadTimeout elapses, and the resulting
                        ' TimeoutException lands in the Catch.
                        ReturnDataStr = USBSerialPort.ReadLine
                        ' Uses a fixed 5000 scale rather than an InputRangeMax entry. E.g. 838861
                        ' * 5000 / 8388608 = 500.0002, shown as 500.000.
                        Dim voltageAtZeroDeg As Double = Double.Parse(ReturnDataStr) * 5000 / 8388608
                        TempCalVoltageMaskedTextBox.Text = voltageAtZeroDeg.ToString("0.000")
                    End If
                End If
            End If

        Catch ex As Exception
            Dim dr1 As DialogResult
            ' Unlike the calibration handlers, ex.Message is not shown, so parse failures and
            ' timeouts look alike.
            dr1 = MessageBox.Show("Communication timeout!" + ControlChars.CrLf + "Logger Not Found!", DialogTitleStr, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            If dr1 = Windows.Forms.DialogResult.OK Then

            End If
        End Try

    End Sub

End Class
