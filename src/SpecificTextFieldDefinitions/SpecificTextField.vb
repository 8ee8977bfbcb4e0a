' Describes one specific text field as plain strings: id, name, type, owning area and an English
' info text. No value is checked or converted, so what Type and BelongsToArea mean depends
' entirely on callers. Instances are stored in SpecificTextFieldsDictionary through
' SpecificTextFieldListEntry.
Option Explicit On


Namespace SpecificTextFieldDefinitions
Public Class SpecificTextField

    Private STFieldName As String
    Private STFieldTyp As String
    Private STFieldBelongsToArea As String
    Private STFieldInfoTxt As String
    Private STFieldId As String

    Public Property SpecificTextFieldId() As String
        Get
            Return STFieldId
        End Get
        Set(ByVal Value As String)
            STFieldId = Value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return STFieldName
        End Get
        Set(ByVal Value As String)
            STFieldName = Value
        End Set
    End Property

    Public Property Type() As String
        Get
            Return STFieldTyp
        End Get
        Set(ByVal Value As String)
            STFieldTyp = Value
        End Set
    End Property

    Public Property BelongsToArea() As String
        Get
            Return STFieldBelongsToArea
        End Get
        Set(ByVal Value As String)
            STFieldBelongsToArea = Value
        End Set
    End Property

    ''' <summary>
    ''' This is a single-language text, unlike the language-dependent dictionaries used for popups
    ''' and specific texts.
    ''' </summary>
    Public Property InfoTextEnglish() As String
        Get
            Return STFieldInfoTxt
        End Get
        Set(ByVal Value As String)
            STFieldInfoTxt = Value
        End Set
    End Property

End Class
End Namespace
