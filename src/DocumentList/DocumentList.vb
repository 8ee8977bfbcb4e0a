Imports System.Xml.Serialization
Imports Torrelio.QuestTool.Assessment.Languages
Imports System.Collections.Generic

Namespace DocumentList

''' <summary>
''' A list of all DocumentListEntries in the assessment data.
''' </summary>
''' <remarks></remarks>
 <System.CLSCompliant(true)> _
Public Class DocumentList


    ''' <summary>
    ''' Starts as Nothing. XmlElement writes each entry as a DocumentListEntry element directly
    ''' under DocumentList, with no wrapper.
    ''' </summary>
    Private pDocumentList As List(Of DocumentListEntry)
    ''' <summary>
    ''' Gets or sets the DocumentListEntries contained in this assessment data.
    ''' </summary>
    ''' <value>List(Of DocumentListEntry)</value>
    ''' <returns>List(Of DocumentListEntry)</returns>
    ''' <remarks></remarks>
    <XmlElement(ElementName:="DocumentListEntry")> _
    Public Property DocumentListEntries As List(Of DocumentListEntry)
        Get
            Return pDocumentList
        End Get
        Set(value As List(Of DocumentListEntry))
            pDocumentList = value
        End Set
    End Property

End Class


''' <summary>
''' DocumentListEntry for a certain Language
''' </summary>
''' <remarks></remarks>
 <System.CLSCompliant(true)> _
Public Class DocumentListEntry

    Private pDocListEntryId As Integer
    ''' <summary>
    ''' The Id of the Document
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    ''' <remarks></remarks>
    Public Property Id As Integer
        Get
            Return pDocListEntryId
        End Get
        Set(value As Integer)
            pDocListEntryId = value
        End Set
    End Property

    Private pDocListEntryDocId As String
    ''' <summary>
    ''' The name of the Document to be displayed to the user.
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>Srting</returns>
    ''' <remarks></remarks>
    Public Property DocId As String
        Get
            Return pDocListEntryDocId
        End Get
        Set(value As String)
            pDocListEntryDocId = value
        End Set
    End Property

    Private pDocListEntryLink As String
    ''' <summary>
    ''' The link to the Document to be displayed to the user.
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property Link As String
        Get
            Return pDocListEntryLink
        End Get
        Set(value As String)
            pDocListEntryLink = value
        End Set
    End Property

    Private pIsRelativeLink As Boolean
    ''' <summary>
    ''' Indictaes if the Document Link is relative to the Assessment Data's path or not.
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Property IsRelativeLink As Boolean
        Get
            Return pIsRelativeLink
        End Get
        Set(value As Boolean)
            pIsRelativeLink = value
        End Set
    End Property

End Class


''' <summary>
''' Sorts entries by one selected property only, with no tie-breaker on other properties.
''' </summary>
Public Class DocumentListEntryComparer
    Implements IComparer(Of DocumentListEntry)

  Private pSortOrder As SortOrder
  Private pPropertyToSort As PropToSort

    ''' <summary>
    ''' Constructor of the comparer class.
    ''' </summary>
    ''' <param name="propertyToSort">The property of the DocumentListEntries to be sorted</param>
    ''' <remarks></remarks>
  Public Sub New(propertyToSort As PropToSort)
    Me.New(propertyToSort, SortOrder.Ascending)
  End Sub

    ''' <summary>
    ''' Constructor of the comparer class.
    ''' </summary>
    ''' <param name="propertyToSort">The property of the DocumentListEntries to be sorted</param>
    ''' <param name="sortOrder">The order in which the DocumentListEntries should be sorted</param>
    ''' <remarks></remarks>
  Public Sub New(propertyToSort As PropToSort, sortOrder As SortOrder)
    pPropertyToSort = propertyToSort
    pSortOrder = sortOrder
  End Sub

    ''' <summary>
    ''' Determines whether a DocumentListEntry is less then, greater than or equal to another DocumentListEntry, 
    ''' depending on the set sortorder.  
    ''' </summary>
    ''' <param name="x"></param>
    ''' <param name="y"></param>
    ''' <returns>1 if x is greater, 0 if the two entries have the same value, -1 if x is less
    ''' than y.</returns>
    ''' <remarks></remarks>
  Public Function Compare(x As DocumentListEntry, y As DocumentListEntry) As Integer _
      Implements IComparer(Of DocumentListEntry).Compare
    ' Stays 0 for equal values or an unhandled PropToSort, so such entries sort as equal.
    Dim res As Integer = 0

    ' SortOrder.None makes every pair equal.
    If pSortOrder = SortOrder.None Then
      Return 0
    End If

    If pPropertyToSort = PropToSort.Id Then

      ' Example: Id 3 against 5 gives -1 ascending and 1 descending, and 5 against 5 gives 0.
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

    If pPropertyToSort = PropToSort.DocId Then

      ' VB string operators treat Nothing as an empty string and follow Option Compare, which is
      ' binary by default. x and y themselves must not be Nothing.
      If x.DocId > y.DocId Then

        If pSortOrder = SortOrder.Ascending Then

          res = 1

        Else

          res = -1

        End If

      ElseIf x.DocId < y.DocId Then

        If pSortOrder = SortOrder.Ascending Then

          res = -1

        Else

          res = 1

        End If

      End If

    End If


    If pPropertyToSort = PropToSort.Link Then

      ' Link is compared as text only. IsRelativeLink is ignored, so relative and absolute links
      ' are ordered by their strings.
      If x.Link > y.Link Then

        If pSortOrder = SortOrder.Ascending Then

          res = 1

        Else

          res = -1

        End If

      ElseIf x.Link < y.Link Then

        If pSortOrder = SortOrder.Ascending Then

          res = -1

        Else

          res = 1

        End If

      End If

    End If

    Return res
  End Function


    ''' <summary>
    ''' Enumerates the sort order.
    ''' </summary>
    ''' <remarks></remarks>
  Public Enum SortOrder

    Ascending = 1

    Descending = 2

    ''' <summary>
    ''' None is 0, so it is also the value of an unset SortOrder.
    ''' </summary>
    None = 0

  End Enum

  Public Enum PropToSort

    ''' <summary>
    ''' Each value selects one branch in Compare. A new value needs its own branch, or every pair
    ''' compares equal.
    ''' </summary>
    Id = 0
    DocId = 1
    Link = 2

  End Enum

End Class
End Namespace
