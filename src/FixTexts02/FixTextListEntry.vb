' Pairs a dictionary key with its FixText so FixTextsDictionary can serialize each entry with a
' single XmlSerializer; by default that serializer uses the property names Key and Value as the
' element names.
Namespace FixTexts02

''' <summary>
''' Represents a FixTextListEntry
''' </summary>
''' <remarks></remarks>
Public Class FixTextListEntry

    Private ListEntryKey As String
    Public Property Key As String
        Get
            Return ListEntryKey
        End Get
        Set(value As String)
            ListEntryKey = value
        End Set
    End Property

    Private ListEntryValue As FixText
    Public Property Value As FixText
        Get
            Return ListEntryValue
        End Get
        Set(value As FixText)
            ListEntryValue = value
        End Set
    End Property

End Class
End Namespace
