Namespace UserInput
    ''' <summary>
    '''  Represents the class used for persisting one user value.
    ''' </summary>
    Public Class UserValue

#Region "Private Variables"

        Private USVFieldId As String
        Private USVText As String
        Private USVDataObjectID As String

#End Region

#Region "Public Properties"

        '<summary>Returns or sets the id of the field.</summary>
        Property UserFieldId() As String
            Get
                Return USVFieldId
            End Get
            Set(ByVal Value As String)
                USVFieldId = Value
            End Set
        End Property

        '<summary>Returns or sets the id of the data object that is behind this value.
        '</summary>
        Property DataObjectId() As String
            Get
                Return USVDataObjectID
            End Get
            Set(ByVal Value As String)
                USVDataObjectID = Value
            End Set
        End Property

        '<summary>Returns or sets the (new) text content of this element.</summary>
        Property TextValue() As String
            Get
                Return USVText
            End Get
            Set(ByVal Value As String)
                USVText = Value
            End Set
        End Property

#End Region
    End Class
End Namespace
