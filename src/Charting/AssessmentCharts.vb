' Holds the chart part of an assessment and makes its keyed chart collection round-trip through
' XML. AssessmentCharts carries the IAssessmentPart revision data plus a language list, a
' dictionary of charts and a dictionary of legends. AssessmentChartsDictionary overrides its
' base's WriteXml and ReadXml: writing emits one AssessmentChartsListEntry element per key in
' sorted key order, and reading turns those elements back into Add calls. For that reason the
' entry class name and the string checked in ReadXml have to match. AssessmentChart describes one
' chart, with language-dependent names and axis texts, and ChartColor holds a colour as four
' integers.
Imports Torrelio.QuestTool.Assessment.Languages
Imports System.Xml.Serialization


Namespace Charting
    ''' <summary>
    ''' Its dictionaries and language list start as Nothing until assigned, and they are replaced,
    ''' not merged, by the setters.
    ''' </summary>
    <CLSCompliantAttribute(True)>
    Public Class AssessmentCharts
        Implements IAssessmentPart
        Public Property AssessmentChartsId() As String
            Get
                Return chartAssessmentChartsId
            End Get
            Set(ByVal Value As String)
                chartAssessmentChartsId = Value
            End Set
        End Property
        Private chartAssessmentChartsId As String

        Public Property RevNumber() As Integer Implements IAssessmentPart.RevNumber
            Get
                Return chartRevNr
            End Get
            Set(ByVal Value As Integer)
                chartRevNr = Value
            End Set
        End Property
        Private chartRevNr As Integer

        Public Property RevNumberTextsChanged() As Integer Implements IAssessmentPart.RevNumberTextsChanged
            Get
                Return chartRevNrTexts
            End Get
            Set(ByVal Value As Integer)
                chartRevNrTexts = Value
            End Set
        End Property
        Private chartRevNrTexts As Integer

        Public Property RevNumberStructureChanged() As Integer Implements IAssessmentPart.RevNumberStructureChanged
            Get
                Return chartRevNrStructure
            End Get
            Set(ByVal Value As Integer)
                chartRevNrStructure = Value
            End Set
        End Property
        Private chartRevNrStructure As Integer

        Public Property ContainedLanguages() As ContainedLanguages
            Get
                Return chartLanguages
            End Get
            Set(ByVal Value As ContainedLanguages)
                chartLanguages = Value
            End Set
        End Property
        Private chartLanguages As ContainedLanguages

        ''' <summary>
        ''' Keyed by string; its XML form comes from AssessmentChartsDictionary.WriteXml, which
        ''' sorts the keys, so the saved order follows the keys rather than the table's internal
        ''' order.
        ''' </summary>
        Public Property AssessmentChartsList() As AssessmentChartsDictionary
            Get
                Return chartAssessmentCharts
            End Get
            Set(ByVal Value As AssessmentChartsDictionary)
                chartAssessmentCharts = Value
            End Set
        End Property
        Private chartAssessmentCharts As AssessmentChartsDictionary

        Public Property LegendDefinitions() As ChartLegendDictionary
            Get
                Return pLegendDefinitions
            End Get
            Set(value As ChartLegendDictionary)
                pLegendDefinitions = value
            End Set
        End Property
        Private pLegendDefinitions As ChartLegendDictionary

        Public Property Checksum() As String Implements IAssessmentPart.Checksum
            Get
                Return chartChecksum
            End Get
            Set(value As String)
                chartChecksum = value
            End Set
        End Property
        Private chartChecksum As String

#Region "Implementation of IAssessmentPart"
        Public Property SynEditCurrentVersion() As String Implements IAssessmentPart.SynEditCurrentVersion
            Get
                Return pSynEditCurrentVersion
            End Get
            Set(ByVal value As String)
                pSynEditCurrentVersion = value
            End Set
        End Property
        Private pSynEditCurrentVersion As String

        Public Property SynEditMinVersion() As String Implements IAssessmentPart.SynEditMinVersion
            Get
                Return pSynEditMinVersion
            End Get
            Set(ByVal value As String)
                pSynEditMinVersion = value
            End Set
        End Property
        Private pSynEditMinVersion As String

        Public Property MinToolVersion() As String Implements IAssessmentPart.MinToolVersion
            Get
                Return pMinToolVersion
            End Get
            Set(ByVal value As String)
                pMinToolVersion = value
            End Set
        End Property
        Private pMinToolVersion As String

        Public Property ToolAssemblyName() As String Implements IAssessmentPart.ToolAssemblyName
            Get
                Return pToolAssemblyName
            End Get
            Set(ByVal value As String)
                pToolAssemblyName = value
            End Set
        End Property
        Private pToolAssemblyName As String


        Public Property TORRELIOIssueVersion() As String Implements IAssessmentPart.TORRELIOIssueVersion
            Get
                Return pTORRELIOIssueVersion
            End Get
            Set(ByVal value As String)
                pTORRELIOIssueVersion = value
            End Set
        End Property
        Private pTORRELIOIssueVersion As String

        Public Property TORRELIOIssueDate() As String Implements IAssessmentPart.TORRELIOIssueDate
            Get
                Return pTORRELIOIssueDate
            End Get
            Set(ByVal value As String)
                pTORRELIOIssueDate = value
            End Set
        End Property
        Private pTORRELIOIssueDate As String
        Public Property TORRELIOIssueRevNumber() As Integer Implements IAssessmentPart.TORRELIOIssueRevNumber
            Get
                Return pTORRELIOIssueRevNumber
            End Get
            Set(ByVal value As Integer)
                pTORRELIOIssueRevNumber = value
            End Set
        End Property
        Private pTORRELIOIssueRevNumber As Integer
#End Region
    End Class

    ''' <summary>
    ''' Serializable lets runtime formatters handle it through the protected constructor and
    ''' GetObjectData below, while XML goes through WriteXml and ReadXml.
    ''' </summary>
    <Serializable()> _
    <CLSCompliantAttribute(True)>
    Public Class AssessmentChartsDictionary
        Inherits SerializableHashtableDictionary

        ''' <summary>
        ''' One XmlSerializer per dictionary, built for AssessmentChartsListEntry, so it handles one
        ''' entry at a time rather than the whole table. GetObjectData does not store it, so both
        ''' constructors must build it; otherwise WriteXml and ReadXml would hit a null reference.
        ''' </summary>
        Private HashtableSerializer As XmlSerializer

        Public Sub New()
            HashtableSerializer = New XmlSerializer(GetType(AssessmentChartsListEntry))
        End Sub

        Protected Sub New(ByVal info As _
         Runtime.Serialization.SerializationInfo, _
         ByVal context As _
         Runtime.Serialization.StreamingContext)

            MyBase.New(info, context)
            ' VB requires MyBase.New to be the first statement, so this check can only run after
            ' the base constructor has already been given info.
            If info Is Nothing Then Throw New ArgumentNullException("info")

            'The serializer is not serialized; a new one is built.
            HashtableSerializer = New XmlSerializer(GetType(AssessmentChartsListEntry))

        End Sub

        ' The serializer type object is not serializable and is left out.
        <Security.Permissions.SecurityPermission(Security.Permissions.SecurityAction.Demand, SerializationFormatter:=True)>
        Public Overrides Sub GetObjectData(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)

            If info Is Nothing Then Throw New ArgumentNullException("info")

            MyBase.GetObjectData(info, context)
        End Sub

        'Implement ReadXml and WriteXml to create and read elements  
        'of the serializer type. Items are inserted into the hash table 
        'as they are read or written. 
        Overrides Sub WriteXml(ByVal writer As System.Xml.XmlWriter)

            ' write the data in the list
            Dim listKeys As ICollection = Keys
            ' Sized from Count. With Count 0 the upper bound is -1, VB creates an empty array, the
            ' loop below does nothing, and no entry is written.
            Dim keyStrs(Count - 1) As String
            Dim strOut As String

            ' Copying into a String array requires every key to be a String; a key of any other
            ' type makes CopyTo fail.
            listKeys.CopyTo(keyStrs, 0)

            ' Sorting makes the output independent of the table's internal order, using the
            ' default culture-sensitive string comparison: keys "c2", "a1", "b7" are written as
            ' a1, b7, c2.
            Array.Sort(keyStrs)
            For Each strOut In keyStrs

                ' save each object as a list entry
                Dim listEntry As New AssessmentChartsListEntry
                listEntry.Key = strOut
                ' Value is typed AssessmentChart, so each stored value must be an AssessmentChart
                ' or Nothing for this assignment to succeed.
                listEntry.Value = Item(strOut)

                ' Each entry becomes its own AssessmentChartsListEntry element with Key and Value
                ' children. No enclosing element is written here, but ReadXml expects to start on
                ' one, so the caller must supply it.
                HashtableSerializer.Serialize(writer, listEntry)

            Next

        End Sub 'WriteXml

        Overrides Sub ReadXml(ByVal reader As System.Xml.XmlReader)

            ' A null reader leaves the dictionary unchanged and raises no error.
            If reader Is Nothing Then Exit Sub
            ' An empty wrapper element has no entries and no separate end tag; Read steps past it
            ' so the reader ends up after the wrapper, as it does on the normal path.
            If reader.IsEmptyElement Then
                reader.Read()
                Exit Sub
            End If
            ' Steps from the wrapper's start tag to its first child; MoveToContent then skips
            ' whitespace and comments, so the name check sees either an entry or the end tag.
            reader.Read()
            reader.MoveToContent()

            Dim entry As AssessmentChartsListEntry

            Do While Not reader.EOF

                ' Any node not named exactly AssessmentChartsListEntry, normally the wrapper's end
                ' tag, ends the loop; this literal must match the entry class name, because
                ' XmlSerializer names the entry element after that class.
                If reader.Name <> "AssessmentChartsListEntry" Then Exit Do

                entry = HashtableSerializer.Deserialize(reader)
                ' Entries are added to whatever the dictionary already holds, since nothing is
                ' cleared before reading.
                Add(entry.Key, entry.Value)
                reader.MoveToContent()
            Loop

            ' Consumes the wrapper's end tag. Trace for a wrapper with one entry: the first Read
            ' lands on the entry, one loop pass adds it, MoveToContent lands on the end tag, the
            ' name check exits, and this call consumes that tag. If the loop stopped on some other
            ' element instead, the reader is not on an end tag and ReadEndElement throws an
            ' XmlException.
            reader.ReadEndElement()

        End Sub 'ReadXml


    End Class

    ''' <summary>
    ''' Key/value carrier used only while writing and reading the chart dictionary; public get/set
    ''' on both members and the implicit parameterless constructor let XmlSerializer create it.
    ''' Renaming this class changes the element name it is written under and breaks ReadXml's name
    ''' check.
    ''' </summary>
    Public Class AssessmentChartsListEntry
        Public Property Key() As String
            Get
                Return ListEntryKey
            End Get
            Set(ByVal Value As String)
                ListEntryKey = Value
            End Set
        End Property
        Private ListEntryKey As String

        Public Property Value() As AssessmentChart
            Get
                Return ListEntryValue
            End Get
            Set(ByVal Value As AssessmentChart)
                ListEntryValue = Value
            End Set
        End Property
        Private ListEntryValue As AssessmentChart
    End Class

    <CLSCompliantAttribute(True)>
    Public Class AssessmentChart
        ''' <summary>
        ''' These nested enums are private, so they cannot appear in the class's public members,
        ''' which use Integer for chart type and data bases instead; their members number 0, 1, 2 in
        ''' declaration order.
        ''' </summary>
        Private Enum ChartTypeName
            Bar
            Pie
        End Enum
        Private Enum DataBasisName
            ProcessAttribute
            CapabilityLevel
            Processes
        End Enum
        Private Enum DataValues
            Stepscale
            Reached
            Percent
        End Enum

        ''' <summary>
        ''' Declared explicitly because the copy constructor below stops VB from generating a
        ''' parameterless one, and XmlSerializer cannot create the class without it.
        ''' </summary>
        Public Sub New()

        End Sub
        ''' <summary>
        ''' Copies all fifteen properties. Strings, Integers and Booleans are independent
        ''' afterwards, but the three LanguageDependentTextsDictionary texts and the two ChartColor
        ''' objects stay shared, so editing the copy's ChartName entries or ReachedColor.Red also
        ''' changes the original. A null assChart throws on the first assignment, and any property
        ''' added later must be added here too or copies will lose it.
        ''' </summary>
        Public Sub New(ByVal assChart As AssessmentChart)
            AxisXDataBasis = assChart.AxisXDataBasis
            AxisXText = assChart.AxisXText
            AxisXVisible = assChart.AxisXVisible
            AxisYDataBasis = assChart.AxisYDataBasis
            AxisYText = assChart.AxisYText
            AxisYVisible = assChart.AxisYVisible
            ChartId = assChart.ChartId
            ChartName = assChart.ChartName
            ChartType = assChart.ChartType
            DataValueBasis = assChart.DataValueBasis
            PercentColor = assChart.PercentColor
            ReachedColor = assChart.ReachedColor
            SortOrderUnderParent = assChart.SortOrderUnderParent
            Stacked = assChart.Stacked
            ChartLegendId = assChart.ChartLegendId
        End Sub
        Public Property ChartId() As String
            Get
                Return chartChartId
            End Get
            Set(ByVal Value As String)
                chartChartId = Value
            End Set
        End Property
        Private chartChartId As String

        Public Property ChartLegendId() As String
            Get
                Return pChartLegendId
            End Get
            Set(value As String)
                pChartLegendId = value
            End Set
        End Property
        Private pChartLegendId As String

        Public Property ChartName() As LanguageDependentTextsDictionary
            Get
                Return chartChartName
            End Get
            Set(ByVal Value As LanguageDependentTextsDictionary)
                chartChartName = Value
            End Set
        End Property
        Private chartChartName As LanguageDependentTextsDictionary

        ''' <summary>
        ''' ChartType, DataValueBasis, AxisXDataBasis and AxisYDataBasis are unchecked Integers; any
        ''' value, negatives included, is stored as given.
        ''' </summary>
        Public Property ChartType() As Integer
            Get
                Return chartChartType
            End Get
            Set(ByVal Value As Integer)
                chartChartType = Value
            End Set
        End Property
        Private chartChartType As Integer

        Public Property Stacked() As Boolean
            Get
                Return chartStacked
            End Get
            Set(ByVal Value As Boolean)
                chartStacked = Value
            End Set
        End Property
        Private chartStacked As Boolean

        Public Property DataValueBasis() As Integer
            Get
                Return chartSeriesSet
            End Get
            Set(ByVal Value As Integer)
                chartSeriesSet = Value
            End Set
        End Property
        Private chartSeriesSet As Integer

        Public Property AxisXDataBasis() As Integer
            Get
                Return chartXDataBasis
            End Get
            Set(ByVal Value As Integer)
                chartXDataBasis = Value
            End Set
        End Property
        Private chartXDataBasis As Integer

        Public Property AxisXText() As LanguageDependentTextsDictionary
            Get
                Return chartXtext
            End Get
            Set(ByVal Value As LanguageDependentTextsDictionary)
                chartXtext = Value
            End Set
        End Property
        Private chartXtext As LanguageDependentTextsDictionary

        Public Property AxisXVisible() As Boolean
            Get
                Return chartXvisible
            End Get
            Set(ByVal Value As Boolean)
                chartXvisible = Value
            End Set
        End Property
        Private chartXvisible As Boolean

        Public Property AxisYDataBasis() As Integer
            Get
                Return chartYDataBasis
            End Get
            Set(ByVal Value As Integer)
                chartYDataBasis = Value
            End Set
        End Property
        Private chartYDataBasis As Integer

        Public Property AxisYText() As LanguageDependentTextsDictionary
            Get
                Return chartYtext
            End Get
            Set(ByVal Value As LanguageDependentTextsDictionary)
                chartYtext = Value
            End Set
        End Property
        Private chartYtext As LanguageDependentTextsDictionary

        Public Property AxisYVisible() As Boolean
            Get
                Return chartYvisible
            End Get
            Set(ByVal Value As Boolean)
                chartYvisible = Value
            End Set
        End Property
        Private chartYvisible As Boolean

        Public Property ReachedColor() As ChartColor
            Get
                Return chartColorReached
            End Get
            Set(ByVal Value As ChartColor)
                chartColorReached = Value
            End Set
        End Property
        Private chartColorReached As ChartColor

        Public Property PercentColor() As ChartColor
            Get
                Return chartPercentCol
            End Get
            Set(ByVal Value As ChartColor)
                chartPercentCol = Value
            End Set
        End Property
        Private chartPercentCol As ChartColor

        ''' <summary>
        ''' Kept as text and never parsed here, so a text comparison would put "10" before "9".
        ''' </summary>
        Public Property SortOrderUnderParent() As String
            Get
                Return chartSortOrderUnderParent
            End Get
            Set(ByVal Value As String)
                chartSortOrderUnderParent = Value
            End Set
        End Property
        Private chartSortOrderUnderParent As String

    End Class

    ''' <summary>
    ''' Four independent Integer channels with no range check; all default to 0, Alpha included, and
    ''' the class does no conversion to or from any framework colour type.
    ''' </summary>
    <CLSCompliantAttribute(True)>
    Public Class ChartColor
        Public Property Red() As Integer
            Get
                Return colRed
            End Get
            Set(ByVal Value As Integer)
                colRed = Value
            End Set
        End Property
        Private colRed As Integer

        Public Property Green() As Integer
            Get
                Return colGreen
            End Get
            Set(ByVal Value As Integer)
                colGreen = Value
            End Set
        End Property
        Private colGreen As Integer

        Public Property Blue() As Integer
            Get
                Return colBlue
            End Get
            Set(ByVal Value As Integer)
                colBlue = Value
            End Set
        End Property
        Private colBlue As Integer

        Public Property Alpha() As Integer
            Get
                Return colAlpha
            End Get
            Set(ByVal Value As Integer)
                colAlpha = Value
            End Set
        End Property
        Private colAlpha As Integer
    End Class
End Namespace
