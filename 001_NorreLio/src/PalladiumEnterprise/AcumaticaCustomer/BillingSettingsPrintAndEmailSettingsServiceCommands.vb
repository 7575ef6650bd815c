' Holds the DeleteRow, DialogAnswer and Attachment commands for the print and email part of the
' billing settings, as three read-write properties over private fields with no logic. The command
' holder is declared here alone, without a data class beside it.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace NorreLio.PalladiumEnterprise.AcumaticaCustomer
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2046.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.acumatica.com/typed/")>  _
	Partial Public Class BillingSettingsPrintAndEmailSettingsServiceCommands
		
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
				' The setter keeps the assigned Answer without any checks.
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
End Namespace
