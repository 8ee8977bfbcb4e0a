Imports System

Namespace GlobalSettings
    '<summary>QuestPRO rating scale interface.</summary>
    <CLSCompliant(True)> _
    Public Interface IRatingScale

#Region "Public Properties"

        '<summary>Gets or sets the rating scale steps.</summary>
        Property RatingScaleSteps() As RatingScaleSteps

        '<summary>Gets or sets the amount of rating scale steps available to the user.</summary>
        Property StepAmount() As Integer

#End Region

    End Interface
End Namespace
