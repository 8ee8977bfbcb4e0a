' Holds one named fix text: a language-dependent value plus two free-form string settings, each a
' plain get/set property with no checks, so any value, including Nothing, is kept as given.
' FixTextsDictionary stores these under string keys and writes each one through a
' FixTextListEntry.
Imports System.collections.generic
Imports Torrelio.QuestTool.Assessment.QuestPopups
Imports System.Xml.Serialization
Imports Torrelio.QuestTool.Assessment.Languages
Imports System

Namespace FixTexts02

Public Class FixText

#Region "Properties"

    Private fixTxtName As String
    Public Property Name As String
        Get
            Return fixTxtName
        End Get
        Set(value As String)
            fixTxtName = value
        End Set
    End Property

    Private fixTxtValue As LanguageDependentTextsDictionary
    Public Property FixTextValue As LanguageDependentTextsDictionary
        Get
            Return fixTxtValue
        End Get
        Set(value As LanguageDependentTextsDictionary)
            fixTxtValue = value
        End Set
    End Property

    ''' <summary>
    ''' Kept as a string rather than a Boolean, so no parsing or validation of the text happens in
    ''' this class.
    ''' </summary>
    Private fixTxtInPerpare As String
    Public Property ShownInPrepare As String
        Get
            Return fixTxtInPerpare
        End Get
        Set(value As String)
            fixTxtInPerpare = value
        End Set
    End Property

    Private fixTxtTyp As String
    Public Property Type As String
        Get
            Return fixTxtTyp
        End Get
        Set(value As String)
            fixTxtTyp = value
        End Set
    End Property

#End Region

End Class
End Namespace
