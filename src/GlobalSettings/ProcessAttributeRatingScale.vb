Namespace GlobalSettings
''' <summary>
''' Stores information about the Rating scale for Process Attribute rating in an assessment file.
''' </summary>
''' <remarks>do not use abbreviations here (since SharpZipLib cannot handle it!
''' - comparing with RatingScaleProcessControl)</remarks>
<CLSCompliant(True)> _
Public Class ProcessAttributeRatingScale
    ''' <summary>
    ''' Both values are stored as given; nothing here keeps StepAmount equal to the number of
    ''' entries in RatingScaleSteps.RatingStep.
    ''' </summary>
    Private rsSteps As ProcessAttributeRatingScaleSteps
    Private rsAmount As Integer

    Public Property StepAmount() As Integer
        Get
            Return rsAmount
        End Get
        Set(ByVal Value As Integer)
            rsAmount = Value
        End Set
    End Property


    Public Property RatingScaleSteps() As ProcessAttributeRatingScaleSteps
        Get
            Return rsSteps
        End Get
        Set(ByVal Value As ProcessAttributeRatingScaleSteps)
            rsSteps = Value
        End Set
    End Property

End Class
End Namespace
