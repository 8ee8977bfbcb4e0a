Imports System
Imports System.Runtime.Serialization
Imports System.Xml
Imports System.Xml.Serialization

Namespace UserInput
    ''' <summary>
    '''  Represents the class for processes dictionary on user data side.
    ''' </summary>
    <Serializable(), CLSCompliant(True)> _
    Public Class UserDataProcessesDictionary
        Inherits SerializableHashtableDictionary

        ''' <summary>
        ''' This serializer is built in both constructors rather than serialized. WriteXml and
        ''' ReadXml share it, and it names each entry element after its class, which is the name
        ''' ReadXml checks for.
        ''' </summary>
        Private HashtableSerializer As XmlSerializer

        Public Sub New()
            MyBase.New()
            HashtableSerializer = New XmlSerializer(GetType(UserDataProcessListEntry))
        End Sub

        ''' <summary>
        ''' The deserialization constructor must call the base first, so the null check on info
        ''' comes after it. The serializer is created again because it is not restored from info.
        ''' </summary>
        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
            If info Is Nothing Then Throw New ArgumentNullException("info")
            HashtableSerializer = New XmlSerializer(GetType(UserDataProcessListEntry))
        End Sub

        <Security.Permissions.SecurityPermission(Security.Permissions.SecurityAction.Demand, SerializationFormatter:=True)> _
        Public Overrides Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            If info Is Nothing Then Throw New ArgumentNullException("info")
            MyBase.GetObjectData(info, context)
        End Sub

        ''' <summary>Serializes the content of this class.</summary>
        Public Overrides Sub WriteXml(ByVal writer As XmlWriter)

            '' Create array for the dictionary keys and sort them.
            Dim keys As System.Collections.ICollection = Me.Keys
            ' The upper bound is Count minus one, so an empty dictionary gives a zero-length array
            ' and writes nothing.
            Dim data(Me.Count - 1) As String
            keys.CopyTo(data, 0)

            ' Sorting makes the output independent of hash order; keys b and a are written as a
            ' then b.
            Array.Sort(data)

            For Each key As String In data
                '' Create a new ListEntry with the key id and the value
                Dim listEntry As UserDataProcessListEntry = New UserDataProcessListEntry()
                listEntry.Key = key
                ' Every value must be an AssessedProcessEntry, or this cast throws.
                listEntry.Value = CType(Me.Item(key), AssessedProcessEntry)

                '' Serialize this element.
                HashtableSerializer.Serialize(writer, listEntry)

            Next
        End Sub

        ''' <summary>Deserializes the content of this class.</summary>
        Public Overrides Sub ReadXml(ByVal reader As XmlReader)
            If reader Is Nothing Then Exit Sub
            ' A self-closing wrapper element holds no entries, so read past it and leave the
            ' dictionary unchanged.
            If reader.IsEmptyElement Then
                reader.Read()
                Exit Sub
            Else
                ' Step inside the wrapper and skip whitespace so the loop sees the first child
                ' element.
                reader.Read()
                reader.MoveToContent()
            End If

            ' Reads consecutive entry elements until one has another name, such as the wrapper's
            ' end tag, or input ends.
            Do Until reader.EOF OrElse reader.Name <> "UserDataProcessListEntry"
                Dim listEntry As UserDataProcessListEntry = CType(HashtableSerializer.Deserialize(reader), UserDataProcessListEntry)

                Add(listEntry.Key, listEntry.Value)
                reader.MoveToContent()
            Loop

            ' Consumes the wrapper's end tag, leaving the reader positioned after this dictionary.
            reader.ReadEndElement()
        End Sub
    End Class

    ''' <summary>
    '''  Helper class used for serializing process dictionary on user data side.
    ''' </summary>
    Public Class UserDataProcessListEntry
        ''' <summary>
        ''' Key/value holder shaped for XmlSerializer: the public read/write Key and Value become
        ''' child elements of each entry.
        ''' </summary>
        Private ListEntryKey As String
        Private ListEntryValue As AssessedProcessEntry

        Property Key() As String
            Get
                Return ListEntryKey
            End Get
            Set(ByVal Value As String)
                ListEntryKey = Value
            End Set
        End Property

        Property Value() As AssessedProcessEntry
            Get
                Return ListEntryValue
            End Get
            Set(ByVal Value As AssessedProcessEntry)
                ListEntryValue = Value
            End Set
        End Property
    End Class
End Namespace
