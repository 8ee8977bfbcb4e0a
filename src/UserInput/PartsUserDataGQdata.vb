' Holds the user values given for a guidance question and sorts them by key. GQuserValues keeps an
' untyped ArrayList of UserValueListEntry items for XML serialization. GQUserValuesComparer is a
' non-generic IComparer, so it can be passed to ArrayList.Sort to order that list.
Option Strict On

Imports System
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Collections

Imports Torrelio.QuestTool.Assessment.Languages

Namespace UserInput


	''' <summary>
	''' class for the GQuserValues
	''' </summary>
	Public Class GQuserValues
		Private GQUValue As ArrayList

		''' <summary>
		''' The Type argument tells XmlSerializer that the untyped ArrayList items are
		''' UserValueListEntry objects, written as repeated elements without a wrapper.
		''' </summary>
		<XmlElement(Type:=GetType(UserValueListEntry))> _
		Public Property UserValueListEntry() As ArrayList
			Get
				UserValueListEntry = GQUValue
			End Get
			Set(ByVal Value As ArrayList)
				GQUValue = Value
			End Set
		End Property
	End Class

	''' <summary>
	''' comparer for gquserValues list
	''' </summary>
	Public Class GQUserValuesComparer
		Implements IComparer
		''' <summary>
		''' define the sort order to be applied on the elements
		''' </summary>
		Public Enum SortOrder As Integer
			Ascending = 1
			Descending = 2
			None = 0
		End Enum
		''' <summary>
		''' properties of the entries used for sorting </summary>
		Public Enum PropToSort As Integer
			Key = 0
		End Enum
		Private pSortOrder As SortOrder
		Private pPropertyToSort As PropToSort

		Public Sub New(ByVal propertyToSort As PropToSort)
			Me.New(propertyToSort, SortOrder.Ascending)
		End Sub

		Public Sub New(ByVal propertyToSort As PropToSort, ByVal sortOrder As SortOrder)
			pPropertyToSort = propertyToSort
			pSortOrder = sortOrder
		End Sub

		''' <summary>
		''' Both arguments are cast to UserValueListEntry, so any other item type throws
		''' InvalidCastException. Equal keys give 0, and Descending swaps the signs that Ascending
		''' would give.
		''' </summary>
		Public Function Compare(ByVal x1 As Object, ByVal y1 As Object) As Integer Implements System.Collections.IComparer.Compare
			Dim xEntry = CType(x1, UserValueListEntry)
			Dim yEntry = CType(y1, UserValueListEntry)
			Dim total As Integer = 0
			If pSortOrder = SortOrder.None Then
				Return 0
			End If
			' Key is the only sort property, but a value outside the enum skips this block and
			' every pair compares equal.
			If pPropertyToSort = PropToSort.Key Then
				If xEntry.Key > yEntry.Key Then
					If pSortOrder = SortOrder.Ascending Then
						total = 1
					Else
						total = -1
					End If
				ElseIf xEntry.Key < yEntry.Key Then
					If pSortOrder = SortOrder.Ascending Then
						total = -1
					Else
						total = 1
					End If
				End If
			End If

			Return total
		End Function

	End Class

End Namespace
