Imports System
'''<summary>Common interface for all assessment objects.</summary>
Public Interface IAssessmentPart
    Property Checksum() As String
    ''' <summary>
    ''' Three integer revision counters are kept: an overall one, plus separate ones for text
    ''' changes and structure changes.
    ''' </summary>
    Property RevNumber() As Integer
    Property RevNumberTextsChanged() As Integer
    Property RevNumberStructureChanged As Integer
    Property SynEditCurrentVersion() As String
    Property SynEditMinVersion() As String
    Property MinToolVersion() As String
    Property ToolAssemblyName() As String
    ''' <summary>
    ''' The issue version and date are strings; only the issue revision number is an integer.
    ''' </summary>
    Property TORRELIOIssueVersion() As String
    Property TORRELIOIssueDate() As String
    Property TORRELIOIssueRevNumber() As Integer


End Interface
