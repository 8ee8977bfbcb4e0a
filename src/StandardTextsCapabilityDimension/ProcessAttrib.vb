' Represents one process attribute as an id, a number, a revision, a slider link string and two
' keyed collections: its own specific texts and its process attribute objects.
' ProcessAttributesDictionary stores these attributes keyed by string and serializes each one
' through ProcessAttributesListEntry. The nested dictionaries serialize themselves through their
' own ReadXml and WriteXml.
Option Explicit On


Namespace StandardTextsCapabilityDimension
Public Class ProcessAttrib

    Private ProcessAttId As String
    Private ProcessAttRevNr As Int32
    Private ProcessAttTextsAnyCD As SpecificTextsDictionary
    Private ProcessAttObjects As ProcessAttribObjectsDictionary ' jetzt besteht ein Prozessattribut aus Objekten (früher: Fragen)
    ''' <summary>
    ''' The number is a string and is stored verbatim, so any sorting by it follows string rules,
    ''' not numeric ones.
    ''' </summary>
    Private ProcessAttNumber As String
    Private ProcessAttBelongs2slider As String

    Public Property ProcessAttribId() As String
        Get
            Return ProcessAttId
        End Get
        Set(ByVal Value As String)
            ProcessAttId = Value
        End Set
    End Property

    Public Property ProcessAttribNumber() As String
        Get
            Return ProcessAttNumber
        End Get
        Set(ByVal Value As String)
            ProcessAttNumber = Value
        End Set
    End Property

    ''' <summary>
    ''' The revision stays 0 unless it is set, and nothing here increments it.
    ''' </summary>
    Public Property RevNumber() As Int32
        Get
            Return ProcessAttRevNr
        End Get
        Set(ByVal Value As Int32)
            ProcessAttRevNr = Value
        End Set
    End Property

    Public Property Belongs2slider() As String
        Get
            Return ProcessAttBelongs2slider
        End Get
        Set(ByVal Value As String)
            ProcessAttBelongs2slider = Value
        End Set
    End Property

    Public Property SpecificTextsAnyCD() As SpecificTextsDictionary
        Get
            Return ProcessAttTextsAnyCD
        End Get
        Set(ByVal Value As SpecificTextsDictionary)
            ProcessAttTextsAnyCD = Value
        End Set
    End Property

    Public Property ProcessAttribObjects() As ProcessAttribObjectsDictionary
        Get
            Return ProcessAttObjects
        End Get
        Set(ByVal Value As ProcessAttribObjectsDictionary)
            ProcessAttObjects = Value
        End Set
    End Property

End Class
End Namespace
