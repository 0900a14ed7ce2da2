Imports System.Threading
Imports E_LOGsetting

' The forms of one program run on one thread; programs run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program as its own Main does (My.MyApplication with MainForm from OnCreateMainForm),
''' on a thread of its own, and runs the test's steps on that thread. Each instance is a fresh
''' program: the forms' default instances belong to the thread that made them.
''' </summary>
Public Class Program
    Implements IDisposable

    Public Main As MainForm
    Private ReadOnly UiThread As Thread
    Private Shared ReadOnly Lock As New Object

    Public Sub New()
        Dim ready As New ManualResetEventSlim
        Dim failure As Exception = Nothing
        UiThread = New Thread(Sub()
                                  Try
                                      Main = Global.E_LOGsetting.My.MyProject.Forms.MainForm
                                      AddHandler Main.Shown, Sub() ready.Set()
                                      Global.E_LOGsetting.My.MyApplication.Main(New String() {})
                                  Catch ex As Exception
                                      failure = ex
                                      ready.Set()
                                  End Try
                              End Sub)
        UiThread.SetApartmentState(ApartmentState.STA)
        UiThread.IsBackground = True
        UiThread.Start()
        Assert.True(ready.Wait(120000), "MainForm did not open")
        If failure IsNot Nothing Then Throw New Exception("Start failed", failure)
    End Sub

    ''' <summary>Runs a step on the program's thread and returns its value.</summary>
    Public Function Ui(Of T)(ByVal f As Func(Of T)) As T
        Return CType(Main.Invoke(f), T)
    End Function

    Public Sub Ui(ByVal a As Action)
        Main.Invoke(a)
    End Sub

    ''' <summary>
    ''' Starts a step that shows message boxes, answers each with the next result and returns
    ''' their texts once the step has ended.
    ''' </summary>
    Public Function Answer(ByVal a As Action, ParamArray results() As DialogResult) As List(Of String)
        Return AnswerBoxes(Main.BeginInvoke(a), results)
    End Function

    ''' <summary>Answers the message boxes of a step already started, as Answer does.</summary>
    Public Function AnswerBoxes(ByVal done As IAsyncResult, ParamArray results() As DialogResult) As List(Of String)
        Dim texts As New List(Of String)
        For Each result In results
            Dim box As Form = WaitForForm(Function(f) f.GetType().Name = "MessageBoxForm")
            texts.Add(MessageText(box))
            box.Invoke(Sub() box.DialogResult = result)
            Dim deadline = DateTime.Now.AddSeconds(10)
            Do While box.Visible AndAlso DateTime.Now < deadline
                Thread.Sleep(20)
            Loop
        Next
        Main.EndInvoke(done)
        Return texts
    End Function

    ''' <summary>Waits for an open form of this program's thread that fits.</summary>
    Public Function WaitForForm(ByVal fits As Func(Of Form, Boolean), Optional ByVal seconds As Integer = 60) As Form
        Dim deadline = DateTime.Now.AddSeconds(seconds)
        Do
            Dim found = Ui(Function() Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) Not f.InvokeRequired AndAlso f.Visible AndAlso fits(f)))
            If found IsNot Nothing Then Return found
            If DateTime.Now > deadline Then Throw New TimeoutException("No such form opened")
            Thread.Sleep(50)
        Loop
    End Function

    Private Shared Function MessageText(ByVal box As Form) As String
        Dim field = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return CStr(field.GetValue(box))
    End Function

    Public Const LoggerPort As String = "/dev/ttyACM0"

    ''' <summary>Picks a port and presses Connect.</summary>
    Public Sub Connect(Optional ByVal port As String = LoggerPort)
        Ui(Sub()
               Main.SerialPortComboBox.SelectedItem = port
               Main.ComConnectButton.PerformClick()
           End Sub)
    End Sub

    ''' <summary>Asks the logger for a value through the program's own ChannelSetting.</summary>
    Public Function Send(ByVal index As Integer, ByVal subindex As Integer, ByVal extindex As Integer, ByVal cmd As String) As String
        Return Ui(Function() Global.E_LOGsetting.My.MyProject.Forms.ChannelSetting.SendChannelSetting(index, subindex, extindex, cmd, 1500UI))
    End Function

    ''' <summary>Sets a value in the logger through the program's own ChannelSetting.</summary>
    Public Function SetValue(ByVal index As Integer, ByVal subindex As Integer, ByVal extindex As Integer, ByVal cmd As String, ByVal value As String) As String
        Return Ui(Function() Global.E_LOGsetting.My.MyProject.Forms.ChannelSetting.SetChannelSetting(index, subindex, extindex, cmd, value))
    End Function

    ''' <summary>Answers the open or save file dialog that a step shows with a file's path.</summary>
    Public Sub AnswerFile(ByVal path As String)
        Dim box As Form = WaitForForm(Function(w) w.GetType().Name = "DialogForm")
        Ui(Sub()
               box.Controls.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle <> ComboBoxStyle.DropDownList).Text = path
               box.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
           End Sub)
    End Sub

    ''' <summary>Starts a step that opens a dialog of the program and returns the dialog.</summary>
    Public Function Open(Of T As Form)(ByVal a As Action) As T
        Main.BeginInvoke(a)
        Return DirectCast(WaitForForm(Function(w) TypeOf w Is T), T)
    End Function

    ''' <summary>Waits until a value read on the program's thread fits.</summary>
    Public Sub WaitUntil(ByVal fits As Func(Of Boolean), Optional ByVal seconds As Integer = 60)
        Dim deadline = DateTime.Now.AddSeconds(seconds)
        Do Until Ui(fits)
            If DateTime.Now > deadline Then Throw New TimeoutException("Condition not met")
            Thread.Sleep(100)
        Loop
    End Sub

    ''' <summary>
    ''' Closes the program, answering OK to "Close Aplication?", and its port. After a failed step
    ''' that left a dialog open this gives up quietly, so that the step's own failure is reported.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Main.IsDisposed OrElse Not Main.IsHandleCreated Then Return
        Try
            Ui(Sub() If Main.USBSerialPort.IsOpen Then Main.USBSerialPort.Close())
            Answer(Sub() Main.Close(), DialogResult.OK)
            UiThread.Join(30000)
        Catch ex As TimeoutException
        End Try
    End Sub
End Class

''' <summary>
''' A scripted logger behind socat at a port of its own, started before the program (whose port
''' list is made at its start) and ended by its process. Each command that starts with a key of
''' its script gets that key's reply, with \n between lines; any other command gets none.
''' </summary>
Public Class ScriptedLogger
    Implements IDisposable

    Public Const Port As String = "/dev/ttyACM2"
    Private ReadOnly Folder As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "elog-scripted")).FullName
    Private ReadOnly Table As String = IO.Path.Combine(Folder, "script.tsv")
    Private ReadOnly Socat As Diagnostics.Process

    Public Sub New()
        Script()
        Dim shell = IO.Path.Combine(Folder, "logger.sh")
        IO.File.WriteAllText(shell, "while IFS= read -r -d $'\r' c; do c=${c#$'\n'}; while IFS=$'\t' read -r k r; do" &
                             " if [[ $c == ""$k""* ]]; then printf ""$r""; break; fi; done < ""$1""; done" & vbLf)
        Socat = Diagnostics.Process.Start("socat", "pty,link=" & Port & ",raw,echo=0 EXEC:'bash " & shell & " " & Table & "'")
        Threading.Thread.Sleep(1000)
    End Sub

    ''' <summary>Sets the script: pairs of command start and reply, after the replies that a connect needs.</summary>
    Public Sub Script(ParamArray pairs() As String)
        Dim lines = pairs.Concat({"Send 000 ReadSerialNo", "ReadSerialNo\nELOG-0002\n", "Send 000 FirmVers", "FirmVers\n1.50\n",
                                  "Send 000 TempCalVol", "TempCalVol\n1258291\n", "Send 000 TempCalRoomTemp", "TempCalRoomTemp\n250\n"}).ToArray()
        IO.File.WriteAllLines(Table, Enumerable.Range(0, lines.Length \ 2).Select(Function(n) lines(2 * n) & vbTab & lines(2 * n + 1)))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Socat.Kill()
        Socat.Dispose()
    End Sub
End Class
