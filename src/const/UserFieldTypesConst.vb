' Edit-type names for user fields as string constants. Unlike the other constant classes here,
' this one is not NotInheritable, but its private constructor still means outside code cannot
' create an instance.
Namespace [const]

''' <summary>This class contains all EditTypes used in the assessment structure.
''' </summary>
''' <remarks></remarks>
Public Class UserFieldTypesConst
    Inherits Object
    Public Const TYPE_RTF As String = "RTF"

    Public Const TYPE_RATING_FIELD As String = "ratingField"

    Public Const TYPE_EVIDENCE_COMBO As String = "EvidenceCombo"

    Public Const TYPE_TEXT_ONLY As String = "TextOnly"

    Public Const TYPE_CHECK_BOX As String = "Checkbox"

    Public Const TYPE_COMBO_BOX As String = "Combobox"

    Public Const TYPE_OPTION As String = "Option"

	Public Const TYPE_PROCESS_CONTROL As String = "processControl"

	Public Const TYPE_APPLICABLE_COMBO As String = "ApplicableCombo"

    Private Sub New()

    End Sub
End Class
End Namespace
