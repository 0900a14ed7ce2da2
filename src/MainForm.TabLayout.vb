' Lays out the runtime-created controls of the main form's tabs and fills in tab contents when the
' user switches tabs. DrawControl_all removes the controls held in three-dimensional per-channel
' arrays from their panel and places them again row by row. The multiplexer check box of each
' channel decides which extension slots get a row, and on the calculation tab the activation check
' box decides which channels appear at all. On the calibration tab it positions three rows of
' offset and full-scale buttons with read-only result boxes, for differential and for single-ended
' inputs, enabled only while the USB serial port is open. Selecting tab 1 copies accumulated
' counter values into their boxes, selecting tab 3 or 4 redraws that tab, and editing the station
' or setting file name calls Chk_pastsetting.
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'Variables for Setting of ADC


    'Variables for CALMODE

    ''-----------------------------------------------------------------------------------------
    ''Draw Control using ADCMUX on Tabpage
    ''-----------------------------------------------------------------------------------------
    Private Sub DrawControl_all(ByVal TabpageIndex As Integer)
        ' The tab index chooses which container is torn down and laid out again. i, j and k walk
        ' the three dimensions of the per-channel control arrays, where k is the extension slot
        ' under a channel.
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim temp_i As Integer = 0

        ' UB_j holds the first and LB_j the last k value visited for a channel, whatever the names
        ' suggest.
        Dim UB_j As Integer
        Dim LB_j As Integer

        ' XPositionDiff is the left margin each row starts from. XPosition is reset to it before
        ' every row.
        Dim XPositionDiff As Integer = 10
        Dim UB_ch As Integer = 0

        Dim XPosition As Integer = 10
        Dim YPosition As Integer = 25

        ' XblockDiff is the gap between neighbouring controls in a calibration row. It is
        ' multiplied by 4 or 10 where a wider gap separates the groups.
        Dim XblockDiff As Integer = 5
        Dim YblockDiff As Integer = 5

        Select Case TabpageIndex

            Case 0 'Tab index = 0  (ADC SETTING)
                'ADC SETTING Panel
                ADCSETTINGPanelGroupBox.SuspendLayout()
                ' Suspending layout and hiding the group box keeps the many Remove and Add calls
                ' below from repainting the box control by control.
                ADCSETTINGPanelGroupBox.Hide()

                'Reset Controls
                For i = 0 To index_max_num
                    For j = 0 To subindex_max_num
                        For k = 0 To extindex_max_num
                            ' Every index combination is removed, not only the rows currently
                            ' shown. This makes rows vanish for a channel whose multiplexer box
                            ' was just unchecked; without it, old rows would stay beside the new
                            ' layout.
                            Me.ADCSETTINGPanelGroupBox.Controls.Remove(ADChNumLabels(i, j, k))
                            Me.ADCSETTINGPanelGroupBox.Controls.Remove(ADCSensorNameTextBox(i, j, k))
                            Me.ADCSETTINGPanelGroupBox.Controls.Remove(ADCActivationCheckBox(i, j, k))
                            ' This array has only (i, j), so the same check box is removed once
                            ' for every k. Its Checked value is still read below, because taking a
                            ' control out of the panel does not clear its state.
                            Me.ADCSETTINGPanelGroupBox.Controls.Remove(ADCMUXCheckBoxCh(i, j))
                            Me.ADCSETTINGPanelGroupBox.Controls.Remove(ADCSensorTypeComboBox(i, j, k))
                            Me.ADCSETTINGPanelGroupBox.Controls.Remove(ADCSensorTypeComboBox(i, j, k))
                            Me.ADCSETTINGPanelGroupBox.Controls.Remove(ADCInputRangeComboBox(i, j, k))
                            Me.ADCSETTINGPanelGroupBox.Controls.Remove(ADCSensorVoltageComboBox(i, j, k))
                            Me.ADCSETTINGPanelGroupBox.Controls.Remove(ADCPreheatTimeComboBox(i, j, k))
                            Me.ADCSETTINGPanelGroupBox.Controls.Remove(DispMeasuredVoltageMaskedTextBox(i, j, k))
                            Me.ADCSETTINGPanelGroupBox.Controls.Remove(DispEquationResultMaskedTextBox(i, j, k))

                        Next
                    Next
                Next

                k = 0

                'Draw Label
                YPosition = 0
                ' Rows start at the top of the group box and each row takes 25 pixels.
                For i = 0 To index_max_num
                    For j = 0 To subindex_max_num

                        UB_j = 0
                        LB_j = 0
                        ' A multiplexed channel gets rows for k = 1 to extindex_max_num and skips
                        ' slot 0. A plain channel gets only k = 0. Example: with extindex_max_num
                        ' = 3, a multiplexed channel followed by a plain one yields four rows at Y
                        ' 0, 25, 50 and 75.
                        If ADCMUXCheckBoxCh(i, j).Checked = True Then
                            UB_j = 1
                            LB_j = extindex_max_num
                        Else
                            UB_j = 0
                            LB_j = 0
                        End If

                        For k = UB_j To LB_j
                            XPosition = XPositionDiff
                            ' ADCSETTINGLayout receives the row's coordinates. Only the Y position
                            ' is carried from row to row here.
                            Call ADCSETTINGLayout(i, j, k, XPosition, YPosition)
                            YPosition = YPosition + 25
                        Next
                    Next
                Next
                ' Layout is resumed before the box is shown again, so the rebuilt rows appear in
                ' one step.
                ADCSETTINGPanelGroupBox.ResumeLayout()
                ADCSETTINGPanelGroupBox.Show()

            ' Tabs 1 and 2 have no runtime-built controls in this method.
            Case 1 'Tab index = 1 
                'Nothing to draw

            Case 2 'Tab index = 2 
                'Nothing to draw

            Case 3 'Tab index = 3  (Calc Equation and Check Equation)
                'draw calclation formula ins setting panel
                If Me.UseCalculationFormulaCheckBox.Checked = True Then
                    ' When the formula box is unchecked nothing on this tab is touched, so
                    ' controls from an earlier draw stay as they were.
                    DataFileConvertSettingPanel.SuspendLayout()
                    DataFileConvertCalclatorPanel.SuspendLayout()
                    Dim DFCSpanel_yPosition As Integer = 25
                    Dim DFCCpanel_yPosition As Integer = 25

                    Dim chmax As Integer = 0
                    Dim xPosition_i As Integer = 0

                    ' AutoScrollPosition.Y is zero or negative, which overwrites the initial 25.
                    ' If the panel is scrolled down 100 pixels, the first row is placed at -100,
                    ' the top of the scrolled content rather than the top of the visible area.
                    DFCSpanel_yPosition = (DataFileConvertSettingPanel.AutoScrollPosition.Y)
                    DFCCpanel_yPosition = (DataFileConvertCalclatorPanel.AutoScrollPosition.Y)

                    k = 0

                    'Reset Controls
                    For i = 0 To index_max_num
                        For j = 0 To subindex_max_num
                            For k = 0 To extindex_max_num

                                ' Both panels are cleared for every index combination before
                                ' redrawing, just as on tab 0.
                                Me.DataFileConvertSettingPanel.Controls.Remove(CalcDispVariableLabels(i, j, k))
                                Me.DataFileConvertSettingPanel.Controls.Remove(CalcDispActiveChLabels(i, j, k))
                                Me.DataFileConvertSettingPanel.Controls.Remove(CalcDispSensorNameLabels(i, j, k))
                                Me.DataFileConvertSettingPanel.Controls.Remove(CalcTestValueTextBox(i, j, k))

                                Me.DataFileConvertCalclatorPanel.Controls.Remove(CalcParametersNamelabel(i, j, k))
                                Me.DataFileConvertCalclatorPanel.Controls.Remove(CalcEquationTextBox(i, j, k))
                                Me.DataFileConvertCalclatorPanel.Controls.Remove(CalcCheckEquationBtn(i, j, k))
                                Me.DataFileConvertCalclatorPanel.Controls.Remove(CalcResultTextBox(i, j, k))

                            Next
                        Next
                    Next


                    'Draw Label

                    For i = 0 To index_max_num
                        For j = 0 To subindex_max_num

                            UB_j = 0
                            LB_j = 0
                            ' This is the same multiplexer rule as tab 0, so the slots enumerated
                            ' here match the rows on the ADC setting tab.
                            If ADCMUXCheckBoxCh(i, j).Checked = True Then
                                UB_j = 1
                                LB_j = extindex_max_num
                            Else
                                UB_j = 0
                                LB_j = 0
                            End If

                            For k = UB_j To LB_j
                                ' chmax is counted before the activation test, so it is the
                                ' channel's position in the full enumeration, including inactive
                                ' channels. Example: with three slots and the second inactive,
                                ' CalcConverterLayout is called with 1 and then 3, on consecutive
                                ' rows.
                                chmax = chmax + 1
                                XPosition = XPositionDiff

                                ' Only activated channels get a row. Both Y positions advance
                                ' together so that a channel's row in the setting panel lines up
                                ' with its row in the calculator panel.
                                If Me.ADCActivationCheckBox(i, j, k).Checked = True Then
                                    Call CalcConverterLayout(i, j, k, XPosition, DFCSpanel_yPosition, DFCCpanel_yPosition, chmax)
                                    DFCSpanel_yPosition = DFCSpanel_yPosition + 25
                                    DFCCpanel_yPosition = DFCCpanel_yPosition + 25
                                End If

                            Next
                        Next
                    Next
                    ' ResumeLayout(False) does not run an immediate layout pass. The explicit
                    ' Refresh calls below force the panels to repaint with the new controls.
                    DataFileConvertSettingPanel.ResumeLayout(False)
                    DataFileConvertCalclatorPanel.ResumeLayout(False)

                    DataFileConvertSettingPanel.Refresh()
                    DataFileConvertCalclatorPanel.Refresh()

                End If
            ' Calibration tab: one differential group box and one single-ended group box, each
            ' rebuilt row by row.
            Case 4


                'ADC DIFFERENTIAL
                ADC_Differential_CAL_GroupBox.ResumeLayout(False)
                ' 85 / 25 is the Double 3.4, and minus 1 gives 2.4. That bound is converted to the
                ' Integer counter as 2, so i runs 0, 1, 2: three rows at Y 35, 60 and 85.
                For i = 0 To 85 / 25 - 1
                    ' Each differential row is offset button, offset box, full-scale button,
                    ' full-scale box. They sit at X 15, 150, 230 and 365, each X computed from the
                    ' previous control's location and width plus a gap.
                    XPosition = XPositionDiff + 5
                    YPosition = 35 + i * 25

                    With ADC_DIFF_SYSOffsetCALBtn(i)
                        .Name = "ADC_DIFF_SYSOffsetCALBtn" & i.ToString
                        .Font = New System.Drawing.Font("MS UI Gothic", 9.5!, System.Drawing.FontStyle.Regular)
                        .Size = New System.Drawing.Size(130, 20)
                        .Location = New System.Drawing.Point(XPosition, YPosition)
                        ' The next control starts 5 pixels right of this button: 15 + 130 + 5 =
                        ' 150.
                        XPosition = .Size.Width + .Location.X + XblockDiff
                        ' Tag carries the row index, which identifies the range to the shared
                        ' click handler.
                        .Tag = i
                        .Visible = True
                        ' The button's enabled state is taken from the serial port at draw time.
                        ' It is set here only when the tab is drawn.
                        If Me.USBSerialPort.IsOpen Then
                            .Enabled = True
                        Else
                            .Enabled = False
                        End If
                        ' Differential rows label themselves with InputRangeArray entries 3 to 5,
                        ' while single-ended rows use entries 0 to 2.
                        .Text = "Range" & InputRangeArray(3 + i)
                        .CausesValidation = True
                    End With
                    ' The handler is attached only while the button has no window handle yet. Once
                    ' it has been shown in the group box it has one, so later redraws of this tab
                    ' do not subscribe the same handler again and make a single click run it
                    ' twice.
                    If Not (ADC_DIFF_SYSOffsetCALBtn(i).IsHandleCreated) Then
                        AddHandler ADC_DIFF_SYSOffsetCALBtn(i).Click, AddressOf ADC_DIFF_SYSOffsetCALBtn_Click
                    End If

                    'SYS CALUSER : Offset & Gain
                    With ADC_DIFF_SYSOffsetMaskedTextBox(i)
                        .Name = "ADC_DIFF_SYSOffsetMaskedTextBox" & i.ToString
                        .Font = New System.Drawing.Font("MS UI Gothic", 9.5!, System.Drawing.FontStyle.Regular)
                        .Size = New System.Drawing.Size(60, 20)
                        .Location = New System.Drawing.Point(XPosition, YPosition)
                        ' A wider gap of 20 pixels separates the offset pair from the full-scale
                        ' pair: 150 + 60 + 20 = 230.
                        XPosition = .Size.Width + .Location.X + (XblockDiff * 4)
                        .BackColor = System.Drawing.Color.LightGray
                        ' Result boxes are cleared on every redraw, so values shown before leaving
                        ' the tab are gone when it is selected again.
                        .Text = ""
                        .ReadOnly = True
                    End With

                    With ADC_DIFF_SYSFullScaleCALBtn(i)
                        .Name = "ADC_DIFF_SYSGainCALBtn" & i.ToString
                        .Font = New System.Drawing.Font("MS UI Gothic", 9.5!, System.Drawing.FontStyle.Regular)
                        .Size = New System.Drawing.Size(130, 20)
                        .Location = New System.Drawing.Point(XPosition, YPosition)
                        XPosition = .Size.Width + .Location.X + XblockDiff
                        .Tag = i
                        .Visible = True
                        If Me.USBSerialPort.IsOpen Then
                            .Enabled = True
                        Else
                            .Enabled = False
                        End If
                        .Text = "Range" & InputRangeArray(3 + i)
                        .CausesValidation = True
                    End With
                    If Not (ADC_DIFF_SYSFullScaleCALBtn(i).IsHandleCreated) Then
                        AddHandler ADC_DIFF_SYSFullScaleCALBtn(i).Click, AddressOf ADC_DIFF_SYSFullScaleCALBtn_Click
                    End If

                    With ADC_DIFF_SYSFullScaleMaskedTextBox(i)
                        .Name = "ADC_DIFF_SYSFullScaleMaskedTextBox" & i.ToString
                        .Font = New System.Drawing.Font("MS UI Gothic", 9.5!, System.Drawing.FontStyle.Regular)
                        .Size = New System.Drawing.Size(60, 20)
                        .Location = New System.Drawing.Point(XPosition, YPosition)
                        XPosition = .Size.Width + .Location.X + (XblockDiff * 10)
                        .BackColor = System.Drawing.Color.LightGray
                        .Text = ""
                        .ReadOnly = True
                    End With

                    ' The controls are added only after they are fully configured. The group box
                    ' is the parent that gives each button its handle.
                    ADC_Differential_CAL_GroupBox.Controls.Add(ADC_DIFF_SYSOffsetCALBtn(i))
                    ADC_Differential_CAL_GroupBox.Controls.Add(ADC_DIFF_SYSFullScaleCALBtn(i))

                    ADC_Differential_CAL_GroupBox.Controls.Add(ADC_DIFF_SYSOffsetMaskedTextBox(i))
                    ADC_Differential_CAL_GroupBox.Controls.Add(ADC_DIFF_SYSFullScaleMaskedTextBox(i))

                Next
                ' ResumeLayout(True) runs any pending layout now that all three rows are in place.
                ADC_Differential_CAL_GroupBox.ResumeLayout(True)

                ADCSingleEnd_CAL_GroupBox.ResumeLayout(False)
                For i = 0 To 85 / 25 - 1
                    ' Each single-ended row holds eight controls: odd offset, even offset, odd
                    ' full-scale and even full-scale, each a button followed by its box. They sit
                    ' at X 15, 150, 230, 365, 445, 580, 660 and 795.
                    XPosition = XPositionDiff + 5
                    YPosition = 35 + i * 25

                    With ADC_SINGLE_ODD_SYSOffsetCALBtn(i)
                        .Name = "ADC_SINGLE_ODD_SYSOffsetCALBtn" & i.ToString
                        .Font = New System.Drawing.Font("MS UI Gothic", 9.5!, System.Drawing.FontStyle.Regular)
                        .Size = New System.Drawing.Size(130, 20)
                        .Location = New System.Drawing.Point(XPosition, YPosition)
                        XPosition = .Size.Width + .Location.X + XblockDiff
                        ' Odd controls are tagged i * 2 + 1 and even controls i * 2, so rows 0 to
                        ' 2 cover tags 1, 3, 5 and 0, 2, 4, which is six single-ended channels.
                        .Tag = i * 2 + 1
                        .Visible = True
                        If Me.USBSerialPort.IsOpen Then
                            .Enabled = True
                        Else
                            .Enabled = False
                        End If
                        ' Odd and even buttons in a row show the same range text. The Tag is what
                        ' tells them apart.
                        .Text = "Range" & InputRangeArray(i)
                        .CausesValidation = True
                    End With
                    If Not (ADC_SINGLE_ODD_SYSOffsetCALBtn(i).IsHandleCreated) Then
                        ' Odd and even offset buttons share one handler, so the handler has to
                        ' rely on the sender rather than on which array raised the click.
                        AddHandler ADC_SINGLE_ODD_SYSOffsetCALBtn(i).Click, AddressOf ADC_SINGLE_SYSOffsetCALBtn_Click
                    End If

                    'SYS CALUSER : Offset & Gain

                    With ADC_SINGLE_ODD_SYSOffsetMaskedTextBox(i)
                        .Name = "ADC_SINGLE_ODD_SYSOffsetMaskedTextBox" & i.ToString
                        .Font = New System.Drawing.Font("MS UI Gothic", 9.5!, System.Drawing.FontStyle.Regular)
                        .Size = New System.Drawing.Size(60, 20)
                        .Location = New System.Drawing.Point(XPosition, YPosition)
                        XPosition = .Size.Width + .Location.X + (XblockDiff * 4)
                        .Tag = i * 2 + 1
                        .BackColor = System.Drawing.Color.LightGray
                        .Text = ""
                        .ReadOnly = True
                    End With

                    With ADC_SINGLE_EVEN_SYSOffsetCALBtn(i)
                        .Name = "ADC_SINGLE_EVEN_SYSOffsetCALBtn" & i.ToString
                        .Font = New System.Drawing.Font("MS UI Gothic", 9.5!, System.Drawing.FontStyle.Regular)
                        .Size = New System.Drawing.Size(130, 20)
                        .Location = New System.Drawing.Point(XPosition, YPosition)
                        XPosition = .Size.Width + .Location.X + XblockDiff
                        ' The even channel of row i is tagged i * 2, one below its odd partner.
                        .Tag = i * 2
                        .Visible = True
                        If Me.USBSerialPort.IsOpen Then
                            .Enabled = True
                        Else
                            .Enabled = False
                        End If
                        .Text = "Range" & InputRangeArray(i)
                        .CausesValidation = True
                    End With
                    If Not (ADC_SINGLE_EVEN_SYSOffsetCALBtn(i).IsHandleCreated) Then
                        AddHandler ADC_SINGLE_EVEN_SYSOffsetCALBtn(i).Click, AddressOf ADC_SINGLE_SYSOffsetCALBtn_Click
                    End If

                    'SYS CALUSER : Offset & Gain
                    With ADC_SINGLE_EVEN_SYSOffsetMaskedTextBox(i)
                        .Name = "ADC_SINGLE_EVEN_SYSOffsetMaskedTextBox" & i.ToString
                        .Font = New System.Drawing.Font("MS UI Gothic", 9.5!, System.Drawing.FontStyle.Regular)
                        .Size = New System.Drawing.Size(60, 20)
                        .Location = New System.Drawing.Point(XPosition, YPosition)
                        XPosition = .Size.Width + .Location.X + (XblockDiff * 4)
                        .Tag = i * 2
                        .BackColor = System.Drawing.Color.LightGray
                        .Text = ""
                        .ReadOnly = True
                    End With

                    'SYS CALUSER : Offset & Gain
                    With ADC_SINGLE_ODD_SYSFullScaleCALBtn(i)
                        .Name = "ADC_SINGLE_ODD_SYSGainCALBtn" & i.ToString
                        .Font = New System.Drawing.Font("MS UI Gothic", 9.5!, System.Drawing.FontStyle.Regular)
                        .Size = New System.Drawing.Size(130, 20)
                        .Location = New System.Drawing.Point(XPosition, YPosition)
                        ' The full-scale block starts at 445, after the offset block's last box at
                        ' 365 + 60 + 20.
                        XPosition = .Size.Width + .Location.X + XblockDiff
                        .Tag = i * 2 + 1
                        .Visible = True
                        If Me.USBSerialPort.IsOpen Then
                            .Enabled = True
                        Else
                            .Enabled = False
                        End If
                        .Text = "Range" & InputRangeArray(i)
                        .CausesValidation = True
                    End With
                    If Not (ADC_SINGLE_ODD_SYSFullScaleCALBtn(i).IsHandleCreated) Then
                        AddHandler ADC_SINGLE_ODD_SYSFullScaleCALBtn(i).Click, AddressOf ADC_SINGLE_SYSFullScaleCALBtn_Click
                    End If

                    'SYS CALUSER : Offset & Gain
                    With ADC_SINGLE_ODD_SYSFullScaleMaskedTextBox(i)
                        .Name = "ADC_SINGLE_ODD_SYSFullScaleMaskedTextBox" & i.ToString
                        .Font = New System.Drawing.Font("MS UI Gothic", 9.5!, System.Drawing.FontStyle.Regular)
                        .Size = New System.Drawing.Size(60, 20)
                        .Location = New System.Drawing.Point(XPosition, YPosition)
                        XPosition = .Size.Width + .Location.X + (XblockDiff * 4)
                        .Tag = i * 2 + 1
                        .BackColor = System.Drawing.Color.LightGray
                        .Text = ""
                        .ReadOnly = True
                    End With

                    'SYS CALUSER : Offset & Gain
                    With ADC_SINGLE_EVEN_SYSFullScaleCALBtn(i)
                        .Name = "ADC_SINGLE_EVEN_SYSGainCALBtn" & i.ToString
                        .Font = New System.Drawing.Font("MS UI Gothic", 9.5!, System.Drawing.FontStyle.Regular)
                        .Size = New System.Drawing.Size(130, 20)
                        .Location = New System.Drawing.Point(XPosition, YPosition)
                        XPosition = .Size.Width + .Location.X + XblockDiff
                        .Tag = i * 2
                        .Visible = True
                        If Me.USBSerialPort.IsOpen Then
                            .Enabled = True
                        Else
                            .Enabled = False
                        End If
                        .Text = "Range" & InputRangeArray(i)
                        .CausesValidation = True
                    End With
                    If Not (ADC_SINGLE_EVEN_SYSFullScaleCALBtn(i).IsHandleCreated) Then
                        AddHandler ADC_SINGLE_EVEN_SYSFullScaleCALBtn(i).Click, AddressOf ADC_SINGLE_SYSFullScaleCALBtn_Click
                    End If

                    With ADC_SINGLE_EVEN_SYSFullScaleMaskedTextBox(i)
                        .Name = "ADC_SINGLE_EVEN_SYSFullScaleMaskedTextBox" & i.ToString
                        .Font = New System.Drawing.Font("MS UI Gothic", 9.5!, System.Drawing.FontStyle.Regular)
                        .Size = New System.Drawing.Size(60, 20)
                        .Location = New System.Drawing.Point(XPosition, YPosition)
                        XPosition = .Size.Width + .Location.X + XblockDiff
                        .Tag = i * 2
                        .BackColor = System.Drawing.Color.LightGray
                        .Text = ""
                        .ReadOnly = True
                    End With

                    ' The odd and even controls of a row are added together, so the group box
                    ' holds eight controls per row.
                    ADCSingleEnd_CAL_GroupBox.Controls.Add(ADC_SINGLE_ODD_SYSOffsetCALBtn(i))
                    ADCSingleEnd_CAL_GroupBox.Controls.Add(ADC_SINGLE_ODD_SYSFullScaleCALBtn(i))

                    ADCSingleEnd_CAL_GroupBox.Controls.Add(ADC_SINGLE_ODD_SYSOffsetMaskedTextBox(i))
                    ADCSingleEnd_CAL_GroupBox.Controls.Add(ADC_SINGLE_ODD_SYSFullScaleMaskedTextBox(i))
                    ADCSingleEnd_CAL_GroupBox.Controls.Add(ADC_SINGLE_EVEN_SYSOffsetCALBtn(i))
                    ADCSingleEnd_CAL_GroupBox.Controls.Add(ADC_SINGLE_EVEN_SYSFullScaleCALBtn(i))

                    ADCSingleEnd_CAL_GroupBox.Controls.Add(ADC_SINGLE_EVEN_SYSOffsetMaskedTextBox(i))
                    ADCSingleEnd_CAL_GroupBox.Controls.Add(ADC_SINGLE_EVEN_SYSFullScaleMaskedTextBox(i))

                Next
                ' Pending layout for the single-ended box runs now that all rows are added.
                ADCSingleEnd_CAL_GroupBox.ResumeLayout(True)
        End Select

    End Sub

    Private Sub MainTabControl_SelectedIndexChanged(sender As Object, e As EventArgs) Handles MainTabControl.SelectedIndexChanged

        ' Only tabs 1, 3 and 4 react to selection. The other tabs keep whatever they last showed.
        Select Case MainTabControl.SelectedIndex
            Case 1
                ' Counters that are switched on show their accumulated value in both the display
                ' box and the setting box. Counters that are switched off show empty boxes instead
                ' of a stale number.
                If Me.Counter1CheckBox.Checked = True Then
                    Me.DispCounter1MaskedTextBox.Text = CounterAccum(1).ToString
                    Me.Counter1MaskedTextBox.Text = CounterAccum(1).ToString
                Else
                    Me.DispCounter1MaskedTextBox.Text = ""
                    Me.Counter1MaskedTextBox.Text = ""
                End If

                If Me.Counter2CheckBox.Checked = True Then
                    Me.DispCounter2MaskedTextBox.Text = CounterAccum(2).ToString
                    Me.Counter2MaskedTextBox.Text = CounterAccum(2).ToString
                Else
                    Me.DispCounter2MaskedTextBox.Text = ""
                    Me.Counter2MaskedTextBox.Text = ""
                End If

                If Me.Counter3CheckBox.Checked = True Then
                    Me.DispCounter3MaskedTextBox.Text = CounterAccum(3).ToString
                    Me.Counter3MaskedTextBox.Text = CounterAccum(3).ToString
                Else
                    Me.DispCounter3MaskedTextBox.Text = ""
                    Me.Counter3MaskedTextBox.Text = ""
                End If

                If Me.Counter4CheckBox.Checked = True Then
                    Me.DispCounter4MaskedTextBox.Text = CounterAccum(4).ToString
                    Me.Counter4MaskedTextBox.Text = CounterAccum(4).ToString
                Else
                    Me.DispCounter4MaskedTextBox.Text = ""
                    Me.Counter4MaskedTextBox.Text = ""
                End If

                ' The zero-cross channels read CounterAccum entries 5 and 6, after the four pulse
                ' counters at 1 to 4.
                If Me.ZeroCrossCh1CheckBox.Checked = True Then
                    Me.DispZeroCrossCounter1MaskedTextBox.Text = CounterAccum(5).ToString
                    Me.ZeroCrossCounter1MaskedTextBox.Text = CounterAccum(5).ToString
                Else
                    Me.DispZeroCrossCounter1MaskedTextBox.Text = ""
                    Me.ZeroCrossCounter1MaskedTextBox.Text = ""
                End If

                If Me.ZeroCrossCh2CheckBox.Checked = True Then
                    Me.DispZeroCrossCounter2MaskedTextBox.Text = CounterAccum(6).ToString
                    Me.ZeroCrossCounter2MaskedTextBox.Text = CounterAccum(6).ToString
                Else
                    Me.DispZeroCrossCounter2MaskedTextBox.Text = ""
                    Me.ZeroCrossCounter2MaskedTextBox.Text = ""
                End If

            ' The calculation and calibration tabs are redrawn on every selection. This picks up
            ' changes to multiplexer or activation boxes made on other tabs, and the serial port's
            ' current open state.
            Case 3
                DrawControl_all(3)
            Case 4
                DrawControl_all(4)

        End Select
    End Sub

    Private Sub TextBox_TextChanged(sender As Object, e As EventArgs) Handles StationNameTextBox.TextChanged, SettingFileNameTextBox.TextChanged
        ' Both name boxes share this single call with fixed arguments, so editing either one has
        ' the same effect.
        Chk_pastsetting(1, 0)
    End Sub

End Class
