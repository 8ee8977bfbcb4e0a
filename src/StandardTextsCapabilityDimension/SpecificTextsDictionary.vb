Imports System.Collections
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Runtime.Serialization
Imports System.Security.Permissions

Namespace StandardTextsCapabilityDimension
''' <summary>
''' Holds SpecificText values under String keys, written as SpecificTextsListEntry elements sorted
''' by key.
''' </summary>
<Serializable()> _
<CLSCompliant(True)> _
Public Class SpecificTextsDictionary
    Inherits SerializableHashtableDictionary

#Region "Attributes in subclass"

    '----------------------------------------------------------------------
    ' declaration
    '----------------------------------------------------------------------

    Private HashtableSerializer As XmlSerializer

#End Region

#Region "Methods in subclass"
    ''' <summary>
    ''' The private HashtableSerializer hides the base field of the same name. The base constructor
    ''' runs first with its own serializer, while the overrides here use this one. XmlSerializer
    ''' builds instances through this constructor before ReadXml.
    ''' </summary>
    Public Sub New()
        HashtableSerializer = New XmlSerializer(GetType(SpecificTextsListEntry))
    End Sub ' New

#Region "Seritaining"
    'This protected constructor will never be called but is
    'necessary to satisfy ISerializable
    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        MyBase.New(info, context)
        If info Is Nothing Then
            Throw New ArgumentNullException("info")
        End If
        HashtableSerializer = _
         New XmlSerializer(GetType(SpecificTextsListEntry))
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
    ''' Sorting keeps the written order independent of the hashtable's layout, using the current
    ''' culture's string comparison. Keys must all be Strings, or CopyTo throws. Values must be
    ''' SpecificText or Nothing.
    ''' </summary>
    Public Overrides Sub WriteXml(ByVal writer As XmlWriter)
        Dim keyCollection As ICollection = MyBase.Keys
        ' With Count 0 this is an empty array, so nothing is written.
        Dim keysArray As String() = New String(MyBase.Count - 1) {}
        keyCollection.CopyTo(keysArray, 0)
        Array.Sort(keysArray)
        For Each key As String In keysArray
            ' Custom class to represent the XML.
            Dim listEntry As New SpecificTextsListEntry()
            listEntry.Key = key
            listEntry.Value = DirectCast(Me(key), SpecificText)

            HashtableSerializer.Serialize(writer, listEntry)
        Next
    End Sub ' WriteXml

#End Region

#Region "Saving"

    ''' <summary>
    ''' A Nothing reader returns at once. An empty element is consumed and adds nothing. Only
    ''' elements named SpecificTextsListEntry are read, so that name and the entry class name must
    ''' stay equal.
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
        Dim listEntry As SpecificTextsListEntry

        ' Read past the start element so the entries can be read.
        reader.Read()
        ' after reading into, the reader.Name is "#whitespace" but we still want to read 
        ' into the ListEntry's, thus either the whitespace has to be handled in 
        ' the while loop or you move over the content.
        reader.MoveToContent()

        ' loop thru the list entries.
        While Not reader.EOF AndAlso reader.Name = "SpecificTextsListEntry"
            'according to the XML the "Read" call handles both: 
            'reader.ReadEndElement and reader.ReadStartElement("ListEntry")
            listEntry = DirectCast(HashtableSerializer.Deserialize(reader), SpecificTextsListEntry)
            ' A duplicate or Nothing key throws and aborts the load.
            Me.Add(listEntry.Key, listEntry.Value)
            ' handle whitespace
            reader.MoveToContent()
        End While
        ' Throws when the loop ended on an element of another name instead of the closing tag.
        reader.ReadEndElement()

    End Sub ' ReadXml

#End Region

#Region "When using xml Schema generation"

#End Region

#End Region

End Class
End Namespace
