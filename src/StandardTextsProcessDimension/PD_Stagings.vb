' Holds a staging's entries, each pairing a process with a capability level, and sorts them.
' StagingElement stores both values as strings. Stagings wraps a list of these elements for XML
' serialization. StagingElementComparer orders such a list by one of the two strings, ascending or
' descending, using string comparison.
Option Strict On

Imports System
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Collections

Imports Torrelio.QuestTool.Assessment.Languages
Imports Torrelio.QuestTool.Assessment.StandardTextsCapabilityDimension
Imports Torrelio.QuestTool.Assessment.QuestPopups

Namespace StandardTextsProcessDimension

	''' <summary>
	''' used to enumerate the elements in the hierarchy
	''' </summary>
	<CLSCompliant(True)> Public Class StagingElement

		''' <summary>
		''' Both values are strings, so any ordering of them is textual, not numeric.
		''' </summary>
		Private SEProcessId As String
		Private SECapabilityLevel As String

		''' <summary>
		''' the process
		''' </summary>
		Public Property ProcessId() As String
			Get
				ProcessId = SEProcessId
			End Get
			Set(ByVal Value As String)
				SEProcessId = Value
			End Set
		End Property

		''' <summary>
		''' the processs's capabilitylevel in the hierarchy
		''' </summary>
		Public Property CapabilityLevel() As String
			Get
				CapabilityLevel = SECapabilityLevel
			End Get
			Set(ByVal Value As String)
				SECapabilityLevel = Value
			End Set
		End Property

	End Class

	''' <summary>
	''' comparer to sort stagings
	''' </summary>
	Public Class StagingElementComparer
		Implements IComparer(Of StagingElement)
		''' <summary>
		''' None makes Compare report every pair as equal.
		''' </summary>
		Public Enum SortOrder As Integer
			Ascending = 1
			Descending = 2
			None = 0
		End Enum
		''' <summary>
		''' properties of pocesses used for sorting </summary>
		Public Enum PropToSort As Integer
			ProcessId = 0
			CapabilityLevel = 1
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
		''' Returns 1, -1 or 0 from a string comparison of the chosen property, and Descending only
		''' flips the sign. For example, ProcessId "10" against "9" compares '1' with '9', so
		''' Ascending returns -1 and "10" sorts first. A Nothing string compares like an empty one,
		''' but a Nothing element throws.
		''' </summary>
		Public Function Compare(ByVal x As StagingElement, ByVal y As StagingElement) As Integer _
			Implements System.Collections.Generic.IComparer(Of StagingElement).Compare
			Dim total As Integer = 0
			If pSortOrder = SortOrder.None Then
				Return 0
			End If
			If pPropertyToSort = PropToSort.ProcessId Then
				If x.ProcessId > y.ProcessId Then
					If pSortOrder = SortOrder.Ascending Then
						total = 1
					Else
						total = -1
					End If
				ElseIf x.ProcessId < y.ProcessId Then
					If pSortOrder = SortOrder.Ascending Then
						total = -1
					Else
						total = 1
					End If
				End If
			End If
			' pPropertyToSort holds one value, so at most one of the two blocks sets total. A
			' value that matches neither block leaves total at 0.
			If pPropertyToSort = PropToSort.CapabilityLevel Then
				If x.CapabilityLevel > y.CapabilityLevel Then
					If pSortOrder = SortOrder.Ascending Then
						total = 1
					Else
						total = -1
					End If
				ElseIf x.CapabilityLevel < y.CapabilityLevel Then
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

	''' <summary>
	''' is the PD Stagings class, to be serialized
	''' </summary>
	<CLSCompliant(True)> Public Class Stagings
		' use this to define the element path
		Private Sstagings As Generic.List(Of StagingElement)

		' the collection itself
		<Xml.Serialization.XmlElement(ElementName:="StagingElement")> _
		Public Property StagingElements() As Generic.List(Of StagingElement)
			Get
				' Serialized as repeated StagingElement elements directly inside Stagings, with no
				' wrapping list element.
				Return Sstagings
			End Get
			Set(ByVal value As Generic.List(Of StagingElement))
				Sstagings = value
			End Set
		End Property

	End Class

End Namespace
