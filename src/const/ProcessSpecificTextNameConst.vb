' Standard process-specific fix-text names as string constants; the private constructor limits the
' class to holding constants.
Namespace [const]

''' <summary>
''' Contains the standard process specific fixtext names.
''' </summary>
''' <remarks></remarks>
Public NotInheritable Class ProcessSpecificTextNameConst

    Public Const PROCESS_NAME As String = "ProcessName"

    Public Const PROCESS_ACR As String = "ProcessAcr"

    Public Const PROCESS_PURPOSE_STATEMENT As String = "PurposeStatement"

    ''' <summary>
    ''' The three attribute names start in lowercase while the process names above start in
    ''' uppercase, so any match against stored names must use the text exactly as written here.
    ''' </summary>
    Public Const ATTRIBUTE_DESC As String = "processattributeDesc"

    Public Const ATTRIBUTE_NAME As String = "processattributeName"

    Public Const ATTRIBUTE_ACR As String = "processattributeAcr"

    Public Const PRACTICE_WEIGHTING As String = "PracticeWeighting"

    Public Const GENERIC_PRACTICE_WEIGHTING As String = "GenericPracticeWeighting"

    Public Const HAS_TO_BE_ANSWERED As String = "Has2beanswered"

    Public Const SETTING_FIELDS_LANG As String = "SettingsField"

    Private Sub New()

    End Sub

End Class
End Namespace
