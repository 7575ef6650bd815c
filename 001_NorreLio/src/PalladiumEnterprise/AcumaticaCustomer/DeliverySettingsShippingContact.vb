' Shapes the shipping contact of a customer's delivery settings for XML exchange.
' DeliverySettingsShippingContact holds a display name and seven contact values typed as Field,
' and refers to a DeliverySettingsShippingContactServiceCommands object that carries DeleteRow,
' DialogAnswer and Attachment. The accessors only forward to private fields, so neither class
' enforces any rule on the values.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace NorreLio.PalladiumEnterprise.AcumaticaCustomer
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2046.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.acumatica.com/typed/")>  _
	Partial Public Class DeliverySettingsShippingContactServiceCommands
		
		''' <summary>
		''' Using these commands needs no setup beyond creating the object; each property starts at
		''' its type's default value.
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
	Partial Public Class DeliverySettingsShippingContact
		
		Private displayNameField As String
		
		''' <summary>
		''' CompanyName and Attention take the place of the FullName and Salutation members of the
		''' bill-to contact, so the two contact shapes do not line up member for member.
		''' </summary>
		Private companyNameField As Field
		
		Private attentionField As Field
		
		''' <summary>
		''' This member is spelled Email here but EMail in the bill-to contact, and XML compares
		''' names case-sensitively, so the two elements differ.
		''' </summary>
		Private emailField As Field
		
		''' <summary>
		''' This member is named Web rather than WebSite as in the bill-to contact, which yields a
		''' different element name.
		''' </summary>
		Private webField As Field
		
		Private phone1Field As Field
		
		Private phone2Field As Field
		
		Private faxField As Field
		
		Private serviceCommandsField As DeliverySettingsShippingContactServiceCommands
		
		'''<remarks/>
		Public Property DisplayName() As String
			Get
				Return Me.displayNameField
			End Get
			Set
				' No check or conversion happens on assignment.
				Me.displayNameField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property CompanyName() As Field
			Get
				Return Me.companyNameField
			End Get
			Set
				Me.companyNameField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property Attention() As Field
			Get
				Return Me.attentionField
			End Get
			Set
				Me.attentionField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property Email() As Field
			Get
				Return Me.emailField
			End Get
			Set
				Me.emailField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property Web() As Field
			Get
				Return Me.webField
			End Get
			Set
				Me.webField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property Phone1() As Field
			Get
				Return Me.phone1Field
			End Get
			Set
				Me.phone1Field = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property Phone2() As Field
			Get
				Return Me.phone2Field
			End Get
			Set
				Me.phone2Field = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property Fax() As Field
			Get
				Return Me.faxField
			End Get
			Set
				Me.faxField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property ServiceCommands() As DeliverySettingsShippingContactServiceCommands
			Get
				' Returns the stored command object unchanged, or Nothing if none has been
				' assigned.
				Return Me.serviceCommandsField
			End Get
			Set
				Me.serviceCommandsField = value
			End Set
		End Property
	End Class
End Namespace
