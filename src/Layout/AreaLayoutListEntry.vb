' Key and AreaLayout pair serialized as one XML element per dictionary entry. The element takes
' this class's name, which ReadXml's loop matches.
Namespace Layout
Public Class AreaLayoutListEntry

    Private ListEntryKey As String
    Private ListEntryValue As Layout.AreaLayout

    Public Property Key() As String
        Get
            Return ListEntryKey
        End Get
        Set(ByVal Value As String)
            ListEntryKey = Value
        End Set
    End Property

    Public Property Value() As Layout.AreaLayout
        Get
            Return ListEntryValue
        End Get
        Set(ByVal Value As Layout.AreaLayout)
            ListEntryValue = Value
        End Set
    End Property

End Class
End Namespace
