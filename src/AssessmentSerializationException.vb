''' <summary>
''' Plain Exception subclass with a parameterless constructor and one that passes a message to the
''' base.
''' </summary>
Public Class AssessmentSerializationException
    Inherits Exception

    Sub New()
        MyBase.New()
    End Sub

    'New constructor
    Public Sub New(ByVal exMessage As String)
        MyBase.New(exMessage)
    End Sub
End Class
