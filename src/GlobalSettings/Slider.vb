Imports Torrelio.QuestTool.Assessment.Languages

Namespace GlobalSettings
''' <summary>
''' One slider: id, left-to-right position, capability level and language texts; SliderComparer
''' sorts on the first three.
''' </summary>
Public Class Slider
    Implements ISlider

    ''' <summary>
    ''' ID des Sliders
    ''' </summary>
    ''' <remarks>ist momentan int, weil vorhandene Slider mit Zahlen ausser extended und derived!
    ''' nummeriert sind, d.h. dass mit RatingCollection sortiert werden kann;
    ''' es kann aber sinnvoll sein, Buchstaben zuzulassen, deswegen hier string</remarks>
    Public Property SliderId() As String Implements ISlider.SliderId
        Get
            Return slSliderId
        End Get
        Set(ByVal Value As String)
            ' Sorting by SliderId compares strings, so numeric ids order as text, e.g. "10" before
            ' "2".
            slSliderId = Value
        End Set
    End Property

    ''' <summary>
    ''' Position des Sliders
    ''' </summary>
    ''' <remarks>Wird definiert als Position des Sliders in Buendelung von links gesehnen</remarks>
    Public Property PositionFromLeft() As Integer Implements ISlider.PositionFromLeft
        Get
            Return slPosition
        End Get
        Set(ByVal Value As Integer)
            slPosition = Value
        End Set
    End Property

    ''' <summary>
    ''' Capability Level assigned to the Slider
    ''' </summary>
    Public Property CapLevel() As Integer Implements ISlider.CapLevel
        Get
            ' No range check; any integer is accepted as capability level.
            Return slCapLevel
        End Get
        Set(ByVal Value As Integer)
            slCapLevel = Value
        End Set
    End Property

    Public Property Acronym() As Languages.LanguageDependentTextsDictionary Implements ISlider.Acronym
        Get
            Return slAcronym
        End Get
        Set(ByVal Value As Languages.LanguageDependentTextsDictionary)
            slAcronym = Value
        End Set
    End Property

    Public Property Name() As Languages.LanguageDependentTextsDictionary Implements ISlider.Name
        Get
            Return slName
        End Get
        Set(ByVal Value As Languages.LanguageDependentTextsDictionary)
            slName = Value
        End Set
    End Property

    ''' <summary>
    ''' Until set, PositionFromLeft and CapLevel are 0 and SliderId is Nothing.
    ''' </summary>
    Private slPosition As Integer
    Private slCapLevel As Integer
    Private slSliderId As String
    Private slAcronym As LanguageDependentTextsDictionary
    Private slName As LanguageDependentTextsDictionary
End Class
End Namespace
