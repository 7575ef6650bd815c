' Shapes the bill-to contact of a customer record for XML exchange. BillingSettingsBillToContact
' holds a display name and seven contact values typed as Field, and links to a
' BillingSettingsBillToContactServiceCommands object that carries DeleteRow, DialogAnswer and
' Attachment. Both classes are plain property bags in which each accessor forwards to one private
' field, so instances share no state and no call order is required.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace NorreLio.PalladiumEnterprise.AcumaticaCustomer
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2046.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.acumatica.com/typed/")>  _
	Partial Public Class BillingSettingsBillToContactServiceCommands
		
		''' <summary>
		''' These three command slots match those of the bill-to address commands member for member,
		''' yet they form a separate type, so an instance of one cannot be assigned where the other
		''' is expected.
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
	Partial Public Class BillingSettingsBillToContact
		
		''' <summary>
		''' A Nothing DisplayName is omitted from the written XML instead of appearing as an empty
		''' element.
		''' </summary>
		Private displayNameField As String
		
		Private fullNameField As Field
		
		Private salutationField As Field
		
		Private phone1Field As Field
		
		Private phone2Field As Field
		
		Private faxField As Field
		
		''' <summary>
		''' The property built on this field is named EMail, and XML names are case-sensitive, so
		''' this element differs from the Email element used by the shipping and main contact
		''' classes even though Visual Basic treats the two spellings alike.
		''' </summary>
		Private eMailField As Field
		
		Private webSiteField As Field
		
		Private serviceCommandsField As BillingSettingsBillToContactServiceCommands
		
		'''<remarks/>
		Public Property DisplayName() As String
			Get
				Return Me.displayNameField
			End Get
			Set
				' No validation or trimming happens on assignment; the value is stored exactly as
				' passed.
				Me.displayNameField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property FullName() As Field
			Get
				Return Me.fullNameField
			End Get
			Set
				Me.fullNameField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property Salutation() As Field
			Get
				Return Me.salutationField
			End Get
			Set
				Me.salutationField = value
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
		Public Property EMail() As Field
			Get
				Return Me.eMailField
			End Get
			Set
				Me.eMailField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property WebSite() As Field
			Get
				Return Me.webSiteField
			End Get
			Set
				Me.webSiteField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property ServiceCommands() As BillingSettingsBillToContactServiceCommands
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
