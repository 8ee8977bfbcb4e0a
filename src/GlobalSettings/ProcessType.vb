Imports Torrelio.QuestTool.Assessment.Languages
Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace GlobalSettings

''' <summary>
''' Stores a processtype.
''' </summary>
''' <remarks></remarks>
<System.CLSCompliant(True)> _
Public Class ProcessType
#Region "Properties"

    ''' <summary>
    ''' Not checked for uniqueness or emptiness, and ProcessTypeList accepts duplicates.
    ''' </summary>
    Private pProcessTypeId As String
    ''' <summary>
    ''' Gets or sets the id of this processtype.
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property ProcessTypeId As String
        Get
            Return pProcessTypeId
        End Get
        Set(value As String)
            pProcessTypeId = value
        End Set
    End Property

    ''' <summary>
    ''' No language entry is required here.
    ''' </summary>
    Private pProcessTypeName As LanguageDependentTextsDictionary
    ''' <summary>
    ''' Gets or sets a dictionary of different languages for this processtype.
    ''' </summary>
    ''' <value>LanguageDependentTextsDictionary</value>
    ''' <returns>LanguageDependentTextsDictionary</returns>
    ''' <remarks></remarks>
    Public Property ProcessTypeName As LanguageDependentTextsDictionary
        Get
            Return pProcessTypeName
        End Get
        Set(value As LanguageDependentTextsDictionary)
            pProcessTypeName = value
        End Set
    End Property
#End Region

End Class

''' <summary>
''' Stores a list of processtypes.
''' </summary>
''' <remarks></remarks>
<System.CLSCompliant(True)> _
Public Class ProcessTypeList

#Region "Properties"

    ''' <summary>
    ''' Starts as Nothing. XmlElement writes each type as a ProcessType element directly under the
    ''' list, with no wrapper element.
    ''' </summary>
    Private pProcessTypes As List(Of ProcessType)
    ''' <summary>
    ''' Gets or sets the processtypes.
    ''' </summary>
    ''' <value>List(Of ProcessType)</value>
    ''' <returns>List(Of ProcessType)</returns>
    ''' <remarks></remarks>
    <XmlElement(ElementName:="ProcessType")> _
    Public Property ProcessTypes As List(Of ProcessType)
        Get
            Return pProcessTypes
        End Get
        Set(value As List(Of ProcessType))
            pProcessTypes = value
        End Set
    End Property
#End Region

End Class
End Namespace
