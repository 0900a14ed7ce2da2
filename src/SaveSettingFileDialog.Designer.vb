<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SaveSettingFileDialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SaveSettingFileDialog))
        Me.SaveSettingFileToPCButton = New System.Windows.Forms.Button()
        Me.SaveSettingFileToLoggerButton = New System.Windows.Forms.Button()
        Me.SaveSettingFileCancelButton = New System.Windows.Forms.Button()
        Me.SaveSettingFileBothButton = New System.Windows.Forms.Button()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SaveSettingFileDialogProgressBar = New System.Windows.Forms.ProgressBar()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.SaveSettingFileDialogLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'SaveSettingFileToPCButton
        '
        Me.SaveSettingFileToPCButton.Location = New System.Drawing.Point(84, 12)
        Me.SaveSettingFileToPCButton.Name = "SaveSettingFileToPCButton"
        Me.SaveSettingFileToPCButton.Size = New System.Drawing.Size(66, 24)
        Me.SaveSettingFileToPCButton.TabIndex = 6
        Me.SaveSettingFileToPCButton.Text = "To PC"
        Me.SaveSettingFileToPCButton.UseVisualStyleBackColor = True
        '
        'SaveSettingFileToLoggerButton
        '
        Me.SaveSettingFileToLoggerButton.Location = New System.Drawing.Point(12, 12)
        Me.SaveSettingFileToLoggerButton.Name = "SaveSettingFileToLoggerButton"
        Me.SaveSettingFileToLoggerButton.Size = New System.Drawing.Size(66, 24)
        Me.SaveSettingFileToLoggerButton.TabIndex = 5
        Me.SaveSettingFileToLoggerButton.Text = "To Logger"
        Me.SaveSettingFileToLoggerButton.UseVisualStyleBackColor = True
        '
        'SaveSettingFileCancelButton
        '
        Me.SaveSettingFileCancelButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.SaveSettingFileCancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.SaveSettingFileCancelButton.Location = New System.Drawing.Point(156, 52)
        Me.SaveSettingFileCancelButton.Name = "SaveSettingFileCancelButton"
        Me.SaveSettingFileCancelButton.Size = New System.Drawing.Size(66, 24)
        Me.SaveSettingFileCancelButton.TabIndex = 4
        Me.SaveSettingFileCancelButton.Text = "Cancel"
        '
        'SaveSettingFileBothButton
        '
        Me.SaveSettingFileBothButton.Location = New System.Drawing.Point(156, 12)
        Me.SaveSettingFileBothButton.Name = "SaveSettingFileBothButton"
        Me.SaveSettingFileBothButton.Size = New System.Drawing.Size(66, 24)
        Me.SaveSettingFileBothButton.TabIndex = 7
        Me.SaveSettingFileBothButton.Text = "Both"
        Me.SaveSettingFileBothButton.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 139)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 12)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Label1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 168)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 12)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Label2"
        '
        'SaveSettingFileDialogProgressBar
        '
        Me.SaveSettingFileDialogProgressBar.Location = New System.Drawing.Point(18, 82)
        Me.SaveSettingFileDialogProgressBar.Maximum = 200
        Me.SaveSettingFileDialogProgressBar.Name = "SaveSettingFileDialogProgressBar"
        Me.SaveSettingFileDialogProgressBar.Size = New System.Drawing.Size(208, 23)
        Me.SaveSettingFileDialogProgressBar.Step = 1
        Me.SaveSettingFileDialogProgressBar.TabIndex = 13
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'SaveSettingFileDialogLabel
        '
        Me.SaveSettingFileDialogLabel.AutoSize = True
        Me.SaveSettingFileDialogLabel.Location = New System.Drawing.Point(16, 114)
        Me.SaveSettingFileDialogLabel.Name = "SaveSettingFileDialogLabel"
        Me.SaveSettingFileDialogLabel.Size = New System.Drawing.Size(104, 12)
        Me.SaveSettingFileDialogLabel.TabIndex = 14
        Me.SaveSettingFileDialogLabel.Text = " Select write target"
        '
        'SaveSettingFileDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.SaveSettingFileCancelButton
        Me.ClientSize = New System.Drawing.Size(238, 140)
        Me.Controls.Add(Me.SaveSettingFileDialogLabel)
        Me.Controls.Add(Me.SaveSettingFileDialogProgressBar)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SaveSettingFileBothButton)
        Me.Controls.Add(Me.SaveSettingFileToPCButton)
        Me.Controls.Add(Me.SaveSettingFileToLoggerButton)
        Me.Controls.Add(Me.SaveSettingFileCancelButton)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SaveSettingFileDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SaveSettingFile"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SaveSettingFileToPCButton As System.Windows.Forms.Button
    Friend WithEvents SaveSettingFileToLoggerButton As System.Windows.Forms.Button
    Friend WithEvents SaveSettingFileCancelButton As System.Windows.Forms.Button
    Friend WithEvents SaveSettingFileBothButton As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents SaveSettingFileDialogProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents SaveSettingFileDialogLabel As System.Windows.Forms.Label
End Class
