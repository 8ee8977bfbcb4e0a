' Fix-text name constants; the private constructor limits the class to holding shared constants.
Namespace [const]

    Public NotInheritable Class FixTextsGQConst

        Public Const CAPTION As String = "Caption"

        Public Const ACRONYM As String = "Acronym"

        Public Const HEADER As String = "Header"

        Private Sub New()

        End Sub

    End Class
End Namespace
