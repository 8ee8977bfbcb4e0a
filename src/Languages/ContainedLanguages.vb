' Describes the languages an assessment contains and the texts kept per language.
' ContainedLanguages is a flat list of Language items; a Language carries ids, a description, a
' revision number and OptionalNames. OptionalNames is a LanguageDependentTextsDictionary that maps
' a string key to a Lang, whose ContentList holds one text. That dictionary writes and reads its
' entries through LanguageListEntry in the same way as AssessmentChartsDictionary, except that its
' WriteXml does not sort the keys.
Imports System.Xml.Serialization

Namespace Languages
    <CLSCompliantAttribute(True)>
    Public Class ContainedLanguages
        ''' <summary>
        ''' XmlElement(GetType(Language)) tells XmlSerializer that the ArrayList holds Language
        ''' items and writes them as repeated Language elements directly inside the parent, with no
        ''' wrapping list element; an item of any other type makes serialization fail.
        ''' </summary>
        <XmlElement(GetType(Language))>
        Public Property Language As ArrayList
            Get
                Return lang
            End Get
            Set(value As ArrayList)
                lang = value
            End Set
        End Property
        Private lang As ArrayList
    End Class

    Public Class ContentList
        Public Property LangText() As String
            Get
                Return contenlistContent
            End Get
            Set(value As String)
                contenlistContent = value
            End Set
        End Property
        Private contenlistContent As String
    End Class

    ''' <summary>
    ''' Pairs a language id with one ContentList, so each Lang holds a single text string for that
    ''' language.
    ''' </summary>
    Public Class Lang
        Public Property LangId() As String
            Get
                Return languageId
            End Get
            Set(value As String)
                languageId = value
            End Set
        End Property
        Private languageId As String

        Public Property ContentList() As ContentList
            Get
                Return langContent
            End Get
            Set(value As ContentList)
                langContent = value
            End Set
        End Property
        Private langContent As ContentList

    End Class

    Public Class Language
        Public Property Name As String
            Get
                Return langName
            End Get
            Set(value As String)
                langName = value
            End Set
        End Property
        Private langName As String

        Public Property LanguageId As String
            Get
                Return langId
            End Get
            Set(value As String)
                langId = value
            End Set
        End Property
        Private langId As String


        Public Property Description As String
            Get
                Return langDesc
            End Get
            Set(value As String)
                langDesc = value
            End Set
        End Property
        Private langDesc As String


        Public Property RevNumber As Integer
            Get
                Return langRevNr
            End Get
            Set(value As Integer)
                langRevNr = value
            End Set
        End Property
        Private langRevNr As Integer

        Public Property OptionalNames() As LanguageDependentTextsDictionary
            Get
                Return pOptionalNames
            End Get
            Set(value As LanguageDependentTextsDictionary)
                pOptionalNames = value
            End Set
        End Property
        Private pOptionalNames As LanguageDependentTextsDictionary


    End Class

    <Serializable()> _
    <CLSCompliantAttribute(True)>
    Public Class LanguageDependentTextsDictionary
        Inherits SerializableHashtableDictionary

        ''' <summary>
        ''' Built for LanguageListEntry in both constructors, because GetObjectData does not carry
        ''' it across runtime serialization.
        ''' </summary>
        Private HashtableSerializer As XmlSerializer

        Public Sub New()
            HashtableSerializer = New XmlSerializer(GetType(LanguageListEntry))
        End Sub

        Protected Sub New(ByVal info As _
         Runtime.Serialization.SerializationInfo, _
         ByVal context As _
         Runtime.Serialization.StreamingContext)

            MyBase.New(info, context)
            If info Is Nothing Then Throw New _
            ArgumentNullException("info")

            'The serializer is not serialized; a new one is built.
            HashtableSerializer = New XmlSerializer(GetType(LanguageListEntry))

        End Sub

        ' The serializer type object is not serializable and is left out.
        <Security.Permissions.SecurityPermission(Security.Permissions.SecurityAction.Demand, SerializationFormatter:=True)>
        Public Overrides Sub GetObjectData(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)

            If info Is Nothing Then Throw New ArgumentNullException("info")

            MyBase.GetObjectData(info, context)
        End Sub

        Overrides Sub WriteXml(ByVal writer As System.Xml.XmlWriter)

            ' Keys are written in whatever order the base collection enumerates them, unlike the
            ' chart dictionary, which sorts them; each key is cast to String on the way.
            For Each Key As String In Keys
                Dim NewEntry As New LanguageListEntry
                NewEntry.Key = Key
                NewEntry.Value = Item(Key)
                HashtableSerializer.Serialize(writer, NewEntry)
            Next Key

        End Sub 'WriteXml

        Overrides Sub ReadXml(ByVal reader As System.Xml.XmlReader)

            If reader Is Nothing Then Exit Sub
            If reader.IsEmptyElement Then
                reader.Read()
                Exit Sub
            End If
            reader.Read()
            reader.MoveToContent()

            Dim entry As LanguageListEntry

            Do While Not reader.EOF

                ' Must match the LanguageListEntry class name, which XmlSerializer uses as the
                ' entry element name.
                If reader.Name <> "LanguageListEntry" Then Exit Do

                entry = HashtableSerializer.Deserialize(reader)
                Add(entry.Key, entry.Value)
                reader.MoveToContent()
            Loop

            reader.ReadEndElement()

        End Sub 'ReadXml


    End Class

    ''' <summary>
    ''' Key/Lang carrier used only to move one dictionary entry through XmlSerializer.
    ''' </summary>
    Public Class LanguageListEntry
        Public Property Key() As String
            Get
                Return ListEntryKey
            End Get
            Set(ByVal value As String)
                ListEntryKey = value
            End Set
        End Property
        Private ListEntryKey As String

        Public Property Value() As Lang
            Get
                Return ListEntryValue
            End Get
            Set(ByVal value As Lang)
                ListEntryValue = value
            End Set
        End Property
        Private ListEntryValue As Lang

    End Class

End Namespace
