' Adds a public combo box field to the main form's partial class.
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form
#Region "DevInfoタブ"
    ''' <summary>
    ''' WithEvents lets methods handle this control's events through Handles clauses.
    ''' </summary>
    Public WithEvents CounterIntegralTimelComboBox As System.Windows.Forms.ComboBox

#End Region
End Class
