' User data names as string constants; NotInheritable with a private constructor, so the class
' only holds these values.
Namespace [const]

''' <summary>
''' Containts the UserDataNames
''' </summary>
''' <remarks></remarks>
Public NotInheritable Class UserdataNameConst
  Inherits Object

  Public Const ANNOTATION As String = "Annotation"

  Public Const IN_REPORT As String = "InReport"

  Public Const ALIASNAME As String = "Aliasname"

  Private Sub New()

  End Sub
End Class
End Namespace
