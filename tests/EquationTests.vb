Imports E_LOGsetting

' Equations: the Check button and leaving the box, and Read Now with equations.
Public Class EquationTests
    ''' <summary>
    ''' Turns equations on and shows the calculator tab, on the UI thread through p.Ui; both tests
    ''' call it before they touch an equation box.
    ''' </summary>
    Private Shared Sub ShowEquations(ByVal p As Program)
        p.Ui(Sub()
                 p.Main.UseCalculationFormulaCheckBox.Checked = True
                 p.Main.MainTabControl.SelectedTab = p.Main.DataFileCalculatorSettingTabPage
             End Sub)
    End Sub

    <Fact>
    Public Sub CheckAndLeavingTheBoxEvaluateTheEquation()
        Using p As New Program
            Dim f As MainForm = p.Main
            ShowEquations(p)
            p.Ui(Sub()
                     f.CalcTestValueTextBox(0, 0, 0).Text = "3"
                     ' With X001 = 3 the equation gives 3*2+1 = 7, which Check writes as the text
                     ' 7.
                     f.CalcEquationTextBox(0, 0, 0).Text = "X001*2+1"
                     f.CalcCheckEquationBtn(0, 0, 0).PerformClick()
                     Assert.Equal("7", f.CalcResultTextBox(0, 0, 0).Text)
                     f.CalcTestValueTextBox(0, 0, 0).Text = ""
                 End Sub)
            ' A blank test value makes the check fail, as a bad equation does.
            Assert.Equal({"Can't Execute Equation!"}, p.Answer(Sub() f.CalcCheckEquationBtn(0, 0, 0).PerformClick(), DialogResult.OK))
            p.Ui(Sub()
                     Assert.StartsWith("Error ", f.CalcResultTextBox(0, 0, 0).Text)
                     f.CalcTestValueTextBox(0, 0, 0).Text = "3"
                     ' Sqr(3)^2 is 3 up to rounding, 10 \ 3 is 3 by integer division and 7 Mod 4
                     ' is 3, so 3 - 3 + 3 = 3. The compare allows nine decimal places for the
                     ' rounding in Sqr.
                     f.CalcEquationTextBox(0, 0, 0).Text = "Sqr(X001)^2 - 10 \ 3 + 7 Mod 4"
                     ' Focus moves into the equation box and then out to the test value box, which
                     ' runs the leave path; no Check click comes before the result is read.
                     f.CalcEquationTextBox(0, 0, 0).Focus()
                     f.CalcTestValueTextBox(0, 0, 0).Focus()
                     Assert.Equal(3.0, Double.Parse(f.CalcResultTextBox(0, 0, 0).Text), 9)
                     ' With X001 = 3, -PI*3^2/Abs(-2) is -9π/2, about -14.137; ^ is applied before
                     ' the leading minus.
                     f.CalcEquationTextBox(0, 0, 0).Text = "-PI*X001^2/Abs(-2)"
                     f.CalcCheckEquationBtn(0, 0, 0).PerformClick()
                     Assert.Equal(-Math.PI * 9 / 2, Double.Parse(f.CalcResultTextBox(0, 0, 0).Text), 9)
                     ' A trailing * leaves no operand, so the evaluation throws and the check
                     ' fails.
                     f.CalcEquationTextBox(0, 0, 0).Text = "X001*"
                 End Sub)
            ' A bad equation is reported once, and its result box says why.
            Assert.Equal({"Can't Execute Equation!"}, p.Answer(Sub() f.CalcCheckEquationBtn(0, 0, 0).PerformClick(), DialogResult.OK))
            p.Ui(Sub()
                     Assert.StartsWith("Error ", f.CalcResultTextBox(0, 0, 0).Text)
                     ' This click runs inside p.Ui with no box answered, so the test expects no
                     ' second message for the same bad equation; CalcCheckError stays True.
                     f.CalcCheckEquationBtn(0, 0, 0).PerformClick()
                     Assert.True(f.CalcCheckError(0, 0, 0))
                 End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub ReadNowShowsEachChannelsEquationResult()
        Using p As New Program
            Dim f As MainForm = p.Main
            p.Connect()
            ShowEquations(p)
            p.SetValue(1, 0, 0, "VolRange", "7")
            p.SetValue(3, 0, 0, "VolRange", "7")
            p.Ui(Sub()
                     f.CalcEquationTextBox(0, 0, 0).Text = "X001/100"
                     f.CalcEquationTextBox(2, 0, 0).Text = f.CalcDispVariableLabels(2, 0, 0).Text & "*2+X001"
                     f.DispRefleshButton.PerformClick()
                     ' 1.0050 means X001 read 100.5, shown with four decimals.
                     Assert.Equal("1.0050", f.DispEquationResultMaskedTextBox(0, 0, 0).Text)
                     ' If X001 is the same 100.5 here, then 701.5 = v*2 + 100.5 puts the labelled
                     ' variable v at 300.5.
                     Assert.Equal(701.5, Double.Parse(f.DispEquationResultMaskedTextBox(2, 0, 0).Text), 3)
                 End Sub)
        End Using
    End Sub
End Class
