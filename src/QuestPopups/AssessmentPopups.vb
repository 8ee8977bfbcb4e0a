' Models popups and popup types for XML storage and sorts popups. PopupsList pairs a
' PopupTypesList with a PopUps container, and each container keeps its items in an untyped
' ArrayList whose XmlElement attribute tells XmlSerializer the item type. Popup carries an id, a
' type id and language-dependent labelling and content, while PopupTyp carries an id, a name and
' an English description. PopupComparer orders Popup objects by id or by type id for
' ArrayList.Sort or any other IComparer consumer. No link between a popup's type id and a PopupTyp
' is checked here.
Imports System.Collections
Imports System.Xml.Serialization
Imports Torrelio.QuestTool.Assessment.Languages

Namespace QuestPopups
Public Class Popup

    Private PPId As String
    Private PPTypId As String
    ''' <summary>
    ''' Labelling and content use the same language-dependent dictionary type, and this class only
    ''' stores them without reading them.
    ''' </summary>
    Private PPLabeling As LanguageDependentTextsDictionary
    Private PPContent As LanguageDependentTextsDictionary

    Public Property PopupId() As String
        Get
            Return PPId
        End Get
        Set(ByVal Value As String)
            PPId = Value
        End Set
    End Property

    Public Property Labelling() As LanguageDependentTextsDictionary
        Get
            Return PPLabeling
        End Get
        Set(ByVal Value As LanguageDependentTextsDictionary)
            PPLabeling = Value
        End Set
    End Property

    Public Property ContentLink() As LanguageDependentTextsDictionary
        Get
            Return PPContent
        End Get
        Set(ByVal Value As LanguageDependentTextsDictionary)
            PPContent = Value
        End Set
    End Property

    Public Property PopupTypId() As String
        Get
            Return PPTypId
        End Get
        Set(ByVal Value As String)
            PPTypId = Value
        End Set
    End Property

End Class

''' <summary>
''' Sorts Popup instances by one chosen string property in a chosen direction. Both choices are
''' fixed at construction and cannot change afterwards.
''' </summary>
Public Class PopupComparer : Implements IComparer
    ' ------------------------------------------------------------------
    '   Created: 29.06.2007
    '            see also: QT-Document 20070629_PopupsSorting.doc
    '   Changed: 29.06.2007
    ' ------------------------------------------------------------------
    Private pSortOrder As SortOrder
    Public Enum SortOrder
        Ascending = 1       ' non zero so can be used as factors for direction
        Descending = 2
        None = 0
    End Enum
    Private pPropertyToSort As PropToSort
    Public Enum PropToSort
        PopupId
        PopupTypId
    End Enum

    ' Constructors
    Public Sub New(ByVal propertyToSort As PropToSort)
        Me.New(propertyToSort, SortOrder.Ascending)
    End Sub
    Public Sub New( _
      ByVal propertyToSort As PropToSort, _
      ByVal sortOrder As SortOrder)
        pPropertyToSort = propertyToSort
        pSortOrder = sortOrder
    End Sub

    Public Function Compare(ByVal x1 As Object, ByVal y1 As Object) As Integer _
                 Implements IComparer.Compare
        '   inputs: PopupInstances
        '   output: integer showing relative position of the compared elements 
        '           such as 1 for after, -1 for before, 0 for equal
        ' -----------------------------------------------------------------------

        Dim PopupX As Popup = CType(x1, Popup)
        ' Both arguments must be Popup instances, because any other type makes CType throw
        ' InvalidCastException. A Nothing argument fails with NullReferenceException once a
        ' property is read, unless the order is None.
        Dim PopupY As Popup = CType(y1, Popup)
        Dim iRet As Integer = 0

        ' With None every pair compares equal, so a stable sort keeps the input order, while
        ' ArrayList.Sort, which is unstable, may still reorder items.
        If pSortOrder = SortOrder.None Then Return 0

        ' The comparisons use VB string operators, whose case and culture rules follow the
        ' project's Option Compare setting. For example, sorting ascending by id, 'A' against 'B'
        ' gives -1, descending gives 1, and equal ids leave iRet at 0.
        If Me.pPropertyToSort = PropToSort.PopupId Then
            If PopupX.PopupId > PopupY.PopupId Then
                If Me.pSortOrder = SortOrder.Ascending Then
                    iRet = 1
                Else
                    iRet = -1
                End If
            ElseIf PopupX.PopupId < PopupY.PopupId Then
                If Me.pSortOrder = SortOrder.Ascending Then
                    iRet = -1
                Else
                    iRet = 1
                End If
            End If
        End If

        ' This is a separate If rather than ElseIf, but the two enum values exclude each other, so
        ' at most one block sets iRet.
        If Me.pPropertyToSort = PropToSort.PopupTypId Then
            If PopupX.PopupTypId > PopupY.PopupTypId Then
                If Me.pSortOrder = SortOrder.Ascending Then
                    iRet = 1
                Else
                    iRet = -1
                End If
            ElseIf PopupX.PopupTypId < PopupY.PopupTypId Then
                If Me.pSortOrder = SortOrder.Ascending Then
                    iRet = -1
                Else
                    iRet = 1
                End If
            End If
        End If

        Return iRet
    End Function ' Compare

