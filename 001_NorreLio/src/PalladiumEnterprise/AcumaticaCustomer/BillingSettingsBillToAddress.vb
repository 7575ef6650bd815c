' Shapes the bill-to address of a customer record for XML exchange. BillingSettingsBillToAddress
' holds a display name and seven address values typed as Field, plus a reference to a
' BillingSettingsBillToAddressServiceCommands object that holds the DeleteRow, DialogAnswer and
' Attachment commands. Neither class has logic: every property reads or writes one private backing
' field and nothing else. Option Strict Off allows implicit narrowing conversions and late binding
' here, while Option Explicit On still requires every variable to be declared.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace NorreLio.PalladiumEnterprise.AcumaticaCustomer
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2046.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.acumatica.com/typed/")>  _
	Partial Public Class BillingSettingsBillToAddressServiceCommands
		
		''' <summary>
		''' No XmlElement attribute sits on these properties, so each public property name becomes
		''' the element name the serializer reads and writes; renaming DeleteRow, DialogAnswer or
		''' Attachment changes the XML.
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
	Partial Public Class BillingSettingsBillToAddress
		
		''' <summary>
		''' DisplayName is the only String member, and when it is Nothing the XML serializer leaves
		''' its element out rather than writing an empty one.
		''' </summary>
		Private displayNameField As String
		
		''' <summary>
		''' Only public members reach the XML, so renaming a private backing field such as this one
		''' leaves the element names unchanged, while renaming its property does not.
		''' </summary>
		Private isValidatedField As Field
		
		Private addressLine1Field As Field
		
		Private addressLine2Field As Field
		
		Private cityField As Field
		
		Private countryIDField As Field
		
		Private stateField As Field
		
		Private postalCodeField As Field
		
		Private serviceCommandsField As BillingSettingsBillToAddressServiceCommands
		
		'''<remarks/>
		Public Property DisplayName() As String
			Get
				Return Me.displayNameField
			End Get
			Set
				' The setter stores whatever it is given, Nothing included, with no check or
				' conversion.
				Me.displayNameField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property IsValidated() As Field
			Get
				Return Me.isValidatedField
			End Get
			Set
				Me.isValidatedField = value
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
		Public Property CountryID() As Field
			Get
				Return Me.countryIDField
			End Get
			Set
				Me.countryIDField = value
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
				Me.postalCodeField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property ServiceCommands() As BillingSettingsBillToAddressServiceCommands
			Get
				' The getter never creates a command object, so callers must assign one before
				' reaching DeleteRow or the other commands through it; otherwise they get a
				' NullReferenceException.
				Return Me.serviceCommandsField
			End Get
			Set
				Me.serviceCommandsField = value
			End Set
		End Property
	End Class
End Namespace
