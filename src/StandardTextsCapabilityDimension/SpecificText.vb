' Holds one specific text: its id, a popup id, a popup type and the text itself in a
' language-dependent dictionary. It is stored in SpecificTextsDictionary, which both ProcessAttrib
' and ProcessAttribObject use, and it is serialized through SpecificTextsListEntry.
Imports System.Xml.Serialization
Imports Torrelio.QuestTool.Assessment.Languages

Namespace StandardTextsCapabilityDimension
Public Class SpecificText

    Private specificTxtId As String
    ''' <summary>
    ''' The popup id and type are stored as plain strings, and this class does no lookup against
    ''' Popup or PopupTyp objects.
    ''' </summary>
    Private specificPopUpId As String
    Private specificPopupType As String
    Private specificTextText As LanguageDependentTextsDictionary

    Public Property SpecificTextId() As String
        Get
            Return specificTxtId
        End Get
        Set(ByVal Value As String)
            specificTxtId = Value
        End Set
    End Property

    Public Property PopUpId() As String
        Get
            Return specificPopUpId
        End Get
        Set(ByVal Value As String)
            specificPopUpId = Value
        End Set
    End Property

    Public Property PopupType() As String
        Get
            Return specificPopupType
        End Get
        Set(ByVal Value As String)
            specificPopupType = Value
        End Set
    End Property

    Public Property SpecificTextValue() As LanguageDependentTextsDictionary
        Get
            Return specificTextText
        End Get
        Set(ByVal Value As LanguageDependentTextsDictionary)
            specificTextText = Value
        End Set
    End Property

End Class
End Namespace
