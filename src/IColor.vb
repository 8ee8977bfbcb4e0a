''' <summary>
''' Describes an ARGB colour as four Int16 channels, marked CLS-compliant.
''' </summary>
<CLSCompliant(True)> _
Public Interface IColor
    Property Alpha() As Int16
    Property Red() As Int16
    Property Green() As Int16
    Property Blue() As Int16
End Interface
