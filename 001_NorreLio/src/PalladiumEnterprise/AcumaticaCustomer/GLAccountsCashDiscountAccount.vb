' Shapes three general-ledger account pairs of a customer record for XML exchange.
' GLAccountsCashDiscountAccount holds a display name plus account and sub values for cash
' discount, prepayment and COGS, each typed as Field. It also links to a
' GLAccountsCashDiscountAccountServiceCommands object that carries DeleteRow, DialogAnswer and
' Attachment. Despite the class name, all three pairs live here, and every property is a direct
' read or write of one private field.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace NorreLio.PalladiumEnterprise.AcumaticaCustomer
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2046.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.acumatica.com/typed/")>  _
	Partial Public Class GLAccountsCashDiscountAccountServiceCommands
		
		''' <summary>
		''' These command properties keep their own names as XML element names.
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
	Partial Public Class GLAccountsCashDiscountAccount
		
		Private displayNameField As String
		
		''' <summary>
		''' Each account field is followed by its matching sub field and the properties mirror that
		''' order, but the class does not check that both halves of a pair are set together.
		''' </summary>
		Private cashDiscountAccountField As Field
		
		Private cashDiscountSubField As Field
		
		Private prepaymentAccountField As Field
		
		Private prepaymentSubField As Field
		
		''' <summary>
		''' The backing field starts with a lower-case c, but the XML element takes the property
		''' name COGSAccount.
		''' </summary>
		Private cOGSAccountField As Field
		
		Private cOGSSubField As Field
		
		Private serviceCommandsField As GLAccountsCashDiscountAccountServiceCommands
		
		'''<remarks/>
		Public Property DisplayName() As String
			Get
				Return Me.displayNameField
			End Get
			Set
				' The setter keeps any string, including Nothing, and a Nothing value leaves the
				' element out when written.
				Me.displayNameField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property CashDiscountAccount() As Field
			Get
				Return Me.cashDiscountAccountField
			End Get
			Set
				' Setting the account does not touch CashDiscountSub; each half of the pair is
				' stored independently.
				Me.cashDiscountAccountField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property CashDiscountSub() As Field
			Get
				Return Me.cashDiscountSubField
			End Get
			Set
				Me.cashDiscountSubField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property PrepaymentAccount() As Field
			Get
				Return Me.prepaymentAccountField
			End Get
			Set
				Me.prepaymentAccountField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property PrepaymentSub() As Field
			Get
				Return Me.prepaymentSubField
			End Get
			Set
				Me.prepaymentSubField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property COGSAccount() As Field
			Get
				Return Me.cOGSAccountField
			End Get
			Set
				Me.cOGSAccountField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property COGSSub() As Field
			Get
				Return Me.cOGSSubField
			End Get
			Set
				Me.cOGSSubField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property ServiceCommands() As GLAccountsCashDiscountAccountServiceCommands
			Get
				' The getter never creates the command object itself, so one must be assigned
				' first.
				Return Me.serviceCommandsField
			End Get
			Set
				Me.serviceCommandsField = value
			End Set
		End Property
	End Class
End Namespace
