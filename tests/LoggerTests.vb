Imports E_LOGsetting

' The logger's jobs, each from the program's start against the logger stand-in.
Public Class LoggerTests
    ''' <summary>
    ''' Connect reads the serial number and firmware version into the form. A serial number written
    ''' to the logger shows on the next connect, which proves it is read again and not kept from
    ''' before.
    ''' </summary>
    <Fact>
    Public Sub ConnectShowsSerialAndVersionAndDisconnectClosesThePort()
        Using p As New Program
            Dim f As MainForm = p.Main
            p.Connect()
            p.Ui(Sub()
                     Assert.Equal("DisConnect", f.ComConnectButton.Text)
                     Assert.StartsWith("ELOG-", f.SerialNumberTextBox.Text)
                     Assert.Equal("1.50", f.OSversionTextBox.Text)
                 End Sub)
            ' The returned text contains the command's name.
            Assert.Contains("WriteSerialNo", p.SetValue(0, 0, 0, "WriteSerialNo", "ELOG-4711"))
            ' Disconnect closes the port and sets the button text back to Connect before the
            ' reconnect below.
            p.Ui(Sub() f.DisconnectToolStripMenuItem.PerformClick())
            p.Ui(Sub()
                     Assert.False(f.USBSerialPort.IsOpen)
                     Assert.Equal("Connect", f.ComConnectButton.Text)
                 End Sub)
            p.Connect()
            p.Ui(Sub() Assert.Equal("ELOG-4711", f.SerialNumberTextBox.Text))
        End Using
    End Sub

    <Fact>
    Public Sub ConnectWithNoLoggerSaysSoAndStaysDisconnected()
        ' socat makes a pseudo-terminal at /dev/ttyACM1 whose other end only runs sleep, so the
        ' port opens but nothing ever answers.
        Using silent = Diagnostics.Process.Start("socat", "pty,link=/dev/ttyACM1,raw,echo=0 EXEC:'sleep 300'")
            ' This gives socat time to create the link before the Program starts, because the
            ' program's port list is made at its start.
            Threading.Thread.Sleep(1000)
            Using p As New Program
                Dim f As MainForm = p.Main
                ' The timeout shows one message box. OK closes it, and the port is left closed.
                Dim texts = p.Answer(Sub() p.Connect("/dev/ttyACM1"), DialogResult.OK)
                Assert.Equal("Communication timeout!" & vbCrLf & "Logger Not Found!", texts.Single())
                p.Ui(Sub()
                         Assert.False(f.USBSerialPort.IsOpen)
                         Assert.Equal("Connect", f.ComConnectButton.Text)
                     End Sub)
            End Using
            ' socat is killed here and not left to run out its 300 seconds.
            silent.Kill()
        End Using
    End Sub

    <Fact>
    Public Sub SetTimeSetsTheLoggerClock()
        Using p As New Program
            Dim f As MainForm = p.Main
            p.Connect()
            ' Two times are set and read back, the second one ten seconds before midnight.
            For Each time In {#3/4/2025 5:06:07 AM#, #12/30/2031 11:59:50 PM#}
                p.Ui(Sub()
                         ' Synchronisation is cleared before the pickers are set. The date picker
                         ' gets the date part and the time picker gets the full value.
                         f.ClockSynchroCheckBox.Checked = False
                         f.BaseDateTimePicker1.Value = time.Date
                         f.BaseDateTimePicker2.Value = time
                         f.SetTimeBtn.PerformClick()
                         f.DispRefleshButton.PerformClick()
                         Dim shown = Date.ParseExact(f.DispLoggerClockMaskedTextBox.Text, "yyyy/MM/dd HH:mm:ss", Nothing)
                         ' The read-back may lag by up to 3 seconds, for the time between setting
                         ' and reading, but it must never be earlier than the time that was set.
                         Assert.InRange((shown - time).TotalSeconds, 0, 3)
                     End Sub)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub ALoggerThatAnswersWithAnErrorOrAShortClockIsReported()
        Using logger As New ScriptedLogger, p As New Program
            Dim f As MainForm = p.Main
            p.Connect(ScriptedLogger.Port)
            ' An Err reply to setting the clock is reported with the same text as no answer at
            ' all.
            logger.Script("Set 000 RTCCTime", "Err 02\n")
            Assert.Equal({"Communication timeout!" & vbCrLf & "Logger Not Found!"}, p.Answer(Sub() f.SetTimeBtn.PerformClick(), DialogResult.OK))
            ' A clock reply too short to read ends Read Now with the buttons given back.
            logger.Script("Send 000 BATVOL", "BATVOL\n5000000\n", "Send 000 RTCCTime", "RTCCTime\n25:03:04\n")
            ' Answer returns once the click handler has ended, so the button states below are the
            ' ones left after the failure.
            Assert.Equal({"Communication timeout!" & vbCrLf & "Logger Not Found!"}, p.Answer(Sub() f.DispRefleshButton.PerformClick(), DialogResult.OK))
            p.Ui(Sub()
                     Assert.True(f.DispRefleshButton.Enabled)
                     Assert.True(f.DispAutoReadButton.Enabled)
                     Assert.False(f.DispRefleshCancelButton.Enabled)
                 End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub ReadNowShowsWhatTheLoggerMeasures()
        Using p As New Program
            Dim f As MainForm = p.Main
            p.Connect()
            ' Channel 3 on the 1250 mV range, in the form and in the logger; a MUX on channel 2.
            p.SetValue(3, 0, 0, "VolRange", "5")
            ' COM1 is switched on in the logger with the name GPS, and the form's UseCom1CheckBox
            ' below matches it. Its received text starts with that name followed by a #.
            p.SetValue(1, 0, 0, "UseCOM", "1")
            p.SetValue(1, 0, 0, "ComName", "GPS")
            p.Ui(Sub()
                     f.ADCInputRangeComboBox(2, 0, 0).SelectedIndex = 1
                     f.ADCMUXCheckBoxCh(1, 0).Checked = True
                     f.Counter2CheckBox.Checked = True
                     f.UseCom1CheckBox.Checked = True
                     f.DispRefleshButton.PerformClick()
                     ' Inputs are 100 mV a channel, 10 mV a port, 1 mV a MUX row, plus 0.5 mV.
                     Assert.Equal("100.50", f.DispMeasuredVoltageMaskedTextBox(0, 0, 0).Text)
                     Assert.Equal("300.50", f.DispMeasuredVoltageMaskedTextBox(2, 0, 0).Text)
                     ' Form row 1 is channel 2 and extension 3 is a MUX row: 200 + 3 + 0.5 gives
                     ' 203.50.
                     Assert.Equal("203.50", f.DispMeasuredVoltageMaskedTextBox(1, 0, 3).Text)
                     Assert.InRange(Double.Parse(f.DispBatteryVoltageMaskedTextBox.Text), 3.5, 3.61)
                     Assert.InRange(Double.Parse(f.TemperatureMaskedTextBox.Text), 22.4, 23.6)
                     Assert.True(Double.Parse(f.DispCounter2MaskedTextBox.Text) > 0)
                     Assert.StartsWith("GPS#", f.COM1RecievedDataMaskedTextBox.Text)
                     ' Read Auto reads on the timer until Stop.
                     f.DispBatteryVoltageMaskedTextBox.Text = ""
                     f.DispAutoReadButton.PerformClick()
                     Assert.Equal("Stop", f.DispAutoReadButton.Text)
                 End Sub)
            p.WaitUntil(Function() f.DispBatteryVoltageMaskedTextBox.Text <> "")
            p.Ui(Sub()
                     f.DispAutoReadButton.PerformClick()
                     Assert.Equal("Read Auto", f.DispAutoReadButton.Text)
                     ' Stop also clears AutoReloadFlg. The Read Now button can still be disabled
                     ' while a read finishes, hence the wait that follows.
                     Assert.False(f.AutoReloadFlg)
                 End Sub)
            p.WaitUntil(Function() f.DispRefleshButton.Enabled)
            ' Stop can leave the cancel flag set, which the next Read Now clears; from a clear flag a
            ' full Read Now fills the last channel, and Read Stop during Read Now ends the scan before it.
            p.Ui(Sub()
                     f.DispRefleshButton.PerformClick()
                     Assert.False(f.ReadChCancelFlg)
                     f.DispMeasuredVoltageMaskedTextBox(7, 0, 0).Text = ""
                     ' Row 7 is channel 8: 800 + 0.5 gives 800.50 once the scan reaches it.
                     f.DispRefleshButton.PerformClick()
                     Assert.Equal("800.50", f.DispMeasuredVoltageMaskedTextBox(7, 0, 0).Text)
                     f.DispMeasuredVoltageMaskedTextBox(7, 0, 0).Text = ""
                 End Sub)
            ' Both clicks are queued without waiting, so the cancel click runs while Read Now is
            ' still scanning and row 7 stays empty.
            f.BeginInvoke(Sub() f.DispRefleshButton.PerformClick())
            f.BeginInvoke(Sub() f.DispRefleshCancelButton.PerformClick())
            p.WaitUntil(Function() f.DispRefleshButton.Enabled)
            p.Ui(Sub() Assert.Equal("", f.DispMeasuredVoltageMaskedTextBox(7, 0, 0).Text))
        End Using
    End Sub

    <Fact>
    Public Sub ClearCounterClearsItInTheLoggerAndOnTheForm()
        Using p As New Program
            Dim f As MainForm = p.Main
            p.Connect()
            p.Ui(Sub() f.MainTabControl.SelectedTab = f.DIOSettingTabPage)
            For Each ch In {3, 5}
                ' The counter is read from the logger first and copied into the box, so that a
                ' fall in both can be checked after the clear.
                Dim counter = CInt(p.Send(ch, 0, 0, "Counters"))
                ' Channel 3 uses a pulse counter's clear button, and channel 5 uses the first
                ' zero-cross counter's button.
                Dim button = If(ch = 3, f.Counter3ClearButton, f.ZeroCross1ClearBoxButton)
                Dim box = If(ch = 3, f.Counter3MaskedTextBox, f.ZeroCrossCounter1MaskedTextBox)
                p.Ui(Sub() box.Text = counter.ToString)
                Assert.Equal({"Reset Counter Ch" & ch & "?"}, p.Answer(Sub() button.PerformClick(), DialogResult.OK))
                p.Ui(Sub() Assert.Equal("0", box.Text))
                ' The check is strictly lower rather than zero, so counts that arrive after the
                ' clear still pass.
                Assert.True(CInt(p.Send(ch, 0, 0, "Counters")) < counter)
            Next
        End Using
    End Sub
End Class
