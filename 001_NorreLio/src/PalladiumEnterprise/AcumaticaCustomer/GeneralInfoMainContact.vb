' Shapes the main contact of a customer's general information for XML exchange.
' GeneralInfoMainContact holds a display name and seven contact values typed as Field, and links
' to a GeneralInfoMainContactServiceCommands object that carries DeleteRow, DialogAnswer and
' Attachment. Its members match the shipping contact one for one in name and order, so the two
' classes carry the same member element names. All accessors are plain reads and writes of private
' fields.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace NorreLio.PalladiumEnterprise.AcumaticaCustomer
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2046.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.acumatica.com/typed/")>  _
	Partial Public Class GeneralInfoMainContactServiceCommands
		
		''' <summary>
		''' No attribute renames these command properties, so their names are the element names on
		''' the wire.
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
	Partial Public Class GeneralInfoMainContact
		
		Private displayNameField As String
		
		Private companyNameField As Field
		
		Private attentionField As Field
		
		''' <summary>
		''' This member is named Email, matching the shipping contact but not the EMail member of
		''' the bill-to contact, and XML treats the two spellings as different names.
		''' </summary>
		Private emailField As Field
		
		Private webField As Field
		
		Private phone1Field As Field
		
		Private phone2Field As Field
		
		Private faxField As Field
		
		Private serviceCommandsField As GeneralInfoMainContactServiceCommands
		
		'''<remarks/>
		Public Property DisplayName() As String
			Get
				Return Me.displayNameField
			End Get
			Set
				' The name is stored exactly as passed, Nothing included, and a Nothing value
				' omits the element on output.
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
				' No format check applies to phone values; the setter just stores the Field.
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
		Public Property ServiceCommands() As GeneralInfoMainContactServiceCommands
			Get
				' The getter does not create a command object, so callers must assign one before
				' use.
				Return Me.serviceCommandsField
			End Get
			Set
				Me.serviceCommandsField = value
			End Set
		End Property
	End Class
End Namespace
