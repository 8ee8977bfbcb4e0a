Namespace GlobalSettings
''' <summary>
''' Practice rating scale: a step count plus its steps, exposed through IRatingScale.
''' </summary>
<CLSCompliant(True)> _
Public Class RatingScalePractice
    Implements IRatingScale

    Private rsSteps As RatingScaleSteps
    Private rsAmount As Integer

    ''' <summary>
    ''' Amount of Steps in Practice rating scale
    ''' </summary>
    ''' <value>Specifies the actual amount of the steps. Based on amount of
    ''' steps the UI for PracticeRating window colors/decorates itself when this UI is used
    ''' in PAMeasurement `mode (process attribute level), in which only a part of all steps
    ''' can be selected</value>
    ''' <remarks>Required for: GEK_Rating.Practice_Rating (createRatingControl;
    ''' createRatingControlChoices; createRatingControlPAMeasurement).
    ''' If another rating scale with different steps only (ratingscaleOperational)
    ''' and/or same steps in schematism only from position from left AND
    ''' same steps with same positions in schematisma but different length of scale (ratingscalePrivate) is introduced, 
    ''' number of steps has to be properly defined</remarks>
    Public Property StepAmount() As Integer Implements IRatingScale.StepAmount
        Get
            Return rsAmount
        End Get
        Set(ByVal Value As Integer)
            rsAmount = Value
        End Set
    End Property

    Public Property RatingScaleSteps() As RatingScaleSteps Implements IRatingScale.RatingScaleSteps
        Get
            Return rsSteps
        End Get
        Set(ByVal Value As RatingScaleSteps)
            rsSteps = Value
        End Set
    End Property
    ''' <summary>
    ''' Checks, whether this rating scale is identical with another rating scale
    ''' </summary>
    ''' <param name="ratingScalePracticeToCheck">the rating scale practice to compare with</param>
    Public Function compareTo(ByVal ratingScalePracticeToCheck As RatingScalePractice) As Boolean
        ' Both scales need RatingScaleSteps set; a Nothing argument fails with a
        ' NullReferenceException on the next line.
        ' The count is checked first, so scales of different length are rejected before any step
        ' is compared.
        If Not (StepAmount = ratingScalePracticeToCheck.StepAmount) Then Return False
        ' Step equality is left to RatingScaleSteps.compareTo.
        If Not (RatingScaleSteps.compareTo(ratingScalePracticeToCheck.RatingScaleSteps)) Then Return False
        Return True
    End Function
End Class
End Namespace
