Imports ICSharpCode
Imports System.xml
Imports System.xml.Serialization
Imports System.Runtime.Serialization
Imports System.Security.Permissions
Imports System.collections.ObjectModel
Imports System.Collections.Generic
Imports Torrelio.QuestTool.Assessment.Languages


Namespace Charting
''' <summary>
''' Serializes a Hashtable
''' </summary>
''' <remarks></remarks>
<Serializable(), CLSCompliant(true)> _
  Public Class ChartLegendDictionary

    Inherits SerializableHashtableDictionary

  ''' <summary>
  ''' The serializer is created once per dictionary for ChartLegendListEntry, which is the element
  ''' name ReadXml looks for.
  ''' </summary>
  Sub New()
    MyBase.new
    Me.HashtableSerializer = New XmlSerializer(GetType(ChartLegendListEntry))
  End Sub


  ''' <summary>
  ''' The serializer is not serializable, so GetObjectData leaves it out and it is built anew here.
  ''' </summary>
  Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
    MyBase.new(info, context)

    If (info Is Nothing) Then
      Throw New ArgumentNullException("info")
    End If

    Me.HashtableSerializer = New XmlSerializer(GetType(ChartLegendListEntry))
  End Sub


  ''' <summary>
  ''' Callers need the serialization formatter permission. The serializer is not stored; the
  ''' serialization constructor builds a new one.
  ''' </summary>
  <SecurityPermission(SecurityAction.Demand, SerializationFormatter:=true)> _
  Public Overrides Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext)
    If (info Is Nothing) Then
      Throw New ArgumentNullException("info")
    End If

    MyBase.GetObjectData(info, context)
  End Sub

  Private HashtableSerializer As XmlSerializer


  Public Overrides Sub ReadXml(ByVal reader As XmlReader)

    ' Without a reader, the dictionary is left unchanged.
    If reader Is Nothing Then
      Return
    End If
    ' If the list is empty, there is nothing to read.
    If (reader.IsEmptyElement) Then
      ' An empty wrapper element has no end tag. It is consumed here, so ReadEndElement must be
      ' skipped.
      reader.Read()
      Return
    End If

    ' Steps past the wrapper's start tag and skips whitespace to the first child.
    reader.Read()
    reader.MoveToContent()
    Dim ChartLegendEntry As ChartLegendListEntry
    While (Not reader.EOF)
      ' Reading stops at the first element with another name. ReadEndElement then throws unless
      ' the reader is at the wrapper's end tag.
      If Not reader.Name = "ChartLegendListEntry" Then
        Exit While
      End If

      ' Deserialize consumes the whole entry, so MoveToContent lands on the next sibling or on the
      ' end tag.
      ChartLegendEntry = CType(Me.HashtableSerializer.Deserialize(reader), ChartLegendListEntry)
      Me.Add(ChartLegendEntry.Key, ChartLegendEntry.Value)

      reader.MoveToContent()
    End While
    ' Consumes the wrapper's end tag so the outer reader continues after it.
    reader.ReadEndElement()
  End Sub

  ''' <summary>
  ''' Item's get sorted with Dictionary entry's key
  ''' </summary>
  ''' <param name="writer"></param>
  ''' <remarks></remarks>
  Public Overrides Sub WriteXml(ByVal writer As XmlWriter)

    ' Keys are copied into a String array, so a non-string key makes CopyTo throw.
    Dim keys As ICollection = Me.Keys
    ' With Count = 0 this declares tmparray(-1), an empty array, so nothing is written.
    Dim tmparray(Me.Count - 1) As String
    Dim tmpkey As String
    keys.CopyTo(tmparray, 0)

    ' Sorting gives the same output order for the same content. Array.Sort compares strings by
    ' culture, so the order can differ between cultures.
    Array.Sort(tmparray)

    For Each tmpkey In tmparray
      Dim content As New ChartLegendListEntry
      content.Key = tmpkey
      content.Value = CType(Me.Item(tmpkey), ChartLegend)
      ' Each entry becomes one ChartLegendListEntry element. The caller's element encloses them.
      Me.HashtableSerializer.Serialize(writer, content)
    Next
  End Sub

End Class

''' <summary>
''' One legend entry. Acronym and Explanation hold texts per language, and the comparer looks them
''' up by language id.
''' </summary>
<System.CLSCompliant(True)> _
Public Class ChartLegendItem
#Region "Properties"

    Private pId As Integer
    ''' <summary>
    '''  Gets and sets the id
    ''' </summary>
    ''' <value>Variable from type integer</value>
    ''' <returns>Variable from type integer</returns>
    ''' <remarks></remarks>
    Public Property Id As Integer
        Get
            Return pId
        End Get
        Set(value As Integer)
            pId = value
        End Set
    End Property

    Private pAcronym As LanguageDependentTextsDictionary
    Public Property Acronym As LanguageDependentTextsDictionary
        Get
            Return pAcronym
        End Get
        Set(value As LanguageDependentTextsDictionary)
            pAcronym = value
        End Set
    End Property

    Private pExplanation As LanguageDependentTextsDictionary
    Public Property Explanation As LanguageDependentTextsDictionary
        Get
            Return pExplanation
        End Get
        Set(value As LanguageDependentTextsDictionary)
            pExplanation = value
        End Set
    End Property

    Private pForeColor As ChartColor
    Public Property ForeColor As ChartColor
        Get
            Return pForeColor
        End Get
        Set(value As ChartColor)
            pForeColor = value
        End Set
    End Property

    Private pBackgroundColor As ChartColor
    Public Property BackgroundColor As ChartColor
        Get
            Return pBackgroundColor
        End Get
        Set(value As ChartColor)
            pBackgroundColor = value
        End Set
    End Property
