' Declares the data objects for screen AR303000 that travel as XML in the namespace set by each
' class's XmlTypeAttribute: ten section classes each hold a DisplayName string, a group of
' Field-typed values and a ServiceCommands property, and each ServiceCommands points to a matching
' commands class built from Key, NewRow, RowNumber, DeleteRow, Answer and Attachment objects.
' Nothing here computes a result; every property is a plain get/set over a private backing field,
' so data goes in when a caller or XmlSerializer assigns properties and comes back out unchanged
' when they are read. Instances are built through the implicit parameterless constructor, which
' XmlSerializer requires, and share no state. Option Strict Off lets this file use implicit
' narrowing conversions and late binding without compile errors.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace NorreLio.PalladiumEnterprise.AcumaticaWebReference
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2046.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.acumatica.com/generic/")>  _
    Partial Public Class AR303000PaymentMethodsServiceCommands
        
        ''' <summary>
        ''' Commands bundle reached through AR303000PaymentMethods.ServiceCommands; it carries
        ''' NewRow, RowNumber, DeleteRow and DialogAnswer but no Attachment. Each backing field
        ''' starts at its type's default value and changes only through the matching property
        ''' setter.
        ''' </summary>
        Private newRowField As NewRow
        
        ''' <summary>
        ''' RowNumber appears in only five of the ten commands classes: those for PaymentMethods,
        ''' DeliverySettingsCarrierAccounts, Salespersons, Contacts and Locations. Each of those
        ''' five also has NewRow.
        ''' </summary>
        Private rowNumberField As RowNumber
        
        ''' <summary>
        ''' Each of the ten commands classes in this namespace declares a DeleteRow field, so code
        ''' that handles commands generically can count on this member existing, though not on it
        ''' being set.
        ''' </summary>
        Private deleteRowField As DeleteRow
        
        ''' <summary>
        ''' The field is typed Answer but exposed as DialogAnswer; XmlSerializer names the element
        ''' after the property by default, so the XML carries DialogAnswer and renaming the property
        ''' would change the element name.
        ''' </summary>
        Private dialogAnswerField As Answer
        
        ''' <summary>
        ''' No validation or null check: the setter stores whatever it receives, including Nothing,
        ''' and the getter returns that same stored value, so callers must check before
        ''' dereferencing.
        ''' </summary>
        Public Property NewRow() As NewRow
            Get
                Return Me.newRowField
            End Get
            Set
                ' Assignment is the only way this backing field changes; XmlSerializer also uses
                ' this setter when it reads a NewRow element, so any logic added here runs during
                ' deserialization too.
                Me.newRowField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The property name doubles as the XML element name, so renaming RowNumber to, for
        ''' example, RowNo would emit RowNo and no longer line up with what the other side expects.
        ''' </summary>
        Public Property RowNumber() As RowNumber
            Get
                Return Me.rowNumberField
            End Get
            Set
                Me.rowNumberField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A read/write public property is what XmlSerializer picks up; making this ReadOnly would
        ''' drop DeleteRow from serialization without any compile error.
        ''' </summary>
        Public Property DeleteRow() As DeleteRow
            Get
                Return Me.deleteRowField
            End Get
            Set
                Me.deleteRowField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Setting DialogAnswer replaces any earlier Answer object outright; nothing here merges or
        ''' keeps the old one.
        ''' </summary>
        Public Property DialogAnswer() As Answer
            Get
                Return Me.dialogAnswerField
            End Get
            Set
                Me.dialogAnswerField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2046.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.acumatica.com/generic/")>  _
    Partial Public Class AR303000PaymentMethods
        
        ''' <summary>
        ''' Section object for payment methods. DisplayName is a plain String, while every other
        ''' data value is a Field object, so this class sets no type on those values; any parsing or
        ''' formatting depends on the Field type itself.
        ''' </summary>
        Private displayNameField As String
        
        ''' <summary>
        ''' IsDefault is held as a Field, not a Boolean, so this class does not restrict it to true
        ''' or false; whatever the Field carries is passed through unchanged.
        ''' </summary>
        Private isDefaultField As Field
        
        ''' <summary>
        ''' PaymentMethod shares its name with nothing in the commands class: the payment-methods
        ''' commands have no Key member, unlike carrier accounts, salespersons and locations.
        ''' </summary>
        Private paymentMethodField As Field
        
        Private descriptionField As Field
        
        Private cashAccountField As Field
        
        Private activeField As Field
        
        Private overrideField As Field
        
        ''' <summary>
        ''' Link to this section's commands bundle. It is not created on construction, so it stays
        ''' at its default until a caller or XmlSerializer assigns one; code reading
        ''' ServiceCommands.DeleteRow must first check that ServiceCommands is set.
        ''' </summary>
        Private serviceCommandsField As AR303000PaymentMethodsServiceCommands
        
        ''' <summary>
        ''' DisplayName is the only String-typed member of the class. When it is Nothing,
        ''' XmlSerializer writes no element for it instead of an empty one, so an unset name and an
        ''' empty name serialize differently.
        ''' </summary>
        Public Property DisplayName() As String
            Get
                Return Me.displayNameField
            End Get
            Set
                ' The setter accepts any string, including an empty one, with no trimming or
                ' length check.
                Me.displayNameField = value
            End Set
        End Property
        
        Public Property IsDefault() As Field
            Get
                Return Me.isDefaultField
            End Get
            Set
                Me.isDefaultField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Like every Field-typed property in this namespace, this getter returns exactly what was
        ''' last assigned and never builds a Field on demand.
        ''' </summary>
        Public Property PaymentMethod() As Field
            Get
                Return Me.paymentMethodField
            End Get
            Set
                Me.paymentMethodField = value
            End Set
        End Property
        
        Public Property Description() As Field
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' CashAccount also appears on AR303000BillingSettingsProcCenterID; the two are independent
        ''' fields on different objects and setting one does not affect the other.
        ''' </summary>
        Public Property CashAccount() As Field
            Get
                Return Me.cashAccountField
            End Get
            Set
                Me.cashAccountField = value
            End Set
        End Property
        
        Public Property Active() As Field
            Get
                Return Me.activeField
            End Get
            Set
                Me.activeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Override is not a reserved word in Visual Basic (Overrides is), so unlike [Default] in
        ''' AR303000Salespersons it needs no brackets.
        ''' </summary>
        Public Property Override() As Field
            Get
                Return Me.overrideField
            End Get
            Set
                Me.overrideField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The declared type is the payment-methods commands class, so a commands object from
        ''' another section, such as AR303000ContactsServiceCommands, cannot be assigned here.
        ''' </summary>
        Public Property ServiceCommands() As AR303000PaymentMethodsServiceCommands
            Get
                Return Me.serviceCommandsField
            End Get
            Set
                Me.serviceCommandsField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2046.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.acumatica.com/generic/")>  _
    Partial Public Class AR303000BillingSettingsProcCenterIDServiceCommands
        
        ''' <summary>
        ''' Commands bundle for AR303000BillingSettingsProcCenterID. Like the summary-balance,
        ''' unreleased-balance, delivery-settings and GL-accounts commands, it has DeleteRow,
        ''' DialogAnswer and Attachment but no NewRow or RowNumber.
        ''' </summary>
        Private deleteRowField As DeleteRow
        
        Private dialogAnswerField As Answer
        
        ''' <summary>
        ''' Attachment is present in six commands classes: those for BillingSettingsProcCenterID,
        ''' CustomerSummaryBalance, GeneralInfoUnreleasedBalance, Contacts, DeliverySettings,
        ''' GLAccounts and Locations minus those lacking it; among list-style bundles only Contacts
        ''' and Locations carry both NewRow and Attachment.
        ''' </summary>
        Private attachmentField As Attachment
        
        ''' <summary>
        ''' Same shape as every other property here: a getter returning the backing field and a
        ''' setter overwriting it, with no events or change tracking, so nothing is notified when a
        ''' command is swapped.
        ''' </summary>
        Public Property DeleteRow() As DeleteRow
            Get
                Return Me.deleteRowField
            End Get
            Set
                Me.deleteRowField = value
            End Set
        End Property
        
        Public Property DialogAnswer() As Answer
            Get
                Return Me.dialogAnswerField
            End Get
            Set
                Me.dialogAnswerField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Attachment may be left unset; XmlSerializer omits a member whose value is Nothing, so an
        ''' unset Attachment produces no element at all.
        ''' </summary>
        Public Property Attachment() As Attachment
            Get
                Return Me.attachmentField
            End Get
            Set
                Me.attachmentField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2046.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.acumatica.com/generic/")>  _
    Partial Public Class AR303000BillingSettingsProcCenterID
        
        ''' <summary>
        ''' Section object for a processing-center row; it has four Field values plus the usual
        ''' DisplayName and ServiceCommands.
        ''' </summary>
        Private displayNameField As String
        
        ''' <summary>
        ''' ProcCenterID has no matching Key member in the commands bundle above, unlike LocationID
        ''' and SalespersonID in other sections.
        ''' </summary>
        Private procCenterIDField As Field
        
        Private customerProfileIDField As Field
        
        Private cashAccountField As Field
        
        ''' <summary>
        ''' CardAccountNo is stored as given; this class does no masking or formatting of the value
        ''' before it is serialized.
        ''' </summary>
        Private cardAccountNoField As Field
        
        Private serviceCommandsField As AR303000BillingSettingsProcCenterIDServiceCommands
        
        Public Property DisplayName() As String
            Get
                Return Me.displayNameField
            End Get
            Set
                Me.displayNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The getter and setter touch only procCenterIDField, so the properties of this class are
        ''' independent and can be set in any order.
        ''' </summary>
        Public Property ProcCenterID() As Field
            Get
                Return Me.procCenterIDField
            End Get
            Set
                Me.procCenterIDField = value
            End Set
        End Property
        
        Public Property CustomerProfileID() As Field
            Get
                Return Me.customerProfileIDField
            End Get
            Set
                Me.customerProfileIDField = value
            End Set
        End Property
        
        Public Property CashAccount() As Field
            Get
                Return Me.cashAccountField
            End Get
            Set
                Me.cashAccountField = value
            End Set
        End Property
        
        Public Property CardAccountNo() As Field
            Get
                Return Me.cardAccountNoField
            End Get
            Set
                Me.cardAccountNoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Points at the processing-center commands class; the reference can be shared by several
        ''' section objects, since nothing here copies it or ties it to one owner.
        ''' </summary>
        Public Property ServiceCommands() As AR303000BillingSettingsProcCenterIDServiceCommands
            Get
                Return Me.serviceCommandsField
            End Get
            Set
                ' Overwrites any earlier commands object; the old one is not cleared or disposed.
                Me.serviceCommandsField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2046.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.acumatica.com/generic/")>  _
    Partial Public Class AR303000DeliverySettingsCarrierAccountsServiceCommands
        
        ''' <summary>
        ''' Commands bundle for carrier accounts. KeyCarrier pairs by name with the Carrier property
        ''' of AR303000DeliverySettingsCarrierAccounts; this class itself does nothing to keep the
        ''' two in step.
        ''' </summary>
        Private keyCarrierField As Key
        
        ''' <summary>
        ''' NewRow sits alongside KeyCarrier here; whether both may be set at once is not decided in
        ''' this class, which stores each independently.
        ''' </summary>
        Private newRowField As NewRow
        
        Private rowNumberField As RowNumber
        
        Private deleteRowField As DeleteRow
        
        Private dialogAnswerField As Answer
        
        ''' <summary>
        ''' KeyCarrier is the only Key member of this bundle, whereas the salespersons bundle has
        ''' two (KeySalespersonID and KeyLocationID).
        ''' </summary>
        Public Property KeyCarrier() As Key
            Get
                Return Me.keyCarrierField
            End Get
            Set
                ' Stores the Key as given; assigning Nothing clears it, which XmlSerializer then
                ' leaves out of the output.
                Me.keyCarrierField = value
            End Set
        End Property
        
        Public Property NewRow() As NewRow
            Get
                Return Me.newRowField
            End Get
            Set
                Me.newRowField = value
            End Set
        End Property
        
        Public Property RowNumber() As RowNumber
            Get
                Return Me.rowNumberField
            End Get
            Set
                Me.rowNumberField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DeleteRow here has the same type as in every other bundle, so one DeleteRow object can
        ''' be assigned to bundles of different sections.
        ''' </summary>
        Public Property DeleteRow() As DeleteRow
            Get
                Return Me.deleteRowField
            End Get
            Set
                Me.deleteRowField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DialogAnswer is the last member of this bundle; carrier-account commands carry no
        ''' Attachment.
        ''' </summary>
        Public Property DialogAnswer() As Answer
            Get
                Return Me.dialogAnswerField
            End Get
            Set
                Me.dialogAnswerField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2046.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.acumatica.com/generic/")>  _
    Partial Public Class AR303000DeliverySettingsCarrierAccounts
        
        ''' <summary>
        ''' Section object for carrier accounts, holding four Field values besides DisplayName and
        ''' ServiceCommands.
        ''' </summary>
        Private displayNameField As String
        
        ''' <summary>
        ''' Active also appears on the payment-methods, contacts and locations sections; each is a
        ''' separate Field on its own object.
        ''' </summary>
        Private activeField As Field
        
        Private carrierField As Field
        
        Private carrierAccountField As Field
        
        ''' <summary>
        ''' PostalCode appears here and on AR303000DeliverySettings; the two are not linked, and
        ''' setting one leaves the other unchanged.
        ''' </summary>
        Private postalCodeField As Field
        
        Private serviceCommandsField As AR303000DeliverySettingsCarrierAccountsServiceCommands
        
        Public Property DisplayName() As String
            Get
                Return Me.displayNameField
            End Get
            Set
                Me.displayNameField = value
            End Set
        End Property
        
        Public Property Active() As Field
            Get
                Return Me.activeField
            End Get
            Set
                Me.activeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Carrier is the Field whose name matches the KeyCarrier member of the commands bundle.
        ''' </summary>
        Public Property Carrier() As Field
            Get
                Return Me.carrierField
            End Get
            Set
                Me.carrierField = value
            End Set
        End Property
        
        Public Property CarrierAccount() As Field
            Get
                Return Me.carrierAccountField
            End Get
            Set
                Me.carrierAccountField = value
            End Set
        End Property
        
        Public Property PostalCode() As Field
            Get
                Return Me.postalCodeField
            End Get
            Set
                Me.postalCodeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Typed to the carrier-accounts commands class, which is the only bundle that has a
        ''' KeyCarrier member.
        ''' </summary>
        Public Property ServiceCommands() As AR303000DeliverySettingsCarrierAccountsServiceCommands
            Get
                Return Me.serviceCommandsField
            End Get
            Set
                Me.serviceCommandsField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2046.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.acumatica.com/generic/")>  _
    Partial Public Class AR303000CustomerSummaryBalanceServiceCommands
        
        ''' <summary>
        ''' Commands bundle for the customer summary balance: DeleteRow, DialogAnswer and
        ''' Attachment, the same three members as the billing, unreleased-balance, delivery-settings
        ''' and GL-accounts bundles.
        ''' </summary>
        Private deleteRowField As DeleteRow
        
        Private dialogAnswerField As Answer
        
        Private attachmentField As Attachment
        
        ''' <summary>
        ''' The three bundles with this exact member set are still distinct types, so a
        ''' summary-balance bundle cannot be assigned where another section's bundle is expected.
        ''' </summary>
        Public Property DeleteRow() As DeleteRow
            Get
                Return Me.deleteRowField
            End Get
            Set
                Me.deleteRowField = value
            End Set
        End Property
        
        Public Property DialogAnswer() As Answer
            Get
                Return Me.dialogAnswerField
            End Get
            Set
                Me.dialogAnswerField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Returns and stores the Attachment reference with no copy made by this class.
        ''' </summary>
        Public Property Attachment() As Attachment
            Get
                Return Me.attachmentField
            End Get
            Set
                Me.attachmentField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2046.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.acumatica.com/generic/")>  _
    Partial Public Class AR303000CustomerSummaryBalance
        
        ''' <summary>
        ''' Section object for balances; its three Field values are held as Field objects, not
        ''' numbers, so this class does no arithmetic and does not relate Balance to
        ''' ConsolidatedBalance.
        ''' </summary>
        Private displayNameField As String
        
        ''' <summary>
        ''' Balance is stored as given; any figure it carries is neither checked nor rounded here.
        ''' </summary>
        Private balanceField As Field
        
        ''' <summary>
        ''' ConsolidatedBalance is independent of Balance in this class; changing one never updates
        ''' the other.
        ''' </summary>
        Private consolidatedBalanceField As Field
        
        ''' <summary>
        ''' PrepaymentsBalance, like the other balance fields, stays at its default until assigned.
        ''' </summary>
        Private prepaymentsBalanceField As Field
        
        Private serviceCommandsField As AR303000CustomerSummaryBalanceServiceCommands
        
        Public Property DisplayName() As String
            Get
                Return Me.displayNameField
            End Get
            Set
                Me.displayNameField = value
            End Set
        End Property
        
        Public Property Balance() As Field
            Get
                Return Me.balanceField
            End Get
            Set
                Me.balanceField = value
            End Set
        End Property
        
        Public Property ConsolidatedBalance() As Field
            Get
                Return Me.consolidatedBalanceField
            End Get
            Set
                Me.consolidatedBalanceField = value
            End Set
        End Property
        
        Public Property PrepaymentsBalance() As Field
            Get
                Return Me.prepaymentsBalanceField
            End Get
            Set
                Me.prepaymentsBalanceField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Linked to the summary-balance commands class; it remains at its default value unless
        ''' assigned.
        ''' </summary>
        Public Property ServiceCommands() As AR303000CustomerSummaryBalanceServiceCommands
            Get
                Return Me.serviceCommandsField
            End Get
            Set
                Me.serviceCommandsField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2046.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.acumatica.com/generic/")>  _
    Partial Public Class AR303000GeneralInfoUnreleasedBalanceServiceCommands
        
        ''' <summary>
        ''' Commands bundle for the unreleased-balance section, with the same three members as the
        ''' summary-balance bundle.
        ''' </summary>
        Private deleteRowField As DeleteRow
        
        Private dialogAnswerField As Answer
        
        Private attachmentField As Attachment
        
        ''' <summary>
        ''' Each property here reads and writes only its own field, so setting DeleteRow leaves
        ''' DialogAnswer and Attachment untouched.
        ''' </summary>
        Public Property DeleteRow() As DeleteRow
            Get
                Return Me.deleteRowField
            End Get
            Set
                Me.deleteRowField = value
            End Set
        End Property
        
        Public Property DialogAnswer() As Answer
            Get
                Return Me.dialogAnswerField
            End Get
            Set
                Me.dialogAnswerField = value
            End Set
        End Property
        
        Public Property Attachment() As Attachment
            Get
                Return Me.attachmentField
            End Get
            Set
                Me.attachmentField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2046.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.acumatica.com/generic/")>  _
    Partial Public Class AR303000GeneralInfoUnreleasedBalance
        
        ''' <summary>
        ''' Section object holding UnreleasedBalance, OpenOrdersBalance, RemainingCreditLimit and
        ''' FirstDueDate as Field values.
        ''' </summary>
        Private displayNameField As String
        
        Private unreleasedBalanceField As Field
        
        Private openOrdersBalanceField As Field
        
        ''' <summary>
        ''' RemainingCreditLimit is stored, not derived: this class does not compute it from any
        ''' balance, so a caller setting balances must set it separately if it should change.
        ''' </summary>
        Private remainingCreditLimitField As Field
        
        ''' <summary>
        ''' FirstDueDate is a Field, not a Date, so no date parsing or time-zone handling happens in
        ''' this class.
        ''' </summary>
        Private firstDueDateField As Field
        
        Private serviceCommandsField As AR303000GeneralInfoUnreleasedBalanceServiceCommands
        
        Public Property DisplayName() As String
            Get
                Return Me.displayNameField
            End Get
            Set
                Me.displayNameField = value
            End Set
        End Property
        
        Public Property UnreleasedBalance() As Field
            Get
                Return Me.unreleasedBalanceField
            End Get
            Set
                Me.unreleasedBalanceField = value
            End Set
        End Property
        
        Public Property OpenOrdersBalance() As Field
            Get
                Return Me.openOrdersBalanceField
            End Get
            Set
                Me.openOrdersBalanceField = value
            End Set
        End Property
        
        Public Property RemainingCreditLimit() As Field
            Get
                Return Me.remainingCreditLimitField
            End Get
            Set
                Me.remainingCreditLimitField = value
            End Set
        End Property
        
        Public Property FirstDueDate() As Field
            Get
                Return Me.firstDueDateField
            End Get
            Set
                Me.firstDueDateField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Linked to the unreleased-balance commands class, stored as given.
        ''' </summary>
        Public Property ServiceCommands() As AR303000GeneralInfoUnreleasedBalanceServiceCommands
            Get
                Return Me.serviceCommandsField
            End Get
            Set
                Me.serviceCommandsField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2046.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.acumatica.com/generic/")>  _
    Partial Public Class AR303000SalespersonsServiceCommands
        
        ''' <summary>
        ''' Commands bundle for salespersons; it has two Key members, KeySalespersonID and
        ''' KeyLocationID, matching by name the SalespersonID and LocationID fields of
        ''' AR303000Salespersons.
        ''' </summary>
        Private keySalespersonIDField As Key
        
        ''' <summary>
        ''' KeyLocationID is also declared in AR303000LocationsServiceCommands; the two fields
        ''' belong to different classes and share nothing.
        ''' </summary>
        Private keyLocationIDField As Key
        
        ''' <summary>
        ''' NewRow, RowNumber, DeleteRow and DialogAnswer follow the two Key members; this bundle
        ''' carries no Attachment.
        ''' </summary>
        Private newRowField As NewRow
        
        Private rowNumberField As RowNumber
        
        Private deleteRowField As DeleteRow
        
        Private dialogAnswerField As Answer
        
        ''' <summary>
        ''' The property name sets the element name, so KeySalespersonID must keep this exact
        ''' spelling to match the XML it is read from.
        ''' </summary>
        Public Property KeySalespersonID() As Key
            Get
                Return Me.keySalespersonIDField
            End Get
            Set
                Me.keySalespersonIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Independent of KeySalespersonID: setting one Key leaves the other at whatever it held
        ''' before.
        ''' </summary>
        Public Property KeyLocationID() As Key
            Get
                Return Me.keyLocationIDField
            End Get
            Set
                Me.keyLocationIDField = value
            End Set
        End Property
        
        Public Property NewRow() As NewRow
            Get
                Return Me.newRowField
            End Get
            Set
                Me.newRowField = value
            End Set
        End Property
        
        Public Property RowNumber() As RowNumber
            Get
                Return Me.rowNumberField
            End Get
            Set
                Me.rowNumberField = value
            End Set
        End Property
        
        Public Property DeleteRow() As DeleteRow
            Get
                Return Me.deleteRowField
            End Get
            Set
                Me.deleteRowField = value
            End Set
        End Property
        
        Public Property DialogAnswer() As Answer
            Get
                Return Me.dialogAnswerField
            End Get
            Set
                Me.dialogAnswerField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2046.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.acumatica.com/generic/")>  _
    Partial Public Class AR303000Salespersons
        
        ''' <summary>
        ''' Section object for salespersons, with six Field values besides DisplayName and
        ''' ServiceCommands.
        ''' </summary>
        Private displayNameField As String
        
        ''' <summary>
        ''' SalespersonID and LocationID together are the two values whose names match the Key
        ''' members of the commands bundle.
        ''' </summary>
        Private salespersonIDField As Field
        
        Private nameField As Field
        
        Private locationIDField As Field
        
        Private locationNameField As Field
        
        ''' <summary>
        ''' Commission is a Field, so no rate check or range limit is applied here.
        ''' </summary>
        Private commissionField As Field
        
        ''' <summary>
        ''' The backing field can be called defaultField without brackets because only the bare word
        ''' Default is reserved.
        ''' </summary>
        Private defaultField As Field
        
        Private serviceCommandsField As AR303000SalespersonsServiceCommands
        
        Public Property DisplayName() As String
            Get
                Return Me.displayNameField
            End Get
            Set
                Me.displayNameField = value
            End Set
        End Property
        
        Public Property SalespersonID() As Field
            Get
                Return Me.salespersonIDField
            End Get
            Set
                Me.salespersonIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Name also appears on AR303000Contacts; each is its own Field on its own object.
        ''' </summary>
        Public Property Name() As Field
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property LocationID() As Field
            Get
                Return Me.locationIDField
            End Get
            Set
                Me.locationIDField = value
            End Set
        End Property
        
        Public Property LocationName() As Field
            Get
                Return Me.locationNameField
            End Get
            Set
                Me.locationNameField = value
            End Set
        End Property
        
        Public Property Commission() As Field
            Get
                Return Me.commissionField
            End Get
            Set
                Me.commissionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Brackets are needed because Default is a reserved word in Visual Basic; they only escape
        ''' the name, so the property is still called Default and XmlSerializer writes an element
        ''' named Default.
        ''' </summary>
        Public Property [Default]() As Field
            Get
                Return Me.defaultField
            End Get
            Set
                Me.defaultField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Linked to the salespersons commands class, the only bundle with a KeySalespersonID
        ''' member.
        ''' </summary>
        Public Property ServiceCommands() As AR303000SalespersonsServiceCommands
            Get
                Return Me.serviceCommandsField
            End Get
            Set
                Me.serviceCommandsField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2046.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.acumatica.com/generic/")>  _
    Partial Public Class AR303000ContactsServiceCommands
        
        ''' <summary>
        ''' Commands bundle for contacts: NewRow, RowNumber, DeleteRow, DialogAnswer and Attachment,
        ''' with no Key member.
        ''' </summary>
        Private newRowField As NewRow
        
        Private rowNumberField As RowNumber
        
        Private deleteRowField As DeleteRow
        
        Private dialogAnswerField As Answer
        
        ''' <summary>
        ''' Along with the locations bundle, this is one of two bundles holding both row commands
        ''' (NewRow, RowNumber) and an Attachment.
        ''' </summary>
        Private attachmentField As Attachment
        
        Public Property NewRow() As NewRow
            Get
                Return Me.newRowField
            End Get
            Set
                Me.newRowField = value
            End Set
        End Property
        
        Public Property RowNumber() As RowNumber
            Get
                Return Me.rowNumberField
            End Get
            Set
                Me.rowNumberField = value
            End Set
        End Property
        
        Public Property DeleteRow() As DeleteRow
            Get
                Return Me.deleteRowField
            End Get
            Set
                Me.deleteRowField = value
            End Set
        End Property
        
        Public Property DialogAnswer() As Answer
            Get
                Return Me.dialogAnswerField
            End Get
            Set
                Me.dialogAnswerField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Stored as given; an Attachment assigned here is separate from any held by other bundles
        ''' unless the same object is assigned to both.
        ''' </summary>
        Public Property Attachment() As Attachment
            Get
                Return Me.attachmentField
            End Get
            Set
                Me.attachmentField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2046.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.acumatica.com/generic/")>  _
    Partial Public Class AR303000Contacts
        
        ''' <summary>
        ''' Section object for contacts, holding seven Field values besides DisplayName and
        ''' ServiceCommands.
        ''' </summary>
        Private displayNameField As String
        
        Private activeField As Field
        
        Private positionField As Field
        
        Private nameField As Field
        
        Private cityField As Field
        
        ''' <summary>
        ''' Email is stored as given; no address format check is made here.
        ''' </summary>
        Private emailField As Field
        
        ''' <summary>
        ''' Phone1 is stored as given; no format or digit check is made here.
        ''' </summary>
        Private phone1Field As Field
        
        ''' <summary>
        ''' NoteText also appears on AR303000Locations; the two are not linked.
        ''' </summary>
        Private noteTextField As Field
        
        Private serviceCommandsField As AR303000ContactsServiceCommands
        
        Public Property DisplayName() As String
            Get
                Return Me.displayNameField
            End Get
            Set
                Me.displayNameField = value
            End Set
        End Property
        
        Public Property Active() As Field
            Get
                Return Me.activeField
            End Get
            Set
                Me.activeField = value
            End Set
        End Property
        
        Public Property Position() As Field
            Get
                Return Me.positionField
            End Get
            Set
                Me.positionField = value
            End Set
        End Property
        
        Public Property Name() As Field
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property City() As Field
            Get
                Return Me.cityField
            End Get
            Set
                Me.cityField = value
            End Set
        End Property
        
        Public Property Email() As Field
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = value
            End Set
        End Property
        
        Public Property Phone1() As Field
            Get
                Return Me.phone1Field
            End Get
            Set
                Me.phone1Field = value
            End Set
        End Property
        
        Public Property NoteText() As Field
            Get
                Return Me.noteTextField
            End Get
            Set
                Me.noteTextField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Linked to the contacts commands class.
        ''' </summary>
        Public Property ServiceCommands() As AR303000ContactsServiceCommands
            Get
                Return Me.serviceCommandsField
            End Get
            Set
                Me.serviceCommandsField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2046.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.acumatica.com/generic/")>  _
    Partial Public Class AR303000DeliverySettingsServiceCommands
        
        ''' <summary>
        ''' Commands bundle for delivery settings, with the same DeleteRow, DialogAnswer and
        ''' Attachment trio as the balance and GL-accounts bundles.
        ''' </summary>
        Private deleteRowField As DeleteRow
        
        Private dialogAnswerField As Answer
        
        Private attachmentField As Attachment
        
        Public Property DeleteRow() As DeleteRow
            Get
                Return Me.deleteRowField
            End Get
            Set
                Me.deleteRowField = value
            End Set
        End Property
        
        Public Property DialogAnswer() As Answer
            Get
                Return Me.dialogAnswerField
            End Get
            Set
                Me.dialogAnswerField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The getter hands back the stored Attachment; nothing is loaded or fetched when it is
        ''' read.
        ''' </summary>
        Public Property Attachment() As Attachment
            Get
                Return Me.attachmentField
            End Get
            Set
                Me.attachmentField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2046.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.acumatica.com/generic/")>  _
    Partial Public Class AR303000DeliverySettings
        
        ''' <summary>
        ''' Section object for delivery settings, the largest class here with 26 Field values
        ''' besides DisplayName and ServiceCommands; each has its own backing field and nothing ties
        ''' one to another.
        ''' </summary>
        Private displayNameField As String
        
        ''' <summary>
        ''' The two SameAsMain fields are stored like any other value; this class does not clear or
        ''' fill the address fields when they change.
        ''' </summary>
        Private sameAsMainIsContactSameAsMainField As Field
        
        Private sameAsMainIsAddressSameAsMainField As Field
        
        ''' <summary>
        ''' Validated is stored, not computed: setting the address fields does not reset it.
        ''' </summary>
        Private validatedField As Field
        
        ''' <summary>
        ''' AddressLine1, AddressLine2, City, Country, State and PostalCode are separate Field
        ''' values with no cross-checks between them.
        ''' </summary>
        Private addressLine1Field As Field
        
        Private addressLine2Field As Field
        
        Private cityField As Field
        
        Private countryField As Field
        
        Private stateField As Field
        
        Private postalCodeField As Field
        
        Private locationNameField As Field
        
        Private taxRegistrationIDField As Field
        
        Private taxZoneField As Field
        
        Private entityUsageTypeField As Field
        
        Private shippingBranchField As Field
        
        Private priceClassIDField As Field
        
        Private warehouseField As Field
        
        Private shipViaField As Field
        
        Private shippingTermsField As Field
        
        Private shippingZoneIDField As Field
        
        ''' <summary>
        ''' The backing field is fOBPointField, with a lowercase f before OBPoint, while the
        ''' property is FOBPoint; XmlSerializer uses the property name, so the element is FOBPoint.
        ''' </summary>
        Private fOBPointField As Field
        
        Private residentialDeliveryField As Field
        
        Private saturdayDeliveryField As Field
        
        Private insuranceField As Field
        
        Private shippingRuleField As Field
        
        Private orderPriorityField As Field
        
        ''' <summary>
        ''' LeadTimeDays is a Field, so no integer conversion or range check happens here.
        ''' </summary>
        Private leadTimeDaysField As Field
        
        Private serviceCommandsField As AR303000DeliverySettingsServiceCommands
        
        Public Property DisplayName() As String
            Get
                Return Me.displayNameField
            End Get
            Set
                Me.displayNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Property names carry the full compound names, such as SameAsMainIsContactSameAsMain, and
        ''' XmlSerializer writes them as element names exactly as spelled.
        ''' </summary>
        Public Property SameAsMainIsContactSameAsMain() As Field
            Get
                Return Me.sameAsMainIsContactSameAsMainField
            End Get
            Set
                Me.sameAsMainIsContactSameAsMainField = value
            End Set
        End Property
        
        Public Property SameAsMainIsAddressSameAsMain() As Field
            Get
                Return Me.sameAsMainIsAddressSameAsMainField
            End Get
            Set
                Me.sameAsMainIsAddressSameAsMainField = value
            End Set
        End Property
        
        Public Property Validated() As Field
            Get
                Return Me.validatedField
            End Get
            Set
                Me.validatedField = value
            End Set
        End Property
        
        Public Property AddressLine1() As Field
            Get
                Return Me.addressLine1Field
            End Get
            Set
                Me.addressLine1Field = value
            End Set
        End Property
        
        Public Property AddressLine2() As Field
            Get
                Return Me.addressLine2Field
            End Get
            Set
                Me.addressLine2Field = value
            End Set
        End Property
        
        Public Property City() As Field
            Get
                Return Me.cityField
            End Get
            Set
                Me.cityField = value
            End Set
        End Property
        
        Public Property Country() As Field
            Get
                Return Me.countryField
            End Get
            Set
                Me.countryField = value
            End Set
        End Property
        
        Public Property State() As Field
            Get
                Return Me.stateField
            End Get
            Set
                Me.stateField = value
            End Set
        End Property
        
        Public Property PostalCode() As Field
            Get
                Return Me.postalCodeField
            End Get
            Set
                Me.postalCodeField = value
            End Set
        End Property
        
        Public Property LocationName() As Field
            Get
                Return Me.locationNameField
            End Get
            Set
                Me.locationNameField = value
            End Set
        End Property
        
        Public Property TaxRegistrationID() As Field
            Get
                Return Me.taxRegistrationIDField
            End Get
            Set
                Me.taxRegistrationIDField = value
            End Set
        End Property
        
        Public Property TaxZone() As Field
            Get
                Return Me.taxZoneField
            End Get
            Set
                Me.taxZoneField = value
            End Set
        End Property
        
        Public Property EntityUsageType() As Field
            Get
                Return Me.entityUsageTypeField
            End Get
            Set
                Me.entityUsageTypeField = value
            End Set
        End Property
        
        Public Property ShippingBranch() As Field
            Get
                Return Me.shippingBranchField
            End Get
            Set
                Me.shippingBranchField = value
            End Set
        End Property
        
        Public Property PriceClassID() As Field
            Get
                Return Me.priceClassIDField
            End Get
            Set
                Me.priceClassIDField = value
            End Set
        End Property
        
        Public Property Warehouse() As Field
            Get
                Return Me.warehouseField
            End Get
            Set
                Me.warehouseField = value
            End Set
        End Property
        
        Public Property ShipVia() As Field
            Get
                Return Me.shipViaField
            End Get
            Set
                Me.shipViaField = value
            End Set
        End Property
        
        Public Property ShippingTerms() As Field
            Get
                Return Me.shippingTermsField
            End Get
            Set
                Me.shippingTermsField = value
            End Set
        End Property
        
        Public Property ShippingZoneID() As Field
            Get
                Return Me.shippingZoneIDField
            End Get
            Set
                Me.shippingZoneIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Renaming this property to FobPoint would change the element name, since XML names are
        ''' case-sensitive.
        ''' </summary>
        Public Property FOBPoint() As Field
            Get
                Return Me.fOBPointField
            End Get
            Set
                Me.fOBPointField = value
            End Set
        End Property
        
        Public Property ResidentialDelivery() As Field
            Get
                Return Me.residentialDeliveryField
            End Get
            Set
                Me.residentialDeliveryField = value
            End Set
        End Property
        
        Public Property SaturdayDelivery() As Field
            Get
                Return Me.saturdayDeliveryField
            End Get
            Set
                Me.saturdayDeliveryField = value
            End Set
        End Property
        
        Public Property Insurance() As Field
            Get
                Return Me.insuranceField
            End Get
            Set
                Me.insuranceField = value
            End Set
        End Property
        
        Public Property ShippingRule() As Field
            Get
                Return Me.shippingRuleField
            End Get
            Set
                Me.shippingRuleField = value
            End Set
        End Property
        
        Public Property OrderPriority() As Field
            Get
                Return Me.orderPriorityField
            End Get
            Set
                Me.orderPriorityField = value
            End Set
        End Property
        
        Public Property LeadTimeDays() As Field
            Get
                Return Me.leadTimeDaysField
            End Get
            Set
                Me.leadTimeDaysField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Linked to the delivery-settings commands class.
        ''' </summary>
        Public Property ServiceCommands() As AR303000DeliverySettingsServiceCommands
            Get
                Return Me.serviceCommandsField
            End Get
            Set
                Me.serviceCommandsField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2046.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.acumatica.com/generic/")>  _
    Partial Public Class AR303000GLAccountsServiceCommands
        
        ''' <summary>
        ''' Commands bundle for GL accounts, again DeleteRow, DialogAnswer and Attachment only.
        ''' </summary>
        Private deleteRowField As DeleteRow
        
        Private dialogAnswerField As Answer
        
        Private attachmentField As Attachment
        
        Public Property DeleteRow() As DeleteRow
            Get
                Return Me.deleteRowField
            End Get
            Set
                Me.deleteRowField = value
            End Set
        End Property
        
        Public Property DialogAnswer() As Answer
            Get
                Return Me.dialogAnswerField
            End Get
            Set
                Me.dialogAnswerField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same plain get/set as the other Attachment properties; no events are raised on change.
        ''' </summary>
        Public Property Attachment() As Attachment
            Get
                Return Me.attachmentField
            End Get
            Set
                Me.attachmentField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2046.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.acumatica.com/generic/")>  _
    Partial Public Class AR303000GLAccounts
        
        ''' <summary>
        ''' Section object for GL accounts: four pairs of account and sub values (AR, sales,
        ''' discount, freight), each stored as its own Field.
        ''' </summary>
        Private displayNameField As String
        
        ''' <summary>
        ''' The backing field is aRAccountField while the property is ARAccount; only the property
        ''' name reaches the XML.
        ''' </summary>
        Private aRAccountField As Field
        
        ''' <summary>
        ''' Each Sub field is independent of its Account partner; this class does not require both
        ''' to be set together.
        ''' </summary>
        Private aRSubField As Field
        
        ''' <summary>
        ''' SalesAccount and SalesSub also appear on AR303000Locations; those are separate objects.
        ''' </summary>
        Private salesAccountField As Field
        
        Private salesSubField As Field
        
        Private discountAccountField As Field
        
        Private discountSubField As Field
        
        Private freightAccountField As Field
        
        Private freightSubField As Field
        
        Private serviceCommandsField As AR303000GLAccountsServiceCommands
        
        Public Property DisplayName() As String
            Get
                Return Me.displayNameField
            End Get
            Set
                Me.displayNameField = value
            End Set
        End Property
        
        Public Property ARAccount() As Field
            Get
                Return Me.aRAccountField
            End Get
            Set
                Me.aRAccountField = value
            End Set
        End Property
        
        Public Property ARSub() As Field
            Get
                Return Me.aRSubField
            End Get
            Set
                Me.aRSubField = value
            End Set
        End Property
        
        Public Property SalesAccount() As Field
            Get
                Return Me.salesAccountField
            End Get
            Set
                Me.salesAccountField = value
            End Set
        End Property
        
        Public Property SalesSub() As Field
            Get
                Return Me.salesSubField
            End Get
            Set
                Me.salesSubField = value
            End Set
        End Property
        
        Public Property DiscountAccount() As Field
            Get
                Return Me.discountAccountField
            End Get
            Set
                Me.discountAccountField = value
            End Set
        End Property
        
        Public Property DiscountSub() As Field
            Get
                Return Me.discountSubField
            End Get
            Set
                Me.discountSubField = value
            End Set
        End Property
        
        Public Property FreightAccount() As Field
            Get
                Return Me.freightAccountField
            End Get
            Set
                Me.freightAccountField = value
            End Set
        End Property
        
        Public Property FreightSub() As Field
            Get
                Return Me.freightSubField
            End Get
            Set
                Me.freightSubField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Linked to the GL-accounts commands class.
        ''' </summary>
        Public Property ServiceCommands() As AR303000GLAccountsServiceCommands
            Get
                Return Me.serviceCommandsField
            End Get
            Set
                Me.serviceCommandsField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2046.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.acumatica.com/generic/")>  _
    Partial Public Class AR303000LocationsServiceCommands
        
        ''' <summary>
        ''' Commands bundle for locations, the widest one: KeyLocationID, NewRow, RowNumber,
        ''' DeleteRow, DialogAnswer and Attachment.
        ''' </summary>
        Private keyLocationIDField As Key
        
        Private newRowField As NewRow
        
        Private rowNumberField As RowNumber
        
        Private deleteRowField As DeleteRow
        
        Private dialogAnswerField As Answer
        
        Private attachmentField As Attachment
        
        ''' <summary>
        ''' KeyLocationID matches by name the LocationID property of AR303000Locations; this class
        ''' stores the two separately and keeps no link between them.
        ''' </summary>
        Public Property KeyLocationID() As Key
            Get
                Return Me.keyLocationIDField
            End Get
            Set
                Me.keyLocationIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' NewRow and KeyLocationID are stored independently; this class does not decide which one
        ''' a consumer acts on when both are set.
        ''' </summary>
        Public Property NewRow() As NewRow
            Get
                Return Me.newRowField
            End Get
            Set
                Me.newRowField = value
            End Set
        End Property
        
        Public Property RowNumber() As RowNumber
            Get
                Return Me.rowNumberField
            End Get
            Set
                Me.rowNumberField = value
            End Set
        End Property
        
        Public Property DeleteRow() As DeleteRow
            Get
                Return Me.deleteRowField
            End Get
            Set
                Me.deleteRowField = value
            End Set
        End Property
        
        Public Property DialogAnswer() As Answer
            Get
                Return Me.dialogAnswerField
            End Get
            Set
                Me.dialogAnswerField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Attachment is the last of six members; all six start at their type's default.
        ''' </summary>
        Public Property Attachment() As Attachment
            Get
                Return Me.attachmentField
            End Get
            Set
                Me.attachmentField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2046.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.acumatica.com/generic/")>  _
    Partial Public Class AR303000Locations
        
        ''' <summary>
        ''' Section object for locations, with thirteen Field values besides DisplayName and
        ''' ServiceCommands.
        ''' </summary>
        Private displayNameField As String
        
        Private activeField As Field
        
        ''' <summary>
        ''' IsDefault is a Field here just as on AR303000PaymentMethods; nothing in this class
        ''' limits how many location objects have it set.
        ''' </summary>
        Private isDefaultField As Field
        
        ''' <summary>
        ''' LocationID is the Field that pairs by name with KeyLocationID in the commands bundle
        ''' above.
        ''' </summary>
        Private locationIDField As Field
        
        Private locationNameField As Field
        
        Private cityField As Field
        
        Private countryField As Field
        
        Private stateField As Field
        
        Private taxZoneField As Field
        
        Private priceClassIDField As Field
        
        ''' <summary>
        ''' SalesAccount and SalesSub here are independent of the fields with the same names on
        ''' AR303000GLAccounts.
        ''' </summary>
        Private salesAccountField As Field
        
        Private salesSubField As Field
        
        Private noteTextField As Field
        
        Private serviceCommandsField As AR303000LocationsServiceCommands
        
        Public Property DisplayName() As String
            Get
                Return Me.displayNameField
            End Get
            Set
                Me.displayNameField = value
            End Set
        End Property
        
        Public Property Active() As Field
            Get
                Return Me.activeField
            End Get
            Set
                Me.activeField = value
            End Set
        End Property
        
        Public Property IsDefault() As Field
            Get
                Return Me.isDefaultField
            End Get
            Set
                Me.isDefaultField = value
            End Set
        End Property
        
        Public Property LocationID() As Field
            Get
                Return Me.locationIDField
            End Get
            Set
                Me.locationIDField = value
            End Set
        End Property
        
        Public Property LocationName() As Field
            Get
                Return Me.locationNameField
            End Get
            Set
                Me.locationNameField = value
            End Set
        End Property
        
        Public Property City() As Field
            Get
                Return Me.cityField
            End Get
            Set
                Me.cityField = value
            End Set
        End Property
        
        Public Property Country() As Field
            Get
                Return Me.countryField
            End Get
            Set
                Me.countryField = value
            End Set
        End Property
        
        Public Property State() As Field
            Get
                Return Me.stateField
            End Get
            Set
                Me.stateField = value
            End Set
        End Property
        
        Public Property TaxZone() As Field
            Get
                Return Me.taxZoneField
            End Get
            Set
                Me.taxZoneField = value
            End Set
        End Property
        
        Public Property PriceClassID() As Field
            Get
                Return Me.priceClassIDField
            End Get
            Set
                Me.priceClassIDField = value
            End Set
        End Property
        
        Public Property SalesAccount() As Field
            Get
                Return Me.salesAccountField
            End Get
            Set
                Me.salesAccountField = value
            End Set
        End Property
        
        Public Property SalesSub() As Field
            Get
                Return Me.salesSubField
            End Get
            Set
                Me.salesSubField = value
            End Set
        End Property
        
        ''' <summary>
        ''' NoteText is stored as given, with no length limit applied in this class.
        ''' </summary>
        Public Property NoteText() As Field
            Get
                Return Me.noteTextField
            End Get
            Set
                Me.noteTextField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Linked to the locations commands class; like every ServiceCommands property it stays at
        ''' its default until assigned, so reading its members needs a check first.
        ''' </summary>
        Public Property ServiceCommands() As AR303000LocationsServiceCommands
            Get
                Return Me.serviceCommandsField
            End Get
            Set
                Me.serviceCommandsField = value
            End Set
        End Property
    End Class
    
End Namespace
