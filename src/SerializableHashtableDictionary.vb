#Region "Used Imports"

Imports Microsoft.VisualBasic

Imports System
Imports System.Collections
Imports System.Xml
Imports System.Xml.Serialization

Imports System.Runtime
Imports System.Runtime.Serialization
Imports System.Security.Permissions

#End Region

''' <summary>
''' A Hashtable written as a flat run of entry elements, one per key, each produced by an
''' XmlSerializer for the entry type. The subclasses replace both the entry type and the element
''' name that ReadXml matches.
''' </summary>
<Serializable()> _
<CLSCompliant(True)> _
Public Class SerializableHashtableDictionary
    Inherits Hashtable
    Implements IXmlSerializable
    Private HashtableSerializer As XmlSerializer

    Public Sub New()
        ' The serializer writes each entry under the entry class name, and that is the element
        ' name ReadXml looks for.
        HashtableSerializer = New XmlSerializer(GetType(ListEntry))
    End Sub ' New

#Region "Serializing"
    'This protected constructor will never be called but is
    'necessary to satisfy ISerializable
    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        MyBase.New(info, context)
        If info Is Nothing Then
            Throw New ArgumentNullException("info")
        End If
        HashtableSerializer = New XmlSerializer(GetType(ListEntry))
    End Sub ' New

    <SecurityPermission(SecurityAction.Demand, SerializationFormatter:=True)> _
    Public Overrides Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        If info Is Nothing Then
            Throw New ArgumentNullException("info")
        End If
        'The XmlSerializer is not serializable, so it is not added;
        'the serialization constructor builds a new one.
        'Also make sure you call MyBase.GetObjectData
        'to populate the basic langtext object
        MyBase.GetObjectData(info, context)

    End Sub ' GetObjectData
#End Region

#Region "Writing"

    ''' <summary>
    ''' Overridable, so the subclass overrides run when XmlSerializer calls through the interface.
    ''' Entries come out in the hashtable's internal order, not sorted.
    ''' </summary>
    Public Overridable Sub WriteXml(ByVal writer As XmlWriter) Implements IXmlSerializable.WriteXml
        Dim keyEnumerator As IEnumerator = MyBase.Keys.GetEnumerator()
        While keyEnumerator.MoveNext()
            Dim key As String = CType(keyEnumerator.Current, String)

            ' Custom class to represent the XML.
            Dim listEntry As New ListEntry()
            listEntry.Key = key
            listEntry.Value = Me(key)

            HashtableSerializer.Serialize(writer, listEntry)

        End While
    End Sub ' WriteXml

#End Region

#Region "Reading"

    ''' <summary>
    ''' A Nothing reader returns without reading anything. An empty element is consumed and leaves
    ''' the table unchanged. Entries are added to whatever the table already holds. The loop ends at
    ''' the first element whose name is not ListEntry.
    ''' </summary>
    Public Overridable Sub ReadXml(ByVal reader As XmlReader) Implements IXmlSerializable.ReadXml
        If reader Is Nothing Then
            Return
        End If
        If reader.IsEmptyElement Then
            reader.Read()
            Return
        End If

        'Custom class to represent the XML.
        Dim listEntry As ListEntry

        ' Read past the start element so the entries can be read.
        reader.Read()
        ' after reading into, the reader.Name is "#whitespace" but we still want to read 
        ' into the ListEntry's, thus either the whitespace has to be handled in 
        ' the while loop or you move over the content.
        reader.MoveToContent()

        ' loop thru the list entries.
        While Not reader.EOF AndAlso reader.Name = "ListEntry"
            'according to the XML the "Read" call handles both: 
            'reader.ReadEndElement and reader.ReadStartElement("ListEntry")
            listEntry = DirectCast(HashtableSerializer.Deserialize(reader), ListEntry)
            ' Hashtable.Add throws on a duplicate or Nothing key, so a file with a repeated or
            ' missing key fails to load.
            Me.Add(listEntry.Key, listEntry.Value)
            ' handle whitespace
            reader.MoveToContent()
        End While
        ' Consumes the container's closing tag. If the loop stopped on an element of another name,
        ' this throws because the reader is not on an end tag.
        reader.ReadEndElement()

    End Sub ' ReadXml
#End Region

#Region " When using xml Schema generation "
    ''' <summary>
    ''' The interface contract expects Nothing here, and no schema is offered for this type.
    ''' </summary>
    Public Function GetSchema() As Schema.XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function
#End Region

End Class 'End of class SerializableHashtableDictionary
