' User field names used in the assessment structure, as string constants in a class that has no
' instances.
Namespace [const]


''' <summary>
''' Contains all UserFieldNames used in the assessment structure.
''' </summary>
''' <remarks></remarks>
Public NotInheritable Class UserFieldNameConst
  Inherits Object


  ''' <summary>
  ''' Casing differs across the names (CLmax, RatingPercentP, ratingPercentPractice), so code that
  ''' matches stored names should use these constants rather than retyping the text.
  ''' </summary>
  Public Const CL_MAX As String = "CLmax"

  Public Const ASSESSED As String = "assessed"

  Public Const NOT_CLEAR As String = "NotClear"

  Public Const NOT_RATEABLE As String = "NotRateable"

  Public Const NOT_APPLICABLE As String = "NotApplicable"

  Public Const RATING_PERCENT_PRACTICE As String = "ratingPercentPractice"

  Public Const ASSESSED_ORDER As String = "assessedOrder"

  Public Const ANSWERED As String = "answered"

  Public Const CL_REACHED As String = "CLreached"

  Public Const RATING_PERCENT_PROCESS As String = "RatingPercentP"

  Public Const LOCKED As String = "locked"

  Public Const LAST_CHANGED_DATE As String = "LastChangedDate"

  Public Const LAST_CHANGED_USER As String = "LastChangedUser"

  Public Const INSTANCES As String = "instances"

  ''' <summary>
  ''' Private, so the class serves only as a holder of constants.
  ''' </summary>
  Private Sub New()

  End Sub
End Class
End Namespace
