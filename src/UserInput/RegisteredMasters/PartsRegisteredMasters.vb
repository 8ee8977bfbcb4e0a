Option Strict On

Imports System
Imports System.Xml.Serialization

Namespace UserInput.RegisteredMasters

	''' <summary>
	''' a single registration entry
	''' </summary>
	<CLSCompliant(True)> Public Class MasterKeyEntry
		''' <summary>
		''' Company, user and key are plain strings. Nothing here checks their form or whether they
		''' belong together.
		''' </summary>
		Private _CompanyName As String
		Private _UserName As String
		Private _RegistrationKey As String

		''' <summary>
		''' the registered company
		''' </summary>
		Public Property CompanyName() As String
			Get
				CompanyName = _CompanyName
			End Get
			Set(ByVal Value As String)
				_CompanyName = Value
			End Set
		End Property

		''' <summary>
		''' the registered user
		''' </summary>
		Public Property UserName() As String
			Get
				UserName = _UserName
			End Get
			Set(ByVal Value As String)
				_UserName = Value
			End Set
		End Property

		''' <summary>
		''' the registration key
		''' </summary>
		Public Property RegistrationKey() As String
			Get
				RegistrationKey = _RegistrationKey
			End Get
			Set(ByVal Value As String)
				_RegistrationKey = Value
			End Set
		End Property

	End Class

	''' <summary>
	''' the registered keys of the Concatenators
	''' </summary>
	<CLSCompliant(True)> Public Class RegisteredConcatenatorKeys
		''' <summary>
		''' Entries are written as MasterKeyEntry elements directly under the container, with no
		''' wrapper for the list.
		''' </summary>
		Private _MasterKeyList As Generic.List(Of MasterKeyEntry)

		<XmlElement(ElementName:="MasterKeyEntry")> _
		Public Property MasterKeyList() As Generic.List(Of MasterKeyEntry)
			Get
				Return _MasterKeyList
			End Get
			Set(ByVal value As Generic.List(Of MasterKeyEntry))
				_MasterKeyList = value
			End Set
		End Property

	End Class

	''' <summary>
	''' the registered keys of the Masters
	''' </summary>
	<CLSCompliant(True)> Public Class RegisteredMasterKeys
		''' <summary>
		''' Same shape and element name as RegisteredConcatenatorKeys, so the two lists differ in
		''' XML only by their container element.
		''' </summary>
		Private _MasterKeyList As Generic.List(Of MasterKeyEntry)

		<XmlElement(ElementName:="MasterKeyEntry")> _
		Public Property MasterKeyList() As Generic.List(Of MasterKeyEntry)
			Get
				Return _MasterKeyList
			End Get
			Set(ByVal value As Generic.List(Of MasterKeyEntry))
				_MasterKeyList = value
			End Set
		End Property

	End Class

End Namespace
