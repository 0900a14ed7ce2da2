' Stand-in for the Windows Scripting.FileSystemObject, which needs COM and can't be had here. It
' holds only what FirmwareUpdateDialog calls: OpenTextFile (1 read, 8 append), CreateTextFile,
' and the text stream's ReadLine, ReadAll, WriteLine, AtEndOfStream and Close, on real files
' with CR LF line ends.
Imports System.IO
Imports System.Runtime.InteropServices

<ProgId("Scripting.FileSystemObject")>
Public Class FileSystemObject
    Public Function OpenTextFile(ByVal FileName As String, Optional ByVal IOMode As Integer = 1, Optional ByVal Create As Boolean = False, Optional ByVal Format As Integer = 0) As TextStream
        If IOMode = 8 Then
            If Not Create AndAlso Not File.Exists(FileName) Then Throw New FileNotFoundException("File not found", FileName)
            Return New TextStream(New StreamWriter(FileName, True))
        End If
        Return New TextStream(New StreamReader(FileName))
    End Function

    Public Function CreateTextFile(ByVal FileName As String, Optional ByVal Overwrite As Boolean = True) As TextStream
        If Not Overwrite AndAlso File.Exists(FileName) Then Throw New IOException("File already exists")
        Return New TextStream(New StreamWriter(FileName, False))
    End Function
End Class

Public Class TextStream
    Private ReadOnly Reader As StreamReader
    Private ReadOnly Writer As StreamWriter

    Friend Sub New(ByVal reader As StreamReader)
        Me.Reader = reader
    End Sub

    Friend Sub New(ByVal writer As StreamWriter)
        Me.Writer = writer
        Me.Writer.NewLine = vbCrLf
    End Sub

    Public ReadOnly Property AtEndOfStream As Boolean
        Get
            Return Reader.Peek() < 0
        End Get
    End Property

    Public Function ReadLine() As String
        Return Reader.ReadLine()
    End Function

    Public Function ReadAll() As String
        Return Reader.ReadToEnd()
    End Function

    Public Sub WriteLine(Optional ByVal Text As String = "")
        Writer.WriteLine(Text)
    End Sub

    Public Sub Close()
        If Reader IsNot Nothing Then Reader.Close()
        If Writer IsNot Nothing Then Writer.Close()
    End Sub
End Class
