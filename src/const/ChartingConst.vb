' Fixed ChartLegendId values for the two standard legends; the private constructor prevents
' instances.
Namespace [const]

Public NotInheritable Class ChartingConst

    Public Const STANDARD_LEGEND_SLIDER As String = "StandardSliderLegend"

    Public Const STANDARD_LEGEND_ATTRIBUTE As String = "StandardAttributeLegend"

    Private Sub New()

    End Sub
End Class
End Namespace
