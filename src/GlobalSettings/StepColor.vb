Namespace GlobalSettings
''' <summary>
''' Every public member uses only Integer, so the CLS-compliant mark holds for other .NET languages.
''' </summary>
<CLSCompliant(True)> _
Public Class StepColor

    ''' <summary>
    ''' Channels are stored as given, with no 0–255 check; RatingStep.compareTo compares them one by
    ''' one.
    ''' </summary>
    Private colRed As Integer
    Private colGreen As Integer
    Private colBlue As Integer

    ''' <summary>
    ''' Unset channels read 0, since Integer fields default to zero; a new StepColor is (0, 0, 0).
    ''' </summary>
    Public Property Red() As Integer
        Get
            Return colRed
        End Get
        Set(ByVal Value As Integer)
            colRed = Value
        End Set
    End Property

    Public Property Green() As Integer
        Get
            Return colGreen
        End Get
        Set(ByVal Value As Integer)
            colGreen = Value
        End Set
    End Property

    Public Property Blue() As Integer
        Get
            Return colBlue
        End Get
        Set(ByVal Value As Integer)
            ' Each setter only overwrites its own field, so channels change independently.
            colBlue = Value
        End Set
    End Property

End Class
End Namespace
