Option Strict On

Imports System
Imports System.Xml
Imports System.Xml.Serialization
Imports Torrelio.QuestTool.Assessment.StandardTextsCapabilityDimension
Imports Torrelio.QuestTool.Assessment.Languages

Namespace UserInput


	''' <summary>
	''' an class which holds the User inputs for a process in an assessed process
	''' </summary>
	Public Class AssessedProcessEntry
		''' <summary>
		''' ProcessUserValues stays Nothing until assigned.
		''' </summary>
		Private APId As String
		Private APUserValues As UserValueDictionary

		''' <summary>
		''' the process's progressive id
		''' </summary>
		Public Property ProcessId() As String
			Get
				ProcessId = APId
			End Get
			Set(ByVal Value As String)
				APId = Value
			End Set
		End Property

		''' <summary>
		''' the user input for the process
		''' </summary>
		Public Property ProcessUserValues() As UserValueDictionary
			Get
				ProcessUserValues = APUserValues
			End Get
			Set(ByVal Value As UserValueDictionary)
				APUserValues = Value
			End Set
		End Property

	End Class

	''' <summary>
	''' holds the User input for the processes
	''' </summary>
	Public Class ProcessUserValues
		Private UDPValue As UserValueDictionary

		''' <summary>
		''' The XmlElement attribute maps the element to the UserValueDictionary the property holds.
		''' </summary>
		<XmlElement(Type:=GetType(UserValueDictionary))> _
		Public Property UserValue() As UserValueDictionary
			Get
				UserValue = UDPValue
			End Get
			Set(ByVal Value As UserValueDictionary)
				UDPValue = Value
			End Set
		End Property
	End Class

End Namespace
