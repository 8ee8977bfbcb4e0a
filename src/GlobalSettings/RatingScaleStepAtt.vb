Namespace GlobalSettings
''' <summary>
''' The Step class has to be extended twice, cause descendant classes have different thresholds in their steps
''' - comparing with RatingStep)
''' </summary>
Public Class RatingScaleStepAtt
    Inherits RatingStep

    ''' <summary>
    ''' Thresholds are kept as strings; nothing here parses them or checks that the lower one is
    ''' below the upper one.
    ''' </summary>
    Private stepAttUpperThreshold As String
    Private stepAttLowerThreshold As String

    Public Property UpperThreshold() As String
        Get
            Return stepAttUpperThreshold
        End Get
        Set(ByVal Value As String)
            stepAttUpperThreshold = Value
        End Set
    End Property


    Public Property LowerThreshold() As String
        Get
            Return stepAttLowerThreshold
        End Get
        Set(ByVal Value As String)
            stepAttLowerThreshold = Value
        End Set
    End Property

End Class
End Namespace
