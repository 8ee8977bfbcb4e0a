' Dictionary of LayoutArea values with string keys that supports runtime serialization and custom
' XML. WriteXml writes each pair as a LayoutAreaListEntry element in sorted key order. ReadXml
' reads consecutive elements of that name back in with the same cached XmlSerializer and adds each
' one.
Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.Security.Permissions
Namespace LayoutAreaDefinitions
<Serializable(), CLSCompliant(True)> _
Public Class LayoutAreaDictionary
    Inherits SerializableHashtableDictionary
    ''' <summary>
    ''' Both constructors build this, so the XML methods never see it unset.
    ''' </summary>
    Private HashtableSerializer As XmlSerializer

    Public Sub New()
        MyBase.New()
        HashtableSerializer = New XmlSerializer(GetType(LayoutAreaListEntry))
    End Sub
    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)

        MyBase.New(info, context)

        If info Is Nothing Then

            Throw New ArgumentNullException("info")

        End If

        ' The serializer is not serializable, so GetObjectData leaves it out and it is built anew.
        HashtableSerializer = New XmlSerializer(GetType(LayoutAreaListEntry))

    End Sub
    <SecurityPermission(SecurityAction.Demand, SerializationFormatter:=True)> _
    Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)

        If info Is Nothing Then

            Throw New ArgumentNullException("info")

        End If


        MyBase.GetObjectData(info, context)

    End Sub


    Public Overrides Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        ' Use an ordinary object (ListEntry) that we can serialize because serializing DictionaryEntry is not allowed.
        ' Initially serialize Keys copied to a string array to sort them, so the order of serialized Keys is deterministic.

        Dim keys As ICollection = MyBase.Keys
        ' An array upper bound of Count-1 gives exactly Count slots. An empty dictionary yields a
        ' zero-length array and writes no entries.
        Dim keysArray(MyBase.Count - 1) As String
        keys.CopyTo(keysArray, 0)

        ' Sorting gives the same output for the same keys, whatever order the keys are enumerated
        ' in.
        Array.Sort(keysArray)

        For Each key As String In keysArray

            Dim SerializableItem As LayoutAreaListEntry = New LayoutAreaListEntry()
            SerializableItem.Key = key
            ' CType raises InvalidCastException if a stored value is not a LayoutArea.
            SerializableItem.Value = CType(Me.Item(key), LayoutArea)
            HashtableSerializer.Serialize(writer, SerializableItem)

        Next key

    End Sub 'WriteXml
    Public Overrides Sub ReadXml(ByVal reader As System.Xml.XmlReader)

        If reader Is Nothing Then

            Return

        ElseIf reader.IsEmptyElement Then

            ' A self-closing element has no children, so one Read moves past it and nothing is
            ' added.
            reader.Read()

        Else

            reader.Read()
            reader.MoveToContent()

            Dim tmpListEntry As LayoutAreaListEntry

            ' Reading stops at the first node with another name, normally the closing tag.
            ' ReadEndElement then consumes it and throws XmlException if the node is anything
            ' else.
            While (Not (reader.EOF) AndAlso reader.Name = "LayoutAreaListEntry")

                tmpListEntry = CType(HashtableSerializer.Deserialize(reader), LayoutAreaListEntry)
                Add(tmpListEntry.Key, tmpListEntry.Value)
                reader.MoveToContent()

            End While

            reader.ReadEndElement()

        End If

    End Sub


End Class
End Namespace
