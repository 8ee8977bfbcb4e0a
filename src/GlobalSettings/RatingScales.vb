' Gathers three rating scale objects in one place: the practice, process control and process
' attribute scales. Each is a plain settable property with no logic, so a caller gets all the
' scales through a single object.
Namespace GlobalSettings
<CLSCompliant(True)> _
Public Class RatingScales

    ''' <summary>
    ''' Each field stays Nothing until its property is set, because nothing here creates a default
    ''' scale.
    ''' </summary>
    Private rsPractice As RatingScalePractice
    Private rsProcessControl As RatingScaleProcessControl
    Private rsAttribute As ProcessAttributeRatingScale

    Public Property RatingScalePractice() As RatingScalePractice
        Get
            Return rsPractice
        End Get
        Set(ByVal Value As RatingScalePractice)
            rsPractice = Value
        End Set
    End Property

    Public Property RatingScaleProcessControl() As RatingScaleProcessControl
        Get
            Return rsProcessControl
        End Get
        Set(ByVal Value As RatingScaleProcessControl)
            rsProcessControl = Value
        End Set
    End Property

    Public Property RatingScaleAttribute() As ProcessAttributeRatingScale
        Get
            Return rsAttribute
        End Get
        Set(ByVal Value As ProcessAttributeRatingScale)
            rsAttribute = Value
        End Set
    End Property
End Class
End Namespace
