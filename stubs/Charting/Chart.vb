' Stand-in for the framework's chart control (System.Windows.Forms.DataVisualization), which Mono
' does not implement. MainForm's Graph tab holds a Chart that no code feeds and that is removed at
' load, so this is a plain, empty control with only the types and members MainForm.Designer.vb uses.
Imports System.Collections.ObjectModel

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Line = 3
    End Enum

    Public Class ChartArea
        Public Property Name As String
    End Class

    Public Class Legend
        Public Property Name As String
    End Class

    Public Class Series
        Public Property Name As String
        Public Property ChartArea As String
        Public Property Legend As String
        Public Property ChartType As SeriesChartType
    End Class

    Public Class Chart
        Inherits System.Windows.Forms.Control
        Implements System.ComponentModel.ISupportInitialize

        Public ReadOnly Property ChartAreas As New Collection(Of ChartArea)
        Public ReadOnly Property Legends As New Collection(Of Legend)
        Public ReadOnly Property Series As New Collection(Of Series)

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
