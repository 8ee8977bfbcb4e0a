''' <summary>
''' Generic key and value holder with a string key and an untyped Object value. It stores whatever
''' is set and does no checking.
''' </summary>
Public Class ListEntry

    Private ListEntryKey As String
    Private ListEntryValue As Object

    Public Property Key() As String
        Get
            Return ListEntryKey
        End Get
        Set(ByVal Value As String)
            ListEntryKey = Value
        End Set
    End Property

    Public Property Value() As Object
        Get
            Return ListEntryValue
        End Get
        Set(ByVal value As Object)
            ListEntryValue = value
        End Set
    End Property

End Class
