' RatingStep subclass with no added members, told apart only by its type.
Namespace GlobalSettings
<CLSCompliant(True)> _
Public Class StepUnanswered
    Inherits RatingStep

End Class
End Namespace
