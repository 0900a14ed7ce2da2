Imports E_LOGsetting

' The start and the main window's jobs, each from the program's own start.
Public Class StartTests
    ''' <summary>
    ''' This checks the main window's first state after start: tab names, status texts, and pickers
    ''' set to now.
    ''' </summary>
    <Fact>
    Public Sub MainWindowOpensWithItsTabsStatusAndClock()
        Using p As New Program
            Dim f As MainForm = p.Main
            For i = 1 To 100
                ' The loop waits up to ten seconds (100 tries of 100 ms) for the status label to
                ' leave its designer text, which shows that startup has filled the status strip.
                If p.Ui(Function() f.ToolStripStatusLabel1.Text) <> "ToolStripStatusLabel1" Then Exit For
                Threading.Thread.Sleep(100)
            Next
            p.Ui(Sub()
                     Assert.Equal({"Analog Setting", "Counter Setting", "COM Setting", "Physical Value Setting"},
                                  f.MainTabControl.TabPages.Cast(Of TabPage).Select(Function(t) t.Text))
                     Assert.Contains("COM Port", f.ToolStripStatusLabel1.Text)
                     ' These are the totals for the form's untouched defaults: no preheat, 0.60 s
                     ' of operating time and a 600 s interval.
                     Assert.Equal("Total Preheat Time:0sec", f.TotalPreheatTimeToolStripStatusLabel.Text)
                     Assert.Equal("Total Operating Time:0.60sec", f.TotalOperatingTimeToolStripStatusLabel.Text)
                     Assert.Equal("Measure Interval:600sec", f.ToolStripStatusLabel3.Text)
                     Assert.Equal(Date.Today, f.BaseDateTimePicker1.Value.Date)
                     ' The time picker may be up to one second ahead of the clock or up to 3 s
                     ' behind it when read.
                     Assert.InRange((Date.Now - f.BaseDateTimePicker2.Value).TotalSeconds, -1, 3)
                 End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub AnalogSettingsChangeTheRowsAndTotals()
        Using p As New Program
            Dim f As MainForm = p.Main
            p.Ui(Sub()
                     ' Unchecking a channel locks its row and blanks its reading.
                     f.ADCActivationCheckBox(1, 0, 0).Checked = False
                     Assert.False(f.ADCSensorNameTextBox(1, 0, 0).Enabled)
                     Assert.Equal("----.----", f.DispMeasuredVoltageMaskedTextBox(1, 0, 0).Text)
                     f.ADCActivationCheckBox(1, 0, 0).Checked = True
                     Assert.True(f.ADCSensorNameTextBox(1, 0, 0).Enabled)
                     ' MUX adds the extension rows and locks the main row.
                     f.ADCMUXCheckBoxCh(0, 0).Checked = True
                     ' Created, not Visible: the extension row's control exists once the MUX is
                     ' on.
                     Assert.True(f.ADCActivationCheckBox(0, 0, 1).Created)
                     Assert.False(f.ADCActivationCheckBox(0, 0, 0).Enabled)
                     ' A MUX row switched from differential to single-ended keeps its range.
                     f.ADCMeasureMethodComboBox(0, 0, 1).SelectedIndex = 0
                     Assert.Equal(2, f.ADCInputRangeComboBox(0, 0, 1).SelectedIndex)
                     ' Turning the MUX off re-enables the main row and leaves it checked.
                     f.ADCMUXCheckBoxCh(0, 0).Checked = False
                     Assert.True(f.ADCActivationCheckBox(0, 0, 0).Checked)
                     ' Differential lists the +- ranges; single-ended the 0-x ones.
                     f.ADCMeasureMethodComboBox(2, 0, 0).SelectedIndex = 0
                     Assert.Equal("0-5000mV", f.ADCInputRangeComboBox(2, 0, 0).Text)
                     ' A resistive sensor has no supply voltage or preheat.
                     f.ADCSensorTypeComboBox(2, 0, 0).SelectedIndex = 3
                     Assert.False(f.ADCPreheatTimeComboBox(2, 0, 0).Enabled)
                     ' The preheat total follows the preheat combos: 1 s here and the pt100's 0.1 s.
                     f.ADCPreheatTimeComboBox(4, 0, 0).SelectedIndex = 4
                     Assert.Equal("Total Preheat Time:1.1sec", f.TotalPreheatTimeToolStripStatusLabel.Text)
                     ' The all-rows combos set every row: index 5 reaches all eight preheat
                     ' combos, and sensor voltage index 2 shows as 5V on row 5.
                     f.ADCSettingAllPreheatTimedSetCombobox.SelectedIndex = 5
                     Assert.All(Enumerable.Range(0, 8), Sub(i) Assert.Equal(5, f.ADCPreheatTimeComboBox(i, 0, 0).SelectedIndex))
                     f.ADCSettingAllSensorVoltageSetCombobox.SelectedIndex = 2
                     Assert.Equal("5V", f.ADCSensorVoltageComboBox(5, 0, 0).Text)
                     ' The box is checked first so that setting it to False is a real change,
                     ' because CheckedChanged does not fire when the value stays the same.
                     f.ADCAllChActivateCheckBox.Checked = True
                     f.ADCAllChActivateCheckBox.Checked = False
                     Assert.False(f.ADCActivationCheckBox(6, 0, 0).Checked)
                     f.ADCAllChActivateCheckBox.Checked = True
                     Assert.True(f.ADCActivationCheckBox(6, 0, 0).Checked)
                     ' A 5 s interval is shorter than the operating time.
                     f.ADCIntervalComboBox.Focus()
                     f.ADCIntervalComboBox.SelectedIndex = 3
                 End Sub)
            ' Answer waits for the warning box, and after OK the interval is set back to 30 s.
            Dim texts = p.Answer(Sub() f.SettingFileNameTextBox.Focus(), DialogResult.OK)
            Assert.StartsWith("Measurement Interval shuld to be longer", texts.Single())
            p.Ui(Sub() Assert.Equal("30sec", f.ADCIntervalComboBox.Text))
        End Using
    End Sub

    <Fact>
    Public Sub ComAndCounterSettingsChangeTheForm()
        Using p As New Program
            Dim f As MainForm = p.Main
            p.Ui(Sub()
                     ' Switching counter 2 on shows 0 in its display, and switching it off blanks
                     ' its setting box.
                     f.Counter2CheckBox.Checked = True
                     Assert.Equal("0", f.DispCounter2MaskedTextBox.Text)
                     f.Counter2CheckBox.Checked = False
                     Assert.Equal("", f.Counter2MaskedTextBox.Text)
                     f.ZeroCrossCh1CheckBox.Checked = True
                     ' With one zero-cross channel on, the measuring time is 1.6 s, compared to
                     ' six decimals; adding COM1 below makes it longer.
                     Assert.Equal(1.6, f.MesurementTime, 6)
                     f.UseCom1CheckBox.Checked = True
                     ' 9600 baud, and the default text length, interval and 12 V preheat.
                     Assert.True(f.MesurementTime > 1.6)
                     ' Continuous COM logging takes over row 0, the interval and battery logging.
                     ' Switching it off gives all three back, with battery logging checked again.
                     f.COMContinuousLoggingCheckBox.Checked = True
                     Assert.False(f.ADCActivationCheckBox(0, 0, 0).Checked)
                     Assert.False(f.ADCActivationCheckBox(0, 0, 0).Enabled)
                     Assert.Equal(0, f.ADCIntervalComboBox.SelectedIndex)
                     Assert.False(f.LogBatteryVoltageCheckBox.Enabled)
                     f.COMContinuousLoggingCheckBox.Checked = False
                     Assert.True(f.ADCActivationCheckBox(0, 0, 0).Checked)
                     Assert.True(f.ADCIntervalComboBox.Enabled)
                     Assert.True(f.LogBatteryVoltageCheckBox.Checked)
                 End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub BatteryLifeComesFromCapacity()
        Using p As New Program
            Dim f As MainForm = p.Main
            p.Ui(Sub()
                     ' 8 channels, no preheat: 1.8 s a measurement at 80 mA, 144 a day.
                     f.BatterrCapacityInputNumericUpDown.Value = 2400
                     f.BatterrLifeCalcButton.PerformClick()
                     ' 1.8 / 3600 h at 80 mA is 0.04 mAh a measurement and 5.76 mAh a day at 144
                     ' measurements, so 2400 mAh lasts 416.7 days. Both sides format with the same
                     ' culture.
                     Assert.Equal((2400 / (1.8 / 3600 * 80) / 144).ToString("0.0"), f.BatterrLifeMaskedTextBox.Text)
                 End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub AboutOpensAndCloseAsksFirst()
        Using p As New Program
            Dim f As MainForm = p.Main
            ' The About box is modal, so its click is only started and the box is then awaited.
            f.BeginInvoke(Sub() f.AbooutToolStripMenuItem.PerformClick())
            Dim about = p.WaitForForm(Function(w) TypeOf w Is AboutBox1)
            Assert.Contains("Version ", p.Ui(Function() about.Controls.Cast(Of Control).First().Text))
            p.Ui(Sub() DirectCast(about, AboutBox1).OKButton.PerformClick())
            ' Cancel keeps the window open. OK lets it close, and after that Dispose returns at
            ' once because Main is already disposed.
            Assert.Equal({"Close Aplication?"}, p.Answer(Sub() f.CloseToolStripMenuItem.PerformClick(), DialogResult.Cancel))
            Assert.False(p.Ui(Function() f.IsDisposed))
            Assert.Equal({"Close Aplication?"}, p.Answer(Sub() f.Close(), DialogResult.OK))
            Assert.True(f.IsDisposed)
        End Using
    End Sub
End Class
