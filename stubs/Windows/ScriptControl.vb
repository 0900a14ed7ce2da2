' Stand-in for the Windows script control (ProgId MSScriptControl.ScriptControl), which needs COM
' and can't be had here. It holds only what DataConvert.CalcEquation calls: Language and Eval.
' Eval evaluates numeric VBScript expressions: numbers (decimals, exponents), unary minus,
' ^, * /, \, Mod, + - with VBScript's precedence, parentheses, and the math functions Abs, Atn,
' Cos, Exp, Fix, Int, Log, Sgn, Sin, Sqr, Tan. Anything else throws, as the script control does.
Imports System.Globalization
Imports System.Runtime.InteropServices

<ProgId("MSScriptControl.ScriptControl")>
Public Class ScriptControl
    ''' <summary>
    ''' Language is stored here but nothing in this class reads it, so Eval works whatever it holds;
    ''' the script control needs a language set before Eval.
    ''' </summary>
    Public Property Language As String

    Private Text As String
    Private Pos As Integer

    ''' <summary>
    ''' This always returns a Double, where the script control returns VBScript's own subtype, for
    ''' example an Integer for "1+2".
    ''' </summary>
    Public Function Eval(ByVal Expression As String) As Object
        Text = Expression
        Pos = 0
        Dim value As Double = AddSub()
        If Peek() <> "" Then Throw New ArgumentException("Syntax error at '" & Text.Substring(Pos) & "'")
        Return value
    End Function

    Private Function Peek() As String
        Do While Pos < Text.Length AndAlso Char.IsWhiteSpace(Text(Pos))
            Pos += 1
        Loop
        Return If(Pos < Text.Length, Text(Pos).ToString, "")
    End Function

    Private Function Word() As String
        Peek()
        Dim start As Integer = Pos
        Do While Pos < Text.Length AndAlso Char.IsLetter(Text(Pos))
            Pos += 1
        Loop
        Return Text.Substring(start, Pos - start)
    End Function

    ' + and - bind loosest, then Mod, then \, then * and /, then unary minus, then ^.
    Private Function AddSub() As Double
        Dim value As Double = ModOp()
        Do
            Select Case Peek()
                Case "+" : Pos += 1 : value += ModOp()
                Case "-" : Pos += 1 : value -= ModOp()
                Case Else : Return value
            End Select
        Loop
    End Function

    Private Function ModOp() As Double
        Dim value As Double = IntDiv()
        Do While Peek() <> "" AndAlso String.Compare(Text, Pos, "Mod", 0, 3, True) = 0
            Pos += 3
            Dim divisor As Long = CLng(IntDiv())
            If divisor = 0 Then Throw New DivideByZeroException("Division by zero")
            value = CLng(value) Mod divisor
        Loop
        Return value
    End Function

    Private Function IntDiv() As Double
        Dim value As Double = MulDiv()
        Do While Peek() = "\"
            Pos += 1
            Dim divisor As Long = CLng(MulDiv())
            If divisor = 0 Then Throw New DivideByZeroException("Division by zero")
            value = CLng(value) \ divisor
        Loop
        Return value
    End Function

    Private Function MulDiv() As Double
        Dim value As Double = Unary()
        Do
            Select Case Peek()
                Case "*" : Pos += 1 : value *= Unary()
                Case "/"
                    Pos += 1
                    Dim divisor As Double = Unary()
                    If divisor = 0 Then Throw New DivideByZeroException("Division by zero")
                    value /= divisor
                Case Else : Return value
            End Select
        Loop
    End Function

    Private Function Unary() As Double
        Select Case Peek()
            Case "-" : Pos += 1 : Return -Unary()
            Case "+" : Pos += 1 : Return Unary()
            Case Else : Return Power()
        End Select
    End Function

    Private Function Power() As Double
        Dim value As Double = Operand()
        Do While Peek() = "^"
            Pos += 1
            Dim exponent As Double
            If Peek() = "-" Then
                Pos += 1
                exponent = -Operand()
            Else
                exponent = Operand()
            End If
            value = Math.Pow(value, exponent)
        Loop
        Return value
    End Function

    Private Function Operand() As Double
        Dim c As String = Peek()
        If c = "(" Then
            Pos += 1
            Dim value As Double = AddSub()
            Expect(")")
            Return value
        End If
        If c <> "" AndAlso (Char.IsDigit(c(0)) OrElse c = ".") Then Return Number()
        Dim name As String = Word()
        If name = "" Then Throw New ArgumentException("Syntax error at '" & Text.Substring(Pos) & "'")
        ' A name without "(" after it fails here, where VBScript without Option Explicit takes an
        ' undeclared variable as Empty.
        Expect("(")
        Dim arg As Double = AddSub()
        Expect(")")
        Select Case name.ToLowerInvariant()
            Case "abs" : Return Math.Abs(arg)
            Case "atn" : Return Math.Atan(arg)
            Case "cos" : Return Math.Cos(arg)
            Case "exp" : Return Math.Exp(arg)
            Case "fix" : Return Math.Truncate(arg)
            Case "int" : Return Math.Floor(arg)
            Case "log"
                If arg <= 0 Then Throw New ArgumentException("Invalid procedure call or argument: 'Log'")
                Return Math.Log(arg)
            Case "sgn" : Return Math.Sign(arg)
            Case "sin" : Return Math.Sin(arg)
            Case "sqr"
                If arg < 0 Then Throw New ArgumentException("Invalid procedure call or argument: 'Sqr'")
                Return Math.Sqrt(arg)
            Case "tan" : Return Math.Tan(arg)
            Case Else : Throw New MissingMemberException("Type mismatch: '" & name & "'")
        End Select
    End Function

    Private Function Number() As Double
        Dim start As Integer = Pos
        Do While Pos < Text.Length AndAlso (Char.IsDigit(Text(Pos)) OrElse Text(Pos) = ".")
            Pos += 1
        Loop
        If Pos < Text.Length AndAlso Char.ToUpperInvariant(Text(Pos)) = "E"c Then
            Pos += 1
            If Pos < Text.Length AndAlso (Text(Pos) = "+"c OrElse Text(Pos) = "-"c) Then Pos += 1
            Do While Pos < Text.Length AndAlso Char.IsDigit(Text(Pos))
                Pos += 1
            Loop
        End If
        Return Double.Parse(Text.Substring(start, Pos - start), CultureInfo.InvariantCulture)
    End Function

    Private Sub Expect(ByVal c As String)
        If Peek() <> c Then Throw New ArgumentException("Expected '" & c & "'")
        Pos += 1
    End Sub
End Class
