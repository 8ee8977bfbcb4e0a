Namespace AdvancedPractices02
''' <summary>
''' The advanced practices part of an assessment. It has no members: it is written as an empty
''' AdvancedPractices element and comes back as an instance when the file is read.
''' </summary>
<CLSCompliant(True)> _
Public Class AdvancedPractices

End Class
End Namespace
