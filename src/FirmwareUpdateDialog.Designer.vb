<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FirmwareUpdateDialog
    Inherits System.Windows.Forms.Form

    'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FirmwareUpdateDialog))
        Me.StartButton = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.FileSelectButton = New System.Windows.Forms.Button()
        Me.SelectedHexFileMaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.FirmwareUpdateFileLabel = New System.Windows.Forms.Label()
        Me.FirmwareUpdateProgresseBar = New System.Windows.Forms.ProgressBar()
        Me.FirmwareUpdateProgresseLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'StartButton
        '
        Me.StartButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.StartButton.Location = New System.Drawing.Point(101, 58)
        Me.StartButton.Name = "StartButton"
        Me.StartButton.Size = New System.Drawing.Size(67, 21)
        Me.StartButton.TabIndex = 0
        Me.StartButton.Text = "Start"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(187, 58)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'FileSelectButton
        '
        Me.FileSelectButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.FileSelectButton.Location = New System.Drawing.Point(12, 58)
        Me.FileSelectButton.Name = "FileSelectButton"
        Me.FileSelectButton.Size = New System.Drawing.Size(77, 21)
        Me.FileSelectButton.TabIndex = 2
        Me.FileSelectButton.Text = "Select File"
        '
        'SelectedHexFileMaskedTextBox
        '
        Me.SelectedHexFileMaskedTextBox.HidePromptOnLeave = True
        Me.SelectedHexFileMaskedTextBox.Location = New System.Drawing.Point(12, 28)
        Me.SelectedHexFileMaskedTextBox.Name = "SelectedHexFileMaskedTextBox"
        Me.SelectedHexFileMaskedTextBox.ReadOnly = True
        Me.SelectedHexFileMaskedTextBox.Size = New System.Drawing.Size(242, 19)
        Me.SelectedHexFileMaskedTextBox.TabIndex = 3
        '
        'FirmwareUpdateFileLabel
        '
        Me.FirmwareUpdateFileLabel.AutoSize = True
        Me.FirmwareUpdateFileLabel.Location = New System.Drawing.Point(10, 13)
        Me.FirmwareUpdateFileLabel.Name = "FirmwareUpdateFileLabel"
        Me.FirmwareUpdateFileLabel.Size = New System.Drawing.Size(158, 12)
        Me.FirmwareUpdateFileLabel.TabIndex = 4
        Me.FirmwareUpdateFileLabel.Text = "Selected MIJ01 Firmware File"
        '
        'FirmwareUpdateProgresseBar
        '
        Me.FirmwareUpdateProgresseBar.Location = New System.Drawing.Point(12, 102)
        Me.FirmwareUpdateProgresseBar.Name = "FirmwareUpdateProgresseBar"
        Me.FirmwareUpdateProgresseBar.Size = New System.Drawing.Size(242, 19)
        Me.FirmwareUpdateProgresseBar.TabIndex = 5
        '
        'FirmwareUpdateProgresseLabel
        '
        Me.FirmwareUpdateProgresseLabel.AutoSize = True
        Me.FirmwareUpdateProgresseLabel.Location = New System.Drawing.Point(12, 87)
        Me.FirmwareUpdateProgresseLabel.Name = "FirmwareUpdateProgresseLabel"
        Me.FirmwareUpdateProgresseLabel.Size = New System.Drawing.Size(9, 12)
        Me.FirmwareUpdateProgresseLabel.TabIndex = 6
        Me.FirmwareUpdateProgresseLabel.Text = " "
        '
        'FirmwareUpdateDialog
        '
        Me.AcceptButton = Me.StartButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(266, 133)
        Me.Controls.Add(Me.FirmwareUpdateProgresseLabel)
        Me.Controls.Add(Me.FirmwareUpdateProgresseBar)
        Me.Controls.Add(Me.FirmwareUpdateFileLabel)
        Me.Controls.Add(Me.SelectedHexFileMaskedTextBox)
        Me.Controls.Add(Me.FileSelectButton)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.StartButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FirmwareUpdateDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "TALSABEX Logger FirmwareUpdate"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StartButton As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FileSelectButton As System.Windows.Forms.Button
    Friend WithEvents SelectedHexFileMaskedTextBox As System.Windows.Forms.MaskedTextBox
    Friend WithEvents FirmwareUpdateFileLabel As System.Windows.Forms.Label
    Friend WithEvents FirmwareUpdateProgresseBar As System.Windows.Forms.ProgressBar
    Friend WithEvents FirmwareUpdateProgresseLabel As System.Windows.Forms.Label
End Class
