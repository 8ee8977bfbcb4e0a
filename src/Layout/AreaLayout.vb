' Holds a layout area's identifier, the name of the layout area it belongs to, and string content
' for its main, header and footer regions. It has no logic, and each property stores exactly what
' it is given.
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports Torrelio.QuestTool.Assessment.GlobalSettings
Imports Torrelio.QuestTool.Assessment.Languages

Namespace Layout
''' <summary>
''' storing the areas for input and output of content: main, header, footer
''' </summary>
Public Class AreaLayout

    Private areaId As String
    Private areaBelongs2LayoutArea As String
    ''' <summary>
    ''' Main reads and writes this field, so the body content is exposed under the name Main.
    ''' </summary>
    Private areaBody As String
    Private areaHeader As String
    Private areaFooter As String

    Public Property AreaLayoutId() As String
        Get
            Return areaId
        End Get
        Set(ByVal value As String)
            areaId = value
        End Set
    End Property

    ''' <summary>
    ''' This is a plain string, and nothing here checks that it names an existing layout area.
    ''' </summary>
    Public Property Belongs2LayoutArea() As String
        Get
            Return areaBelongs2LayoutArea
        End Get
        Set(ByVal value As String)
            areaBelongs2LayoutArea = value
        End Set
    End Property

    Public Property Main() As String
        Get
            Return areaBody
        End Get
        Set(ByVal value As String)
            areaBody = value
        End Set
    End Property

    Public Property Header() As String
        Get
            Return areaHeader
        End Get
        Set(ByVal value As String)
            areaHeader = value
        End Set
    End Property


    Public Property Footer() As String
        Get
            Return areaFooter
        End Get
        Set(ByVal value As String)
            areaFooter = value
        End Set
    End Property

End Class
End Namespace
