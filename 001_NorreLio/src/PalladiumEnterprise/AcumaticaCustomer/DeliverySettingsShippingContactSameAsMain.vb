' Carries only the SameAsMain value for the shipping contact, together with a display name and a
' DeliverySettingsShippingContactSameAsMainServiceCommands object that holds DeleteRow,
' DialogAnswer and Attachment. Both classes are plain property bags over private fields.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace NorreLio.PalladiumEnterprise.AcumaticaCustomer
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2046.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.acumatica.com/typed/")>  _
	Partial Public Class DeliverySettingsShippingContactSameAsMainServiceCommands
		
		''' <summary>
		''' The element names come straight from these property names, because nothing renames them.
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
	Partial Public Class DeliverySettingsShippingContactSameAsMain
		
		Private displayNameField As String
		
		''' <summary>
		''' SameAsMain is a Field like the other values, and this class neither reacts to it nor
		''' touches any contact data when it changes.
		''' </summary>
		Private sameAsMainField As Field
		
		Private serviceCommandsField As DeliverySettingsShippingContactSameAsMainServiceCommands
		
		'''<remarks/>
		Public Property DisplayName() As String
			Get
				Return Me.displayNameField
			End Get
			Set
				' The name is stored unchecked, and a Nothing value omits the DisplayName element.
				Me.displayNameField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property SameAsMain() As Field
			Get
				Return Me.sameAsMainField
			End Get
			Set
				Me.sameAsMainField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property ServiceCommands() As DeliverySettingsShippingContactSameAsMainServiceCommands
			Get
				' The property is Nothing until assigned, because the getter does not create the
				' command object on demand.
				Return Me.serviceCommandsField
			End Get
			Set
				Me.serviceCommandsField = value
			End Set
		End Property
	End Class
End Namespace
