' Holds the ordered steps of a rating scale plus the step for an unanswered rating, and compares
' two such sets. The untyped ArrayList is marked so that XmlSerializer writes and reads its items
' as RatingScaleStep elements, and compareTo relies on that when it casts each item.
Imports System.Collections
Imports System.Xml.Serialization

Namespace GlobalSettings

    ''' <summary>
    ''' Represents a collection of RatingScaleSteps.
    ''' </summary>
    ''' <remarks></remarks>
    <System.CLSCompliant(true)> _
Public Class RatingScaleSteps

#Region "Properties"

    Private rssStep As ArrayList
    <XmlElement(Type:=GetType(RatingScaleStep))> _
      Public Property RatingStep() As ArrayList
        Get
            Return Me.rssStep
        End Get
        Set(Steps As ArrayList)
            Me.rssStep = Steps
        End Set
    End Property


    Private rssUnanswered As StepUnanswered
    Public Property StepUnanswered() As StepUnanswered
        Get
            Return Me.rssUnanswered
        End Get
        Set(Steps As StepUnanswered)
            Me.rssUnanswered = Steps
        End Set
    End Property

#End Region
#Region "Methods"
    ''' <summary>
    ''' Compares THIS with the RatingScaleSteps 'ratingScaleSteps'
    ''' </summary>
    ''' <param name="ratingScaleSteps"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function compareTo(ByVal ratingScaleSteps As RatingScaleSteps) As Boolean

        Dim i As Integer

        ' Unequal counts end the comparison early, which also keeps the index loop below within
        ' the bounds of both lists.
        If Not Me.RatingStep.Count = ratingScaleSteps.RatingStep.Count Then
            Return False
        End If

        ' Compares the steps pairwise by position, so the same steps in a different order count as
        ' different. With 0 steps the loop is skipped and only the unanswered step decides the
        ' result.
        For i = 0 To Me.RatingStep.Count - 1
            Dim ownStep As RatingScaleStep = CType(Me.RatingStep(i), RatingScaleStep)
            Dim stepToCompare As RatingScaleStep = CType(ratingScaleSteps.RatingStep(i), RatingScaleStep)

            If Not ownStep.compareTo(stepToCompare) Then
                Return False
            End If
        Next

        If Not Me.StepUnanswered.compareTo(ratingScaleSteps.StepUnanswered) Then
            Return False
        End If

        Return True
    End Function
#End Region

End Class
End Namespace
