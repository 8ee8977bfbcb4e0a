Imports System.Xml.Serialization
Imports Torrelio.QuestTool.Assessment.Languages

Namespace GlobalSettings
''' <summary>
''' A collection of steps, but: NOT of type dictionary, because the index in this list has a meaning.
''' Therefor the list has to be filled in the order of the steps! - comparing with RatingStepsScaleControl
''' </summary>
<CLSCompliant(True)> _
Public Class ProcessAttributeRatingScaleSteps

    ''' <summary>
    ''' Entry i is step i, so fill in step order; sorting or removing from the middle shifts the
    ''' meaning of every later step.
    ''' </summary>
    Private rssStep As ArrayList
    ''' <summary>
    ''' The unanswered step is held apart from the ordered list and takes no index in it.
    ''' </summary>
    Private rssUnanswered As StepUnanswered
    ''' <summary>
    ''' A collection of steps, but: NOT of type dictionary, because the index in this list has a meaning.
    ''' Therefor the list has to be filled in the order of the steps!
    ''' </summary>
    ''' <value>The rating step.</value>
    <XmlElement(Type:=GetType(RatingScaleStepAtt))> _
    Public Property RatingStep() As ArrayList
        Get
            Return rssStep
        End Get
        Set(ByVal Value As ArrayList)
            rssStep = Value
        End Set
    End Property


    Public Property StepUnanswered() As StepUnanswered
        Get
            Return rssUnanswered
        End Get
        Set(ByVal Value As StepUnanswered)
            rssUnanswered = Value
        End Set
    End Property
End Class
End Namespace
