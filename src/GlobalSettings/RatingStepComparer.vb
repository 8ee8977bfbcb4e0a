' IComparer that sorts RatingStep objects by RatingStepId, ascending or descending as fixed at
' construction. With the None order every pair compares equal.
Imports System.Collections.Generic

Namespace GlobalSettings
Public Class RatingStepComparer
    Implements IComparer

    Private pSortOrder As SortOrder
    Private pPropertyToSort As PropToSort

    Sub New(ByVal propertyToSort As PropToSort)
        Me.New(propertyToSort, SortOrder.Ascending)
    End Sub

    Sub New(ByVal propertyToSort As PropToSort, ByVal sortOrder As SortOrder)
        pPropertyToSort = propertyToSort
        pSortOrder = sortOrder
    End Sub

    Public Function Compare(ByVal x1 As Object, ByVal y1 As Object) As Integer Implements IComparer.Compare
        ' Implicit conversion from Object, so an argument that is not a RatingStep throws
        ' InvalidCastException.
        Dim m1 As RatingStep = x1
        Dim m2 As RatingStep = y1
        Dim result As Integer = 0
        If pSortOrder = SortOrder.None Then Return 0
        If pPropertyToSort = PropToSort.RatingStepId Then
            ' RatingStepId is a string, so > and < compare it as text: "10" sorts before "9".
            If m1.RatingStepId > m2.RatingStepId Then
                If pSortOrder = SortOrder.Ascending Then
                    result = 1
                Else
                    result = -1
                End If
            ElseIf (m1.RatingStepId < m2.RatingStepId) Then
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
        RatingStepId
    End Enum

    Enum SortOrder
        Ascending = 1
        Descending = 2
        None = 0
    End Enum
End Class
End Namespace
