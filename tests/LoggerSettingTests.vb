Imports E_LOGsetting

' Setting the logger up from the form, reading it back into a fresh program, and factory defaults.
Public Class LoggerSettingTests
    ''' <summary>
    ''' Values typed into the form go to the logger and to a file, and then a second program with
    ''' fresh forms reads them back from the logger alone. Form row n reaches the logger at index
    ''' n+1: row 1's sensor name "Flow" is asked for at Send(2, 0, 0).
    ''' </summary>
    <Fact>
    Public Sub SaveToLoggerAndBothThenAFreshProgramReadsItBack()
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "both.esf")
        ' The file is deleted first, so the Contains check further down can only pass on text
        ' written by this run.
        IO.File.Delete(file)
        Using p As New Program
            Dim f As MainForm = p.Main
            p.Connect()
            p.Ui(Sub()
                     f.SettingFileNameTextBox.Text = "Plant7"
                     f.StationNameTextBox.Text = "North"
                     f.ADCSensorNameTextBox(1, 0, 0).Text = "Flow"
                     f.ADCPreheatTimeComboBox(1, 0, 0).SelectedIndex = 4
                     f.ADCActivationCheckBox(3, 0, 0).Checked = False
                     f.ADCMeasureMethodComboBox(4, 0, 0).SelectedIndex = 0
                     f.ADCInputRangeComboBox(4, 0, 0).SelectedIndex = 1
                     f.ADCMUXCheckBoxCh(5, 0).Checked = True
                     f.Counter4CheckBox.Checked = True
                     f.PulseCounter4NameTextBox.Text = "Rain"
                     f.UseCom2CheckBox.Checked = True
                     f.COM2SensornameTextBox.Text = "Wind"
                     f.COM2DatastringslengthNumericUpDown.Value = 40
                     f.ADCIntervalComboBox.SelectedIndex = 10
                 End Sub)
            ' Open starts the click without waiting and returns once the save dialog is showing,
            ' because the dialog is modal and would block a Ui call.
            Dim d = p.Open(Of SaveSettingFileDialog)(Sub() f.SaveSettingFileButton.PerformClick())
            p.Ui(Sub() d.SaveSettingFileToLoggerButton.PerformClick())
            Assert.Equal("Plant7", p.Send(0, 0, 0, "SetFName"))
            Assert.Equal("North", p.Send(0, 0, 0, "StatName"))
            Assert.Equal("10", p.Send(0, 0, 0, "Interval"))
            Assert.Equal("Flow", p.Send(2, 0, 0, "SensName"))
            ' The preheat index 4 comes back as "4", and the interval index 10 set above came back
            ' as "10".
            Assert.Equal("4", p.Send(2, 0, 0, "PreheatT"))
            Assert.Equal("0", p.Send(4, 0, 0, "ActiveCh"))
            Assert.Equal("0", p.Send(5, 0, 0, "MeMethod"))
            ' The input range does not map one to one: index 1 on form row 4 is read as "5" at
            ' logger index 5.
            Assert.Equal("5", p.Send(5, 0, 0, "VolRange"))
            Assert.Equal("1", p.Send(6, 0, 0, "UseMUXCh"))
            ' Checking the MUX on form row 5 also leaves its extension row 4 active in the logger.
            Assert.Equal("1", p.Send(6, 0, 4, "ActiveCh"))
            Assert.Equal("1", p.Send(4, 0, 0, "UseCount"))
            Assert.Equal("Rain", p.Send(4, 0, 0, "CntName"))
            Assert.Equal("1", p.Send(2, 0, 0, "UseCOM"))
            Assert.Equal("Wind", p.Send(2, 0, 0, "ComName"))
            Assert.Equal("3 0 0 0 0 1 40", p.Send(2, 0, 0, "COMPORTSETTING"))

            p.Ui(Sub() f.StationNameTextBox.Text = "South")
            d = p.Open(Of SaveSettingFileDialog)(Sub() f.SaveSettingFileButton.PerformClick())
            ' The Both button shows a file dialog, so it is clicked without waiting and AnswerFile
            ' fills in the path. The save dialog is then awaited until it is closed or hidden.
            d.BeginInvoke(Sub() d.SaveSettingFileBothButton.PerformClick())
            p.AnswerFile(file)
            p.WaitUntil(Function() d.IsDisposed OrElse Not d.Visible)
            Assert.Contains("StationName,South", IO.File.ReadAllText(file))
            Assert.Equal("South", p.Send(0, 0, 0, "StatName"))
            ' The setting file name sent with the file save is the chosen file's name without its
            ' extension, and it replaces "Plant7".
            Assert.Equal("both", p.Send(0, 0, 0, "SetFName"))
        End Using

        ' A new Program builds new default form instances on its own thread, so everything
        ' asserted below has to come from the logger.
        Using p As New Program
            Dim f As MainForm = p.Main
            p.Connect()
            Dim d = p.Open(Of ReadSettingFileDialog)(Sub() f.ReadSettingFileButton.PerformClick())
            p.Ui(Sub() d.ReadSettingFileFromLoggerButton.PerformClick())
            p.Ui(Sub()
                     Assert.Equal("both", f.SettingFileNameTextBox.Text)
                     Assert.Equal("South", f.StationNameTextBox.Text)
                     ' The name is trimmed, so spaces around it as read back do not fail the
                     ' check.
                     Assert.Equal("Flow", f.ADCSensorNameTextBox(1, 0, 0).Text.Trim())
                     Assert.Equal(4, f.ADCPreheatTimeComboBox(1, 0, 0).SelectedIndex)
                     Assert.False(f.ADCActivationCheckBox(3, 0, 0).Checked)
                     Assert.Equal(0, f.ADCMeasureMethodComboBox(4, 0, 0).SelectedIndex)
                     Assert.True(f.ADCMUXCheckBoxCh(5, 0).Checked)
                     Assert.True(f.ADCActivationCheckBox(5, 0, 4).Checked)
                     Assert.True(f.Counter4CheckBox.Checked)
                     Assert.Equal("Rain", f.PulseCounter4NameTextBox.Text)
                     Assert.True(f.UseCom2CheckBox.Checked)
                     Assert.Equal("Wind", f.COM2SensornameTextBox.Text)
                     ' NumericUpDown.Value is a Decimal, hence the 40D literal.
                     Assert.Equal(40D, f.COM2DatastringslengthNumericUpDown.Value)
                     Assert.Equal(10, f.ADCIntervalComboBox.SelectedIndex)
                 End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub SaveToLoggerReportsAClosedPortAndNoStorage()
        Using logger As New ScriptedLogger, p As New Program
            Dim f As MainForm = p.Main
            ' Before any Connect the port is closed, and WriteSettingToLogger returns 0.
            Assert.Equal(0, CInt(p.Ui(Function() Global.E_LOGsetting.My.MyProject.Forms.SaveSettingFileDialog.WriteSettingToLogger(0))))
            p.Connect(ScriptedLogger.Port)
            ' A MediaDetect reply carrying an error line makes the save report that no storage was
            ' found.
            logger.Script("Send 000 MediaDetect", "MediaDetect\nErr 01\n")
            Dim d = p.Open(Of SaveSettingFileDialog)(Sub() f.SaveSettingFileButton.PerformClick())
            ' The click is only started, so its IAsyncResult can be handed to AnswerBoxes, which
            ' answers the message box and then ends the call.
            Dim done = d.BeginInvoke(Sub() d.SaveSettingFileToLoggerButton.PerformClick())
            Assert.Equal({"Can't find storage!"}, p.AnswerBoxes(done, DialogResult.OK))
        End Using
    End Sub

    <Fact>
    Public Sub DefaultsToFactorySettingResetsTheFormAndTheLogger()
        Using p As New Program
            Dim f As MainForm = p.Main
            p.Connect()
            p.Ui(Sub()
                     f.SettingFileNameTextBox.Text = "Custom"
                     f.ADCSensorNameTextBox(1, 0, 0).Text = "Level"
                     f.Counter1CheckBox.Checked = True
                 End Sub)
            ' The same changes are made in the logger directly, so the reset has something to undo
            ' on both sides.
            p.SetValue(0, 0, 0, "SetFName", "Custom")
            p.SetValue(2, 0, 0, "SensName", "Level")
            p.SetValue(1, 0, 0, "UseCount", "1")
            p.SetValue(2, 0, 0, "UseMUXCh", "1")
            ' OK confirms the reset. Answer returns once the click handler has finished, so the
            ' form and the logger can be checked right after.
            Assert.Equal({"Restore Defaults Factory Setting?"}, p.Answer(Sub() f.DefaultsToFactorySettingToolStripMenuItem.PerformClick(), DialogResult.OK))
            p.Ui(Sub()
                     Assert.Equal("DefaultSetting", f.SettingFileNameTextBox.Text)
                     Assert.Equal("Sensor3", f.ADCSensorNameTextBox(1, 0, 0).Text)
                     Assert.False(f.Counter1CheckBox.Checked)
                     Assert.False(f.ADCMUXCheckBoxCh(1, 0).Checked)
                 End Sub)
            Assert.Equal("DefaultSetting", p.Send(0, 0, 0, "SetFName"))
            Assert.Equal("Sensor3", p.Send(2, 0, 0, "SensName"))
            Assert.Equal("0", p.Send(1, 0, 0, "UseCount"))
            Assert.Equal("0", p.Send(2, 0, 0, "UseMUXCh"))
            ' MeMethod was never changed here, so this reads the value that the reset leaves at
            ' logger index 2.
            Assert.Equal("1", p.Send(2, 0, 0, "MeMethod"))
        End Using
    End Sub
End Class
