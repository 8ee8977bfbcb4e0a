' IComparer that sorts any ISlider by one property chosen at construction: cap level, position
' from left or slider id. The sort can be ascending or descending. Equal values give 0, and so
' does every pair under the None order.
Imports System.Collections.Generic

Namespace GlobalSettings
Public Class SliderComparer
    Implements IComparer

    Private pSortOrder As SortOrder
    Private pPropertyToSort As PropToSort

    ''' <summary>
    ''' The one-argument constructor defaults to ascending order.
    ''' </summary>
    Sub New(ByVal propertyToSort As PropToSort)
        Me.New(propertyToSort, SortOrder.Ascending)
    End Sub

    Sub New(ByVal propertyToSort As PropToSort, ByVal sortOrder As SortOrder)
        pPropertyToSort = propertyToSort
        pSortOrder = sortOrder
    End Sub

    Public Function Compare(ByVal x1 As Object, ByVal y1 As Object) As Integer Implements IComparer.Compare
        ' Any ISlider is accepted, not only Slider. A non-ISlider argument fails the implicit
        ' conversion with InvalidCastException.
        Dim m1 As ISlider = x1
        Dim m2 As ISlider = y1
        Dim result As Integer = 0
        If pSortOrder = SortOrder.None Then Return 0
        ' Only the block matching pPropertyToSort sets result, so the three Ifs act as a switch.
        ' For example, CapLevel 2 against 3 gives -1 when ascending and 1 when descending.
        If pPropertyToSort = PropToSort.CapLevel Then
            If m1.CapLevel > m2.CapLevel Then
                If pSortOrder = SortOrder.Ascending Then
                    result = 1
                Else
                    result = -1
                End If
            ElseIf (m1.CapLevel < m2.CapLevel) Then
                If pSortOrder = SortOrder.Ascending Then
                    result = -1
                Else
                    result = 1
                End If
            End If
        End If
        If pPropertyToSort = PropToSort.PositionFromLeft Then
            If m1.PositionFromLeft > m2.PositionFromLeft Then
                If pSortOrder = SortOrder.Ascending Then
                    result = 1
                Else
                    result = -1
                End If
            ElseIf (m1.PositionFromLeft < m2.PositionFromLeft) Then
                If pSortOrder = SortOrder.Ascending Then
                    result = -1
                Else
                    result = 1
                End If
            End If
        End If
        If pPropertyToSort = PropToSort.SliderId Then
            ' SliderId is a string and compares as text, so "10" orders before "2". CapLevel and
            ' PositionFromLeft are integers and compare as numbers.
            If m1.SliderId > m2.SliderId Then
                If pSortOrder = SortOrder.Ascending Then
                    result = 1
                Else
                    result = -1
                End If
            ElseIf (m1.SliderId < m2.SliderId) Then
                If pSortOrder = SortOrder.Ascending Then
                    result = -1
                Else
                    result = 1
                End If
            End If
        End If
        Return result
    End Function

    Public Enum PropToSort
        PositionFromLeft
        SliderId
        CapLevel
    End Enum

    Enum SortOrder
        Ascending = 1
        Descending = 2
        None = 0
    End Enum
End Class
End Namespace
