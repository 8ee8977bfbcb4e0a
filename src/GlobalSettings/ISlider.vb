Imports System
Imports Torrelio.QuestTool.Assessment.Languages

Namespace GlobalSettings
    ''' <summary>
    ''' Slider members: an integer left position, a string identifier, an integer cap level, and two
    ''' language-dependent text dictionaries.
    ''' </summary>
    Public Interface ISlider

#Region " Properties "

        Property PositionFromLeft() As Integer
        Property SliderId() As String
        Property CapLevel() As Integer
        Property Acronym() As LanguageDependentTextsDictionary
        Property Name() As LanguageDependentTextsDictionary

#End Region

    End Interface
End Namespace
