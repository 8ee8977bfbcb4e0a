' Pairs a key with a SpecificText so that SpecificTextsDictionary can serialize one Hashtable
' entry at a time.
Imports System.Xml.Serialization
Imports Torrelio.QuestTool.Assessment.Languages

Namespace StandardTextsCapabilityDimension
' Custom class to represent the XML.
Public Class SpecificTextsListEntry

    '   Attributes
    Private ListEntryKey As String
    ''' <summary>
    ''' WriteXml fills Value with DirectCast, so a dictionary value that is not a SpecificText
    ''' throws InvalidCastException before this entry is built.
    ''' </summary>
    Private ListEntryValue As SpecificText

    ' Properties
    Public Property Key() As String
        Get
            Return ListEntryKey
        End Get
        Set(ByVal Value As String)
            ListEntryKey = Value
        End Set
    End Property

    Public Property Value() As SpecificText
        Get
            Return ListEntryValue
        End Get
        Set(ByVal Value As SpecificText)
            ListEntryValue = Value
        End Set
    End Property
End Class
End Namespace
