' Shapes one customer location row for XML exchange. Locations holds a display name and twelve
' values typed as Field, covering status, identity, region, tax zone, price class, sales account
' and sub, and a note. It also links to a LocationsServiceCommands object, which adds
' KeyLocationID, NewRow and RowNumber to the DeleteRow, DialogAnswer and Attachment found in every
' other command holder here. Every property simply reads or writes one private field.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace NorreLio.PalladiumEnterprise.AcumaticaCustomer
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2046.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.acumatica.com/typed/")>  _
	Partial Public Class LocationsServiceCommands
		
		''' <summary>
		''' The type is Key but the property is named KeyLocationID, so the element is written as
		''' KeyLocationID whatever the type is called.
		''' </summary>
		Private keyLocationIDField As Key
		
		Private newRowField As NewRow
		
		''' <summary>
		''' The value is stored without any range check, and the class places no limits on what
		''' RowNumber holds.
		''' </summary>
		Private rowNumberField As RowNumber
		
		Private deleteRowField As DeleteRow
		
		Private dialogAnswerField As Answer
		
		Private attachmentField As Attachment
		
		'''<remarks/>
		Public Property KeyLocationID() As Key
			Get
				Return Me.keyLocationIDField
			End Get
			Set
				Me.keyLocationIDField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property NewRow() As NewRow
			Get
				Return Me.newRowField
			End Get
			Set
				Me.newRowField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property RowNumber() As RowNumber
			Get
				Return Me.rowNumberField
			End Get
			Set
				Me.rowNumberField = value
			End Set
		End Property
		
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
	Partial Public Class Locations
		
		''' <summary>
		''' The class holds a single set of location values and no collection, so each Locations
		''' instance stands for one location.
		''' </summary>
		Private displayNameField As String
		
		Private activeField As Field
		
		''' <summary>
		''' IsDefault is an ordinary Field, and nothing here keeps only one location marked as
		''' default across instances.
		''' </summary>
		Private isDefaultField As Field
		
		''' <summary>
		''' LocationID is a data value, separate from the KeyLocationID command slot in
		''' LocationsServiceCommands, so setting one does not set the other.
		''' </summary>
		Private locationIDField As Field
		
		Private locationNameField As Field
		
		Private cityField As Field
		
		''' <summary>
		''' Unlike the address classes, a location carries City, Country and State but no address
		''' lines or postal code.
		''' </summary>
		Private countryField As Field
		
		Private stateField As Field
		
		Private taxZoneField As Field
		
		Private priceClassIDField As Field
		
		''' <summary>
		''' Sales account and sub are independent members, and neither setter affects the other.
		''' </summary>
		Private salesAccountField As Field
		
		Private salesSubField As Field
		
		Private noteTextField As Field
		
		Private serviceCommandsField As LocationsServiceCommands
		
		'''<remarks/>
		Public Property DisplayName() As String
			Get
				Return Me.displayNameField
			End Get
			Set
				' Any string, Nothing included, is stored unchecked, and a Nothing value drops the
				' element on output.
				Me.displayNameField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property Active() As Field
			Get
				Return Me.activeField
			End Get
			Set
				Me.activeField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property IsDefault() As Field
			Get
				Return Me.isDefaultField
			End Get
			Set
				Me.isDefaultField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property LocationID() As Field
			Get
				Return Me.locationIDField
			End Get
			Set
				Me.locationIDField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property LocationName() As Field
			Get
				Return Me.locationNameField
			End Get
			Set
				Me.locationNameField = value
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
		Public Property TaxZone() As Field
			Get
				Return Me.taxZoneField
			End Get
			Set
				Me.taxZoneField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property PriceClassID() As Field
			Get
				Return Me.priceClassIDField
			End Get
			Set
				Me.priceClassIDField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property SalesAccount() As Field
			Get
				Return Me.salesAccountField
			End Get
			Set
				Me.salesAccountField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property SalesSub() As Field
			Get
				Return Me.salesSubField
			End Get
			Set
				Me.salesSubField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property NoteText() As Field
			Get
				Return Me.noteTextField
			End Get
			Set
				Me.noteTextField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property ServiceCommands() As LocationsServiceCommands
			Get
				' Returns Nothing until a LocationsServiceCommands is assigned, so NewRow,
				' RowNumber and the other commands cannot be reached before then.
				Return Me.serviceCommandsField
			End Get
			Set
				Me.serviceCommandsField = value
			End Set
		End Property
	End Class
End Namespace
