Imports System.IO

'ADC Tab data convert
''' <summary>
''' Logger Datafile to CSV convert
''' </summary>
''' <remarks></remarks>
Public Class DataConvert
    Inherits MainForm

    ''' <summary>
    ''' Function that convert datafile to csv
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function MesuredDataConvert()
        ' Holds the PCB temperature decoded from the current record. Sensor types 1 and 2 add it
        ' to their converted value. It is set before the analog columns of the same record are
        ' decoded, because the PCB column comes first in each record. When PCB temperature is not
        ' logged it keeps its default of 0.
        Dim pcbtempdouble As Double
        ' Sensor type index read from field 5 of an ADC settings line. Field 6 of the same line
        ' uses it to set the sensor type combo, so it carries a value from one field to the next.
        Dim sensortypeindex As Integer
        'EMJ File Open Dialog
        Dim MainDataOpenD As New System.Windows.Forms.OpenFileDialog
        ' Output path is the chosen file name without its last four characters. Each CSV is this
        ' base plus "_", folderindex and ".csv", so "run1.emj" gives "run1_0.csv" and, after a
        ' split, "run1_1.csv".
        Dim savefoldername As String
        Dim folderindex As Integer = 0
        MainDataOpenD.FileName = ""
        ' The first filter entry shows only .emj files, and the second lists any file. The header
        ' check further down is what rejects files of the wrong format.
        MainDataOpenD.Filter = "E-LOGDataFile(*.emj)|*.emj|すべてのファイル(*.*)|*.*"
        MainDataOpenD.FilterIndex = 1
        MainDataOpenD.Title = "Convert E-LOG DataFile"
        MainDataOpenD.RestoreDirectory = True
        MainDataOpenD.CheckFileExists = True
        MainDataOpenD.CheckPathExists = True

        ' Nothing is converted unless the user confirms a file. On Cancel, control falls through
        ' to E0 and the function returns 1.
        If MainDataOpenD.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            'Main Measured data Save Folder
            savefoldername = MainDataOpenD.FileName.Remove(MainDataOpenD.FileName.Length - 4, 4)
            ' Opened before the Try so that every exit path below can close it: rejection, cancel
            ' at the end position prompt, read or parse error, outer error and normal completion.
            Dim binaryread As New FileStream(MainDataOpenD.FileName, FileMode.Open, FileAccess.Read)
            Dim calc As Integer = 0
            ' Dim buf(8192) allocates 8193 bytes, so each Read returns at most 8193 bytes.
            Dim buf(8192), searchbuf(8192) As Byte
            Dim searchdataindex As Integer = 1
            ' 1-based number of the current field within the current line. In the header it
            ' selects which setting a field holds. In records it counts decoded columns, and the
            ' analog columns use it to index the per-sensor lists. It is reset to 0 at every line
            ' end.
            Dim datcount As Integer = 0
            Dim deviceonoff As Integer = 0
            Dim digitalsensorcount As Integer = 0
            ' Six counter slots in fixed order: pulse counters 1 to 4 at indexes 0 to 3,
            ' zero-cross counters 1 and 2 at indexes 4 and 5. A True slot means that counter is
            ' active and has a 4-byte column in every record. The coefficient at the same index
            ' scales its raw count, and tempdigitalcountdata keeps the last raw count.
            Dim incountdataisanalog(5) As Boolean
            Dim datacountmultiplycoefficient(5) As Double
            Dim tempdigitalcountdata(5) As Integer
            Dim comsensorcount As Integer = 0
            Dim com1datalength As Integer = 0
            Dim com2datalength As Integer = 0
            Dim ADCDataconvert, pcbtempsumvalue As Double
            ' Set when the header reports a record count of 0 and the user chooses to continue.
            ' While it is set, the expected count is extended one record at a time by peeking at
            ' the next record number.
            Dim endpositionmissing As Boolean = False
            Dim dataline As Integer = 0
            Dim fieldstart As Integer = 0
            ' Index in buf of the LF that ended the last complete line. When a buffer ends in the
            ' middle of a record, the stream is rewound to the byte just after it.
            Dim lineendposition As Integer = 0
            Dim auexmode As Integer = 0
            Dim auex As Integer = 0
            Dim headercolumncount As Integer = 0
            Dim maxlineindex As Integer = 65300
            ' True when the scan stands at the first byte of a record, which is the first byte of
            ' its 4-byte measurement number.
            Dim positionflag As Boolean = True
            Dim analogsensorcount As Integer = 0
            Dim fieldtext As String = ""
            Dim headerline As String = ""
            Dim pcbtempstring As String = "0"
            ' Text of the field before the current one. The expected record count is taken from
            ' the field that follows one normalised to MeasureNumber.
            Dim previousfield As String = "0"
            Dim outputfilebuffer As String = "0"
            Dim valuecontainer4byte(3), valuecontainer8byte(7) As Byte
            ' numbercontainerzero is the number of the record just converted and
            ' numbercontainersecond the one before it. Both start at 0, so the first record
            ' converted must be number 1. numbercontainerfourth is the expected total taken from
            ' the header.
            Dim numbercontainerzero As UInt32 = 0
            Dim numbercontainersecond As UInt32 = 0
            Dim numbercontainerfirst As UInt32 = 0
            Dim numbercontainerfourth As UInt32 = 0
            Dim measureddataline As UInt32 = 0
            Dim valueconvert As Integer = 0
            Dim variablereplaceneed As Boolean = False
            Dim rawvalue As Integer = 0
            Dim headeritems() As String
            Dim fileformatcheck As Boolean = False
            Dim headerreader As StreamReader
            Dim MainDataStreamW As StreamWriter
            Dim adcindex As Integer = 0
            Dim adcsubindex As Integer = 0
            Dim adcextindex As Integer = 0
            Dim calcindex As Integer = 0
            Dim pcbtempoffset As Double = 0
            ' The per-channel lists hold max_channel_num + 1 entries. Sensor names, sensor types
            ' and input ranges are filled from index 1 upward, while variable names are filled
            ' from index 0.
            Dim sensortypelist(My.Forms.MainForm.max_channel_num) As Integer
            Dim inputrangelist(My.Forms.MainForm.max_channel_num) As Integer
            Dim checkboxdatastatus As Boolean
            Dim sensornamelist(My.Forms.MainForm.max_channel_num) As String
            Dim sensornameindex As Integer = 1
            Dim calcnamelist(My.Forms.MainForm.max_channel_num) As String
            Dim calcequationlist(My.Forms.MainForm.max_channel_num) As String
            Dim variablenamelist(My.Forms.MainForm.max_channel_num) As String
            Dim calccount As Integer = 0
            Dim calcequationarray(My.Forms.MainForm.index_max_num, My.Forms.MainForm.subindex_max_num, My.Forms.MainForm.extindex_max_num) As String
            ' MUX use per ADC index and subindex, recorded from field 2 of each settings line with
            ' ext index 0. The subindex 1 partner reads it in field 2, and field 9 copies it to
            ' the MUX checkbox.
            Dim muxuselist(My.Forms.MainForm.index_max_num, My.Forms.MainForm.subindex_max_num) As Boolean
            Try
                'File format check
                headerreader = New StreamReader(MainDataOpenD.FileName, System.Text.Encoding.GetEncoding("shift_jis"))
                headeritems = Split(headerreader.ReadLine(), ",")
                If headeritems(0) = "FileName" Then
                    headeritems = Split(headerreader.ReadLine(), ",")
                    If headeritems(0) = "FileNo" Then
                        fileformatcheck = True
                    End If
                End If
                headerreader.Close()
                ' The range is reset to 0..100 here. Once the header's record count is read, the
                ' maximum becomes that count.
                My.Forms.MainForm.MainFormProgressBar.Minimum = 0
                My.Forms.MainForm.MainFormProgressBar.Value = 0
                My.Forms.MainForm.MainFormProgressBar.Maximum = 100

                'Main Measured Data Convert
                If fileformatcheck = True Then
                    ' The first output file always has suffix _0. It receives the converted header
                    ' lines and then records until the line limit is reached. The CSV is written
                    ' in Shift_JIS.
                    MainDataStreamW = New StreamWriter(savefoldername + "_" + folderindex.ToString + ".csv", False, System.Text.Encoding.GetEncoding("shift_jis"))
                    My.Forms.MainForm.StatusToolStripStatusLabel.Text = "DataConver Start"
                    ' Each pass reads the next block of bytes. The loop ends when Read returns 0.
                    ' It is left early by the inner Catch, which returns -1, or by GoTo E0 when
                    ' the end position prompt is cancelled.
                    While True
                        Dim datareadcount As Integer
                        Try
                            ' Repaints the main form between blocks, so the progress bar and
                            ' status text stay current during a long conversion.
                            My.Forms.MainForm.Update()
                            ' Read can return fewer bytes than the buffer holds, so every bound
                            ' below uses datareadcount rather than buf.Length.
                            datareadcount = binaryread.Read(buf, 0, buf.Length)
                            If datareadcount = 0 Then
                                My.Forms.MainForm.MainFormProgressBar.Minimum = 0
                                My.Forms.MainForm.MainFormProgressBar.Value = 0
                                Exit While
                            End If
                            ' The body also advances i by hand to skip bytes it has consumed, and
                            ' the loop's own step then adds one more. Setting i to a delimiter
                            ' therefore makes the next iteration start on the byte after it.
                            For i As Integer = 0 To datareadcount - 1
                                If searchdataindex <= 167 Then
                                    'search "," and "Cr"
                                    If buf(i) = &H2C Or buf(i) = &HD Then
                                        datcount = datcount + 1
                                        previousfield = fieldtext
                                        'Encode ASCII
                                        fieldtext = System.Text.Encoding.ASCII.GetString(buf, fieldstart, i - fieldstart)
                                        ' Fields are normalised before any matching. A field
                                        ' containing MeasurePoint is renamed MeasureNumber, both
                                        ' in the CSV and for the previousfield check just below.
                                        If fieldtext.Contains("DataStart") = True Then
                                            fieldtext = "DataStart"
                                        End If
                                        If fieldtext.Contains("MeasurePoint") = True Then
                                            fieldtext = "MeasureNumber"
                                        End If
                                        If fieldtext.Contains("MeasureTemp&BatVol") = True Then
                                            fieldtext = "MeasureTmp&BTTVolt"
                                        End If

                                        ' The field after MeasureNumber is the expected record
                                        ' count. UInteger.Parse throws on non-numeric text, and
                                        ' the inner Catch reports that as a conversion error.
                                        If previousfield = "MeasureNumber" Then
                                            'Measured data number column
                                            numbercontainerfourth = UInteger.Parse(fieldtext)

                                            'When a "Measure End Position" error is detected, ask to continue
                                            If numbercontainerfourth = 0 Then
                                                ' A count of 0 means the end position of the
                                                ' measurement is missing. Cancel disposes the
                                                ' writer, closes the input and jumps to E0, so the
                                                ' function returns 1.
                                                Dim ereason As DialogResult = MessageBox.Show("The measurement data may not convert correctly cause end position missing." + Chr(13) + Chr(10) + _
                                                                              "Continue converting anyway?", _
                                                                               DialogTitleStr, _
                                                                               MessageBoxButtons.OKCancel)
                                                If ereason = System.Windows.Forms.DialogResult.OK Then
                                                    endpositionmissing = True
                                                    ' 2 is only a provisional total. While
                                                    ' endpositionmissing is set, each completed record
                                                    ' raises it by one when the next record number
                                                    ' follows on.
                                                    numbercontainerfourth = 2
                                                Else
                                                    MainDataStreamW.Dispose()
                                                    binaryread.Close()
                                                    GoTo E0
                                                End If
                                            End If
                                            ' Progress is then shown as the current record number
                                            ' against this count.
                                            My.Forms.MainForm.MainFormProgressBar.Maximum = CInt(numbercontainerfourth)

                                        End If

                                        'ADC interval option
                                        If searchdataindex = 7 And datcount = 2 Then
                                            If Integer.Parse(fieldtext) = 32 Then
                                                My.Forms.MainForm.ADCIntervalComboBox.SelectedIndex = 0
                                            Else
                                                My.Forms.MainForm.ADCIntervalComboBox.SelectedIndex = Integer.Parse(fieldtext)
                                            End If
                                            fieldtext = My.Forms.MainForm.ADCIntervalComboBox.Text
                                        End If
                                        'Additional data measurement 
                                        If searchdataindex = 8 And datcount = 2 Then
                                            If CDbl(fieldtext) = 0 Then
                                                'Don't log PCB and Battery voltage
                                                My.Forms.MainForm.LogPCBTemperatureCheckBox.Checked = False
                                                My.Forms.MainForm.LogBatteryVoltageCheckBox.Checked = False
                                                auexmode = 1
                                                fieldtext = "Don't log PCB temperature and battery voltage"
                                            ElseIf CDbl(fieldtext) = 1 Then
                                                'PCB temp
                                                My.Forms.MainForm.LogPCBTemperatureCheckBox.Checked = True
                                                My.Forms.MainForm.LogBatteryVoltageCheckBox.Checked = False
                                                auexmode = 2
                                                fieldtext = "Log PCB Temperature"
                                            ElseIf CDbl(fieldtext) = 2 Then
                                                'Battery voltage
                                                My.Forms.MainForm.LogPCBTemperatureCheckBox.Checked = False
                                                My.Forms.MainForm.LogBatteryVoltageCheckBox.Checked = True
                                                auexmode = 2
                                                fieldtext = "Log BatteryVoltage"
                                            Else
                                                My.Forms.MainForm.LogPCBTemperatureCheckBox.Checked = True
                                                My.Forms.MainForm.LogBatteryVoltageCheckBox.Checked = True
                                                auexmode = 3
                                                fieldtext = "Log both PCB temperature and battery voltage"
                                            End If
                                        End If

                                        'PCB temperature offset
                                        If searchdataindex = 8 And datcount = 3 Then
                                            pcbtempoffset = Double.Parse(fieldtext) / 10
                                            fieldtext = ""
                                        End If
                                        'BVUP flag check
                                        If searchdataindex = 10 And datcount = 3 Then
                                            If fieldtext = "BVUP" Then
                                                fieldtext = "Restart logging by cell voltage recovery"
                                            End If
                                        End If
                                        'BVUL flag check
                                        If searchdataindex = 11 And datcount = 3 Then
                                            If fieldtext = "BVUL" Then
                                                fieldtext = "Stop logging by cell voltage too low"
                                            End If
                                        End If
                                        'Variable column header
                                        If searchdataindex = 13 And My.Forms.MainForm.UseCalculationFormulaCheckBox.Checked = True And datcount = 9 Then
                                            fieldtext = fieldtext + ",Variable"
                                        End If
                                        Dim adcsettingstartline As Integer = 13
                                        ' ADC all setting convert
                                        If searchdataindex >= 14 And searchdataindex <= 157 Then
                                            Select Case datcount
                                                Case 1
                                                    ' Single digits at character positions 3, 5 and 7 of
                                                    ' the first field's text, as read, give the slot.
                                                    ' For example, digits 2, 1 and 0 yield adcindex 1,
                                                    ' adcsubindex 0 and adcextindex 0. The field is
                                                    ' blanked because a channel label is prefixed to the
                                                    ' line when it ends.
                                                    adcindex = Integer.Parse(fieldtext.Substring(3, 1)) - 1
                                                    adcsubindex = Integer.Parse(fieldtext.Substring(5, 1)) - 1
                                                    adcextindex = Integer.Parse(fieldtext.Substring(7, 1))
                                                    fieldtext = ""
                                                Case 2
                                                    ' ADC Use MUX
                                                    If CDbl(fieldtext) = 1 Then
                                                        If adcextindex = 0 Then
                                                            muxuselist(adcindex, adcsubindex) = True
                                                            fieldtext = "USE MUX"
                                                        End If
                                                    Else
                                                        muxuselist(adcindex, adcsubindex) = False
                                                        If adcextindex = 0 Then
                                                            If adcsubindex = 1 Then
                                                                If My.Forms.MainForm.ADCMeasureMethodComboBox(adcindex, adcsubindex - 1, adcextindex).SelectedIndex = 1 Then
                                                                    If muxuselist(adcindex, 0) Then
                                                                        fieldtext = "-"
                                                                    Else
                                                                        fieldtext = "UNUSE MUX"
                                                                    End If
                                                                Else
                                                                    fieldtext = "UNUSE MUX"
                                                                End If
                                                            Else
                                                                fieldtext = "UNUSE MUX"
                                                            End If
                                                        Else
                                                            fieldtext = "-"
                                                        End If
                                                    End If
                                                Case 3
                                                    ' ADC Sensor active
                                                    If CDbl(fieldtext) = 1 Then
                                                        My.Forms.MainForm.ADCActivationCheckBox(adcindex, adcsubindex, adcextindex).Checked = True
                                                        fieldtext = "ON"
                                                        'Save variable name
                                                        variablenamelist(analogsensorcount) = My.Forms.MainForm.CalcDispVariableLabels(adcindex, adcsubindex, adcextindex).Text
                                                        analogsensorcount = analogsensorcount + 1
                                                    Else
                                                        My.Forms.MainForm.ADCActivationCheckBox(adcindex, adcsubindex, adcextindex).Checked = False
                                                        If adcsubindex = 1 Then
                                                            If My.Forms.MainForm.ADCMeasureMethodComboBox(adcindex, adcsubindex - 1, adcextindex).SelectedIndex = 1 And My.Forms.MainForm.ADCActivationCheckBox(adcindex, adcsubindex - 1, adcextindex).Checked = True Then
                                                                fieldtext = "-"
                                                            Else
                                                                fieldtext = "OFF"
                                                            End If
                                                        Else
                                                            fieldtext = "OFF"
                                                        End If
                                                    End If
                                                Case 4
                                                    fieldtext = Trim(fieldtext)
                                                    If fieldtext = "Sensor8" Then
                                                        fieldtext = "Sensor8"
                                                    End If
                                                    My.Forms.MainForm.ADCSensorNameTextBox(adcindex, adcsubindex, adcextindex).Text = fieldtext
                                                    If (My.Forms.MainForm.ADCActivationCheckBox(adcindex, adcsubindex, adcextindex).Checked = True) Then
                                                        sensornamelist(analogsensorcount) = fieldtext
                                                    Else
                                                        fieldtext = ""
                                                    End If

                                                Case 5
                                                    ' Field 5 is the sensor type index. An active slot
                                                    ' stores it at the same 1-based position as its name
                                                    ' and shows the type text. An inactive slot gets an
                                                    ' empty cell, and a value outside the checked range
                                                    ' leaves the raw text.
                                                    If Integer.Parse(fieldtext) >= 0 And Integer.Parse(fieldtext) <= My.Forms.MainForm.SensorTypeArray.Length Then
                                                        'Sensor type is kept for data conversion
                                                        sensortypeindex = Integer.Parse(fieldtext)
                                                        If My.Forms.MainForm.ADCActivationCheckBox(adcindex, adcsubindex, adcextindex).Checked = True Then
                                                            sensortypelist(analogsensorcount) = sensortypeindex
                                                            fieldtext = My.Forms.MainForm.SensorTypeArray(sensortypeindex)
                                                        Else
                                                            fieldtext = ""
                                                        End If
                                                    End If
                                                Case 6
                                                    ' Field 6 is the measure method. The activation
                                                    ' state is captured first and written back at the
                                                    ' end, so the checkbox keeps the value from field 3
                                                    ' whatever the assignments in between do to it.
                                                    ' Extended slots show the method of ext index 0 with
                                                    ' the same index and subindex. Only active slots get
                                                    ' the sensor type from field 5 applied.
                                                    checkboxdatastatus = My.Forms.MainForm.ADCActivationCheckBox(adcindex, adcsubindex, adcextindex).Checked

                                                    If Integer.Parse(fieldtext) >= 0 And Integer.Parse(fieldtext) <= My.Forms.MainForm.MeasureMethodArray.Length Then
                                                        If adcextindex = 0 Then
                                                            My.Forms.MainForm.ADCMeasureMethodComboBox(adcindex, adcsubindex, adcextindex).SelectedIndex = Integer.Parse(fieldtext)
                                                            fieldtext = My.Forms.MainForm.ADCMeasureMethodComboBox(adcindex, adcsubindex, adcextindex).Text
                                                        Else
                                                            fieldtext = My.Forms.MainForm.ADCMeasureMethodComboBox(adcindex, adcsubindex, 0).Text
                                                        End If
                                                        If (checkboxdatastatus) Then
                                                            My.Forms.MainForm.ADCSensorTypeComboBox(adcindex, adcsubindex, adcextindex).SelectedIndex = sensortypeindex
                                                        End If
                                                    Else
                                                        fieldtext = "Not found"
                                                    End If
                                                    My.Forms.MainForm.ADCActivationCheckBox(adcindex, adcsubindex, adcextindex).Checked = checkboxdatastatus
                                                Case 7
                                                    ' Field 7 is the input range code, 0 to 7.
                                                    ' ConvertVolRangeIndex is called twice with the
                                                    ' slot's measure method and the code. The "Send"
                                                    ' result selects the combo entry, and the "Conv"
                                                    ' result is stored for active slots to index
                                                    ' InputRangeMax when raw counts are scaled. Field 6
                                                    ' must already have set the method combo, since both
                                                    ' calls read it.
                                                    If Integer.Parse(fieldtext) >= 0 And Integer.Parse(fieldtext) <= 7 Then
                                                        'ADC input range (number index convert)
                                                        My.Forms.MainForm.ADCInputRangeComboBox(adcindex, adcsubindex, adcextindex).SelectedIndex = CInt(My.Forms.ChannelSetting.ConvertVolRangeIndex(My.Forms.MainForm.ADCMeasureMethodComboBox(adcindex, adcsubindex, adcextindex).SelectedIndex, Integer.Parse(fieldtext), "Send"))
                                                        If (My.Forms.MainForm.ADCActivationCheckBox(adcindex, adcsubindex, adcextindex).Checked = True) Then
                                                            inputrangelist(analogsensorcount) = CInt(My.Forms.ChannelSetting.ConvertVolRangeIndex(My.Forms.MainForm.ADCMeasureMethodComboBox(adcindex, adcsubindex, adcextindex).SelectedIndex, Integer.Parse(fieldtext), "Conv"))
                                                        End If
                                                        fieldtext = My.Forms.MainForm.ADCInputRangeComboBox(adcindex, adcsubindex, adcextindex).Text
                                                    Else
                                                        fieldtext = "Not found"
                                                    End If

                                                Case 8
                                                    ' Fields 8 and 9 select the sensor voltage and
                                                    ' preheat time entries by index and print the
                                                    ' selected entry's text. Codes outside the checked
                                                    ' range print Not found.
                                                    If CDbl(fieldtext) >= 0 And CDbl(fieldtext) <= SensorVoltageArray.Length Then
                                                        My.Forms.MainForm.ADCSensorVoltageComboBox(adcindex, adcsubindex, adcextindex).SelectedIndex = Integer.Parse(fieldtext)
                                                        fieldtext = My.Forms.MainForm.ADCSensorVoltageComboBox(adcindex, adcsubindex, adcextindex).Text
                                                    Else
                                                        fieldtext = "Not found"
                                                    End If
                                                Case 9
                                                    If CDbl(fieldtext) >= 0 And CDbl(fieldtext) <= PreheatTimeArray.Length Then
                                                        My.Forms.MainForm.ADCPreheatTimeComboBox(adcindex, adcsubindex, adcextindex).SelectedIndex = Integer.Parse(fieldtext)
                                                        fieldtext = My.Forms.MainForm.ADCPreheatTimeComboBox(adcindex, adcsubindex, adcextindex).Text
                                                        ' Variable name add into log option
                                                        If My.Forms.MainForm.UseCalculationFormulaCheckBox.Checked = True Then
                                                            If (My.Forms.MainForm.CalcDispVariableLabels(adcindex, adcsubindex, adcextindex).Created = True) Then
                                                                fieldtext = fieldtext & "," & My.Forms.MainForm.CalcDispVariableLabels(adcindex, adcsubindex, adcextindex).Text
                                                            End If
                                                        End If
                                                    Else
                                                        fieldtext = "Not found"
                                                    End If

                                                    ' ADC MUX setting
                                                    If adcextindex = 0 Then
                                                        ' Field 9 is the last field of an ADC line. The MUX
                                                        ' checkbox for this index and subindex is therefore
                                                        ' set here from the flag recorded in field 2 of the
                                                        ' ext 0 line.
                                                        My.Forms.MainForm.ADCMUXCheckBoxCh(adcindex, adcsubindex).Checked = muxuselist(adcindex, adcsubindex)
                                                    End If

                                            End Select
                                        End If
                                        ' ADC setting convert end

                                        'COUNTER part data convert
                                        If searchdataindex >= 158 And searchdataindex <= 163 Then
                                            Select Case datcount
                                                Case 1
                                                    'COUNTER header
                                                    If searchdataindex = 158 Then
                                                        MainDataStreamW.Write("COUNTER,Active,SensorName,Multiplier Coefficient")
                                                    End If
                                                    If searchdataindex = 162 Then
                                                        fieldtext = "ZeroCross1"
                                                    End If
                                                    If searchdataindex = 163 Then
                                                        fieldtext = "ZeroCross2"
                                                    End If
                                                Case 2
                                                    'COUNTER Active 
                                                    If searchdataindex = 158 Then
                                                        If CDbl(fieldtext) = 1 Then
                                                            My.Forms.MainForm.Counter1CheckBox.Checked = True
                                                            datacountmultiplycoefficient(0) = Convert.ToDouble(My.Forms.MainForm.Counter1MultiplierCoefficientNumericUpDown.Value)
                                                            incountdataisanalog(0) = True
                                                            digitalsensorcount = digitalsensorcount + 1
                                                            fieldtext = "ON"
                                                        Else
                                                            My.Forms.MainForm.Counter1CheckBox.Checked = False
                                                            incountdataisanalog(0) = False
                                                            fieldtext = "OFF"
                                                        End If
                                                    End If
                                                    If searchdataindex = 159 Then
                                                        If CDbl(fieldtext) = 1 Then
                                                            My.Forms.MainForm.Counter2CheckBox.Checked = True
                                                            datacountmultiplycoefficient(1) = Convert.ToDouble(My.Forms.MainForm.Counter2MultiplierCoefficientNumericUpDown.Value)
                                                            incountdataisanalog(1) = True
                                                            digitalsensorcount = digitalsensorcount + 1
                                                            fieldtext = "ON"
                                                        Else
                                                            My.Forms.MainForm.Counter2CheckBox.Checked = False
                                                            incountdataisanalog(1) = False
                                                            fieldtext = "OFF"
                                                        End If
                                                    End If
                                                    If searchdataindex = 160 Then
                                                        If CDbl(fieldtext) = 1 Then
                                                            My.Forms.MainForm.Counter3CheckBox.Checked = True
                                                            datacountmultiplycoefficient(2) = Convert.ToDouble(My.Forms.MainForm.Counter3MultiplierCoefficientNumericUpDown.Value)
                                                            incountdataisanalog(2) = True
                                                            digitalsensorcount = digitalsensorcount + 1
                                                            fieldtext = "ON"
                                                        Else
                                                            My.Forms.MainForm.Counter3CheckBox.Checked = False
                                                            incountdataisanalog(2) = False
                                                            fieldtext = "OFF"
                                                        End If
                                                    End If
                                                    If searchdataindex = 161 Then
                                                        If CDbl(fieldtext) = 1 Then
                                                            My.Forms.MainForm.Counter4CheckBox.Checked = True
                                                            datacountmultiplycoefficient(3) = Convert.ToDouble(My.Forms.MainForm.Counter4MultiplierCoefficientNumericUpDown.Value)
                                                            incountdataisanalog(3) = True
                                                            digitalsensorcount = digitalsensorcount + 1
                                                            fieldtext = "ON"
                                                        Else
                                                            My.Forms.MainForm.Counter4CheckBox.Checked = False
                                                            incountdataisanalog(3) = False
                                                            fieldtext = "OFF"
                                                        End If
                                                    End If
                                                    If searchdataindex = 162 Then
                                                        If CDbl(fieldtext) = 1 Then
                                                            My.Forms.MainForm.ZeroCrossCh1CheckBox.Checked = True
                                                            datacountmultiplycoefficient(4) = Convert.ToDouble(My.Forms.MainForm.ZeroCrossCounter1MultiplierCoefficientNumericUpDown.Value)
                                                            incountdataisanalog(4) = True
                                                            digitalsensorcount = digitalsensorcount + 1
                                                            fieldtext = "ON"
                                                        Else
                                                            My.Forms.MainForm.ZeroCrossCh1CheckBox.Checked = False
                                                            incountdataisanalog(4) = False
                                                            fieldtext = "OFF"
                                                        End If
                                                    End If
                                                    If searchdataindex = 163 Then
                                                        If CDbl(fieldtext) = 1 Then
                                                            My.Forms.MainForm.ZeroCrossCh2CheckBox.Checked = True
                                                            datacountmultiplycoefficient(5) = Convert.ToDouble(My.Forms.MainForm.ZeroCrossCounter2MultiplierCoefficientNumericUpDown.Value)
                                                            incountdataisanalog(5) = True
                                                            digitalsensorcount = digitalsensorcount + 1
                                                            fieldtext = "ON"
                                                        Else
                                                            My.Forms.MainForm.ZeroCrossCh2CheckBox.Checked = False
                                                            incountdataisanalog(5) = False
                                                            fieldtext = "OFF"
                                                        End If
                                                    End If
                                                Case 3
                                                    'COUNTER Sensor name set
                                                    If searchdataindex = 158 Then
                                                        fieldtext = Trim(fieldtext)
                                                        My.Forms.MainForm.PulseCounter1NameTextBox.Text = fieldtext
                                                        If My.Forms.MainForm.Counter1CheckBox.Checked = True Then
                                                            ' Names of active counters follow the analog names.
                                                            ' With 3 analog sensors stored at 1 to 3, the first
                                                            ' active counter's name goes to index 3 + 1 = 4.
                                                            sensornamelist(analogsensorcount + digitalsensorcount) = fieldtext
                                                        End If
                                                        fieldtext = fieldtext + "," + My.Forms.MainForm.Counter1MultiplierCoefficientNumericUpDown.Value.ToString
                                                    End If
                                                    If searchdataindex = 159 Then
                                                        fieldtext = Trim(fieldtext)
                                                        My.Forms.MainForm.PulseCounter2NameTextBox.Text = fieldtext
                                                        If My.Forms.MainForm.Counter2CheckBox.Checked = True Then
                                                            sensornamelist(analogsensorcount + digitalsensorcount) = fieldtext
                                                        End If
                                                        fieldtext = fieldtext + "," + My.Forms.MainForm.Counter2MultiplierCoefficientNumericUpDown.Value.ToString
                                                    End If
                                                    If searchdataindex = 160 Then
                                                        fieldtext = Trim(fieldtext)
                                                        My.Forms.MainForm.PulseCounter3NameTextBox.Text = fieldtext
                                                        If My.Forms.MainForm.Counter3CheckBox.Checked = True Then
                                                            sensornamelist(analogsensorcount + digitalsensorcount) = fieldtext
                                                        End If
                                                        fieldtext = fieldtext + "," + My.Forms.MainForm.Counter3MultiplierCoefficientNumericUpDown.Value.ToString
                                                    End If
                                                    If searchdataindex = 161 Then
                                                        fieldtext = Trim(fieldtext)
                                                        My.Forms.MainForm.PulseCounter4NameTextBox.Text = fieldtext
                                                        If My.Forms.MainForm.Counter4CheckBox.Checked = True Then
                                                            sensornamelist(analogsensorcount + digitalsensorcount) = fieldtext
                                                        End If
                                                        fieldtext = fieldtext + "," + My.Forms.MainForm.Counter4MultiplierCoefficientNumericUpDown.Value.ToString
                                                    End If
                                                    If searchdataindex = 162 Then
                                                        fieldtext = Trim(fieldtext)
                                                        My.Forms.MainForm.ZeroCrossCounter1NameTextBox.Text = fieldtext
                                                        If My.Forms.MainForm.ZeroCrossCh1CheckBox.Checked = True Then
                                                            sensornamelist(analogsensorcount + digitalsensorcount) = fieldtext
                                                        End If
                                                        fieldtext = fieldtext + "," + My.Forms.MainForm.ZeroCrossCounter1MultiplierCoefficientNumericUpDown.Value.ToString
                                                    End If
                                                    If searchdataindex = 163 Then
                                                        fieldtext = Trim(fieldtext)
                                                        My.Forms.MainForm.ZeroCrossCounter2NameTextBox.Text = fieldtext
                                                        If My.Forms.MainForm.ZeroCrossCh2CheckBox.Checked = True Then
                                                            sensornamelist(analogsensorcount + digitalsensorcount) = fieldtext
                                                        End If
                                                        fieldtext = fieldtext + "," + My.Forms.MainForm.ZeroCrossCounter2MultiplierCoefficientNumericUpDown.Value.ToString
                                                    End If
                                            End Select
                                        End If
                                        'COUNTER part convert end

                                        'Serial part data convert
                                        If searchdataindex >= 164 And searchdataindex <= 165 Then
                                            Select Case datcount
                                                Case 1
                                                    'Serial port header
                                                    If searchdataindex = 164 Then
                                                        MainDataStreamW.Write("COMPORT,Active,SensorName,Baud Rate[bps],Parity,Stop Bit,Control Signal,+12VPreheat Time,Transmission Interval,Text Length,Text Encode")
                                                    End If
                                                    If searchdataindex = 164 Then
                                                        adcindex = 0
                                                    Else
                                                        adcindex = 1
                                                    End If

                                                Case 2
                                                    'COM Active 
                                                    If CDbl(fieldtext) = 1 Then
                                                        If adcindex = 0 Then
                                                            My.Forms.MainForm.UseCom1CheckBox.Checked = True
                                                            comsensorcount = comsensorcount + 1
                                                        Else
                                                            My.Forms.MainForm.UseCom2CheckBox.Checked = True
                                                            comsensorcount = comsensorcount + 1
                                                        End If
                                                        fieldtext = "ON"
                                                    Else
                                                        If adcindex = 0 Then
                                                            My.Forms.MainForm.UseCom1CheckBox.Checked = False
                                                        Else
                                                            My.Forms.MainForm.UseCom2CheckBox.Checked = False
                                                        End If
                                                        fieldtext = "OFF"
                                                    End If
                                                Case 3
                                                    'COM Sensor name set
                                                    If adcindex = 0 Then
                                                        fieldtext = Trim(fieldtext)
                                                        My.Forms.MainForm.COM1SensornameTextBox.Text = fieldtext
                                                        If My.Forms.MainForm.UseCom1CheckBox.Checked = True Then
                                                            sensornamelist(analogsensorcount + digitalsensorcount + comsensorcount) = fieldtext
                                                        End If
                                                    Else
                                                        fieldtext = Trim(fieldtext)
                                                        My.Forms.MainForm.COM2SensornameTextBox.Text = fieldtext
                                                        If My.Forms.MainForm.UseCom2CheckBox.Checked = True Then
                                                            sensornamelist(analogsensorcount + digitalsensorcount + comsensorcount) = fieldtext
                                                        End If
                                                    End If

                                                ' Fields 4 to 7 select the baud rate, parity, stop
                                                ' bit and control entries by index and print the
                                                ' selected item. An index beyond the list makes
                                                ' SelectedIndex throw, which the inner Catch reports
                                                ' as a conversion error.
                                                Case 4
                                                    If adcindex = 0 Then
                                                        My.Forms.MainForm.COM1BaudrateComboBox.SelectedIndex = Integer.Parse(fieldtext)
                                                        fieldtext = My.Forms.MainForm.COM1BaudrateComboBox.SelectedItem.ToString
                                                    Else
                                                        My.Forms.MainForm.COM2BaudrateComboBox.SelectedIndex = Integer.Parse(fieldtext)
                                                        fieldtext = My.Forms.MainForm.COM2BaudrateComboBox.SelectedItem.ToString
                                                    End If
                                                Case 5
                                                    If adcindex = 0 Then
                                                        My.Forms.MainForm.COM1ParityComboBox.SelectedIndex = Integer.Parse(fieldtext)
                                                        fieldtext = My.Forms.MainForm.COM1ParityComboBox.SelectedItem.ToString
                                                    Else
                                                        My.Forms.MainForm.COM2ParityComboBox.SelectedIndex = Integer.Parse(fieldtext)
                                                        fieldtext = My.Forms.MainForm.COM2ParityComboBox.SelectedItem.ToString
                                                    End If
                                                Case 6
                                                    If adcindex = 0 Then
                                                        My.Forms.MainForm.COM1StopbitComboBox.SelectedIndex = Integer.Parse(fieldtext)
                                                        fieldtext = My.Forms.MainForm.COM1StopbitComboBox.SelectedItem.ToString
                                                    Else
                                                        My.Forms.MainForm.COM2StopbitComboBox.SelectedIndex = Integer.Parse(fieldtext)
                                                        fieldtext = My.Forms.MainForm.COM2StopbitComboBox.SelectedItem.ToString
                                                    End If
                                                Case 7
                                                    If adcindex = 0 Then
                                                        My.Forms.MainForm.COM1ControlComboBox.SelectedIndex = Integer.Parse(fieldtext)
                                                        fieldtext = My.Forms.MainForm.COM1ControlComboBox.SelectedItem.ToString
                                                    Else
                                                        My.Forms.MainForm.COM2ControlComboBox.SelectedIndex = Integer.Parse(fieldtext)
                                                        fieldtext = My.Forms.MainForm.COM2ControlComboBox.SelectedItem.ToString
                                                    End If
                                                ' Field 8 is the +12V preheat time, and both ports
                                                ' set the same combo. Index 0 prints the item as it
                                                ' is, and other indexes get a "sec" suffix.
                                                Case 8
                                                    If adcindex = 0 Then
                                                        My.Forms.MainForm.COM_12VPreheatTimeComboBox.SelectedIndex = Integer.Parse(fieldtext)
                                                        ' 文字列の格納と何もない場合の処理
                                                        If Integer.Parse(fieldtext) = 0 Then
                                                            fieldtext = My.Forms.MainForm.COM_12VPreheatTimeComboBox.SelectedItem.ToString
                                                        Else
                                                            fieldtext = My.Forms.MainForm.COM_12VPreheatTimeComboBox.SelectedItem.ToString + "sec"
                                                        End If
                                                    Else
                                                        My.Forms.MainForm.COM_12VPreheatTimeComboBox.SelectedIndex = Integer.Parse(fieldtext)
                                                        ' 文字列の格納と何もない場合の処理
                                                        If Integer.Parse(fieldtext) = 0 Then
                                                            fieldtext = My.Forms.MainForm.COM_12VPreheatTimeComboBox.SelectedItem.ToString
                                                        Else
                                                            fieldtext = My.Forms.MainForm.COM_12VPreheatTimeComboBox.SelectedItem.ToString + "sec"
                                                        End If
                                                    End If
                                                Case 9
                                                    ' Field 9 is the transmission interval in steps of
                                                    ' 50, with 0 treated as 1. Codes 0 and 1 both show
                                                    ' 50msec, and code 4 shows 200msec.
                                                    If Integer.Parse(fieldtext) = 0 Then
                                                        fieldtext = "1"
                                                    End If
                                                    If adcindex = 0 Then
                                                        'COM1 Transmission interval
                                                        My.Forms.MainForm.COM1TransmissionIntervalNumericUpDown.Value = Integer.Parse(fieldtext) * 50
                                                        fieldtext = My.Forms.MainForm.COM1TransmissionIntervalNumericUpDown.Value.ToString + "msec"
                                                    Else
                                                        'COM2 Transmission interval
                                                        My.Forms.MainForm.COM2TransmissionIntervalNumericUpDown.Value = Integer.Parse(fieldtext) * 50
                                                        fieldtext = My.Forms.MainForm.COM2TransmissionIntervalNumericUpDown.Value.ToString + "msec"
                                                    End If
                                                Case 10
                                                    'COM Length,Text encode; only a port in use adds its text to a data line
                                                    If adcindex = 0 Then
                                                        ' The length is kept as the port's record width only
                                                        ' when the port is in use, so an unused port adds no
                                                        ' bytes to measureddataline. The CSV gets the length
                                                        ' and the port's text encoding as two columns.
                                                        My.Forms.MainForm.COM1DatastringslengthNumericUpDown.Value = Integer.Parse(fieldtext)
                                                        If My.Forms.MainForm.UseCom1CheckBox.Checked Then com1datalength = Integer.Parse(fieldtext)
                                                        fieldtext = fieldtext + "," + My.Forms.MainForm.COM1TextEncofingComboBox.SelectedItem.ToString
                                                    Else
                                                        My.Forms.MainForm.COM2DatastringslengthNumericUpDown.Value = Integer.Parse(fieldtext)
                                                        If My.Forms.MainForm.UseCom2CheckBox.Checked Then com2datalength = Integer.Parse(fieldtext)
                                                        fieldtext = fieldtext + "," + My.Forms.MainForm.COM2TextEncofingComboBox.SelectedItem.ToString
                                                    End If
                                            End Select
                                        End If

                                        'Sensor name add to column header
                                        If searchdataindex = 167 And datcount > auexmode + 1 Then
                                            If analogsensorcount <> 0 Then
                                                fieldtext = fieldtext + " " + sensornamelist(sensornameindex)
                                                sensornameindex = sensornameindex + 1
                                            End If
                                        End If
                                        ' Log column data separated by ","
                                        headerline = headerline + fieldtext + ","
                                        ' Write equation names and equations
                                        If My.Forms.MainForm.UseCalculationFormulaCheckBox.Checked = True Then
                                            If searchdataindex = 166 Then
                                                MainDataStreamW.Write(vbCrLf & "Equation name,Equation" + vbCrLf)
                                                outputfilebuffer = ""
                                                ' maxlineindex drops by one for each line break this
                                                ' block writes: two for the heading, one per
                                                ' equation and one for the closing blank line. The
                                                ' split point therefore counts these lines too.
                                                maxlineindex = maxlineindex - 2
                                                For IndexNumber As Integer = 0 To My.Forms.MainForm.index_max_num
                                                    For SubIndexNumber As Integer = 0 To My.Forms.MainForm.subindex_max_num
                                                        For ExtendIndexNumber As Integer = 0 To My.Forms.MainForm.extindex_max_num
                                                            If My.Forms.MainForm.ADCActivationCheckBox(IndexNumber, SubIndexNumber, ExtendIndexNumber).Checked = True Then
                                                                If My.Forms.MainForm.CalcEquationTextBox(IndexNumber, SubIndexNumber, ExtendIndexNumber).Created = True And My.Forms.MainForm.CalcEquationTextBox(IndexNumber, SubIndexNumber, ExtendIndexNumber).Text.Length <> 0 Then
                                                                    calccount = calccount + 1
                                                                    maxlineindex = maxlineindex - 1
                                                                    calcequationlist(calccount) = My.Forms.MainForm.CalcEquationTextBox(IndexNumber, SubIndexNumber, ExtendIndexNumber).Text
                                                                    calcnamelist(calccount) = My.Forms.MainForm.CalcParametersNamelabel(IndexNumber, SubIndexNumber, ExtendIndexNumber).Text
                                                                    outputfilebuffer = My.Forms.MainForm.CalcParametersNamelabel(IndexNumber, SubIndexNumber, ExtendIndexNumber).Text + "," + My.Forms.MainForm.CalcEquationTextBox(IndexNumber, SubIndexNumber, ExtendIndexNumber).Text + vbCrLf
                                                                    MainDataStreamW.Write(outputfilebuffer)
                                                                End If
                                                            End If
                                                        Next
                                                    Next
                                                Next
                                                MainDataStreamW.Write(vbCrLf)
                                                maxlineindex = maxlineindex - 1
                                            End If
                                        End If
                                        ' "," found: next field starts after it
                                        If buf(i) = &H2C Then
                                            i = i + 1
                                            fieldstart = i
                                            dataline = dataline + 1
                                            positionflag = False
                                        End If
                                    End If

                                    'Header line end
                                    If buf(i) = &HD Then

                                        ' A CR ends the header line only when the next byte is LF.
                                        If buf(i + 1) = &HA Then
                                            'Last header line
                                            If searchdataindex = 167 Then
                                                Dim equationcount As Integer = 0
                                                headercolumncount = datcount
                                                'Minimum byte count of one measured data line
                                                measureddataline = CUInt(auexmode * 5 + &H9 + analogsensorcount * 5 + digitalsensorcount * 5 + com1datalength + com2datalength)
                                                ' A record that carries both COM texts has a comma
                                                ' between them, hence one extra byte.
                                                If com1datalength <> 0 And com2datalength <> 0 Then
                                                    ' USE COM1 and COM2 add separator
                                                    measureddataline = CUInt(measureddataline + 1)
                                                End If

                                                ' The formula result columns are named after the
                                                ' equations, in calcnamelist order, at the end of
                                                ' the column header line.
                                                If My.Forms.MainForm.UseCalculationFormulaCheckBox.Checked = True And calccount <> 0 Then
                                                    For calcnamenumber As Integer = 1 To calccount
                                                        headerline = headerline + calcnamelist(calcnamenumber) + ","
                                                    Next
                                                End If
                                            End If

                                            ' ADC settings lines get a channel label prefix built
                                            ' from the slot found in field 1, using the method of
                                            ' the slot's ext 0 entry. Method index 0 gives SE
                                            ' labels. With ext 0 channels are numbered
                                            ' consecutively, so adcindex 1 with subindex 0 gives
                                            ' SE3. Extended slots give SE<index+1>-<n>, with n =
                                            ' 2*ext - 1 for subindex 0 and 2*ext for subindex 1,
                                            ' so index 1, ext 2, subindex 0 gives SE2-3.
                                            If searchdataindex >= &HE And searchdataindex <= 157 Then
                                                If My.Forms.MainForm.ADCMeasureMethodComboBox(adcindex, adcsubindex, 0).SelectedIndex = 0 Then
                                                    If adcextindex = 0 Then
                                                        ' Single ended Format
                                                        headerline = "SE" + (adcindex * 2 + adcsubindex + 1).ToString + headerline
                                                    Else
                                                        If adcsubindex = 0 Then
                                                            headerline = "SE" + (adcindex + 1).ToString + "-" + ((adcextindex * 2) - 1).ToString + headerline
                                                        Else
                                                            headerline = "SE" + (adcindex + 1).ToString + "-" + (adcextindex * 2).ToString + headerline
                                                        End If


                                                    End If
                                                Else
                                                    ' Differential format
                                                    If adcextindex = 0 Then
                                                        ' Any other method gives DIFF labels, with + for
                                                        ' subindex 0 and - for subindex 1. For example,
                                                        ' adcindex 1, subindex 1, ext 0 gives DIFF2-, and
                                                        ' adcindex 1, subindex 0, ext 2 gives DIFF2-2+.
                                                        If adcsubindex = 0 Then
                                                            headerline = "DIFF" + (adcindex + 1).ToString + "+" + headerline
                                                        Else
                                                            headerline = "DIFF" + (adcindex + 1).ToString + "-" + headerline
                                                        End If
                                                    Else
                                                        If adcsubindex = 0 Then
                                                            headerline = "DIFF" + (adcindex + 1).ToString + "-" + (adcextindex).ToString + "+" + headerline
                                                        Else
                                                            headerline = "DIFF" + (adcindex + 1).ToString + "-" + (adcextindex).ToString + "-" + headerline
                                                        End If

                                                    End If
                                                End If
                                            End If

                                            ' The line is written ending in a CR only. Because
                                            ' fieldstart is set to the LF's index below, the next
                                            ' line's first field text begins with that LF byte.
                                            MainDataStreamW.Write(headerline + Chr(13))
                                            headerline = ""
                                            searchdataindex = searchdataindex + 1
                                            datcount = 0
                                            positionflag = True
                                            auex = 0
                                            dataline = 0
                                            ' i moves onto the LF, so the For loop's step
                                            ' continues with the first byte of the next line.
                                            i = i + 1
                                            fieldstart = i
                                            lineendposition = i

                                        End If
                                    End If
                                Else
                                    'Measured data line
                                    If positionflag = True And measureddataline <= datareadcount - i And numbercontainerfourth >= numbercontainerzero Then
                                        positionflag = False
                                        ' Get measurement number
                                        For mln As Integer = 0 To 3
                                            valuecontainer4byte(mln) = buf(i + mln)
                                        Next
                                        numbercontainersecond = numbercontainerzero
                                        numbercontainerzero = System.BitConverter.ToUInt32(valuecontainer4byte, 0)
                                        ' Only a record whose number is exactly one more than the
                                        ' previous one is converted. Any other number leaves this
                                        ' record unconverted.
                                        If numbercontainerzero <> 0 And numbercontainerzero = numbercontainersecond + 1 Then
                                            My.Forms.MainForm.MainFormProgressBar.Value = CInt(numbercontainerzero)
                                            outputfilebuffer = numbercontainerzero.ToString + ","
                                            datcount = datcount + 1
                                            ' Skips the 4 number bytes and the comma after them.
                                            i = i + 5
                                            fieldstart = i - 1
                                            ' DateTime 8byte
                                            For ln As Integer = 0 To 7
                                                ' Each time byte holds two decimal digits as hex
                                                ' nibbles. Hex followed by CByte reads them back as
                                                ' a decimal number, so &H15 becomes 15.
                                                valuecontainer8byte(ln) = CByte(Hex(buf(i + ln)))
                                            Next
                                            ' write datetime data
                                            outputfilebuffer = outputfilebuffer + "20" + valuecontainer8byte(0).ToString + "/" + valuecontainer8byte(3).ToString + "/" + valuecontainer8byte(2).ToString + " " + valuecontainer8byte(4).ToString + ":" + valuecontainer8byte(7).ToString + ":" + valuecontainer8byte(6).ToString + ","
                                            datcount = datcount + 1
                                            i = i + 8
                                            fieldstart = i
                                            ' A comma must follow the 8 time bytes. Without it,
                                            ' the Else branch below ends the scan of this buffer.
                                            If buf(i) = &H2C Then
                                                i = i + 1
                                                If My.Forms.MainForm.LogPCBTemperatureCheckBox.Checked = True Then
                                                    For ADCCount As Integer = 0 To 3
                                                        valuecontainer4byte(ADCCount) = buf(i + ADCCount)
                                                    Next
                                                    ' PCB Temp ADC Value
                                                    rawvalue = System.BitConverter.ToInt32(valuecontainer4byte, 0)
                                                    ' The raw value is a signed 32-bit count, scaled by
                                                    ' 5000 / 2^23, divided by 10 and then offset. For
                                                    ' example, raw 419430 scales to about 250.0, which
                                                    ' becomes 25.00 with an offset of 0.
                                                    ADCDataconvert = CDbl(rawvalue) * 5000 / 8388608.0
                                                    pcbtempsumvalue = ADCDataconvert / 10 + pcbtempoffset
                                                    pcbtempdouble = pcbtempsumvalue
                                                    outputfilebuffer = outputfilebuffer + Math.Round(pcbtempsumvalue, 3).ToString("0.00") + ","
                                                    datcount = datcount + 1
                                                    ' Each auxiliary value is 4 bytes plus a comma,
                                                    ' hence the step of 5.
                                                    i = i + 5
                                                    fieldstart = i - 1
                                                End If
                                                ' Battery voltage
                                                If My.Forms.MainForm.LogBatteryVoltageCheckBox.Checked = True Then
                                                    For ADCCount As Integer = 0 To 3
                                                        valuecontainer4byte(ADCCount) = buf(i + ADCCount)
                                                    Next
                                                    rawvalue = System.BitConverter.ToInt32(valuecontainer4byte, 0)
                                                    ' Battery voltage uses the same 5000 / 2^23 scaling,
                                                    ' then * 61 / 10 / 1000 + 0.3. For example, raw
                                                    ' 838861 gives about 500.0, then 3050 / 1000 = 3.05,
                                                    ' then 3.35.
                                                    ADCDataconvert = CDbl(rawvalue) * 5000 / 8388608.0 * 61 / 10 / 1000 + 0.3
                                                    outputfilebuffer = outputfilebuffer + Math.Round(ADCDataconvert, 3).ToString("0.00") + ","
                                                    datcount = datcount + 1
                                                    i = i + 5
                                                    fieldstart = i - 1

                                                End If
                                                ' ADC data
                                                If analogsensorcount <> 0 Then
                                                    For ADCCount As Integer = 0 To analogsensorcount - 1
                                                        For ln As Integer = 0 To 3
                                                            valuecontainer4byte(ln) = buf(i + ln)
                                                        Next
                                                        rawvalue = System.BitConverter.ToInt32(valuecontainer4byte, 0)
                                                        'ADC value * Input Range / 2^23
                                                        ADCDataconvert = CDbl(rawvalue) * InputRangeMax(inputrangelist(datcount - auexmode)) / 8388608.0
                                                        ' The scaled value is kept per sensor, 0-based, so
                                                        ' the formulas at the end of this record can
                                                        ' substitute it.
                                                        LoggedMesuredVoltage(ADCCount) = ADCDataconvert
                                                        ' Type 0 writes the scaled value itself, and types 1
                                                        ' to 4 convert it to a temperature. Any other type
                                                        ' writes no value, but the following comma is still
                                                        ' added.
                                                        If sensortypelist(datcount - auexmode) = 0 Then
                                                            ' Small input ranges are written with four decimals
                                                            If inputrangelist(datcount - auexmode) = 0 Or inputrangelist(datcount - auexmode) = 1 Then
                                                                outputfilebuffer = outputfilebuffer + Math.Round(ADCDataconvert, 5).ToString("0.0000")
                                                            Else
                                                                outputfilebuffer = outputfilebuffer + Math.Round(ADCDataconvert, 3).ToString("0.00")
                                                            End If
                                                        ElseIf sensortypelist(datcount - auexmode) = 1 Then
                                                            ' Types 1 and 2 divide by a fixed factor and add
                                                            ' this record's PCB temperature. With factor 0.0408,
                                                            ' a value of 2.04 becomes 50.0, and a PCB
                                                            ' temperature of 25.00 makes it 75.00.
                                                            pcbtempsumvalue = ADCDataconvert / 0.0408 + pcbtempdouble
                                                            outputfilebuffer = outputfilebuffer + Math.Round(pcbtempsumvalue, 5).ToString("0.00")
                                                        ElseIf sensortypelist(datcount - auexmode) = 2 Then
                                                            pcbtempsumvalue = ADCDataconvert / 0.0428 + pcbtempdouble
                                                            outputfilebuffer = outputfilebuffer + Math.Round(pcbtempsumvalue, 5).ToString("0.00")
                                                        ElseIf sensortypelist(datcount - auexmode) = 3 Then
                                                            ' RTD temperature
                                                            Dim pcbtempresaltancetemp As Double
                                                            ' The value is divided by 1000 and turned into a
                                                            ' resistance as 10000 * V / (5 - V). A value of
                                                            ' 49.505 gives V = 0.049505 and a resistance of
                                                            ' 100.0, for which the square root term equals
                                                            ' 0.39083 and the temperature is 0.00. The result is
                                                            ' rounded to two places through its text.
                                                            pcbtempresaltancetemp = ADCDataconvert / 1000.0 * 10000 / (5 - ADCDataconvert / 1000.0)
                                                            pcbtempsumvalue = CDbl(((-0.39083 + Math.Sqrt(0.15274808890000002 - -0.00023099999999999998 * (100 - pcbtempresaltancetemp))) / 2 / 100 / -0.0000005775).ToString("0.00"))
                                                            outputfilebuffer = outputfilebuffer + Math.Round(pcbtempsumvalue, 5).ToString("0.00")

                                                        ElseIf sensortypelist(datcount - auexmode) = 4 Then
                                                            ' Thermistor temperature　B定数式
                                                            Dim thermistorresistance As Double
                                                            ' The resistance uses the same divider formula, then
                                                            ' the temperature is 1 / (ln(R / 10000) / 3402 + 1 /
                                                            ' 298.15) - 273.15. A value of 2500 gives R = 10000,
                                                            ' ln 1 = 0 and so 25.00.
                                                            thermistorresistance = ADCDataconvert / 1000.0 * 10000 / (5 - ADCDataconvert / 1000.0)
                                                            pcbtempsumvalue = CDbl((1 / (Math.Log(thermistorresistance / 10000) / 3402 + (1 / (25 + 273.15))) - 273.15).ToString("0.00"))
                                                            outputfilebuffer = outputfilebuffer + Math.Round(pcbtempsumvalue, 5).ToString("0.00")
                                                        End If

                                                        datcount = datcount + 1
                                                        ' Each value is 4 bytes. A comma after it is
                                                        ' consumed only if present, and only then is a comma
                                                        ' added to the CSV line.
                                                        i = i + 4
                                                        If buf(i) = &H2C Then
                                                            fieldstart = i
                                                            i = i + 1
                                                            outputfilebuffer = outputfilebuffer + ","
                                                        End If
                                                    Next
                                                End If
                                                ' COUNTER data
                                                If digitalsensorcount <> 0 Then
                                                    ' Counters are read in fixed slot order 0 to 5, for
                                                    ' active slots only. Each is written as its raw
                                                    ' count times the slot's multiplier, so 120 counts
                                                    ' with multiplier 0.5 give 60.
                                                    For ctrcount As Integer = 0 To 5
                                                        If incountdataisanalog(ctrcount) = True Then
                                                            For ln As Integer = 0 To 3
                                                                valuecontainer4byte(ln) = buf(i + ln)
                                                            Next
                                                            rawvalue = System.BitConverter.ToInt32(valuecontainer4byte, 0)
                                                            tempdigitalcountdata(ctrcount) = rawvalue
                                                            outputfilebuffer = outputfilebuffer + CStr(rawvalue * datacountmultiplycoefficient(ctrcount))
                                                            datcount = datcount + 1
                                                            i = i + 4
                                                            If buf(i) = &H2C Then
                                                                fieldstart = i
                                                                i = i + 1
                                                                outputfilebuffer = outputfilebuffer + ","
                                                            End If
                                                        End If
                                                    Next
                                                End If

                                                If My.Forms.MainForm.UseCom1CheckBox.Checked = True Then
                                                    ' COM1 text data
                                                    Dim comdata1(com1datalength - 1) As Byte

                                                    For textposition As Integer = 0 To com1datalength - 1
                                                        comdata1(textposition) = buf(i + textposition)
                                                    Next
                                                    Select Case My.Forms.MainForm.COM1TextEncofingComboBox.SelectedIndex
                                                        Case 0
                                                            'ASCII encode
                                                            outputfilebuffer = outputfilebuffer + System.Text.Encoding.ASCII.GetString(comdata1)
                                                        Case 1
                                                            'JIS encode
                                                            outputfilebuffer = outputfilebuffer + System.Text.Encoding.GetEncoding(50220).GetString(comdata1)
                                                        Case 2
                                                            'SJIS encode
                                                            outputfilebuffer = outputfilebuffer + System.Text.Encoding.GetEncoding(932).GetString(comdata1)
                                                        Case 3
                                                            'euc-jp encode
                                                            outputfilebuffer = outputfilebuffer + System.Text.Encoding.GetEncoding(51932).GetString(comdata1)
                                                        Case 4
                                                            'UTF-8 encode
                                                            outputfilebuffer = outputfilebuffer + System.Text.Encoding.UTF8.GetString(comdata1)
                                                    End Select
                                                    datcount = datcount + 1
                                                    i = i + com1datalength
                                                    If buf(i) = &H2C Then
                                                        fieldstart = i
                                                        i = i + 1
                                                        outputfilebuffer = outputfilebuffer + ","
                                                    End If
                                                End If

                                                If My.Forms.MainForm.UseCom2CheckBox.Checked = True Then
                                                    ' COM2 text data
                                                    Dim comdata2(com2datalength - 1) As Byte

                                                    For textposition As Integer = 0 To com2datalength - 1
                                                        comdata2(textposition) = buf(i + textposition)
                                                    Next
                                                    Select Case My.Forms.MainForm.COM2TextEncofingComboBox.SelectedIndex
                                                        Case 0
                                                            'ASCII encode
                                                            outputfilebuffer = outputfilebuffer + System.Text.Encoding.ASCII.GetString(comdata2)
                                                        Case 1
                                                            'JIS encode
                                                            outputfilebuffer = outputfilebuffer + System.Text.Encoding.GetEncoding(50220).GetString(comdata2)
                                                        Case 2
                                                            'SJIS encode
                                                            outputfilebuffer = outputfilebuffer + System.Text.Encoding.GetEncoding(932).GetString(comdata2)
                                                        Case 3
                                                            'euc-jp encode
                                                            outputfilebuffer = outputfilebuffer + System.Text.Encoding.GetEncoding(51932).GetString(comdata2)
                                                        Case 4
                                                            'UTF-8 encode
                                                            outputfilebuffer = outputfilebuffer + System.Text.Encoding.UTF8.GetString(comdata2)
                                                    End Select
                                                    datcount = datcount + 1
                                                    ' No comma is skipped after the COM2 text, so the CR
                                                    ' LF check follows it directly.
                                                    i = i + com2datalength
                                                End If

                                                ' Only a record with CR LF at the position where
                                                ' decoding stopped is completed and written.
                                                If buf(i) = &HD And buf(i + 1) = &HA Then
                                                    '1 line end position
                                                    i = i + 1
                                                    positionflag = True
                                                    ' Each equation starts from its original text. Every
                                                    ' non-empty analog variable name found in it is
                                                    ' replaced by that sensor's scaled value from this
                                                    ' record, so variable V1 with value 1.5 turns V1*2
                                                    ' into 1.5*2, which evaluates to 3. Results are
                                                    ' appended in calcnamelist order.
                                                    If My.Forms.MainForm.UseCalculationFormulaCheckBox.Checked = True Then
                                                        Dim calcstring As String
                                                        calcstring = "1"
                                                        For calcfirst As Integer = 1 To calccount
                                                            calcstring = calcequationlist(calcfirst)
                                                            For calcsecond As Integer = 0 To analogsensorcount - 1
                                                                ' Replace variable name by measured value
                                                                If calcequationlist(calcfirst).Contains(variablenamelist(calcsecond)) = True And variablenamelist(calcsecond).Length <> 0 Then
                                                                    calcstring = calcstring.Replace(variablenamelist(calcsecond), CStr(LoggedMesuredVoltage(calcsecond)))
                                                                End If
                                                            Next
                                                            ' CalcEquation returns either the number as text or
                                                            ' text beginning with Error. The Contains check
                                                            ' turns every failure into the same cell text.
                                                            calcstring = CStr(CalcEquation(calcstring))
                                                            If calcstring.Contains("Error") = True Then
                                                                calcstring = "Error"
                                                            End If
                                                            outputfilebuffer = outputfilebuffer + "," + calcstring
                                                        Next
                                                    End If

                                                    outputfilebuffer = outputfilebuffer + vbCrLf
                                                    MainDataStreamW.Write(outputfilebuffer)
                                                    searchdataindex = searchdataindex + 1
                                                    datcount = 0
                                                    lineendposition = i
                                                    ' With an unknown total, the 4 bytes after the LF
                                                    ' are read, but only when more than 4 bytes remain
                                                    ' after i. If they hold the next number, the
                                                    ' expected count grows by one. Otherwise the count
                                                    ' is set to the current number, which ends the
                                                    ' conversion at the check below.
                                                    If endpositionmissing = True Then
                                                        If (datareadcount - i) > 4 Then
                                                            Dim numbercontainerthird As UInt32
                                                            For lnz As Integer = 0 To 3
                                                                valuecontainer4byte(lnz) = buf(i + 1 + lnz)
                                                            Next
                                                            numbercontainerthird = 0
                                                            numbercontainerthird = System.BitConverter.ToUInt32(valuecontainer4byte, 0)
                                                            ' Next line number check
                                                            If Not (numbercontainerthird = numbercontainerzero + 1) Then
                                                                numbercontainerfourth = numbercontainerzero
                                                            Else
                                                                numbercontainerfourth = CUInt(numbercontainerfourth + 1)
                                                                My.Forms.MainForm.MainFormProgressBar.Maximum = CInt(numbercontainerfourth + 1)
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                                ' Once the last expected record has been converted,
                                                ' the counters are reset and the scan of this buffer
                                                ' stops.
                                                If numbercontainerfourth = numbercontainerzero Then
                                                    searchdataindex = searchdataindex + 1
                                                    datcount = 0
                                                    positionflag = True
                                                    auex = 0
                                                    dataline = 0
                                                    auex = 0
                                                    variablereplaceneed = False
                                                    outputfilebuffer = ""
                                                    Exit For
                                                End If

                                            Else
                                                Exit For
                                            End If

                                        End If
                                    Else
                                        'Move back to the last line end position
                                        If lineendposition <> 0 Then
                                            binaryread.Position = binaryread.Position - (datareadcount - lineendposition - 1)
                                        End If
                                        auex = 0
                                        datcount = 0
                                        fieldstart = 0
                                        lineendposition = 0
                                        positionflag = True
                                        variablereplaceneed = False
                                        outputfilebuffer = ""

                                        ' The split is checked only here, between buffers. Each
                                        ' later file receives only record lines, because the
                                        ' header is written once, into the _0 file.
                                        If searchdataindex >= maxlineindex Then
                                            'Save data into SaveFilename_Number.csv
                                            MainDataStreamW.Close()
                                            folderindex = folderindex + 1
                                            ' 168 keeps the parser in record mode, since lines
                                            ' numbered up to 167 would be parsed as header text.
                                            ' The count for the new file runs from there toward
                                            ' maxlineindex.
                                            searchdataindex = 168
                                            MainDataStreamW = New StreamWriter(savefoldername + "_" + folderindex.ToString + ".csv", False, System.Text.Encoding.GetEncoding("shift_jis"))

                                        End If
                                        ' Ends this buffer, so the While loop reads again from the
                                        ' rewound position.
                                        Exit For

                                    End If
                                End If
                            Next
                        Catch ex As Exception
                            'File Read error 
                            MessageBox.Show(ex.Message, _
                            "Conversion Error!", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
                            ' A read or parse error closes both streams and returns -1. This is
                            ' the only return of -1, and the CSV text written before the error is
                            ' kept in the file.
                            binaryread.Close()
                            MainDataStreamW.Close()
                            ' Progress bar convert value clear
                            My.Forms.MainForm.MainFormProgressBar.Value = 0
                            My.Forms.MainForm.StatusToolStripStatusLabel.Text = "Conversion aborted"
                            Return -1
                        End Try

                    End While

                    ' Normal completion is reached only when Read returns 0.
                    My.Forms.MainForm.StatusToolStripStatusLabel.Text = "Conversion Done"
                    binaryread.Close()
                    MainDataStreamW.Close()
                    MessageBox.Show("Data conversion finished.", _
                                    DialogTitleStr, _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Information)
                    ' Progress bar convert value clear
                    My.Forms.MainForm.MainFormProgressBar.Value = 0
                Else
                    ' not E-log data file then display message
                    binaryread.Close()
                    ' A file that fails the FileName/FileNo check produces no CSV, because the
                    ' writer is created only after the check passes.
                    Dim counter As DialogResult = MessageBox.Show("The file is not Logger Datafile!" + Chr(13) + Chr(10) + _
                     "Select Collect file!", _
                     DialogTitleStr, _
                    MessageBoxButtons.OK, _
                     MessageBoxIcon.Error, _
                     MessageBoxDefaultButton.Button1)
                End If
            Catch ex As Exception
                ' Errors outside the read loop land here, such as opening the header reader or
                ' creating the first CSV writer. The function then still returns 1 through E0.
                MessageBox.Show(ex.Message, _
                "Conversion Error!", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
                binaryread.Close()
                My.Forms.MainForm.MainFormProgressBar.Value = 0
                My.Forms.MainForm.StatusToolStripStatusLabel.Text = "Conversion aborted"
            End Try
        End If
E0:
        ' Success, rejection, cancel at either prompt and outer errors all return 1. Only the
        ' inner Catch returns -1.
        Return 1
    End Function

    ''' <summary>
    ''' Evaluates an arithmetic expression string with VBScript Eval through the COM ScriptControl,
    ''' created late-bound by ProgID and driven by reflection. It returns the result as text, or
    ''' "Error " plus the exception message on failure, so callers test the text rather than catch
    ''' exceptions. A new ScriptControl is created on every call, which means once per equation per
    ''' record.
    ''' </summary>
    Public Function CalcEquation(ByVal Equation As String)
        ' Every occurrence of PI is replaced by CStr(Math.PI) before evaluation, so 2*PI is
        ' evaluated as 2 times that text.
        Equation = Equation.Replace("PI", CStr(Math.PI))
        Dim result As Double
        Try
            ' CreateObject throws when the ScriptControl cannot be created. Like any Eval failure,
            ' this is turned into the Error text.
            Dim scobj As Object = CreateObject("MSScriptControl.ScriptControl")
            Dim scobjType As Type = scobj.GetType()
            scobjType.InvokeMember("Language", Reflection.BindingFlags.SetProperty, Nothing, scobj, New Object() {"vbscript"})
            ' The Eval result goes through CDbl, so a script result that is not numeric also ends
            ' in the Catch.
            Dim ret As Double = CDbl(scobjType.InvokeMember("Eval", Reflection.BindingFlags.InvokeMethod, Nothing, scobj, New Object() {Equation}))
            result = ret
        Catch ex As Exception
            ' InvokeMember wraps exceptions raised by the invoked member in a
            ' TargetInvocationException, so the inner exception's message is used when there is
            ' one.
            Return "Error " & If(ex.InnerException, ex).Message.ToString
        End Try
        ' The Double is formatted with ToString, so a result of 3 is returned as "3".
        Return result.ToString
    End Function

End Class
