''' <summary>
''' The About dialog: product name, version and copyright from the assembly, and OK to close.
''' </summary>
Public Class AboutBox1
    Inherits System.Windows.Forms.Form

    Friend InfoLabel As New Label
    Friend OKButton As New Button

    Public Sub New()
        Text = "About " & My.Application.Info.Title
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(300, 130)
        InfoLabel.SetBounds(12, 12, 276, 70)
        ' Version.ToString prints all four parts of the assembly version, from major through
        ' revision.
        InfoLabel.Text = My.Application.Info.ProductName & vbCrLf & _
                         "Version " & My.Application.Info.Version.ToString & vbCrLf & _
                         My.Application.Info.Copyright
        OKButton.SetBounds(213, 95, 75, 23)
        OKButton.Text = "OK"
        ' Setting DialogResult on the button makes a click end a modal ShowDialog call with OK, so
        ' no Click handler is needed.
        OKButton.DialogResult = DialogResult.OK
        ' Pressing Enter also triggers OK.
        AcceptButton = OKButton
        Controls.Add(InfoLabel)
        Controls.Add(OKButton)
    End Sub
End Class
