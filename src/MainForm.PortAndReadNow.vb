' Connects the form to a data logger over a serial port, sets the device controls to match, and
' reads the logger's clock, battery, temperature, analog channels, counters and serial-port data
' into display fields. SetComport switches the port according to the caption of ComConnectButton
' and then calls ToggleConnectBtnStatus, so that caption acts as the connection state. Every
' exchange with the device goes through ChannelSetting, and a string reply that contains "Err" is
' treated as a failure. DispRefleshButton_Click reads in a fixed order: battery, clock and
' temperature, then the channels, custom formulas, counters and COM data. The temperature it reads
' feeds the built-in sensor formulas, and Application.DoEvents lets a cancel click set
' ReadChCancelFlg between channel reads.
Imports System.Threading
Imports System.IO.Ports
Partial Public Class MainForm
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Toggles the connection according to the button caption and returns the caption it ends with.
	''' If Open throws, the caption is never changed, so the returned text still reads "Connect" and
	''' matches the closed port.
	''' </summary>
	Private Function SetComport()
		Try
			If ComConnectButton.Text = "Connect" Then
				' The port name is taken from the combo box text as typed or selected; an unknown
				' or busy port makes Open throw, and the Catch reports it.
				USBSerialPort.PortName = SerialPortComboBox.Text
				usbserialport.Open()
				ComConnectButton.Text = "DisConnect"
				DisconnectToolStripMenuItem.Text = "DisConnect"
				' These line settings are applied after Open; SerialPort applies them to the open
				' port, giving 57600 baud, 8 data bits, no parity, one stop bit and no handshake.
				USBSerialPort.BaudRate = 57600
				USBSerialPort.Parity = Parity.None
				USBSerialPort.DataBits = 8
				USBSerialPort.StopBits = StopBits.One
				USBSerialPort.Handshake = Handshake.None
				' SerialTimeout bounds each read and write in milliseconds, so a silent logger
				' raises a TimeoutException instead of blocking forever.
				USBSerialPort.ReadTimeout = SerialTimeout
				USBSerialPort.WriteTimeout = SerialTimeout
				ToggleConnectBtnStatus(True)
			Else
				' Checking IsOpen lets this branch reset the captions and controls even when the
				' port is already closed.
				If USBSerialPort.IsOpen Then
					USBSerialPort.Close()
				End If
				ComConnectButton.Text = "Connect"
				DisconnectToolStripMenuItem.Text = "Connect"
				ToggleConnectBtnStatus(False)
			End If
		Catch ex As Exception
			' In the connect branch, a port that is still open here means the exception came after
			' Open succeeded; a closed port means Open itself failed, which is reported as a
			' missing logger.
			If USBSerialPort.IsOpen Then
				MessageBox.Show(USBSerialPort.PortName + "is already open.", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Else
				Dim result As DialogResult = MessageBox.Show("Communication timeout!" + vbCrLf + "Logger Not Found!", DialogTitleStr, MessageBoxButtons.OK,
															 MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
				If result = Windows.Forms.DialogResult.OK Then
					'はボタンがクリックされたときの処理
				End If
			End If
		End Try
		Return ComConnectButton.Text
	End Function
	''' <summary>
	''' Sets Enabled on every device-dependent control from one flag, and keeps the port selector
	''' opposite to it so the port cannot change while connected. The calibration button arrays are
	''' walked from 0 to VoltageRangeNum inclusive, so each must hold VoltageRangeNum + 1 entries or
	''' the loop throws.
	''' </summary>
	Private Sub ToggleConnectBtnStatus(ByVal connectstatus As Boolean)
		Dim i, j As Integer
		If connectstatus = True Then
			SerialPortComboBox.Enabled = False
			' The buttons on the setting-file dialogs are reached through the dialog instances, so
			' device actions there follow the same connection state.
			ReadSettingFileDialog.ReadSettingFileFromLoggerButton.Enabled = True
			SaveSettingFileDialog.SaveSettingFileToLoggerButton.Enabled = True
			SaveSettingFileDialog.SaveSettingFileBothButton.Enabled = True
			DispRefleshButton.Enabled = True
			' Cancel stays disabled in both states here; DispRefleshButton_Click turns it on only
			' while a manual refresh runs.
			DispRefleshCancelButton.Enabled = False
			DispAutoReadButton.Enabled = True
			SetTimeBtn.Enabled = True
			Counter1ClearButton.Enabled = True
			Counter2ClearButton.Enabled = True
			Counter3ClearButton.Enabled = True
			Counter4ClearButton.Enabled = True
			ZeroCross1ClearBoxButton.Enabled = True
			ZeroCross2ClearBoxButton.Enabled = True
			DefaultsToFactorySettingToolStripMenuItem.Enabled = True
			TempCalWriteButton.Enabled = True
			SetSerialNumberButton.Enabled = True
			UpdateFirmwareToolStripMenuItem.Enabled = True
			ReadAllParameterButton.Enabled = True
			For j = 0 To VoltageRangeNum
				ADC_DIFF_SYSOffsetCALBtn(j).Enabled = True
				ADC_DIFF_SYSFullScaleCALBtn(j).Enabled = True
				ADC_SINGLE_ODD_SYSOffsetCALBtn(j).Enabled = True
				ADC_SINGLE_ODD_SYSFullScaleCALBtn(j).Enabled = True
				ADC_SINGLE_EVEN_SYSOffsetCALBtn(j).Enabled = True
				ADC_SINGLE_EVEN_SYSFullScaleCALBtn(j).Enabled = True
			Next
			CalcRTCCalBtn.Enabled = True
			TempCalWriteButton.Enabled = True
			TempCalReadButton.Enabled = True
			RTC_CalValueWriteButton.Enabled = True
			RTC_CalValueReadButton.Enabled = True
			PreheatVol2_5VvalueWriteButton.Enabled = True
			PreheatVol5VvalueWriteButton.Enabled = True
			PreheatVol12VvalueWriteButton.Enabled = True
			PreheatVol2_5VvalueReadButton.Enabled = True
			PreheatVol5VvalueReadButton.Enabled = True
			PreheatVol12VvalueReadButton.Enabled = True
			PreheatVoltageOFFButton.Enabled = True
			PreheatVol2_5VNumericUpDown.Enabled = True
			PreheatVol5VNumericUpDown.Enabled = True
			PreheatVol12VNumericUpDown.Enabled = True
		Else
			SerialPortComboBox.Enabled = True
			ReadSettingFileDialog.ReadSettingFileFromLoggerButton.Enabled = False
			SaveSettingFileDialog.SaveSettingFileToLoggerButton.Enabled = False
			SaveSettingFileDialog.SaveSettingFileBothButton.Enabled = False
			DispRefleshButton.Enabled = False
			DispRefleshCancelButton.Enabled = False
			DispAutoReadButton.Enabled = False
			SetTimeBtn.Enabled = False
			Counter1ClearButton.Enabled = False
			Counter2ClearButton.Enabled = False
			Counter3ClearButton.Enabled = False
			Counter4ClearButton.Enabled = False
			ZeroCross1ClearBoxButton.Enabled = False
			ZeroCross2ClearBoxButton.Enabled = False
			DefaultsToFactorySettingToolStripMenuItem.Enabled = False
			TempCalWriteButton.Enabled = False
			SetSerialNumberButton.Enabled = False
			UpdateFirmwareToolStripMenuItem.Enabled = True
			ReadAllParameterButton.Enabled = False

			For j = 0 To VoltageRangeNum
				ADC_DIFF_SYSOffsetCALBtn(j).Enabled = False
				ADC_DIFF_SYSFullScaleCALBtn(j).Enabled = False
				ADC_SINGLE_ODD_SYSOffsetCALBtn(j).Enabled = False
				ADC_SINGLE_ODD_SYSFullScaleCALBtn(j).Enabled = False
				ADC_SINGLE_EVEN_SYSOffsetCALBtn(j).Enabled = False
				ADC_SINGLE_EVEN_SYSFullScaleCALBtn(j).Enabled = False
			Next
			CalcRTCCalBtn.Enabled = False
			TempCalWriteButton.Enabled = False
			TempCalReadButton.Enabled = False
			RTC_CalValueWriteButton.Enabled = False
			RTC_CalValueReadButton.Enabled = False
			PreheatVol2_5VvalueWriteButton.Enabled = False
			PreheatVol5VvalueWriteButton.Enabled = False
			PreheatVol12VvalueWriteButton.Enabled = False
			PreheatVol2_5VvalueReadButton.Enabled = False
			PreheatVol5VvalueReadButton.Enabled = False
			PreheatVol12VvalueReadButton.Enabled = False
			PreheatVoltageOFFButton.Enabled = False
			PreheatVol2_5VNumericUpDown.Enabled = False
			PreheatVol5VNumericUpDown.Enabled = False
			PreheatVol12VNumericUpDown.Enabled = False
			SyncMesureSettings = False
		End If
	End Sub
	''' <summary>
	''' Builds the clock string as year, month and day joined by colons, followed by the time
	''' picker's text, and sends it with the RTCCTime command.
	''' </summary>
	Private Sub SetTimeBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetTimeBtn.Click
		Dim sendstr, checkstr As String
		' Substring(2, 2) keeps the last two digits of a four-digit year, and PadLeft turns a
		' month or day of 5 into "05".
		sendstr = BaseDateTimePicker1.Value.Year.ToString.Substring(2, 2) + ":" + BaseDateTimePicker1.Value.Month.ToString.PadLeft(2, "0"c) + ":" + BaseDateTimePicker1.Value.Day.ToString.PadLeft(2, "0"c) + ":" + BaseDateTimePicker2.Text
		checkstr = ChannelSetting.SetChannelSetting(0, 0, 0, "RTCCTime", sendstr)
		' An "Err" reply means the clock was not set, which the message tells.
		If checkstr.Contains("Err") Then
			sendstr = checkstr
			MessageBox.Show("Communication timeout!" + vbCrLf + "Logger Not Found!", DialogTitleStr, MessageBoxButtons.OK,
							MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
		End If
	End Sub
	''' <summary>
	''' Reads the logger clock only while the port is open; with a closed port nothing happens, and
	''' an "Err" reply leaves the display unchanged.
	''' </summary>
	Private Sub ReadRTCCButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim recstr As String
		Dim sendstr As String
		Dim datestr, timestr As String
		Try
			If USBSerialPort.IsOpen Then
				' Clearing both buffers first keeps stale bytes from an earlier exchange out of
				' this reply.
				USBSerialPort.DiscardInBuffer()
				USBSerialPort.DiscardOutBuffer()
				recstr = ChannelSetting.SendChannelSetting(0, 0, 0, "RTCCTime", SerialTimeout)
				If recstr.Contains("Err") = False Then
					' The reply carries a two-digit year, so "20" is prefixed: YY:MM:DD:hh:mm:ss
					' becomes 20YY:MM:DD:hh:mm:ss. The first ten characters are the date and the
					' eight after the separator at index 10 are the time, so the box shows
					' 20YY/MM/DD hh:mm:ss.
					sendstr = "20" + recstr
					datestr = sendstr.Substring(0, 10)
					timestr = sendstr.Substring(11, 8)
					datestr = datestr.Replace(":", "/")
					DispLoggerClockMaskedTextBox.Text = datestr + " " + timestr
				Else
					Exit Sub
				End If
			End If
		Catch ex As Exception
			' A reply shorter than 19 characters after the prefix makes Substring throw, and it
			' lands here along with serial timeouts.
			Dim result As DialogResult = MessageBox.Show("Communication timeout!" + vbCrLf + "Logger Not Found!", DialogTitleStr, MessageBoxButtons.OK,
														 MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
			If result = Windows.Forms.DialogResult.OK Then
				'はボタンがクリックされたときの処理
			End If
		End Try
	End Sub
	''' <summary>
	''' ShowDialog blocks until the settings dialog closes.
	''' </summary>
	Private Sub ReadSettingFileButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReadSettingFileButton.Click
		ReadSettingFileDialog.ShowDialog()
	End Sub
	Private Sub SaveSettingFileButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveSettingFileButton.Click
		SaveSettingFileDialog.ShowDialog()
	End Sub
	Private Sub DefaultstoFactorySettingButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
	End Sub
	''' <summary>
	''' Refreshes every readable value in a fixed order and disables the refresh button while it
	''' runs. The Finally block re-enables the refresh and auto-read buttons on every exit,
	''' including the Exit Sub paths for a failed battery read and for cancel.
	''' </summary>
	Private Sub DispRefleshButton_Click() Handles DispRefleshButton.Click
		Dim i, j, k, l As Integer
		Dim temstr As String
		Dim yearstr, datestr, timestr As String
		Dim sendstr As String = ""
		Dim convertmethod As String
		Dim recstr As String
		Dim tempv As Double = 0
		Dim vell As Double = 0
		Dim equationresult As Double
		Dim adcmvolt As Double
		Dim method, range As Integer
		Dim convertdouble As Double
		Dim Subindex_Max, Extindex_Max As Integer
		Try
			DispRefleshButton.Enabled = False
			' While DispAutoReadButton keeps the default back colour, a manual refresh can be
			' cancelled and auto-read is locked out until the refresh ends.
			If DispAutoReadButton.BackColor = DefaultBackColor Then
				DispRefleshCancelButton.Enabled = True
				DispAutoReadButton.Enabled = False
			End If
			' The COM fields are cleared first so that text from an earlier refresh is not taken
			' for new data when the COM read fails or is skipped.
			COM1RecievedDataMaskedTextBox.Text = ""
			COM2RecievedDataMaskedTextBox.Text = ""
			recstr = ChannelSetting.SendChannelSetting(0, 0, 0, "BATVOL", SerialTimeout)
			' Only a failed battery read aborts the whole refresh, and then the buttons are given
			' back. Later failures just leave their field unchanged.
			If recstr.Contains("Err") = False Then
				' The raw count is scaled by 5000/8388608, then by 61/10, divided by 1000 and
				' offset by 0.3. A raw 8388608 gives 5000 × 6.1 / 1000 + 0.3 = 30.8, shown as
				' 30.80.
				convertdouble = (Double.Parse(recstr) * 5000 / 8388608 * 61 / 10) / 1000 + 0.3
				DispBatteryVoltageMaskedTextBox.Text = Math.Round(convertdouble, 3).ToString("0.00")
			Else
				DispRefleshButton.Enabled = True
				Exit Sub
			End If

			' Same clock parsing as ReadRTCCButton_Click; a short reply throws into the Catch and
			' ends the whole refresh.
			recstr = ChannelSetting.SendChannelSetting(0, 0, 0, "RTCCTime", SerialTimeout)
			If recstr.Contains("Err") = False Then
				sendstr = "20" + recstr
				datestr = sendstr.Substring(0, 10)
				timestr = sendstr.Substring(11, 8)
				datestr = datestr.Replace(":", "/")
				DispLoggerClockMaskedTextBox.Text = datestr + " " + timestr
			End If
			recstr = ChannelSetting.SendChannelSetting(0, 0, 0, "TEMP", SerialTimeout)
			If recstr.Contains("Err") = False Then
				' The raw count is scaled by 5000/8388608, divided by 10 and offset by
				' TempCaRoomTemp, so a raw 838861 gives about 50 + TempCaRoomTemp. If this read
				' fails, tempv stays 0, and the type 1 and 2 sensor formulas below add it.
				tempv = Double.Parse(recstr) * 5000 / 8388608
				tempv = tempv / 10 + TempCaRoomTemp
				TemperatureMaskedTextBox.Text = Math.Round(tempv, 3).ToString("0.00")

			End If
			' Walks the channel tree: j runs from 0 to index_max_num, k over sub-channels and l
			' over multiplexed inputs. ReadChCancelFlg is checked once per j and cleared before
			' leaving, so a cancel takes effect only between top-level channels.
			For j = 0 To index_max_num
				Application.DoEvents()
				If ReadChCancelFlg = True Then
					DispRefleshButton.Enabled = True
					DispRefleshCancelButton.Enabled = False
					DispAutoReadButton.Enabled = True
					ReadChCancelFlg = False
					Exit Sub
				End If
				Subindex_Max = 0
				' When the first entry of this channel has measure method 1, only sub-channel 0 is
				' read; otherwise sub-channels 0 to subindex_max_num are read.
				If ADCMeasureMethodComboBox(j, 0, 0).SelectedIndex = 1 Then
					Subindex_Max = 0
				Else
					Subindex_Max = subindex_max_num
				End If
				For k = 0 To Subindex_Max
					Application.DoEvents()
					Dim CommMultiMin As Integer = 0
					Dim commmultimax As Integer = 0
					' With the multiplexer box checked, inputs 1 to extindex_max_num are read and
					' input 0 is skipped; unchecked, only input 0 is read.
					If ADCMUXCheckBoxCh(j, k).Checked Then
						CommMultiMin = 1
						commmultimax = extindex_max_num
					Else
						CommMultiMin = 0
						commmultimax = 0
					End If
					For l = CommMultiMin To commmultimax
						Application.DoEvents()
						If ADCActivationCheckBox(j, k, l).Checked = True Then
							' Yellow marks the field being read, and Update repaints it at once
							' because the UI thread stays busy until the read returns.
							DispMeasuredVoltageMaskedTextBox(j, k, l).BackColor = Color.Yellow
							DispMeasuredVoltageMaskedTextBox(j, k, l).Update()
							If ADCSensorTypeComboBox(j, k, l).SelectedIndex <> 0 Then
								DispEquationResultMaskedTextBox(j, k, l).BackColor = Color.Yellow
								DispEquationResultMaskedTextBox(j, k, l).Update()
							End If
							' ScanCh numbers channels from 1, hence j + 1. The timeout adds the
							' selected PreheatTimeSecArray entry times 1000, so an entry of 2
							' extends SerialTimeout by 2000 ms.
							recstr = ChannelSetting.SendChannelSetting(j + 1, k, l, "ScanCh", SerialTimeout + PreheatTimeSecArray(ADCPreheatTimeComboBox(j, k, l).SelectedIndex) * 1000)
							If recstr.Contains("Err") = False Then
								' ConvertVolRangeIndex maps the method and range selections to an
								' index into InputRangeMax. The count is then scaled as count ×
								' InputRangeMax(range) / 8388608, so a raw 4194304 gives half of
								' that range maximum.
								range = ChannelSetting.ConvertVolRangeIndex(ADCMeasureMethodComboBox(j, k, l).SelectedIndex, ADCInputRangeComboBox(j, k, l).SelectedIndex, "Read")
								vell = (Double.Parse(recstr) * InputRangeMax(range)) / 8388608
								' The scaled value is also stored in the form-level MesuredVoltage
								' array at the same indices.
								MesuredVoltage(j, k, l) = vell
								' Range index 0 is shown with four decimals, other ranges with
								' two.
								If ADCInputRangeComboBox(j, k, l).SelectedIndex = 0 Then DispMeasuredVoltageMaskedTextBox(j, k, l).Text = Math.Round(vell, 5).ToString("0.0000") Else DispMeasuredVoltageMaskedTextBox(j, k, l).Text = Math.Round(vell, 3).ToString("0.00")

								' 計算式が設定されていて、計算結果を表示したい場合は下記の行を
								If UseCalculationFormulaCheckBox.Checked = False Or CalcEquationTextBox(j, k, l).Text = "" Then
									' Built-in sensor formulas apply only when custom formulas are
									' off or this channel has no equation text. Type 0 writes no
									' result, and types 1 and 2 divide by a per-type factor and
									' add tempv.
									If ADCSensorTypeComboBox(j, k, l).SelectedIndex = 1 Then
										equationresult = (vell / 0.0408) + tempv
										DispEquationResultMaskedTextBox(j, k, l).Text = equationresult.ToString("0.00")
									ElseIf ADCSensorTypeComboBox(j, k, l).SelectedIndex = 2 Then
										equationresult = (vell / 0.0428) + tempv
										DispEquationResultMaskedTextBox(j, k, l).Text = equationresult.ToString("0.00")
									ElseIf ADCSensorTypeComboBox(j, k, l).SelectedIndex = 3 Then
										Dim masterRGain As Double
										' A vell of 2500 gives 2.5 × 10000 / (5 − 2.5) = 10000.
										masterRGain = (vell / 1000.0) * 10000 / (5 - (vell / 1000))
										equationresult = ((-0.39083) + Math.Sqrt(0.15274808890000002 - (-0.00023099999999999998) * (100 - masterRGain))) / 2 / 100 / (-0.0000005775)
										DispEquationResultMaskedTextBox(j, k, l).Text = equationresult.ToString("0.00")
									ElseIf ADCSensorTypeComboBox(j, k, l).SelectedIndex = 4 Then
										Dim masterRGain As Double
										masterRGain = (vell / 1000.0) * 10000 / (5 - (vell / 1000))
										' With masterRGain at 10000 the log term is 0, so the
										' result is 1 / (1 / 298.15) − 273.15 = 25.00.
										equationresult = (1 / (Math.Log(masterRGain / 10000) / 3402 + 1 / (273.15 + 25))) - 273.15
										DispEquationResultMaskedTextBox(j, k, l).Text = equationresult.ToString("0.00")
									End If
									' Only this branch resets the result colour; when a custom
									' formula is used, the field stays yellow until the last pass
									' below.
									DispEquationResultMaskedTextBox(j, k, l).BackColor = DefaultBackColor
									DispEquationResultMaskedTextBox(j, k, l).Update()
								End If
								DispMeasuredVoltageMaskedTextBox(j, k, l).BackColor = DefaultBackColor
								DispMeasuredVoltageMaskedTextBox(j, k, l).Update()
							End If
						End If
					Next
				Next
			Next
			' Custom formulas are evaluated in a second pass, after every channel has been read
			' and stored.
			If UseCalculationFormulaCheckBox.Checked = True Then
				For j = 0 To index_max_num
					If ReadChCancelFlg = True Then
						DispRefleshButton.Enabled = True
						DispRefleshCancelButton.Enabled = False
						DispAutoReadButton.Enabled = True
						ReadChCancelFlg = False
						Exit Sub
					End If
					Dim SubindexMax As Integer = 0
					If ADCMeasureMethodComboBox(j, 0, 0).SelectedIndex = 1 Then
						SubindexMax = 0
					Else
						SubindexMax = subindex_max_num
					End If
					For k = 0 To SubindexMax
						Dim CommMultiMin As Integer = 0
						Dim commmultimax As Integer = 0
						If ADCMUXCheckBoxCh(j, k).Checked Then
							CommMultiMin = 1
							commmultimax = extindex_max_num
						Else
							CommMultiMin = 0
							commmultimax = 0
						End If
						For l = CommMultiMin To commmultimax
							If ADCActivationCheckBox(j, k, l).Checked = True Then
								' An equation is evaluated only if its box is created and
								' non-empty and CalcCheckError is not set. A flagged channel shows
								' "Error", and a channel with empty text keeps its previous
								' result.
								If CalcEquationTextBox(j, k, l).Created = True And CalcEquationTextBox(j, k, l).Text.Length <> 0 And CalcCheckError(j, k, l) = False Then
									DispEquationResultMaskedTextBox(j, k, l).BackColor = Color.Yellow
									DispEquationResultMaskedTextBox(j, k, l).Update()
									' The text is copied into CalcEquationStr and passed to
									' RplaceVariable, then DataConvert.CalcEquation evaluates
									' CalcEquationStr. A result containing "Error" is shown as
									' "Error"; otherwise it is parsed and shown with four
									' decimals.
									CalcEquationStr(j, k, l) = CalcEquationTextBox(j, k, l).Text
									RplaceVariable(j, k, l, CalcEquationStr(j, k, l), 0)
									convertmethod = DataConvert.CalcEquation(CalcEquationStr(j, k, l))
									If convertmethod.Contains("Error") Then
										DispEquationResultMaskedTextBox(j, k, l).Text = "Error"
									Else
										DispEquationResultMaskedTextBox(j, k, l).Text = (Double.Parse(convertmethod)).ToString("0.0000")
									End If
								ElseIf CalcCheckError(j, k, l) Then
									DispEquationResultMaskedTextBox(j, k, l).Text = "Error"
								End If
							End If
						Next
					Next
				Next
				' After a short pause, a third pass resets every result field in range to the
				' default colour, whether its channel is active or not.
				Thread.Sleep(100)
				For j = 0 To index_max_num
					Dim SubIndexMax As Integer = 0
					If ADCMeasureMethodComboBox(j, 0, 0).SelectedIndex = 1 Then
						SubIndexMax = 0
					Else
						SubIndexMax = subindex_max_num
					End If
					For k = 0 To SubIndexMax
						Dim CommMultiMin As Integer = 0
						Dim commmultimax As Integer = 0

						If ADCMUXCheckBoxCh(j, k).Checked Then
							CommMultiMin = 1
							commmultimax = extindex_max_num
						Else
							CommMultiMin = 0
							commmultimax = 0
						End If
						For l = CommMultiMin To commmultimax
							DispEquationResultMaskedTextBox(j, k, l).BackColor = DefaultBackColor
							DispEquationResultMaskedTextBox(j, k, l).Update()
						Next
					Next
				Next
			End If

			' Each enabled counter is read with the Counters command: counters 1 to 4 as channels
			' 1 to 4, and the zero-cross counters as 5 and 6. The raw count times its multiplier
			' goes into CounterAccum at the same index and into both the display box and the
			' settings box; a raw 150 with multiplier 0.5 gives 75.
			If Counter1CheckBox.Checked = True Then
				DispCounter1MaskedTextBox.BackColor = Color.Yellow
				DispCounter1MaskedTextBox.Update()
				Thread.Sleep(20)
				recstr = ChannelSetting.SendChannelSetting(1, 0, 0, "Counters", SerialTimeout)
				If recstr.Contains("Err") = False Then
					CounterAccum(1) = Double.Parse(recstr) * CDbl(Counter1MultiplierCoefficientNumericUpDown.Value)
					DispCounter1MaskedTextBox.Text = CounterAccum(1).ToString
					Counter1MaskedTextBox.Text = CounterAccum(1).ToString
				End If
				DispCounter1MaskedTextBox.BackColor = DefaultBackColor
				DispCounter1MaskedTextBox.Update()
			End If
			If Counter2CheckBox.Checked = True Then
				DispCounter2MaskedTextBox.BackColor = Color.Yellow
				DispCounter2MaskedTextBox.Update()
				Thread.Sleep(20)
				recstr = ChannelSetting.SendChannelSetting(2, 0, 0, "Counters", SerialTimeout)
				If recstr.Contains("Err") = False Then
					CounterAccum(2) = Double.Parse(recstr) * CDbl(Counter2MultiplierCoefficientNumericUpDown.Value)
					DispCounter2MaskedTextBox.Text = CounterAccum(2).ToString
					Counter2MaskedTextBox.Text = CounterAccum(2).ToString

				End If
				DispCounter2MaskedTextBox.BackColor = DefaultBackColor
				DispCounter2MaskedTextBox.Update()
			End If
			If Counter3CheckBox.Checked = True Then
				DispCounter3MaskedTextBox.BackColor = Color.Yellow
				DispCounter3MaskedTextBox.Update()
				Thread.Sleep(20)
				recstr = ChannelSetting.SendChannelSetting(3, 0, 0, "Counters", SerialTimeout)
				If recstr.Contains("Err") = False Then
					CounterAccum(3) = Double.Parse(recstr) * CDbl(Counter3MultiplierCoefficientNumericUpDown.Value)
					DispCounter3MaskedTextBox.Text = CounterAccum(3).ToString
					Counter3MaskedTextBox.Text = CounterAccum(3).ToString
				End If
				DispCounter3MaskedTextBox.BackColor = DefaultBackColor
				DispCounter3MaskedTextBox.Update()
			End If
			If Counter4CheckBox.Checked = True Then
				DispCounter4MaskedTextBox.BackColor = Color.Yellow
				DispCounter4MaskedTextBox.Update()
				Thread.Sleep(20)
				recstr = ChannelSetting.SendChannelSetting(4, 0, 0, "Counters", SerialTimeout)
				If recstr.Contains("Err") = False Then
					CounterAccum(4) = Double.Parse(recstr) * CDbl(Counter4MultiplierCoefficientNumericUpDown.Value)
					DispCounter4MaskedTextBox.Text = CounterAccum(4).ToString
					Counter4MaskedTextBox.Text = CounterAccum(4).ToString
				End If
				DispCounter4MaskedTextBox.BackColor = DefaultBackColor
				DispCounter4MaskedTextBox.Update()
			End If
			If ZeroCrossCh1CheckBox.Checked = True Then
				DispZeroCrossCounter1MaskedTextBox.BackColor = Color.Yellow
				DispZeroCrossCounter1MaskedTextBox.Update()
				Thread.Sleep(20)
				recstr = ChannelSetting.SendChannelSetting(5, 0, 0, "Counters", SerialTimeout)
				If recstr.Contains("Err") = False Then
					CounterAccum(5) = Double.Parse(recstr) * CDbl(ZeroCrossCounter1MultiplierCoefficientNumericUpDown.Value)
					DispZeroCrossCounter1MaskedTextBox.Text = CounterAccum(5).ToString
					ZeroCrossCounter1MaskedTextBox.Text = CounterAccum(5).ToString
				End If
				DispZeroCrossCounter1MaskedTextBox.BackColor = DefaultBackColor
				DispZeroCrossCounter1MaskedTextBox.Update()
			End If
			If ZeroCrossCh2CheckBox.Checked = True Then
				DispZeroCrossCounter2MaskedTextBox.BackColor = Color.Yellow
				DispZeroCrossCounter2MaskedTextBox.Update()
				Thread.Sleep(20)
				recstr = ChannelSetting.SendChannelSetting(6, 0, 0, "Counters", SerialTimeout)
				If recstr.Contains("Err") = False Then
					CounterAccum(6) = Double.Parse(recstr) * CDbl(ZeroCrossCounter2MultiplierCoefficientNumericUpDown.Value)
					DispZeroCrossCounter2MaskedTextBox.Text = CounterAccum(6).ToString
					ZeroCrossCounter2MaskedTextBox.Text = CounterAccum(6).ToString
				End If
				DispZeroCrossCounter2MaskedTextBox.BackColor = DefaultBackColor
				DispZeroCrossCounter2MaskedTextBox.Update()
			End If
			' Data for both COM ports comes back in a single COMRECDAT exchange.
			If UseCom1CheckBox.Checked = True Or UseCom2CheckBox.Checked = True Then

				If UseCom1CheckBox.Checked = True Then
					COM1RecievedDataMaskedTextBox.BackColor = Color.Yellow
					COM1RecievedDataMaskedTextBox.Update()
				End If
				If UseCom2CheckBox.Checked = True Then
					COM2RecievedDataMaskedTextBox.BackColor = Color.Yellow
					COM2RecievedDataMaskedTextBox.Update()
				End If
				Thread.Sleep(20)
				Dim timeoutmax As Integer
				' The wait is the preheat combo's selected index times 1000, plus each enabled
				' port's transmission interval. Index 2, with COM1 at 500 and COM2 off, gives
				' 2500.
				timeoutmax = COM_12VPreheatTimeComboBox.SelectedIndex * 1000
				If UseCom1CheckBox.Checked = True Then
					timeoutmax += COM1TransmissionIntervalNumericUpDown.Value
				End If
				If UseCom2CheckBox.Checked = True Then
					timeoutmax += COM2TransmissionIntervalNumericUpDown.Value
				End If
				recstr = ChannelSetting.SendChannelSetting(0, 0, 0, "COMRECDAT", timeoutmax)
				If recstr.Contains("Err") = False Then
					Dim totaldat As String
					Dim com1dat, com2dat, tempdat As String
					' For "COM1DATA:abcCOM2DATA:xyz", the text from COM2DATA: on gives "xyz".
					' Removing "COM2DATA:xyz" from the full reply leaves "COM1DATA:abc", and
					' Remove(0, ...) cuts the first nine characters to give "abc", so the COM1
					' marker is expected at the start.
					If recstr.Contains("COM1DATA:") Then
						totaldat = recstr
						If recstr.Contains("COM2DATA:") Then
							totaldat = recstr.Substring(totaldat.IndexOf("COM2DATA:"))
							com2dat = totaldat.Remove(0, Len("COM2DATA:"))
							totaldat = recstr
							totaldat = totaldat.Remove(totaldat.IndexOf("COM2DATA:"), Len("COM2DATA:") + Len(com2dat))
							com1dat = totaldat.Remove(0, Len("COM1DATA:"))
						Else
							com1dat = totaldat.Remove(0, Len("COM1DATA:"))
						End If
						COM1RecievedDataMaskedTextBox.Text = com1dat
					End If
					' The COM2 text is extracted again on its own, so a reply holding only
					' COM2DATA: fills just the COM2 box.
					If recstr.Contains("COM2DATA:") Then
						totaldat = recstr
						totaldat = totaldat.Substring(totaldat.IndexOf("COM2DATA:"))
						com2dat = totaldat.Remove(0, Len("COM2DATA:"))
						COM2RecievedDataMaskedTextBox.Text = com2dat

					End If
				End If
				If UseCom1CheckBox.Checked = True Then
					COM1RecievedDataMaskedTextBox.BackColor = DefaultBackColor
					COM1RecievedDataMaskedTextBox.Update()
				End If
				If UseCom2CheckBox.Checked = True Then
					COM2RecievedDataMaskedTextBox.BackColor = DefaultBackColor
					COM2RecievedDataMaskedTextBox.Update()
				End If
				Thread.Sleep(20)
			End If
			' SendCR is reached only when the refresh runs to the end without an exception, cancel
			' or failed battery read.
			ChannelSetting.SendCR()
		Catch ex As Exception
			' A reply that does not parse, such as a short clock, ends the refresh as a timeout.
			MessageBox.Show("Communication timeout!" + vbCrLf + "Logger Not Found!", DialogTitleStr, MessageBoxButtons.OK,
							MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
		Finally
			' However the refresh ends, the buttons are given back.
			DispRefleshButton.Enabled = True
			DispRefleshCancelButton.Enabled = False
			DispAutoReadButton.Enabled = True
		End Try
	End Sub
	''' <summary>
	''' Delegates entirely to DataConvert.MesuredDataConvert; ToggleConnectBtnStatus does not touch
	''' this menu item, so it does not follow the connection state.
	''' </summary>
	Private Sub ConvertDataFileToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ConvertDataFileToolStripMenuItem.Click
		DataConvert.MesuredDataConvert()
	End Sub

End Class
