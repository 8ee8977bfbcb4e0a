#Region "Imports"

Imports Microsoft.VisualBasic

Imports System
Imports System.Collections
Imports System.Xml
Imports System.Xml.Serialization

Imports System.Runtime
Imports System.Runtime.Serialization
Imports System.Security.Permissions

#End Region

Namespace SpecificTextFieldDefinitions
''' <summary>
''' Holds SpecificTextField values under String keys, written as SpecificTextFieldListEntry elements
''' sorted by key.
''' </summary>
<Serializable()> _
<CLSCompliant(True)> _
Public Class SpecificTextFieldsDictionary
  Inherits SerializableHashtableDictionary


  '----------------------------------------------------------------------
  ' declaration
  '----------------------------------------------------------------------

  Private HashtableSerializer As XmlSerializer


  ''' <summary>
  ''' The private HashtableSerializer hides the base field of the same name. The base constructor
  ''' runs first and builds its own serializer, while the overrides here use this one, built for the
  ''' entry type. XmlSerializer creates instances through this constructor before calling ReadXml.
  ''' </summary>
  Public Sub New()
    HashtableSerializer = New XmlSerializer(GetType(SpecificTextFieldListEntry))
  End Sub ' New

#Region "Serializing"
  'This protected constructor will never be called but is
  'necessary to satisfy ISerializable
  Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
    MyBase.New(info, context)
    If info Is Nothing Then
      Throw New ArgumentNullException("info")
    End If
    HashtableSerializer = _
     New XmlSerializer(GetType(SpecificTextFieldListEntry))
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
  ''' Sorting makes the written order independent of the hashtable's layout. Array.Sort on strings
  ''' uses the current culture's comparison. CopyTo throws if a key is not a String. Each value must
  ''' be a SpecificTextField or Nothing, otherwise DirectCast throws.
  ''' </summary>
  Public Overrides Sub WriteXml(ByVal writer As XmlWriter)
    Dim keyCollection As ICollection = MyBase.Keys
    ' When Count is 0 the upper bound is -1, which yields an empty array, so nothing is written.
    Dim keysArray As String() = New String(MyBase.Count - 1) {}
    keyCollection.CopyTo(keysArray, 0)
    Array.Sort(keysArray)
    For Each key As String In keysArray
      ' Custom class to represent the XML.
      Dim listEntry As New SpecificTextFieldListEntry()
      listEntry.Key = key
      listEntry.Value = DirectCast(Me(key), SpecificTextField)

      HashtableSerializer.Serialize(writer, listEntry)
    Next
  End Sub ' WriteXml

#End Region

#Region "Reading"

  ''' <summary>
  ''' A Nothing reader returns without reading. An empty element is consumed and leaves the
  ''' dictionary unchanged. The loop only accepts elements named exactly like the entry class, so it
  ''' stops at the first other name.
  ''' </summary>
  Public Overrides Sub ReadXml(ByVal reader As XmlReader)
    If reader Is Nothing Then
      Return
    End If
    If reader.IsEmptyElement Then
      reader.Read()
      Return
    End If

    'Custom class to represent the XML.
    Dim listEntry As SpecificTextFieldListEntry

    ' Read past the start element so the entries can be read.
    reader.Read()
    ' after reading into, the reader.Name is "#whitespace" but we still want to read 
    ' into the ListEntry's, thus either the whitespace has to be handled in 
    ' the while loop or you move over the content.
    reader.MoveToContent()

    ' loop thru the list entries.
    While Not reader.EOF AndAlso reader.Name = "SpecificTextFieldListEntry"
      'according to the XML the "Read" call handles both: 
      'reader.ReadEndElement and reader.ReadStartElement("ListEntry")
      listEntry = DirectCast(HashtableSerializer.Deserialize(reader), SpecificTextFieldListEntry)
      ' A duplicate or Nothing key throws and aborts the load.
      Me.Add(listEntry.Key, listEntry.Value)
      ' handle whitespace
      reader.MoveToContent()
    End While
    ' Throws if the loop stopped on a foreign element rather than on the closing tag.
    reader.ReadEndElement()

  End Sub ' ReadXml
#End Region


End Class 'End of class SpecificTextFieldsDictionary
End Namespace
