' Manages the ADC settings grid on the main form. Each unit and port has a header row (row 0) of
' sensor controls, and ticking its MUX box adds extra rows 1 to extindex_max_num stacked beneath
' it. The checkbox and text handlers read unit, port and row from the sender's Tag and mark the
' settings unsaved by turning the save button red. They then enable or lock fields according to
' the measure method (0 single, 1 differential) and the sensor type (0, 1 to 2, or 3 and above). A
' MUX tick or untick goes through Add_MuxchControl, which copies row-0 settings into the MUX rows
' or detaches them, then walks every later port and unit to restack all rows 25 pixels apart. In
' differential mode port 0 carries the pair's settings and port 1 follows it.
Imports System.Text.Encoding
Imports E_LOGsetting.ConstantCls
Imports E_LOGsetting.ADCLibrary
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Global variables"

    '***************************************************************
    '*  Name    : Add_MuxchControl
    '*  Purpose : ADCx目のためのコントロールの追加と削除
    '*  Input   : int型  :index
    '*          : int型  :subindex
    '*          : bool型 :CheckBoxState
    '*  Output  : None
    '*  Return  : None
    '*  Caution :
    '*  Date    : 2018/7/5
    '***************************************************************
    '**************************************************************
    Private Sub Add_MuxchControl(index As Integer, subindex As Integer, ByVal CheckBoxState As Boolean)
        '**************************************************************
        Dim i As Integer, j As Integer
        ' Add_MuxchControl shows (CheckBoxState True) or removes the MUX rows of port subindex on
        ' unit index, then restacks every row that follows. Positions are carried in CbxScrollPos,
        ' which each placed row advances by LocationVstep, so the loop order below is the
        ' top-to-bottom order of rows on screen.
        Dim LocationHspace As Integer = 10
        Dim LocationVspace As Integer = 0
        Dim LocationVstep As Integer = 25
        Dim LabelPositionX As Integer = 10
        Dim CbxPositionX As Integer = 5    'MUXchのスタート位置
        Dim LocationY As Integer = 25
        ' SensSetCtlIndex is the first unit whose rows are moved. buf_forchenablecountera and
        ' buf_forchenablecounterb are the first and last port visited on that unit, and are reset
        ' to 0 and 1 for every later unit.
        Dim SensSetCtlIndex As Integer = 0
        Dim SensSetCtlSubIndex As Integer = 0
        Dim buf_forchenablecountera As Integer = 0
        Dim buf_forchenablecounterb As Integer = 0

        Dim CbxScrollPos As Integer

        ' Suspending layout lets the many Location changes below be applied together when
        ' ResumeLayout runs at the end of the method.
        ADCSETTINGPanelGroupBox.SuspendLayout()

        If (CheckBoxState = True) Then
            '-------------------スクロールバーの位置を取得----------
            CbxScrollPos = ADCMUXCheckBoxCh(index, subindex).Location.Y + (-ADCSETTINGPanelGroupBox.AutoScrollPosition.Y)

            ' In single mode on port 0, port 1 of the same unit still lies below and must move, so
            ' restacking starts at this unit with port 1. In every other case it starts at port 0
            ' of the next unit.
            If (subindex = 0) Then
                If ADCMeasureMethodComboBox(index, subindex, 0).SelectedIndex = 0 Then
                    SensSetCtlIndex = index
                    buf_forchenablecountera = 1
                Else
                    SensSetCtlIndex = index + 1
                    buf_forchenablecountera = 0
                    ' For a differential pair ticked on port 0, the pair's port 1 header sits
                    ' directly under port 0's, so the MUX rows are hung below port 1's checkbox
                    ' instead.
                    CbxScrollPos = ADCMUXCheckBoxCh(index, subindex + 1).Location.Y + (-ADCSETTINGPanelGroupBox.AutoScrollPosition.Y)
                End If
            Else
                If ADCMeasureMethodComboBox(index, subindex, 0).SelectedIndex = 0 Then
                    SensSetCtlIndex = index + 1
                    buf_forchenablecountera = 0
                Else
                    SensSetCtlIndex = index + 1
                    buf_forchenablecountera = 0
                End If
            End If

            buf_forchenablecounterb = 1
            ' Labels the ticked box with the one-based unit and port; for example, index 0 and
            ' subindex 1 give "MUX12".
            ADCMUXCheckBoxCh(index, subindex).Text = "MUX" & (index + 1).ToString & (subindex + 1).ToString

            ' Row 0 becomes the header of the MUX block, so its name, type and range are locked.
            ' The method combo is locked on both ports of the pair so the method the MUX rows copy
            ' from cannot change.
            ADCSensorNameTextBox(index, subindex, 0).Enabled = False
            ADCSensorTypeComboBox(index, subindex, 0).Enabled = False
            If subindex = 0 Then
                ADCMeasureMethodComboBox(index, subindex, 0).Enabled = False
                ADCMeasureMethodComboBox(index, subindex + 1, 0).Enabled = False
            Else
                ADCMeasureMethodComboBox(index, subindex - 1, 0).Enabled = False
                ADCMeasureMethodComboBox(index, subindex, 0).Enabled = False
            End If

            ADCInputRangeComboBox(index, subindex, 0).Enabled = False
            ' A sensor type above 2 on the partner port locks the voltage selector on both ports.
            ' Otherwise this port's selector is opened only when its own type is below 2.
            If subindex = 0 Then
                If ADCSensorTypeComboBox(index, subindex + 1, 0).SelectedIndex > 2 Then
                    ADCSensorVoltageComboBox(index, subindex, 0).Enabled = False
                    ADCSensorVoltageComboBox(index, subindex + 1, 0).Enabled = False
                Else
                    If ADCSensorTypeComboBox(index, subindex, 0).SelectedIndex < 2 Then
                        ADCSensorVoltageComboBox(index, subindex, 0).Enabled = True
                    End If
                End If
            Else
                If ADCSensorTypeComboBox(index, subindex - 1, 0).SelectedIndex > 2 Then
                    ADCSensorVoltageComboBox(index, subindex, 0).Enabled = False
                    ADCSensorVoltageComboBox(index, subindex - 1, 0).Enabled = False
                Else
                    If ADCSensorTypeComboBox(index, subindex, 0).SelectedIndex < 2 Then
                        ADCSensorVoltageComboBox(index, subindex, 0).Enabled = True
                    End If
                End If
            End If

            DispMeasuredVoltageMaskedTextBox(index, subindex, 0).Enabled = False
            DispEquationResultMaskedTextBox(index, subindex, 0).Enabled = False

            '-------------------MUXmodeをenableに設定-------------------
            For j = 1 To extindex_max_num Step 1
                LabelPositionX = LocationHspace
                LocationY = j * LocationVstep + CbxScrollPos      'チェックしたセルの真下に表示

                ' ADCSETTINGLayout gets the row's X start and position. The lines after it copy
                ' the header's method, range, type, voltage and preheat choices into the row and
                ' tick its activation box, so each MUX row starts as a copy of row 0.
                ADCSETTINGLayout(index, subindex, j, LabelPositionX, LocationY)

                '----------------後に設定したタブを前からコピー--------------
                ADCMeasureMethodComboBox(index, subindex, j).SelectedIndex = ADCMeasureMethodComboBox(index, subindex, 0).SelectedIndex      'ADC設定タブをコピーする
                ADCInputRangeComboBox(index, subindex, j).SelectedIndex = ADCInputRangeComboBox(index, subindex, 0).SelectedIndex
                ADCSensorTypeComboBox(index, subindex, j).SelectedIndex = ADCSensorTypeComboBox(index, subindex, 0).SelectedIndex
                ADCActivationCheckBox(index, subindex, j).Checked = True
                ADCSensorVoltageComboBox(index, subindex, j).SelectedIndex = ADCSensorVoltageComboBox(index, subindex, 0).SelectedIndex
                ADCPreheatTimeComboBox(index, subindex, j).SelectedIndex = ADCPreheatTimeComboBox(index, subindex, 0).SelectedIndex

                ' In MUX rows the method and voltage stay locked. Preheat follows the header's
                ' sensor type and is locked above 2, and input range opens only when the row's
                ' type is 0.
                ADCMeasureMethodComboBox(index, subindex, j).Enabled = False
                ADCSensorVoltageComboBox(index, subindex, j).Enabled = False
                If ADCSensorTypeComboBox(index, subindex, 0).SelectedIndex > 2 Then  '2017年3月29日追加  抵抗型センサの場合はPreheatも設定できない
                    ADCPreheatTimeComboBox(index, subindex, j).Enabled = False
                Else
                    ADCPreheatTimeComboBox(index, subindex, j).Enabled = True
                End If
                If ADCSensorTypeComboBox(index, subindex, j).SelectedIndex = 0 Then
                    ADCInputRangeComboBox(index, subindex, j).Enabled = True
                Else
                    ADCInputRangeComboBox(index, subindex, j).Enabled = False
                End If
                ' After the last MUX row, adding the non-positive scroll offset turns the anchor
                ' back into view coordinates, the same coordinates Location uses. Restacking then
                ' continues from the bottom of the MUX block; for example, 415 with an offset of
                ' -300 gives 115.
                If (j = extindex_max_num) Then
                    CbxScrollPos = LocationY + (ADCSETTINGPanelGroupBox.AutoScrollPosition.Y)         'スクロールバー分の移動量を設定
                End If
                DispMeasuredVoltageMaskedTextBox(index, subindex, j).Enabled = True
            Next

            ' Walks units from SensSetCtlIndex to index_max_num. A VB For evaluates its bounds
            ' once on entry, so resetting the port counters inside the loop leaves the current
            ' unit alone and makes every later unit visit ports 0 and 1.
            For i = SensSetCtlIndex To index_max_num Step 1
                For r = buf_forchenablecountera To buf_forchenablecounterb Step 1
                    Dim buf_numofadchdispcountera As Integer = 0
                    Dim buf_numofadchdispcounterb As Integer = 0
                    buf_forchenablecountera = 0
                    buf_forchenablecounterb = 1
                    '下側に表示されている他のセンサーの位置を変更-------------------------------------------------------------------
                    If ADCMeasureMethodComboBox(i, r, 0).SelectedIndex = 1 Then
                        If (ADCMUXCheckBoxCh(i, 0).Checked = True) Then
                            If (r = 1) Then
                                Exit For
                            Else
                                buf_numofadchdispcountera = 0
                                buf_numofadchdispcounterb = extindex_max_num
                            End If
                        Else
                            buf_numofadchdispcountera = 0
                            buf_numofadchdispcounterb = 0
                        End If
                    Else
                        If (ADCMUXCheckBoxCh(i, r).Checked = True) Then
                            buf_numofadchdispcountera = 0
                            buf_numofadchdispcounterb = extindex_max_num
                        Else
                            buf_numofadchdispcountera = 0
                            buf_numofadchdispcounterb = 0
                        End If
                    End If
                    ' Each row lands one pitch under the previous one and keeps its X, and
                    ' CbxScrollPos records the new Y. For example, from 115 the next two rows go
                    ' to 140 and 165.
                    For j = buf_numofadchdispcountera To buf_numofadchdispcounterb Step 1
                        '"MUX"を出すcontrolは各ADCの下に設定する。
                        LocationY = LocationVstep + CbxScrollPos      'チェックしたセルの真下に表示
                        CbxScrollPos = LocationY                      '前回移動した値を記録
                        ADChNumLabels(i, r, j).Location = New Point(ADChNumLabels(i, r, j).Location.X, LocationY)
                        ADCActivationCheckBox(i, r, j).Location = New Point(ADCActivationCheckBox(i, r, j).Location.X, LocationY)
                        ADCSensorNameTextBox(i, r, j).Location = New Point(ADCSensorNameTextBox(i, r, j).Location.X, LocationY)
                        ADCSensorTypeComboBox(i, r, j).Location = New Point(ADCSensorTypeComboBox(i, r, j).Location.X, LocationY)
                        ADCMeasureMethodComboBox(i, r, j).Location = New Point(ADCMeasureMethodComboBox(i, r, j).Location.X, LocationY)
                        ADCInputRangeComboBox(i, r, j).Location = New Point(ADCInputRangeComboBox(i, r, j).Location.X, LocationY)
                        ADCSensorVoltageComboBox(i, r, j).Location = New Point(ADCSensorVoltageComboBox(i, r, j).Location.X, LocationY)
                        ADCPreheatTimeComboBox(i, r, j).Location = New Point(ADCPreheatTimeComboBox(i, r, j).Location.X, LocationY)
                        DispMeasuredVoltageMaskedTextBox(i, r, j).Location = New Point(DispMeasuredVoltageMaskedTextBox(i, r, j).Location.X, LocationY)
                        DispEquationResultMaskedTextBox(i, r, j).Location = New Point(DispEquationResultMaskedTextBox(i, r, j).Location.X, LocationY)
                        ' The MUX checkbox belongs to the header, so it moves only with row 0.
                        If (j = 0) Then
                            ADCMUXCheckBoxCh(i, r).Location = New Point(ADCMUXCheckBoxCh(i, r).Location.X, LocationY)
                            ' For a differential pair in MUX mode, port 1's header is placed one
                            ' pitch under port 0's and takes port 0's X positions. Port 0's MUX
                            ' rows then continue beneath it, because CbxScrollPos has advanced.
                            If ADCMUXCheckBoxCh(i, 0).Checked = True And ADCMeasureMethodComboBox(i, r, 0).SelectedIndex = 1 Then
                                LocationY = LocationVstep + CbxScrollPos      'チェックしたセルの真下に表示
                                CbxScrollPos = LocationY                      '前回移動した値を記録
                                ADCMUXCheckBoxCh(i, r + 1).Location = New Point(ADCMUXCheckBoxCh(i, r).Location.X, LocationY)
                                ADChNumLabels(i, r + 1, j).Location = New Point(ADChNumLabels(i, r, j).Location.X, LocationY)
                                ADCActivationCheckBox(i, r + 1, j).Location = New Point(ADCActivationCheckBox(i, r, j).Location.X, LocationY)
                                ADCSensorNameTextBox(i, r + 1, j).Location = New Point(ADCSensorNameTextBox(i, r, j).Location.X, LocationY)
                                ADCSensorTypeComboBox(i, r + 1, j).Location = New Point(ADCSensorTypeComboBox(i, r, j).Location.X, LocationY)
                                ADCMeasureMethodComboBox(i, r + 1, j).Location = New Point(ADCMeasureMethodComboBox(i, r, j).Location.X, LocationY)
                                ADCInputRangeComboBox(i, r + 1, j).Location = New Point(ADCInputRangeComboBox(i, r, j).Location.X, LocationY)
                                ADCSensorVoltageComboBox(i, r + 1, j).Location = New Point(ADCSensorVoltageComboBox(i, r, j).Location.X, LocationY)
                                ADCPreheatTimeComboBox(i, r + 1, j).Location = New Point(ADCPreheatTimeComboBox(i, r, j).Location.X, LocationY)
                                DispMeasuredVoltageMaskedTextBox(i, r + 1, j).Location = New Point(DispMeasuredVoltageMaskedTextBox(i, r, j).Location.X, LocationY)
                                DispEquationResultMaskedTextBox(i, r + 1, j).Location = New Point(DispEquationResultMaskedTextBox(i, r, j).Location.X, LocationY)
                            End If
                        End If
                        ' Redraws the row label at its new position.
                        ADChNumLabels(i, r, j).Refresh()
                    Next
                Next
            Next
        Else
            '-------------------スクロールバーの位置を取得----------
            If ADCMeasureMethodComboBox(index, subindex, 0).SelectedIndex = 0 Then
                LocationY = ADCMUXCheckBoxCh(index, subindex).Location.Y
                CbxScrollPos = ADCMUXCheckBoxCh(index, subindex).Location.Y
                If (subindex = 0) Then
                    SensSetCtlIndex = index
                    buf_forchenablecountera = 1
                Else
                    LocationY = ADCMUXCheckBoxCh(index, subindex).Location.Y
                    SensSetCtlIndex = index + 1
                    buf_forchenablecountera = 0
                End If
                buf_forchenablecounterb = 1
            Else
                ' For a differential pair cleared on port 0, the anchor is port 1's checkbox,
                ' since port 1's header sits under port 0. Restacking always begins at the next
                ' unit.
                If (subindex = 0) Then
                    LocationY = ADCMUXCheckBoxCh(index, subindex + 1).Location.Y
                    CbxScrollPos = ADCMUXCheckBoxCh(index, subindex + 1).Location.Y
                Else
                    CbxScrollPos = ADCMUXCheckBoxCh(index, subindex).Location.Y
                End If
                SensSetCtlIndex = index + 1
                buf_forchenablecountera = 0
                buf_forchenablecounterb = 1
            End If

            ' Returns the box to its plain "MUX" caption.
            ADCMUXCheckBoxCh(index, subindex).Text = "MUX"

            ' Row 0 is a normal sensor row again, so its name and type reopen.
            ADCSensorNameTextBox(index, subindex, 0).Enabled = True
            ADCSensorTypeComboBox(index, subindex, 0).Enabled = True
            ' The method combo stays locked while the partner port's MUX box is ticked. Otherwise,
            ' in single mode, the method combos of both ports reopen.
            If subindex = 0 Then
                If ADCMUXCheckBoxCh(index, subindex + 1).Checked = True Then
                    ADCMeasureMethodComboBox(index, subindex, 0).Enabled = False
                Else
                    If ADCMeasureMethodComboBox(index, subindex, 0).SelectedIndex = 0 Then
                        ADCMeasureMethodComboBox(index, subindex, 0).Enabled = True
                        ADCMeasureMethodComboBox(index, subindex + 1, 0).Enabled = True
                    End If
                End If
            Else
                If ADCMUXCheckBoxCh(index, subindex - 1).Checked = True Then
                    ADCMeasureMethodComboBox(index, subindex, 0).Enabled = False
                Else
                    If ADCMeasureMethodComboBox(index, subindex, 0).SelectedIndex = 0 Then
                        ADCMeasureMethodComboBox(index, subindex, 0).Enabled = True
                        ADCMeasureMethodComboBox(index, subindex - 1, 0).Enabled = True
                    End If
                End If
            End If
            ' The sensor type decides which fields open. Type 0 opens range, voltage and preheat,
            ' types 1 and 2 open voltage and preheat, and types 3 and above (NTC and PT100 per the
            ' note) open none.
            If ADCSensorTypeComboBox(index, subindex, 0).SelectedIndex = 0 Then             '0 : アンプ付き
                ADCInputRangeComboBox(index, subindex, 0).Enabled = True
                ADCSensorVoltageComboBox(index, subindex, 0).Enabled = True
                ADCPreheatTimeComboBox(index, subindex, 0).Enabled = True
            Else
                If ADCSensorTypeComboBox(index, subindex, 0).SelectedIndex <= 2 Then
                    ADCInputRangeComboBox(index, subindex, 0).Enabled = False
                    ADCSensorVoltageComboBox(index, subindex, 0).Enabled = True
                    ADCPreheatTimeComboBox(index, subindex, 0).Enabled = True
                Else                                                                        '3 : NTC，4 : PT100
                    ADCInputRangeComboBox(index, subindex, 0).Enabled = False
                    ADCSensorVoltageComboBox(index, subindex, 0).Enabled = False            '2017年3月29日追加  抵抗型センサの場合は電源電圧10Vも設定できない
                    ADCPreheatTimeComboBox(index, subindex, 0).Enabled = False              '2017年3月29日追加  抵抗型センサの場合はPreheatも設定できない
                End If
            End If
            ' A partner port with type above 2 then overrides the step above and locks voltage on
            ' both ports, the same pairing rule the ticking branch applies.
            If subindex = 0 Then
                If ADCSensorTypeComboBox(index, subindex + 1, 0).SelectedIndex > 2 Then  '3 : NTC，4 : PT100
                    ADCSensorVoltageComboBox(index, subindex, 0).Enabled = False
                    ADCSensorVoltageComboBox(index, subindex + 1, 0).Enabled = False            '2017年3月29日追加  抵抗型センサの場合は電源電圧10Vも設定できない
                End If
            Else
                If ADCSensorTypeComboBox(index, subindex - 1, 0).SelectedIndex > 2 Then  '3 : NTC，4 : PT100
                    ADCSensorVoltageComboBox(index, subindex, 0).Enabled = False
                    ADCSensorVoltageComboBox(index, subindex - 1, 0).Enabled = False            '2017年3月29日追加  抵抗型センサの場合は電源電圧10Vも設定できない
                End If
            End If

            DispMeasuredVoltageMaskedTextBox(index, subindex, 0).Enabled = True
            DispEquationResultMaskedTextBox(index, subindex, 0).Enabled = True

            ' Restacking starts from the header's own position, since its MUX block is being
            ' removed.
            CbxScrollPos = LocationY

            '-------------------MUXmodeをdisableに設定-------------------
            For j = 1 To extindex_max_num Step 1
                ADCActivationCheckBox(index, subindex, j).Checked = False
                ADCSETTINGPanelGroupBox.Controls.Remove(ADChNumLabels(index, subindex, j))
                ADCSETTINGPanelGroupBox.Controls.Remove(ADCActivationCheckBox(index, subindex, j))
                ADCSETTINGPanelGroupBox.Controls.Remove(ADCSensorNameTextBox(index, subindex, j))
                ADCSETTINGPanelGroupBox.Controls.Remove(ADCSensorTypeComboBox(index, subindex, j))
                ADCSETTINGPanelGroupBox.Controls.Remove(ADCMeasureMethodComboBox(index, subindex, j))
                ADCSETTINGPanelGroupBox.Controls.Remove(ADCInputRangeComboBox(index, subindex, j))

                ADCSETTINGPanelGroupBox.Controls.Remove(ADCSensorVoltageComboBox(index, subindex, j))
                ADCSETTINGPanelGroupBox.Controls.Remove(ADCPreheatTimeComboBox(index, subindex, j))
                ADCSETTINGPanelGroupBox.Controls.Remove(DispMeasuredVoltageMaskedTextBox(index, subindex, j))
                ADCSETTINGPanelGroupBox.Controls.Remove(DispEquationResultMaskedTextBox(index, subindex, j))
            Next


            ' Uses the same restack as the ticking branch. This port's MUX box is already cleared,
            ' so only its header is counted, and every following row moves up to close the gap.
            For i = SensSetCtlIndex To index_max_num Step 1
                For r = buf_forchenablecountera To buf_forchenablecounterb Step 1
                    Dim buf_numofadchdispcountera As Integer = 0
                    Dim buf_numofadchdispcounterb As Integer = 0
                    buf_forchenablecountera = 0
                    buf_forchenablecounterb = 1
                    '下側に表示されている他のセンサーの位置を変更-------------------------------------------------------------------
                    If ADCMeasureMethodComboBox(i, r, 0).SelectedIndex = 1 Then
                        If (ADCMUXCheckBoxCh(i, 0).Checked = True) Then
                            If (r = 1) Then
                                Exit For
                            Else
                                buf_numofadchdispcountera = 0
                                buf_numofadchdispcounterb = extindex_max_num
                            End If
                        Else
                            buf_numofadchdispcountera = 0
                            buf_numofadchdispcounterb = 0
                        End If
                    Else
                        If (ADCMUXCheckBoxCh(i, r).Checked = True) Then
                            buf_numofadchdispcountera = 0
                            buf_numofadchdispcounterb = extindex_max_num
                        Else
                            buf_numofadchdispcountera = 0
                            buf_numofadchdispcounterb = 0
                        End If
                    End If
                    For j = buf_numofadchdispcountera To buf_numofadchdispcounterb Step 1
                        '"MUX"を出すcontrolは各ADCの下に設定する。
                        LocationY = LocationVstep + CbxScrollPos      'チェックしたセルの真下に表示
                        CbxScrollPos = LocationY                      '前回移動した値を記録
                        ADChNumLabels(i, r, j).Location = New Point(ADChNumLabels(i, r, j).Location.X, LocationY)
                        ADCActivationCheckBox(i, r, j).Location = New Point(ADCActivationCheckBox(i, r, j).Location.X, LocationY)
                        ADCSensorNameTextBox(i, r, j).Location = New Point(ADCSensorNameTextBox(i, r, j).Location.X, LocationY)
                        ADCSensorTypeComboBox(i, r, j).Location = New Point(ADCSensorTypeComboBox(i, r, j).Location.X, LocationY)
                        ADCMeasureMethodComboBox(i, r, j).Location = New Point(ADCMeasureMethodComboBox(i, r, j).Location.X, LocationY)
                        ADCInputRangeComboBox(i, r, j).Location = New Point(ADCInputRangeComboBox(i, r, j).Location.X, LocationY)
                        ADCSensorVoltageComboBox(i, r, j).Location = New Point(ADCSensorVoltageComboBox(i, r, j).Location.X, LocationY)
                        ADCPreheatTimeComboBox(i, r, j).Location = New Point(ADCPreheatTimeComboBox(i, r, j).Location.X, LocationY)
                        DispMeasuredVoltageMaskedTextBox(i, r, j).Location = New Point(DispMeasuredVoltageMaskedTextBox(i, r, j).Location.X, LocationY)
                        DispEquationResultMaskedTextBox(i, r, j).Location = New Point(DispEquationResultMaskedTextBox(i, r, j).Location.X, LocationY)
                        If (j = 0) Then
                            ADCMUXCheckBoxCh(i, r).Location = New Point(ADCMUXCheckBoxCh(i, r).Location.X, LocationY)
                            If ADCMUXCheckBoxCh(i, 0).Checked = True And ADCMeasureMethodComboBox(i, r, 0).SelectedIndex = 1 Then
                                LocationY = LocationVstep + CbxScrollPos      'チェックしたセルの真下に表示
                                CbxScrollPos = LocationY                      '前回移動した値を記録
                                ADCMUXCheckBoxCh(i, r + 1).Location = New Point(ADCMUXCheckBoxCh(i, r).Location.X, LocationY)
                                ADChNumLabels(i, r + 1, j).Location = New Point(ADChNumLabels(i, r, j).Location.X, LocationY)
                                ADCActivationCheckBox(i, r + 1, j).Location = New Point(ADCActivationCheckBox(i, r, j).Location.X, LocationY)
                                ADCSensorNameTextBox(i, r + 1, j).Location = New Point(ADCSensorNameTextBox(i, r, j).Location.X, LocationY)
                                ADCSensorTypeComboBox(i, r + 1, j).Location = New Point(ADCSensorTypeComboBox(i, r, j).Location.X, LocationY)
                                ADCMeasureMethodComboBox(i, r + 1, j).Location = New Point(ADCMeasureMethodComboBox(i, r, j).Location.X, LocationY)
                                ADCInputRangeComboBox(i, r + 1, j).Location = New Point(ADCInputRangeComboBox(i, r, j).Location.X, LocationY)
                                ADCSensorVoltageComboBox(i, r + 1, j).Location = New Point(ADCSensorVoltageComboBox(i, r, j).Location.X, LocationY)
                                ADCPreheatTimeComboBox(i, r + 1, j).Location = New Point(ADCPreheatTimeComboBox(i, r, j).Location.X, LocationY)
                                DispMeasuredVoltageMaskedTextBox(i, r + 1, j).Location = New Point(DispMeasuredVoltageMaskedTextBox(i, r, j).Location.X, LocationY)
                                DispEquationResultMaskedTextBox(i, r + 1, j).Location = New Point(DispEquationResultMaskedTextBox(i, r, j).Location.X, LocationY)
                            End If
                        End If
                        ADChNumLabels(i, r, j).Refresh()
                    Next
                Next
            Next
            ' For a differential pair cleared on port 0, port 1's whole header row is locked, so
            ' the pair is edited only through port 0.
            If ADCMeasureMethodComboBox(index, subindex, 0).SelectedIndex = 1 Then
                If subindex = 0 Then
                    ADCSensorNameTextBox(index, subindex + 1, 0).Enabled = False
                    ADCSensorTypeComboBox(index, subindex + 1, 0).Enabled = False
                    ADCMeasureMethodComboBox(index, subindex + 1, 0).Enabled = False
                    ADCInputRangeComboBox(index, subindex + 1, 0).Enabled = False
                    ADCSensorVoltageComboBox(index, subindex + 1, 0).Enabled = False
                    ADCPreheatTimeComboBox(index, subindex + 1, 0).Enabled = False

                    DispMeasuredVoltageMaskedTextBox(index, subindex + 1, 0).Enabled = False
                    DispEquationResultMaskedTextBox(index, subindex + 1, 0).Enabled = False
                End If
            End If
        End If
        ' Applies all position changes made since SuspendLayout.
        ADCSETTINGPanelGroupBox.ResumeLayout()
    End Sub

    '***************************************************************
    '*  Name    : Chk_pastsetting
    '*  Purpose : 現在の設定と前回の設定を比較し保存ボタンの色を変更
    '*  Input   : int型  :current_status_index
    '*          : int型  :past_status_index
    '*  Output  : None
    '*  Return  : None
    '*  Caution :
    '*  Date    : 2018/7/5
    '***************************************************************
    Private Sub Chk_pastsetting(ByVal current_status_index As Integer, ByVal past_status_index As Integer)
        ' Every call in this file passes 1 and 0, so from these handlers the button always turns
        ' red to mark unsaved settings.
        If (current_status_index = past_status_index) Then
            Change_button_color(False)
        Else
            Change_button_color(True)
        End If
    End Sub


    ''' <summary>
    ''' True paints the save button red. False returns it to the system default control background.
    ''' </summary>
    Friend Sub Change_button_color(status As Boolean)
        If status = True Then
            SaveSettingFileButton.BackColor = Color.Red
        Else
            SaveSettingFileButton.BackColor = Control.DefaultBackColor
        End If
    End Sub
#End Region
    '********************************************************************************************
#Region "ADC"

    ''' <summary>
    ''' Handler for a row's activation checkbox. Sender's Tag is read late bound and must start with
    ''' three digits: unit, port and row, one digit each, so each is 0 to 9. For example, "012"
    ''' means unit 0, port 1, MUX row 2. A shorter or non-numeric tag makes Substring or Parse
    ''' throw.
    ''' </summary>
    Private Sub ADCActivateCheckBox_CheckedChanged(sender As Object, e As EventArgs)
        ' Any activation change marks the settings as unsaved.
        Chk_pastsetting(1, 0)
        Dim str As String = sender.tag
        Dim BuID As Integer = Integer.Parse(str.Substring(0, 1))
        Dim PortId As Integer = Integer.Parse(str.Substring(1, 1))
        Dim index As Integer = Integer.Parse(str.Substring(2, 1))

        ' Unticking locks every field in the row and shows "----.----" in both readouts.
        If CType(sender, CheckBox).CheckState = CheckState.Unchecked Then
            DispMeasuredVoltageMaskedTextBox(BuID, PortId, index).Enabled = False
            DispEquationResultMaskedTextBox(BuID, PortId, index).Enabled = False
            ADCSensorNameTextBox(BuID, PortId, index).Enabled = False
            ADCSensorTypeComboBox(BuID, PortId, index).Enabled = False
            ADCMeasureMethodComboBox(BuID, PortId, index).Enabled = False
            ADCInputRangeComboBox(BuID, PortId, index).Enabled = False
            ADCSensorVoltageComboBox(BuID, PortId, index).Enabled = False
            ADCPreheatTimeComboBox(BuID, PortId, index).Enabled = False
            CType(sender, CheckBox).Checked = False

            DispMeasuredVoltageMaskedTextBox(BuID, PortId, index).Text = "----.----"
            DispEquationResultMaskedTextBox(BuID, PortId, index).Text = "----.----"
        Else
            ' In differential mode only port 0 holds the pair's fields. Ticking any other port
            ' instead ticks the port before it in the same row (port 0 for port 1), and that
            ' port's own fields are left unchanged.
            If ADCMeasureMethodComboBox(BuID, PortId, index).SelectedIndex = 1 Then      'differential
                If PortId = 0 Then
                    DispMeasuredVoltageMaskedTextBox(BuID, PortId, index).Enabled = True
                    DispEquationResultMaskedTextBox(BuID, PortId, index).Enabled = True
                    ADCSensorNameTextBox(BuID, PortId, index).Enabled = True
                    ADCSensorTypeComboBox(BuID, PortId, index).Enabled = True
                    ' Method and voltage reopen only on the header row; MUX rows keep them locked
                    ' as Add_MuxchControl left them.
                    If index = 0 Then
                        ADCMeasureMethodComboBox(BuID, PortId, index).Enabled = True
                        ADCSensorVoltageComboBox(BuID, PortId, index).Enabled = True
                    End If
                    ' Input range opens only for sensor type 0, and preheat for types 0 to 2.
                    If ADCSensorTypeComboBox(BuID, PortId, index).SelectedIndex = 0 Then
                        ADCInputRangeComboBox(BuID, PortId, index).Enabled = True
                    End If
                    If ADCSensorTypeComboBox(BuID, PortId, index).SelectedIndex <= 2 Then  '2017年3月29日追加  抵抗型センサの場合はPreheatも設定できない
                        ADCPreheatTimeComboBox(BuID, PortId, index).Enabled = True
                    End If
                Else
                    ADCActivationCheckBox(BuID, PortId - 1, index).Checked = True
                End If
            Else
                DispMeasuredVoltageMaskedTextBox(BuID, PortId, index).Enabled = True
                DispEquationResultMaskedTextBox(BuID, PortId, index).Enabled = True
                ADCSensorNameTextBox(BuID, PortId, index).Enabled = True
                ADCSensorTypeComboBox(BuID, PortId, index).Enabled = True
                If index = 0 Then
                    ADCMeasureMethodComboBox(BuID, PortId, index).Enabled = True
                    ADCSensorVoltageComboBox(BuID, PortId, index).Enabled = True
                End If
                If ADCSensorTypeComboBox(BuID, PortId, index).SelectedIndex = 0 Then
                    ADCInputRangeComboBox(BuID, PortId, index).Enabled = True
                End If
                If ADCSensorTypeComboBox(BuID, PortId, index).SelectedIndex <= 2 Then  '2017年3月29日追加  抵抗型センサの場合はPreheatも設定できない
                    ADCPreheatTimeComboBox(BuID, PortId, index).Enabled = True
                End If
            End If
        End If
        ' The measurement interval is recomputed after every activation change, since the set of
        ' active rows may have changed.
        MesurementTime = Chk_IntervalTime()
    End Sub

    ''' <summary>
    ''' Handler for a port's MUX checkbox. Only the first two Tag digits are used (unit and port),
    ''' and index stays 0, so only header-row activation boxes are touched.
    ''' </summary>
    Private Sub ADCMUXCheckBoxCh_CheckedChanged(sender As Object, e As EventArgs)
        Chk_pastsetting(1, 0)
        Dim str As String = sender.tag
        Dim BuID As Integer = Integer.Parse(str.Substring(0, 1))
        Dim PortId As Integer = Integer.Parse(str.Substring(1, 1))
        Dim index As Integer = 0

        ' In single mode, ticking MUX locks and unticks the header's activation box, and clearing
        ' it re-enables and re-ticks it. This is done before Add_MuxchControl builds or removes
        ' the rows.
        If ADCMeasureMethodComboBox(BuID, PortId, 0).SelectedIndex = 0 Then         'single mode
            If ADCMUXCheckBoxCh(BuID, PortId).Checked = True Then
                ADCActivationCheckBox(BuID, PortId, index).Enabled = False
                ADCActivationCheckBox(BuID, PortId, index).Checked = False
            Else
                ADCActivationCheckBox(BuID, PortId, index).Enabled = True
                ADCActivationCheckBox(BuID, PortId, index).Checked = True
            End If
            ' Passes the sender's current Checked state, so Add_MuxchControl adds rows on a tick
            ' and removes them on a clear.
            Add_MuxchControl(BuID, PortId, CType(sender, CheckBox).Checked)
        Else                                                                        'differential mode
            ' For a differential pair driven from port 0, ticking locks and unticks both ports'
            ' headers. Clearing reopens port 0 only and keeps port 1 locked and unticked, because
            ' port 0 carries the pair.
            If PortId = 0 Then
                If ADCMUXCheckBoxCh(BuID, PortId).Checked = True Then
                    ADCActivationCheckBox(BuID, PortId, index).Enabled = False
                    ADCActivationCheckBox(BuID, PortId, index).Checked = False
                    ADCActivationCheckBox(BuID, PortId + 1, index).Enabled = False
                    ADCActivationCheckBox(BuID, PortId + 1, index).Checked = False
                Else
                    ADCActivationCheckBox(BuID, PortId, index).Enabled = True
                    ADCActivationCheckBox(BuID, PortId, index).Checked = True
                    ADCActivationCheckBox(BuID, PortId + 1, index).Enabled = False
                    ADCActivationCheckBox(BuID, PortId + 1, index).Checked = False
                End If
                Add_MuxchControl(BuID, PortId, CType(sender, CheckBox).Checked)
            Else
                ' Toggling MUX on port 1 of a differential pair only locks and unticks that
                ' header; no rows are added or moved.
                ADCActivationCheckBox(BuID, PortId, index).Enabled = False
                ADCActivationCheckBox(BuID, PortId, index).Checked = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Name-box handler; the Tag holds unit, port and row digits as in the activation handler, and
    ''' any edit marks the settings unsaved.
    ''' </summary>
    Private Sub ADCSensorNameTextBox_TextChanged(sender As Object, e As EventArgs)
        Chk_pastsetting(1, 0)
        Dim str As String = sender.tag
        Dim BuID As Integer = Integer.Parse(str.Substring(0, 1))
        Dim PortId As Integer = Integer.Parse(str.Substring(1, 1))
        Dim index As Integer = Integer.Parse(str.Substring(2, 1))

        ' In single mode the text is written back through LTrim, which strips any leading spaces
        ' the user types.
        If ADCMeasureMethodComboBox(BuID, PortId, index).SelectedIndex = 0 Then
            ADCSensorNameTextBox(BuID, PortId, index).Text = LTrim(CType(sender, TextBox).Text)
            ADCSensorNameTextBox(BuID, PortId, index).Refresh()
        Else
            ' In differential mode the text is rewritten only when it is empty, so leading spaces
            ' typed on either port are kept. The port 0 and port 1 branches behave alike.
            If PortId = 0 Then
                If sender.text = "" Then
                    ADCSensorNameTextBox(BuID, PortId, index).Text = LTrim(CType(sender, TextBox).Text)
                End If
                ADCSensorNameTextBox(BuID, PortId, index).Refresh()
            Else
                If sender.text = "" Then
                    ADCSensorNameTextBox(BuID, PortId, index).Text = LTrim(CType(sender, TextBox).Text)
                End If
                ADCSensorNameTextBox(BuID, PortId, index).Refresh()
            End If
        End If
    End Sub

#End Region
End Class
