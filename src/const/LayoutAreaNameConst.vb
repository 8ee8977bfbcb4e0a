Namespace [const]

''' <summary>
''' Containts the LayoutAreaNames
''' </summary>
''' <remarks></remarks>
Public NotInheritable Class LayoutAreaNameConst
    Inherits Object

    ''' <summary>
    ''' Names end in .PD, .CD or .GQ, and only PROCESS_CONTROLS has no suffix. Values are compiled
    ''' into callers, so changes need them rebuilt.
    ''' </summary>
    Public Const ANY_PD As String = "AnyPD.PD"

    Public Const ANY_CD As String = "AnyCD.CD"

    Public Const ANY_GQ As String = "AnyGQ.GQ"

    ''' <summary>
    ''' Purpose
    ''' </summary>
    ''' <remarks></remarks>
    Public Const PURPOSE As String = "ProcessPurpose.PD"

    ''' <summary>
    ''' ProcessName
    ''' </summary>
    ''' <remarks></remarks>
    Public Const PROCESSNAME As String = "ProcessName.PD"


    ''' <summary>
    ''' Styles
    ''' </summary>
    ''' <remarks></remarks>
    Public Const STYLE_DEFINITION As String = "StyleDefinitions.PD"

    Public Const STYLE_DEFINITION_GQ As String = "StyleDefinitions.GQ"

    ''' <summary>
    ''' ProcessControls or Practices
    ''' </summary>
    ''' <remarks></remarks>
    Public Const PROCESS_CONTROLS As String = "ProcessControls"

    ''' <summary>
    ''' Private constructor for this class
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub New()

    End Sub
End Class
End Namespace
