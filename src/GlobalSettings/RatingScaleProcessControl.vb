Namespace GlobalSettings

''' <summary>
''' Represents a ratingscale for processcontrols.
''' </summary>
''' <remarks></remarks>
    <System.CLSCompliant(true)> _
Public Class RatingScaleProcessControl
  Implements IRatingScale

#Region "Properties"

  ''' <summary>
  ''' Starts as Nothing until set or read from XML.
  ''' </summary>
  Private rsSteps As RatingScaleSteps
  ''' <summary>
  ''' The Steps of the RatingScaleProcessControl.
  ''' </summary>
  ''' <value>RatingScaleSteps</value>
  ''' <returns>RatingScaleSteps</returns>
  ''' <remarks></remarks>
  Public Property RatingScaleSteps() As RatingScaleSteps Implements IRatingScale.RatingScaleSteps
    Get
      Return rsSteps
    End Get
    Set(value As RatingScaleSteps)
      rsSteps = value
    End Set
  End Property

  ''' <summary>
  ''' Stored separately from RatingScaleSteps. Nothing here keeps it equal to the number of steps.
  ''' </summary>
  Private rsAmount As Integer
  ''' <summary>
  ''' The amount of steps in the RatingScaleProcessControl
  ''' </summary>
  ''' <value>Integer</value>
  ''' <returns>Integer</returns>
  ''' <remarks></remarks>
  Public Property StepAmount() As Integer Implements IRatingScale.StepAmount
    Get
      Return rsAmount
    End Get
    Set(value As Integer)
      rsAmount = value
    End Set
  End Property
#End Region

#Region "Methods"

    ''' <summary>
    ''' Compares THIS with the ratingscaleProcessControl 'ratingScaleProcessControlToCheck'
    ''' </summary>
    ''' <param name="ratingScaleProcessControlToCheck"></param>
    ''' <returns>
    ''' True if ratingSingle has same value otherwise false
    ''' </returns>
    ''' <remarks></remarks>
  Public Function compareTo(ByVal ratingScaleProcessControlToCheck As RatingScaleProcessControl) As Boolean

        ' The cheap count check runs first. RatingScaleSteps must be set on this instance for the
        ' step comparison.
        If Not Me.StepAmount = ratingScaleProcessControlToCheck.StepAmount Then
      Return False
    End If
    ' Steps are compared by position, then StepUnanswered.
    If Not Me.RatingScaleSteps.compareTo(ratingScaleProcessControlToCheck.RatingScaleSteps) Then
      Return False
    End If

    Return True
  End Function

#End Region

End Class
End Namespace
