' Dictionary of AreaLayout values with string keys that supports runtime serialization as well as
' custom XML reading and writing. WriteXml writes one AreaLayoutListEntry element per pair, in
' sorted key order. ReadXml reads such elements back through the same cached XmlSerializer.
Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.Security.Permissions
Namespace Layout
<Serializable(), CLSCompliant(True)> _
Public Class AreaLayoutDictionary
    Inherits SerializableHashtableDictionary
    ''' <summary>
    ''' Both constructors create this, so WriteXml and ReadXml always find it set.
    ''' </summary>
    Private HashtableSerializer As XmlSerializer

    Public Sub New()
        MyBase.New()
        HashtableSerializer = New XmlSerializer(GetType(AreaLayoutListEntry))
    End Sub
    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)

        MyBase.New(info, context)

        If info Is Nothing Then

            Throw New ArgumentNullException("info")

        End If

        ' The serializer is not serializable, so GetObjectData leaves it out and it is built anew.
        HashtableSerializer = New XmlSerializer(GetType(AreaLayoutListEntry))

    End Sub
    <SecurityPermission(SecurityAction.Demand, SerializationFormatter:=True)> _
    Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)

        If info Is Nothing Then

            Throw New ArgumentNullException("info")

        End If


        MyBase.GetObjectData(info, context)

    End Sub


    Public Overrides Sub WriteXml(ByVal writer As XmlWriter)
        ' Use an ordinary object (ListEntry) that we can serialize because serializing DictionaryEntry is not allowed.
        ' Initially serialize Keys copied to a string array to sort them, so the order of serialized Keys is deterministic.

        Dim keys As ICollection = MyBase.Keys
        ' The size is an upper bound. For an empty dictionary Count-1 is -1, which gives a
        ' zero-length array, so nothing is written.
        Dim keysArray(MyBase.Count - 1) As String
        keys.CopyTo(keysArray, 0)

        ' Sorting makes the output the same for the same contents, whatever order the keys come
        ' out in.
        Array.Sort(keysArray)

        For Each key As String In keysArray

            Dim SerializableItem As AreaLayoutListEntry = New AreaLayoutListEntry()
            SerializableItem.Key = key
            ' CType throws InvalidCastException if a stored value is not an AreaLayout.
            SerializableItem.Value = CType(Me.Item(key), AreaLayout)
            HashtableSerializer.Serialize(writer, SerializableItem)

        Next key

    End Sub 'WriteXml
    Public Overrides Sub ReadXml(ByVal reader As XmlReader)

        If reader Is Nothing Then

            Return

        ElseIf reader.IsEmptyElement Then

            ' For a self-closing element, one Read moves past it and the dictionary stays
            ' unchanged.
            reader.Read()

        Else

            reader.Read()
            reader.MoveToContent()

            Dim tmpListEntry As AreaLayoutListEntry

            ' The loop stops at the first node not named AreaLayoutListEntry, which should be the
            ' closing tag. ReadEndElement then consumes that tag and throws XmlException if it
            ' finds anything else.
            While (Not (reader.EOF) AndAlso reader.Name = "AreaLayoutListEntry")

                tmpListEntry = CType(HashtableSerializer.Deserialize(reader), AreaLayoutListEntry)
                Add(tmpListEntry.Key, tmpListEntry.Value)
                reader.MoveToContent()

            End While

            reader.ReadEndElement()

        End If

    End Sub


End Class
End Namespace