End Class ' PopupComparer


<CLSCompliant(True)> _
Public Class PopUps
    ''' <summary>
    ''' XmlElement makes each list item a repeated element directly inside PopUps, with no wrapper,
    ''' and naming Popup as the type lets the serializer read the untyped ArrayList back as Popup
    ''' objects.
    ''' </summary>
    Private ppsPopup As ArrayList
    <XmlElement(GetType(Popup))> _
    Public Property Popup() As ArrayList
        Get
            Return ppsPopup
        End Get
        Set(ByVal Value As ArrayList)
            ppsPopup = Value
        End Set
    End Property
End Class

<CLSCompliant(True)> _
Public Class PopupsList
    '   Attributes
    Private ppListTypes As PopupTypesList
    Private ppListPopups As PopUps

    '   Properties
    Public Property PopupTypesList() As PopupTypesList
        Get
            ' Assigning to the property name is VB's older way to set a getter's result, and it
            ' behaves like Return.
            PopupTypesList = ppListTypes
        End Get
        Set(ByVal Value As PopupTypesList)
            ppListTypes = Value
        End Set
    End Property

    Public Property Popups() As PopUps
        Get
            Return ppListPopups
        End Get
        Set(ByVal Value As PopUps)
            ppListPopups = Value
        End Set
    End Property

End Class

Public Class PopupTyp

    Private PTId As String
    Private PTName As String
    Private PTDescr As String

    Public Property PopupTypId() As String
        Get
            Return PTId
        End Get
        Set(ByVal Value As String)
            PTId = Value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return PTName
        End Get
        Set(ByVal Value As String)
            PTName = Value
        End Set
    End Property

    ''' <summary>
    ''' Only an English description is kept here, unlike Popup, which uses language-dependent texts.
    ''' </summary>
    Public Property DescriptionEnglish() As String
        Get
            Return PTDescr
        End Get
        Set(ByVal Value As String)
            PTDescr = Value
        End Set
    End Property

End Class
<CLSCompliant(True)> _
Public Class PopupTypesList
    'Attributes
    Private PTListTyp As ArrayList

    ''' <summary>
    ''' As in PopUps, items are written as sibling elements and read back as PopupTyp. XmlSerializer
    ''' rejects any other item type placed in the list when it writes.
    ''' </summary>
    <XmlElement(GetType(PopupTyp))> _
    Public Property PopupTyp() As ArrayList
        Get
            Return PTListTyp
        End Get
        Set(ByVal Value As ArrayList)
            PTListTyp = Value
        End Set
    End Property
End Class
End Namespace
