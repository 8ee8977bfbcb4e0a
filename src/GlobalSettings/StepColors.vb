' Pairs a background and a foreground StepColor for a rating step. RatingStep.compareTo reads the
' red, green and blue parts of each.
Namespace GlobalSettings
<CLSCompliant(True)> _
Public Class StepColors

    Private scolBack As StepColor

    Private scolFore As StepColor

    Public Property StepBackColor() As StepColor
        Get
            Return scolBack
        End Get
        Set(ByVal Value As StepColor)
            scolBack = Value
        End Set
    End Property

    Public Property StepForeColor() As StepColor
        Get
            Return scolFore
        End Get
        Set(ByVal Value As StepColor)
            scolFore = Value
        End Set
    End Property
End Class
End Namespace
