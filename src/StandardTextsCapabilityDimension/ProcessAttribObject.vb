' Represents one object inside a process attribute: an id, a number, an area layout id, a revision
' and its specific texts. It is stored in ProcessAttribObjectsDictionary and written through
' ProcessAttribObjectsListEntry. Its specific texts dictionary writes its own entries sorted by
' key.
Option Explicit On


Namespace StandardTextsCapabilityDimension
Public Class ProcessAttribObject

    Private PAobjId As String
    ''' <summary>
    ''' The area layout id is stored as a plain string, and this class does no lookup against layout
    ''' areas.
    ''' </summary>
    Private PAobjAreaLyoutId As String
    Private PAobjRevNr As Int32
    Private PAobjSpecificTexts As SpecificTextsDictionary
    Private PAobjNumber As String

    Public Property ProcessAttribObjectId() As String
        Get
            Return PAobjId
        End Get
        Set(ByVal Value As String)
            PAobjId = Value
        End Set
    End Property

    Public Property ProcessAttribObjectNumber() As String
        Get
            Return PAobjNumber
        End Get
        Set(ByVal Value As String)
            PAobjNumber = Value
        End Set
    End Property

    Public Property AreaLayoutId() As String
        Get
            Return PAobjAreaLyoutId
        End Get
        Set(ByVal Value As String)
            PAobjAreaLyoutId = Value
        End Set
    End Property

    Public Property RevNumber() As Int32
        Get
            Return PAobjRevNr
        End Get
        Set(ByVal Value As Int32)
            PAobjRevNr = Value
        End Set
    End Property

    Public Property SpecificTexts() As SpecificTextsDictionary
        Get
            Return PAobjSpecificTexts
        End Get
        Set(ByVal Value As SpecificTextsDictionary)
            PAobjSpecificTexts = Value
        End Set
    End Property

End Class
End Namespace
