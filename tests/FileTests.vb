Imports System.IO
Imports System.Text
Imports E_LOGsetting

' Setting files and data files, on files in a folder of the test's own.
Public Class FileTests
    ''' <summary>
    ''' The folder name is fixed, so every run reuses the same files. That is why each test deletes
    ''' its outputs before it writes them.
    ''' </summary>
    Private Shared ReadOnly Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "elog-files")).FullName
    ''' <summary>
    ''' Setting files and CSVs are read and written in this encoding, so non-ASCII text such as the
    ''' "±1250mV" field compares as the program wrote it.
    ''' </summary>
    Private Shared ReadOnly ShiftJis As Encoding = Encoding.GetEncoding("shift_jis")

    <Fact>
    Public Sub SaveSettingFileThenAFreshProgramReadsItBack()
        Dim file = Path.Combine(Folder, "Field.esf")
        Dim copy = Path.Combine(Folder, "Copy.esf")
        ' Deleting both files first makes the asserts below read this run's output and not files
        ' left by an earlier run.
        IO.File.Delete(file)
        IO.File.Delete(copy)
        Using p As New Program
            Dim f As MainForm = p.Main
            p.Ui(Sub()
                     f.StationNameTextBox.Text = "East"
                     f.ADCIntervalComboBox.SelectedIndex = 11
                     f.ADCMeasureMethodComboBox(1, 0, 0).SelectedIndex = 0
                     f.ADCInputRangeComboBox(1, 0, 0).SelectedIndex = 1
                     f.ADCSensorNameTextBox(1, 0, 0).Text = "Flow"
                     f.ADCPreheatTimeComboBox(1, 0, 0).SelectedIndex = 4
                     f.ADCMUXCheckBoxCh(5, 0).Checked = True
                     f.Counter2CheckBox.Checked = True
                     f.PulseCounter2NameTextBox.Text = "Rain"
                     f.UseCom1CheckBox.Checked = True
                     f.COM1SensornameTextBox.Text = "GPS"
                     f.COM1DatastringslengthNumericUpDown.Value = 20
                     f.UseCalculationFormulaCheckBox.Checked = True
                     f.MainTabControl.SelectedTab = f.DataFileCalculatorSettingTabPage
                     f.CalcEquationTextBox(0, 0, 0).Text = "X001*2"
                 End Sub)
            ' File > Save Setting File, then Save Setting File > To PC.
            Dim done = f.BeginInvoke(Sub() f.SaveSettingFileStripMenuItem.PerformClick())
            p.AnswerFile(file)
            f.EndInvoke(done)
            Dim d = p.Open(Of SaveSettingFileDialog)(Sub() f.SaveSettingFileButton.PerformClick())
            d.BeginInvoke(Sub() d.SaveSettingFileToPCButton.PerformClick())
            p.AnswerFile(copy)
            ' The copy is only read after the dialog has hidden, which is when this waits for the
            ' save from it to end.
            p.WaitUntil(Function() Not d.Visible)
        End Using
        Dim lines = IO.File.ReadAllLines(file, ShiftJis)
        Assert.Equal({"SettingFileName,Field", "StationName,East", "MeasureInterval,11", "Log Temperature BatVol,3"}, lines.Take(4))
        Assert.Equal(158 + 1, lines.Length)
        ' Control arrays are indexed one below the channel number in the file, so ADC index 1 is
        ' written as the line CH2-1-0.
        Assert.Contains("CH2-1-0,False,True,Flow,0,0,1,0,0,4", lines)
        Assert.Contains("CH6-1-3,True,True,Sensor605,0,1,2,0,0,0", lines)
        Assert.Contains("PulseCounter2,True,Rain,1.00", lines)
        Assert.Contains("COMPort1,True,GPS,3,0,0,0,0,50,20,0", lines)
        Assert.StartsWith("Equation1-1-0,", lines.Last())
        Assert.EndsWith(",X001*2", lines.Last())
        ' The two files must match line for line, except the first, which holds the setting file
        ' name and is left out of the comparison.
        Assert.Equal(lines.Skip(1), IO.File.ReadAllLines(copy, ShiftJis).Skip(1))

        ' File > Read Setting File in a fresh program; then a file that is not a setting file.
        Using p As New Program
            Dim f As MainForm = p.Main
            ' A fresh Program starts from defaults, so every value asserted below must have come
            ' from the file.
            Dim done = f.BeginInvoke(Sub() f.OpenSettingFileToolStripMenuItem.PerformClick())
            p.AnswerFile(file)
            f.EndInvoke(done)
            p.Ui(Sub()
                     Assert.Equal("Field", f.SettingFileNameTextBox.Text)
                     Assert.Equal("East", f.StationNameTextBox.Text)
                     Assert.Equal(11, f.ADCIntervalComboBox.SelectedIndex)
                     Assert.Equal(0, f.ADCMeasureMethodComboBox(1, 0, 0).SelectedIndex)
                     Assert.Equal("Flow", f.ADCSensorNameTextBox(1, 0, 0).Text)
                     Assert.Equal(4, f.ADCPreheatTimeComboBox(1, 0, 0).SelectedIndex)
                     Assert.True(f.ADCMUXCheckBoxCh(5, 0).Checked)
                     Assert.True(f.Counter2CheckBox.Checked)
                     Assert.Equal("Rain", f.PulseCounter2NameTextBox.Text)
                     Assert.True(f.UseCom1CheckBox.Checked)
                     Assert.Equal(20D, f.COM1DatastringslengthNumericUpDown.Value)
                     Assert.True(f.UseCalculationFormulaCheckBox.Checked)
                     Assert.Equal("X001*2", f.CalcEquationTextBox(0, 0, 0).Text)
                 End Sub)
            Dim other = Path.Combine(Folder, "other.esf")
            ' The first line here is not a SettingFileName line. The asserts after the read show
            ' that no setting from this file was applied: Flow stays, and channel index 0 stays
            ' checked despite the file's False.
            IO.File.WriteAllText(other, "Something,else" & vbCrLf & "CH1-1-0,False,False,X,0,0,0,0,0,0" & vbCrLf)
            Dim d = p.Open(Of ReadSettingFileDialog)(Sub() f.ReadSettingFileButton.PerformClick())
            d.BeginInvoke(Sub() d.ReadSettingFileFromPCButton.PerformClick())
            p.AnswerFile(other)
            p.WaitUntil(Function() Not d.Visible)
            p.Ui(Sub()
                     Assert.Equal("Flow", f.ADCSensorNameTextBox(1, 0, 0).Text)
                     Assert.True(f.ADCActivationCheckBox(0, 0, 0).Checked)
                 End Sub)
            ' More lines than the progress bar counts, then a field that is not a number.
            Dim longer = Path.Combine(Folder, "longer.esf")
            ' The 60 extra equation lines all set Equation1-1-0, and the last one read wins,
            ' giving X001*3.
            IO.File.WriteAllLines(longer, lines.Concat(Enumerable.Repeat("Equation1-1-0,X001,X001*3", 60)), ShiftJis)
            done = f.BeginInvoke(Sub() f.OpenSettingFileToolStripMenuItem.PerformClick())
            p.AnswerFile(longer)
            ' The wait is bounded, so a read that never ends fails the test instead of hanging it.
            Assert.True(done.AsyncWaitHandle.WaitOne(30000), "The read did not end")
            p.Ui(Sub() Assert.Equal("X001*3", f.CalcEquationTextBox(0, 0, 0).Text))
            Dim broken = Path.Combine(Folder, "broken.esf")
            ' Only one field becomes the non-number "zero". Exactly one message box is expected,
            ' and then the dialog hides with both buttons enabled again.
            IO.File.WriteAllLines(broken, lines.Select(Function(l) l.Replace("CH2-1-0,False,True,Flow,0,0,1", "CH2-1-0,False,True,Flow,0,zero,1")), ShiftJis)
            d = p.Open(Of ReadSettingFileDialog)(Sub() f.ReadSettingFileButton.PerformClick())
            done = d.BeginInvoke(Sub() d.ReadSettingFileFromPCButton.PerformClick())
            p.AnswerFile(broken)
            Assert.Single(p.AnswerBoxes(done, DialogResult.OK))
            p.WaitUntil(Function() Not d.Visible)
            p.Ui(Sub()
                     Assert.True(d.ReadSettingFileFromPCButton.Enabled)
                     Assert.True(d.Cancel_Button.Enabled)
                 End Sub)
            IO.File.Delete(broken)
        End Using
    End Sub

    ''' <summary>Copies sample.emj (see data/) to the test folder; the CSV is written beside it.</summary>
    Private Shared Function Sample() As String
        Dim file = Path.Combine(Folder, "sample.emj")
        ' The copy overwrites any earlier one, and the old CSV is deleted so the caller reads only
        ' this conversion's output.
        IO.File.Copy(Path.Combine(Path.GetDirectoryName(GetType(FileTests).Assembly.Location), "data", "sample.emj"), file, True)
        IO.File.Delete(Path.Combine(Folder, "sample_0.csv"))
        Return file
    End Function

    ''' <summary>
    ''' A data file of sample.emj's header and its first record n times, numbered 1 to n, with the
    ''' last cut bytes left out.
    ''' </summary>
    Private Shared Function DataFile(ByVal n As Integer, ByVal cut As Integer) As String
        Dim bytes = IO.File.ReadAllBytes(Sample())
        ' The sample ends in three 59-byte records, so everything before them is the text header.
        Dim first = bytes.Length - 3 * 59
        ' The header goes through ASCII so that its point count can be rewritten to n.
        Dim file As New List(Of Byte)(Text.Encoding.ASCII.GetBytes(Text.Encoding.ASCII.GetString(bytes, 0, first).Replace("MeasurePoint,3", "MeasurePoint," & n)))
        For number = 1 To n
            ' Each record is a 4-byte number in the machine's byte order plus the 55 bytes that
            ' follow the first sample record's own number, 59 bytes in all.
            file.AddRange(BitConverter.GetBytes(number))
            file.AddRange(bytes.Skip(first + 4).Take(55))
        Next
        Dim name = Path.Combine(Folder, "records.emj")
        IO.File.Delete(Path.Combine(Folder, "records_1.csv"))
        ' Dropping cut bytes from the end leaves the last record short. For example, n = 200 and
        ' cut = 29 give 11800 - 29 record bytes, so only 30 bytes of record 200 remain.
        IO.File.WriteAllBytes(name, file.Take(file.Count - cut).ToArray())
        Return name
    End Function

    ''' <summary>Convert > ConvertDataFile on a file, answering its closing message box.</summary>
    Private Shared Function Convert(ByVal p As Program, ByVal file As String) As String
        Dim done = p.Main.BeginInvoke(Sub() p.Main.ConvertDataFileToolStripMenuItem.PerformClick())
        p.AnswerFile(file)
        ' Single throws unless exactly one message box appeared, so each conversion must end with
        ' one box, whose text is returned.
        Return p.AnswerBoxes(done, DialogResult.OK).Single()
    End Function

    <Fact>
    Public Sub ConvertDataFileWritesTheCsv()
        Using p As New Program
            Assert.Equal("Data conversion finished.", Convert(p, Sample()))
            Dim lines = IO.File.ReadAllLines(Path.Combine(Folder, "sample_0.csv"), ShiftJis)
            Assert.Contains("StationName,East,", lines)
            Assert.Contains("DIFF2+,UNUSE MUX,ON,Level,VoltageInput,Differential,±1250mV,OFF,OFF,", lines)
            Assert.Contains("No,DateTime,PCBTemp,BatVol,CH Flow,CH Level,CH Strain,Count Rain,Count Wind,Text GPS,", lines)
            Dim records = lines.Where(Function(l) l.Contains("GPS#")).ToList()
            ' The CH Flow column reads 100.50, 200.50 and 300.50, the values the equation test
            ' below builds on.
            Assert.Equal({"1,2025/3/4 5:6:7,23.00,3.60,100.50,300.50,10.2500,10,51,GPS#0001",
                          "2,2025/3/4 5:16:7,24.00,3.60,200.50,300.50,10.2500,20,52,GPS#0002",
                          "3,2025/3/4 5:26:7,25.00,3.60,300.50,300.50,10.2500,30,53,GPS#0003"}, records)
            ' The text column must come through without any NUL characters from the record bytes.
            Assert.All(records, Sub(r) Assert.Equal(-1, r.IndexOf(ChrW(0))))
            ' The last record of a read of 100 bytes or less, and not the cut one after it, which
            ' the bytes left in the buffer by the read before would complete.
            Assert.Equal("Data conversion finished.", Convert(p, DataFile(200, 29)))
            Dim rows = IO.File.ReadAllLines(Path.Combine(Folder, "records_0.csv"), ShiftJis).Where(Function(l) l.Contains("GPS#")).ToList()
            Assert.Equal(199, rows.Count)
            Assert.StartsWith("199,", rows.Last())
            ' A log longer than a CSV file holds goes on in a second file.
            Assert.Equal("Data conversion finished.", Convert(p, DataFile(65400, 0)))
            ' ReadLines streams the large CSVs, and only the two files records_0 and records_1 are
            ' counted.
            Dim counts = {0, 1}.Select(Function(n) IO.File.ReadLines(Path.Combine(Folder, "records_" & n & ".csv"), ShiftJis).Count(Function(l) l.Contains("GPS#"))).ToList()
            ' The exact split point is not pinned. The second file only has to hold 1 to 1000
            ' records, and together the files must hold all 65400 with none lost.
            Assert.InRange(counts(1), 1, 1000)
            Assert.Equal(65400, counts.Sum())
            ' A file that is not a logger data file is refused.
            Dim other = Path.Combine(Folder, "other.emj")
            ' The file has a comma line and 200 more bytes, so it has enough bytes to read but not
            ' a logger header.
            IO.File.WriteAllText(other, "Hello,world" & vbCrLf & New String("x"c, 200))
            Assert.Equal("The file is not Logger Datafile!" & vbCr & vbLf & "Select Collect file!", Convert(p, other))
        End Using
    End Sub

    <Fact>
    Public Sub ConvertDataFileComputesTheEquations()
        Using p As New Program
            Dim f As MainForm = p.Main
            p.Ui(Sub()
                     f.UseCalculationFormulaCheckBox.Checked = True
                     f.MainTabControl.SelectedTab = f.DataFileCalculatorSettingTabPage
                     ' X001 of 100.5, 200.5 and 300.5 gives 100.5*2+4 = 205, then 405 and 605. The
                     ' result is the last CSV column, rounded to two places before the compare.
                     f.CalcEquationTextBox(0, 0, 0).Text = "X001*2+Sqr(16)"
                 End Sub)
            Convert(p, Sample())
            Dim records = IO.File.ReadAllLines(Path.Combine(Folder, "sample_0.csv"), ShiftJis).Where(Function(l) l.Contains("GPS#")).ToList()
            Assert.Equal({205.0, 405.0, 605.0}, records.Select(Function(r) Math.Round(Double.Parse(r.Split(","c).Last()), 2)))
        End Using
    End Sub
End Class
