' Shapes the main address of a customer's general information for XML exchange.
' GeneralInfoMainAddress holds a display name, a Validated value and six address values typed as
' Field, and links to a GeneralInfoMainAddressServiceCommands object that carries DeleteRow,
' DialogAnswer and Attachment. It matches the shipping address member for member, except that it
' has no SameAsMain. No property does more than read or write its private field.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace NorreLio.PalladiumEnterprise.AcumaticaCustomer
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2046.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.acumatica.com/typed/")>  _
	Partial Public Class GeneralInfoMainAddressServiceCommands
		
		''' <summary>
		''' Each command property's name is the element name used when the object is read from or
		''' written to XML.
		''' </summary>
		Private deleteRowField As DeleteRow
		
		Private dialogAnswerField As Answer
		
		Private attachmentField As Attachment
		
		'''<remarks/>
		Public Property DeleteRow() As DeleteRow
			Get
				Return Me.deleteRowField
			End Get
			Set
				Me.deleteRowField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property DialogAnswer() As Answer
			Get
				Return Me.dialogAnswerField
			End Get
			Set
				Me.dialogAnswerField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property Attachment() As Attachment
			Get
				Return Me.attachmentField
			End Get
			Set
				Me.attachmentField = value
			End Set
		End Property
	End Class
	
	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2046.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.acumatica.com/typed/")>  _
	Partial Public Class GeneralInfoMainAddress
		
		Private displayNameField As String
		
		''' <summary>
		''' This member is Validated rather than IsValidated as in the bill-to address, so the
		''' element names differ between the two address shapes.
		''' </summary>
		Private validatedField As Field
		
		Private addressLine1Field As Field
		
		Private addressLine2Field As Field
		
		Private cityField As Field
		
		''' <summary>
		''' This member is Country here but CountryID in the bill-to address, so mapping code must
		''' handle the name change explicitly.
		''' </summary>
		Private countryField As Field
		
		Private stateField As Field
		
		Private postalCodeField As Field
		
		Private serviceCommandsField As GeneralInfoMainAddressServiceCommands
		
		'''<remarks/>
		Public Property DisplayName() As String
			Get
				Return Me.displayNameField
			End Get
			Set
				' Assignment is unchecked, and a Nothing name is left out of the XML.
				Me.displayNameField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property Validated() As Field
			Get
				Return Me.validatedField
			End Get
			Set
				Me.validatedField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property AddressLine1() As Field
			Get
				Return Me.addressLine1Field
			End Get
			Set
				Me.addressLine1Field = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property AddressLine2() As Field
			Get
				Return Me.addressLine2Field
			End Get
			Set
				Me.addressLine2Field = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property City() As Field
			Get
				Return Me.cityField
			End Get
			Set
				Me.cityField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property Country() As Field
			Get
				Return Me.countryField
			End Get
			Set
				Me.countryField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property State() As Field
			Get
				Return Me.stateField
			End Get
			Set
				Me.stateField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property PostalCode() As Field
			Get
				Return Me.postalCodeField
			End Get
			Set
				' The postal code Field is stored as given, with no format check.
				Me.postalCodeField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property ServiceCommands() As GeneralInfoMainAddressServiceCommands
			Get
				' Returns Nothing until a GeneralInfoMainAddressServiceCommands is assigned, so
				' check for Nothing before dereferencing it.
				Return Me.serviceCommandsField
			End Get
			Set
				Me.serviceCommandsField = value
			End Set
		End Property
	End Class
End Namespace
