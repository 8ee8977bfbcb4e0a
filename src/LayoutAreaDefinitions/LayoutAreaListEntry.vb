' Key and LayoutArea pair that forms one serialized XML element per dictionary entry. The element
' is named after this class, and ReadXml matches that name in its loop.
Namespace LayoutAreaDefinitions
Public Class LayoutAreaListEntry

    Private ListEntryKey As String
    Private ListEntryValue As LayoutAreaDefinitions.LayoutArea

    Public Property Key() As String
        Get
            Return ListEntryKey
        End Get
        Set(ByVal Value As String)
            ListEntryKey = Value
        End Set
    End Property

    Public Property Value() As LayoutAreaDefinitions.LayoutArea
        Get
            Return ListEntryValue
        End Get
        Set(ByVal Value As LayoutAreaDefinitions.LayoutArea)
            ListEntryValue = Value
        End Set
    End Property

End Class
End Namespace
