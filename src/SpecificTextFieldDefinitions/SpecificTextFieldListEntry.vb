' Carries one key and its SpecificTextField, so that SpecificTextFieldsDictionary can serialize
' each Hashtable entry with XmlSerializer.
Imports System.Xml
Imports System.Xml.Serialization

Namespace SpecificTextFieldDefinitions
''' <summary>
''' The class name becomes the element name that ReadXml matches, so renaming this class breaks
''' reading of stored XML.
''' </summary>
Public Class SpecificTextFieldListEntry

    ' Custom class to represent the XML.
    Private ListEntryKey As String
    Private ListEntryValue As SpecificTextField

    Public Property Key() As String
        Get
            Return ListEntryKey
        End Get
        Set(ByVal Value As String)
            ListEntryKey = value
        End Set
    End Property

    Public Property Value() As SpecificTextField
        Get
            Return ListEntryValue
        End Get
        Set(ByVal Value As SpecificTextField)
            ListEntryValue = Value
        End Set
    End Property

End Class
End Namespace