#End Region

End Class


''' <summary>
''' This class represents a comparer for ChartLegendItems.
''' </summary>
''' <remarks></remarks>
Public Class ChartLegendItemComparer
    Implements IComparer(Of ChartLegendItem)

#Region "Properties"

    Private pSortOrder As SortOrder
    Private pPropertyToSort As PropToSort
    Private pLangId As String

#End Region
#Region "Constructor"

    ''' <summary>
    ''' Constructor of the comparer class.
    ''' </summary>
    ''' <param name="propertyToSort">The property of the ChartLegendItems to be sorted</param>
    ''' <param name="langId"></param>
    ''' <remarks></remarks>
    Public Sub New(propertyToSort As PropToSort, langId As String)
        Me.New(propertyToSort, SortOrder.Ascending, langId)
    End Sub

    ''' <summary>
    ''' Constructor of the comparer class.
    ''' </summary>
    ''' <param name="propertyToSort">The property of the ChartLegendItems to be sorted</param>
    ''' <param name="sortOrder">The order in which the ChartLegendItems should be sorted</param>
    ''' <param name="langId"></param>
    ''' <remarks></remarks>
    Public Sub New(propertyToSort As PropToSort, sortOrder As SortOrder, langId As String)
        pPropertyToSort = propertyToSort
        pSortOrder = sortOrder
        pLangId = langId
    End Sub

#End Region


#Region "Methods"

    ''' <summary>
    ''' Determines whether a ChartLegendItem is less then, greater than or equal to another ChartLegendItem, 
    ''' depending on the set sortorder.  
    ''' </summary>
    ''' <param name="x"></param>
    ''' <param name="y"></param>
    ''' <returns>1 if x is greater, 0 if the two items have the same value, -1 if x is less
    ''' than y.</returns>
    ''' <remarks></remarks>
    Public Function Compare(x As ChartLegendItem, y As ChartLegendItem) As Integer _
        Implements IComparer(Of ChartLegendItem).Compare
        ' Stays 0 for equal values, a missing text or an unhandled PropToSort, so such items sort
        ' as equal.
        Dim res As Integer = 0

        ' SortOrder.None makes every pair equal.
        If pSortOrder = SortOrder.None Then
            Return 0
        End If

        If pPropertyToSort = PropToSort.Id Then

            ' Example: Id 3 against 5 gives -1 ascending and 1 descending.
            If x.Id > y.Id Then

                If pSortOrder = SortOrder.Ascending Then

                    res = 1

                Else

                    res = -1

                End If

            ElseIf x.Id < y.Id Then

                If pSortOrder = SortOrder.Ascending Then

                    res = -1

                Else

                    res = 1

                End If

            End If

        End If

        If pPropertyToSort = PropToSort.Acronym Then

            ' x, y and their Acronym dictionaries must not be Nothing. If either text for pLangId
            ' is Nothing, the pair counts as equal.
            If Not IsNothing(x.Acronym.Item(pLangId)) AndAlso Not IsNothing(y.Acronym.Item(pLangId)) _
                Then


                ' The > and < operators on strings follow Option Compare, which is binary by
                ' default.
                If CType(x.Acronym.Item(pLangId), Lang).ContentList.LangText > _
                    CType(y.Acronym.Item(pLangId), Lang).ContentList.LangText Then

                    If pSortOrder = SortOrder.Ascending Then

                        res = 1

                    Else

                        res = -1

                    End If

                ElseIf CType(x.Acronym.Item(pLangId), Lang).ContentList.LangText < _
                    CType(y.Acronym.Item(pLangId), Lang).ContentList.LangText Then

                    If pSortOrder = SortOrder.Ascending Then

                        res = -1

                    Else

                        res = 1

                    End If

                End If

            End If

        End If

        If pPropertyToSort = PropToSort.Explanation Then

            If Not IsNothing(x.Explanation.Item(pLangId)) AndAlso Not IsNothing(y.Explanation.Item(pLangId)) _
                Then


                If CType(x.Explanation.Item(pLangId), Lang).ContentList.LangText > _
                    CType(y.Explanation.Item(pLangId), Lang).ContentList.LangText Then

                    If pSortOrder = SortOrder.Ascending Then

                        res = 1

                    Else

                        res = -1

                    End If

                ElseIf CType(x.Explanation.Item(pLangId), Lang).ContentList.LangText < _
                    CType(y.Explanation.Item(pLangId), Lang).ContentList.LangText Then

                    If pSortOrder = SortOrder.Ascending Then

                        res = -1

                    Else

                        res = 1

                    End If

                End If

            End If

        End If

        Return res
    End Function

#End Region


#Region "Enumerations"

    ''' <summary>
    ''' Enumerates the sort order.
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum SortOrder

        Ascending = 1

        Descending = 2

        None = 0

    End Enum

    Public Enum PropToSort

        ''' <summary>
        ''' Each value selects exactly one branch in Compare. A new value compares every pair as
        ''' equal until a branch is added.
        ''' </summary>
        Id = 0
        Acronym = 1
        Explanation = 2

    End Enum

#End Region

End Class

''' <summary>
''' This is the XML shape of one dictionary entry. Its class name is the element name ReadXml
''' matches.
''' </summary>
Public Class ChartLegendListEntry

    Private pkey As String
    Property Key As String
        Get
            Return pkey
        End Get
        Set(value As String)
            pkey = value
        End Set
    End Property

    Private pValue As ChartLegend
    Property Value As ChartLegend
        Get
            Return pValue
        End Get
        Set(value As ChartLegend)
            pValue = value
        End Set
    End Property


End Class
End Namespace
