' Wraps the single default payment method value of a customer's billing settings for XML exchange.
' It pairs that value with a display name and with a
' BillingSettingsDefaultPaymentMethodDefaultPaymentMethodServiceCommands object that carries
' DeleteRow, DialogAnswer and Attachment. All members are simple read-write properties over
' private fields.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace NorreLio.PalladiumEnterprise.AcumaticaCustomer
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2046.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.acumatica.com/typed/")>  _
	Partial Public Class BillingSettingsDefaultPaymentMethodDefaultPaymentMethodServiceCommands
		
		''' <summary>
		''' Each command property is written under its own property name, so DialogAnswer appears as
		''' a DialogAnswer element even though its type is Answer.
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
	Partial Public Class BillingSettingsDefaultPaymentMethodDefaultPaymentMethod
		
		Private displayNameField As String
		
		''' <summary>
		''' This is the only data value in the class, and the Field type, not this class, decides
		''' how the value itself is represented.
		''' </summary>
		Private defaultPaymentMethodField As Field
		
		Private serviceCommandsField As BillingSettingsDefaultPaymentMethodDefaultPaymentMethodServiceCommands
		
		'''<remarks/>
		Public Property DisplayName() As String
			Get
				Return Me.displayNameField
			End Get
			Set
				' Assigning Nothing clears the name and removes its element from later XML output.
				Me.displayNameField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property DefaultPaymentMethod() As Field
			Get
				Return Me.defaultPaymentMethodField
			End Get
			Set
				Me.defaultPaymentMethodField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property ServiceCommands() As BillingSettingsDefaultPaymentMethodDefaultPaymentMethodServiceCommands
			Get
				' Returns Nothing until a command object is assigned, so reading commands through
				' this property needs that assignment first.
				Return Me.serviceCommandsField
			End Get
			Set
				Me.serviceCommandsField = value
			End Set
		End Property
	End Class
End Namespace
