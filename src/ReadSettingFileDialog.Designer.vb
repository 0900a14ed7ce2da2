<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReadSettingFileDialog
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReadSettingFileDialog))
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.ReadSettingFileFromLoggerButton = New System.Windows.Forms.Button()
        Me.ReadSettingFileFromPCButton = New System.Windows.Forms.Button()
        Me.ReadSettingFileDialogProgressBar = New System.Windows.Forms.ProgressBar()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.ReadSettingFileDialogLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(115, 51)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(80, 24)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'ReadSettingFileFromLoggerButton
        '
        Me.ReadSettingFileFromLoggerButton.Location = New System.Drawing.Point(12, 12)
        Me.ReadSettingFileFromLoggerButton.Name = "ReadSettingFileFromLoggerButton"
        Me.ReadSettingFileFromLoggerButton.Size = New System.Drawing.Size(80, 24)
        Me.ReadSettingFileFromLoggerButton.TabIndex = 2
        Me.ReadSettingFileFromLoggerButton.Text = "From Logger"
        Me.ReadSettingFileFromLoggerButton.UseVisualStyleBackColor = True
        '
        'ReadSettingFileFromPCButton
        '
        Me.ReadSettingFileFromPCButton.Location = New System.Drawing.Point(115, 12)
        Me.ReadSettingFileFromPCButton.Name = "ReadSettingFileFromPCButton"
        Me.ReadSettingFileFromPCButton.Size = New System.Drawing.Size(80, 24)
        Me.ReadSettingFileFromPCButton.TabIndex = 3
        Me.ReadSettingFileFromPCButton.Text = "From PC"
        Me.ReadSettingFileFromPCButton.UseVisualStyleBackColor = True
        '
        'ReadSettingFileDialogProgressBar
        '
        Me.ReadSettingFileDialogProgressBar.Location = New System.Drawing.Point(12, 90)
        Me.ReadSettingFileDialogProgressBar.Maximum = 200
        Me.ReadSettingFileDialogProgressBar.Name = "ReadSettingFileDialogProgressBar"
        Me.ReadSettingFileDialogProgressBar.Size = New System.Drawing.Size(183, 23)
        Me.ReadSettingFileDialogProgressBar.TabIndex = 12
        '
        'ReadSettingFileDialogLabel
        '
        Me.ReadSettingFileDialogLabel.AutoSize = True
        Me.ReadSettingFileDialogLabel.Location = New System.Drawing.Point(12, 125)
        Me.ReadSettingFileDialogLabel.Name = "ReadSettingFileDialogLabel"
        Me.ReadSettingFileDialogLabel.Size = New System.Drawing.Size(101, 12)
        Me.ReadSettingFileDialogLabel.TabIndex = 13
        Me.ReadSettingFileDialogLabel.Text = " Select read target"
        '
        'ReadSettingFileDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(218, 146)
        Me.Controls.Add(Me.ReadSettingFileDialogLabel)
        Me.Controls.Add(Me.ReadSettingFileDialogProgressBar)
        Me.Controls.Add(Me.ReadSettingFileFromPCButton)
        Me.Controls.Add(Me.ReadSettingFileFromLoggerButton)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ReadSettingFileDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ReadSettingFile"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents ReadSettingFileFromLoggerButton As System.Windows.Forms.Button
    Friend WithEvents ReadSettingFileFromPCButton As System.Windows.Forms.Button
    Friend WithEvents ReadSettingFileDialogProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents ReadSettingFileDialogLabel As System.Windows.Forms.Label
End Class
