Imports System.Xml.Serialization

Namespace GlobalSettings

''' <summary>
''' Represents a RatingScaleStep.
''' </summary>
''' <remarks></remarks>
Public Class RatingScaleStep
    Inherits RatingStep

#Region "Properties"

    Private stepValue As Double
    ''' <summary>
    ''' The Value of the RatingScaleStep.
    ''' </summary>
    ''' <value>Double</value>
    ''' <returns>Double</returns>
    ''' <remarks></remarks>
    Public Property Value As Double
        Get
            Return stepValue
        End Get
        Set(value As Double)
            stepValue = value
        End Set
    End Property

#End Region

#Region "Methods"
    ''' <summary>
    ''' Compares THIS with the Ratingstep 'ratingScaleStepToCompare'
    ''' </summary>
    ''' <param name="ratingScaleStepToCompare"></param>
    ''' <returns>true if compare is the same as this ||||false if compare differs</returns>
    ''' <remarks></remarks>
    Public Overloads Function compareTo(ratingScaleStepToCompare As RatingScaleStep) As Boolean
        ' Base fields are checked first, and a mismatch there returns before Value is compared.
        If Not MyBase.compareTo(ratingScaleStepToCompare) Then
            Return False
        End If
        ' compare the proberties but not ID
        If Not Me.Value = ratingScaleStepToCompare.Value Then
            Return False
        End If
        Return True
    End Function
#End Region

End Class
End Namespace
