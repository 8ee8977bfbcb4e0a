' Pairs a key with a ProcessAttrib so that ProcessAttributesDictionary can serialize one Hashtable
' entry at a time.
Imports System.Xml.Serialization

Namespace StandardTextsCapabilityDimension
' Custom class to represent the XML.
Public Class ProcessAttributesListEntry

    '   Attributes
    Private ListEntryKey As String
    Private ListEntryValue As ProcessAttrib

    ' Properties
    Public Property Key() As String
        Get
            ' Keys are written in Array.Sort order, which compares them as strings rather than
            ' numbers, so key '10' comes before key '2'.
            Return ListEntryKey
        End Get
        Set(ByVal Value As String)
            ListEntryKey = Value
        End Set
    End Property

    Public Property Value() As ProcessAttrib
        Get
            Return ListEntryValue
        End Get
        Set(ByVal Value As ProcessAttrib)
            ListEntryValue = Value
        End Set
    End Property

End Class
End Namespace
