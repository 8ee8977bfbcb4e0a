' Popup type names as string constants; NotInheritable plus a private constructor means the class
' is never instantiated or derived from.
Namespace [const]

    Public NotInheritable Class PopupConst

        Public Const POPUP_TYPE_LANGTEXT As String = "langText"

        Public Const POPUP_TYPE_HYPERLINK As String = "hyperlinks"

        Public Const POPUP_TYPE_STANDARD As String = "std"

        Private Sub New()

        End Sub
    End Class
End Namespace
