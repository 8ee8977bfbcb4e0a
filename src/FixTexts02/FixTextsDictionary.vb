' Stores FixText values in a hashtable keyed by string and gives the table a custom XML form.
' WriteXml writes one FixTextListEntry element per key in sorted key order, and ReadXml reads
' those elements back into the table. Each constructor builds a single XmlSerializer for
' FixTextListEntry, which both methods then reuse; binary serialization does not carry it over.
Imports ICSharpCode
Imports System.xml
Imports System.xml.Serialization
Imports System.Runtime.Serialization
Imports System.Security.Permissions
Imports System.collections.ObjectModel
Imports System.Collections.Generic

Namespace FixTexts02
''' <summary>
''' Serializes a Hashtable
''' </summary>
''' <remarks></remarks>
<Serializable(), System.CLSCompliant(true)> _
Public Class FixTextsDictionary

    Inherits SerializableHashtableDictionary


    Sub New()
        MyBase.new
        Me.HashtableSerializer = New XmlSerializer(GetType(FixTextListEntry))
    End Sub

    Private HashtableSerializer As XmlSerializer

    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        MyBase.new(info, context)

        If (info Is Nothing) Then
            Throw New ArgumentNullException("info")
        End If

        ' Rebuilt after the base class restores the table; without this, ReadXml and WriteXml
        ' would call a serializer that is Nothing.
        Me.HashtableSerializer = New XmlSerializer(GetType(FixTextListEntry))
    End Sub

    ''' <summary>
    ''' The serializer is not stored; the serialization constructor builds a new one.
    ''' </summary>
    <SecurityPermission(SecurityAction.Demand, SerializationFormatter:=true)> _
    Public Overrides Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        If (info Is Nothing) Then
            Throw New ArgumentNullException("info")
        End If

        MyBase.GetObjectData(info, context)
    End Sub

    ''' <summary>
    ''' Item's get sorted with Dictionary entry's key
    ''' </summary>
    ''' <param name="writer"></param>
    ''' <remarks></remarks>
    Public Overrides Sub WriteXml(ByVal writer As XmlWriter)

        Dim keys As ICollection = Me.Keys
        ' The upper bound is Count - 1, so an empty dictionary gives a zero-length array and
        ' WriteXml writes no entries at all.
        Dim tmparray(Me.Count - 1) As String
        Dim tmpkey As String
        keys.CopyTo(tmparray, 0)

        ' Sorting makes the output independent of hashtable order: for the keys "b" and "a", the
        ' entry for "a" is written first.
        Array.Sort(tmparray)

        For Each tmpkey In tmparray
            Dim content As New FixTextListEntry
            content.Key = tmpkey
            content.Value = CType(Me.Item(tmpkey), FixText)
            Me.HashtableSerializer.Serialize(writer, content)
        Next
    End Sub


    Public Overrides Sub ReadXml(ByVal reader As XmlReader)

        If reader Is Nothing Then
            Return
        End If
        ' If the fixTextList is empty, there is nothing to read.
        If (reader.IsEmptyElement) Then
            ' Consumes the self-closing element, leaving the reader positioned after it just as
            ' the ReadEndElement call below does.
            reader.Read()
            Return
        End If

        reader.Read()
        reader.MoveToContent()
        Dim lEntry As FixTextListEntry
        While (Not reader.EOF)
            ' Stops at the first child that is not a FixTextListEntry. ReadEndElement below then
            ' expects the closing tag and throws an XmlException if other content is still there.
            If Not reader.Name = "FixTextListEntry" Then
                Exit While
            End If


            lEntry = CType(Me.HashtableSerializer.Deserialize(reader), FixTextListEntry)
            Me.Add(lEntry.Key, lEntry.Value)

            reader.MoveToContent()
        End While
        reader.ReadEndElement()
    End Sub

  
End Class
End Namespace
