' Defines plain data holders for a customer record exchanged as typed XML, split into sections:
' billing print and email settings, parent info, bill-to address and bill-to contact options,
' credit verification, financial settings, general info and a customer summary. Each section class
' pairs a DisplayName string and several Field-typed values with a ServiceCommands object of its
' own companion class, which carries DeleteRow, DialogAnswer and Attachment entries, and for the
' summary also key, every-value and filter entries. XmlSerializer builds these objects from XML
' and writes them back only through the public property accessors, which read and write private
' backing fields. No class shares state with another, no call order is required, and no accessor
' validates or transforms a value.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace NorreLio.PalladiumEnterprise.AcumaticaCustomer
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2046.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.acumatica.com/typed/")>  _
    Partial Public Class BillingSettingsPrintAndEmailSettings
        
        ''' <summary>
        ''' Holds the section caption as a plain String, while every other data member of this class
        ''' is a Field, whose XML shape comes from the Field type rather than from this class.
        ''' </summary>
        Private displayNameField As String
        
        ''' <summary>
        ''' None of these backing fields has an initializer, so each starts as Nothing and stays
        ''' that way until a caller or XmlSerializer assigns it.
        ''' </summary>
        Private sendInvoicesByEmailField As Field
        
        Private printInvoicesField As Field
        
        Private sendDunningLettersByEmailField As Field
        
        Private printDunningLettersField As Field
        
        Private sendStatementsByEmailField As Field
        
        Private printStatementsField As Field
        
        ''' <summary>
        ''' StatementType shares the Field type with its neighbours, so this class places no limit
        ''' on which statement type value is stored.
        ''' </summary>
        Private statementTypeField As Field
        
        Private multiCurrencyStatementsField As Field
        
        ''' <summary>
        ''' References this section's companion command holder. When it is Nothing, XmlSerializer
        ''' omits the element on output, and an absent element leaves it Nothing on input.
        ''' </summary>
        Private serviceCommandsField As BillingSettingsPrintAndEmailSettingsServiceCommands
        
        ''' <summary>
        ''' With no XmlElement attribute, XmlSerializer names the element after the property, so
        ''' renaming DisplayName changes the XML it reads and writes.
        ''' </summary>
        Public Property DisplayName() As String
            Get
                ' Returns whatever was last assigned, or Nothing when no value has been set or
                ' read from XML.
                Return Me.displayNameField
            End Get
            Set
                ' Stores the incoming value without checks, so Nothing or an empty string is
                ' accepted and kept as is.
                Me.displayNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlSerializer writes members in the order it reflects them, which in practice is
        ''' declaration order, so moving this property shifts where its element appears relative to
        ''' the others.
        ''' </summary>
        Public Property SendInvoicesByEmail() As Field
            Get
                Return Me.sendInvoicesByEmailField
            End Get
            Set
                ' Assignment replaces the held Field outright; nothing merges the new value with
                ' the old one or notifies other members.
                Me.sendInvoicesByEmailField = value
            End Set
        End Property
        
        Public Property PrintInvoices() As Field
            Get
                Return Me.printInvoicesField
            End Get
            Set
                Me.printInvoicesField = value
            End Set
        End Property
        
        Public Property SendDunningLettersByEmail() As Field
            Get
                Return Me.sendDunningLettersByEmailField
            End Get
            Set
                Me.sendDunningLettersByEmailField = value
            End Set
        End Property
        
        Public Property PrintDunningLetters() As Field
            Get
                Return Me.printDunningLettersField
            End Get
            Set
                Me.printDunningLettersField = value
            End Set
        End Property
        
        Public Property SendStatementsByEmail() As Field
            Get
                Return Me.sendStatementsByEmailField
            End Get
            Set
                Me.sendStatementsByEmailField = value
            End Set
        End Property
        
        Public Property PrintStatements() As Field
            Get
                Return Me.printStatementsField
            End Get
            Set
                Me.printStatementsField = value
            End Set
        End Property
        
        Public Property StatementType() As Field
            Get
                Return Me.statementTypeField
            End Get
            Set
                Me.statementTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' MultiCurrencyStatements is the last data member before ServiceCommands, so in output the
        ''' command element follows all nine Field elements of this section.
        ''' </summary>
        Public Property MultiCurrencyStatements() As Field
            Get
                Return Me.multiCurrencyStatementsField
            End Get
            Set
                Me.multiCurrencyStatementsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each section declares its own ServiceCommands type even where the members match, so the
        ''' XML type names differ and instances cannot be swapped between sections.
        ''' </summary>
        Public Property ServiceCommands() As BillingSettingsPrintAndEmailSettingsServiceCommands
            Get
                Return Me.serviceCommandsField
            End Get
            Set
                ' Setting Nothing detaches the command holder; the section's data properties are
                ' unaffected, because no member here reads another.
                Me.serviceCommandsField = value
            End Set
        End Property
        
    End Class


    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2046.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.acumatica.com/typed/")>  _
    Partial Public Class BillingSettingsParentInfoServiceCommands
        
        ''' <summary>
        ''' DeleteRow, DialogAnswer and Attachment appear in this order in every command holder
        ''' declared in this file; the summary's holder adds key and filter members ahead of them.
        ''' </summary>
        Private deleteRowField As DeleteRow
        
        ''' <summary>
        ''' The element is named DialogAnswer after the property, not Answer after the type, because
        ''' no attribute overrides the default name.
        ''' </summary>
        Private dialogAnswerField As Answer
        
        Private attachmentField As Attachment
        
        ''' <summary>
        ''' The property shares its name with its type, so here the XML element name and the type
        ''' name coincide, unlike DialogAnswer.
        ''' </summary>
        Public Property DeleteRow() As DeleteRow
            Get
                Return Me.deleteRowField
            End Get
            Set
                ' Takes any DeleteRow value or Nothing; no other member of this class reads the
                ' field, so the value matters only to callers and the serializer.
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
        ''' Attachment, like DeleteRow, reuses its type name as its property name, so its element
        ''' name equals the type name.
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
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.acumatica.com/typed/")>  _
    Partial Public Class BillingSettingsParentInfo

        ''' <summary>
        ''' Parent info holds a caption, three Field members and its own command holder, and keeps
        ''' no object reference to another customer beyond the ParentAccount value.
        ''' </summary>
        Private displayNameField As String

        ''' <summary>
        ''' ParentAccount is a Field like the rest, so it carries whatever account value the XML
        ''' supplied, not a typed link to another section object.
        ''' </summary>
        Private parentAccountField As Field

        Private consolidateBalanceField As Field

        ''' <summary>
        ''' ConsolidateBalance and ConsolidateStatements are independent: setting one never changes
        ''' the other, because each accessor touches only its own field.
        ''' </summary>
        Private consolidateStatementsField As Field

        Private serviceCommandsField As BillingSettingsParentInfoServiceCommands

        Public Property DisplayName() As String
            Get
                Return Me.displayNameField
            End Get
            Set
                Me.displayNameField = value
            End Set
        End Property

        ''' <summary>
        ''' The resulting element order is DisplayName, ParentAccount, ConsolidateBalance,
        ''' ConsolidateStatements, then ServiceCommands, following the property declarations.
        ''' </summary>
        Public Property ParentAccount() As Field
            Get
                Return Me.parentAccountField
            End Get
            Set
                Me.parentAccountField = value
            End Set
        End Property

        Public Property ConsolidateBalance() As Field
            Get
                Return Me.consolidateBalanceField
            End Get
            Set
                Me.consolidateBalanceField = value
            End Set
        End Property

        Public Property ConsolidateStatements() As Field
            Get
                Return Me.consolidateStatementsField
            End Get
            Set
                Me.consolidateStatementsField = value
            End Set
        End Property

        Public Property ServiceCommands() As BillingSettingsParentInfoServiceCommands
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
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.acumatica.com/typed/")>  _
    Partial Public Class BillingSettingsBillToAddressSameAsMainServiceCommands

        ''' <summary>
        ''' This command holder matches the parent-info one member for member, but as a separate
        ''' class it must be edited on its own when the members change.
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
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.acumatica.com/typed/")>  _
    Partial Public Class BillingSettingsBillToAddressSameAsMain

        ''' <summary>
        ''' The bill-to address section holds only a caption, the SameAsMain value and commands; no
        ''' address lines are stored in this class.
        ''' </summary>
        Private displayNameField As String

        ''' <summary>
        ''' SameAsMain is stored as a Field, so assigning it neither copies nor clears any address
        ''' data held elsewhere.
        ''' </summary>
        Private sameAsMainField As Field

        Private serviceCommandsField As BillingSettingsBillToAddressSameAsMainServiceCommands

        Public Property DisplayName() As String
            Get
                Return Me.displayNameField
            End Get
            Set
                Me.displayNameField = value
            End Set
        End Property

        ''' <summary>
        ''' The bill-to contact section has a property of the same name; the two live in different
        ''' classes and are read and written independently.
        ''' </summary>
        Public Property SameAsMain() As Field
            Get
                Return Me.sameAsMainField
            End Get
            Set
                Me.sameAsMainField = value
            End Set
        End Property

        Public Property ServiceCommands() As BillingSettingsBillToAddressSameAsMainServiceCommands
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
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.acumatica.com/typed/")>  _
    Partial Public Class BillingSettingsBillToContactSameAsMainServiceCommands

        ''' <summary>
        ''' Contact command holder, again with DeleteRow, DialogAnswer and Attachment in the same
        ''' order as the other holders.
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
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.acumatica.com/typed/")>  _
    Partial Public Class BillingSettingsBillToContactSameAsMain

        ''' <summary>
        ''' The bill-to contact section uses the same three-member layout as the bill-to address
        ''' section, but its class name, and so its XML type name, differs.
        ''' </summary>
        Private displayNameField As String

        Private sameAsMainField As Field

        Private serviceCommandsField As BillingSettingsBillToContactSameAsMainServiceCommands

        Public Property DisplayName() As String
            Get
                Return Me.displayNameField
            End Get
            Set
                Me.displayNameField = value
            End Set
        End Property

        Public Property SameAsMain() As Field
            Get
                Return Me.sameAsMainField
            End Get
            Set
                Me.sameAsMainField = value
            End Set
        End Property

        ''' <summary>
        ''' Typed to the contact-specific command class, so a bill-to address command holder cannot
        ''' be assigned here under Option Strict On.
        ''' </summary>
        Public Property ServiceCommands() As BillingSettingsBillToContactSameAsMainServiceCommands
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
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.acumatica.com/typed/")>  _
    Partial Public Class GeneralInfoCreditVerificationRulesCreditVerificationServiceCommands

        ''' <summary>
        ''' Credit verification command holder; its three members start as Nothing and change only
        ''' when callers or the serializer set them.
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
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.acumatica.com/typed/")>  _
    Partial Public Class GeneralInfoCreditVerificationRulesCreditVerification
        
        ''' <summary>
        ''' CreditVerification, CreditLimit and CreditDaysPastDue are all Field values, so this
        ''' class enforces no numeric range or sign on the limit or the day count.
        ''' </summary>
        Private displayNameField As String
        
        Private creditVerificationField As Field
        
        Private creditLimitField As Field
        
        Private creditDaysPastDueField As Field
        
        Private serviceCommandsField As GeneralInfoCreditVerificationRulesCreditVerificationServiceCommands
        
        Public Property DisplayName() As String
            Get
                Return Me.displayNameField
            End Get
            Set
                Me.displayNameField = value
            End Set
        End Property
        
        Public Property CreditVerification() As Field
            Get
                Return Me.creditVerificationField
            End Get
            Set
                Me.creditVerificationField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A zero or negative limit passes through unchanged, since the setter makes no comparison
        ''' before storing.
        ''' </summary>
        Public Property CreditLimit() As Field
            Get
                Return Me.creditLimitField
            End Get
            Set
                Me.creditLimitField = value
            End Set
        End Property
        
        Public Property CreditDaysPastDue() As Field
            Get
                Return Me.creditDaysPastDueField
            End Get
            Set
                Me.creditDaysPastDueField = value
            End Set
        End Property
        
        Public Property ServiceCommands() As GeneralInfoCreditVerificationRulesCreditVerificationServiceCommands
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
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.acumatica.com/typed/")>  _
    Partial Public Class GeneralInfoFinancialSettingsServiceCommands
        
        ''' <summary>
        ''' Financial settings command holder with the same three command members in the same order.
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
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.acumatica.com/typed/")>  _
    Partial Public Class GeneralInfoFinancialSettings

        ''' <summary>
        ''' The largest section in the file: twelve Field members plus a caption and a command
        ''' holder.
        ''' </summary>
        Private displayNameField As String

        Private donorField As Field

        Private customerClassField As Field

        Private termsField As Field

        Private statementCycleIDField As Field

        Private autoApplyPaymentsField As Field

        Private applyOverdueChargesField As Field

        Private enableWriteOffsField As Field

        ''' <summary>
        ''' WriteOffLimit and EnableWriteOffs are separate fields; nothing here ties the limit to
        ''' EnableWriteOffs, so either can be set without the other.
        ''' </summary>
        Private writeOffLimitField As Field

        ''' <summary>
        ''' CurrencyID, EnableCurrencyOverride, CurrRateType and EnableRateOverride are likewise
        ''' stored independently, with no cross-checks between them.
        ''' </summary>
        Private currencyIDField As Field

        Private enableCurrencyOverrideField As Field

        Private currRateTypeField As Field

        Private enableRateOverrideField As Field

        Private serviceCommandsField As GeneralInfoFinancialSettingsServiceCommands

        Public Property DisplayName() As String
            Get
                Return Me.displayNameField
            End Get
            Set
                Me.displayNameField = value
            End Set
        End Property

        Public Property Donor() As Field
            Get
                Return Me.donorField
            End Get
            Set
                Me.donorField = value
            End Set
        End Property

        Public Property CustomerClass() As Field
            Get
                Return Me.customerClassField
            End Get
            Set
                Me.customerClassField = value
            End Set
        End Property

        Public Property Terms() As Field
            Get
                Return Me.termsField
            End Get
            Set
                Me.termsField = value
            End Set
        End Property

        ''' <summary>
        ''' The element name keeps the property's exact capitalisation, StatementCycleID, and
        ''' XmlSerializer matches element names case-sensitively, so XML spelled StatementCycleId
        ''' would not fill this property.
        ''' </summary>
        Public Property StatementCycleID() As Field
            Get
                Return Me.statementCycleIDField
            End Get
            Set
                Me.statementCycleIDField = value
            End Set
        End Property

        Public Property AutoApplyPayments() As Field
            Get
                Return Me.autoApplyPaymentsField
            End Get
            Set
                Me.autoApplyPaymentsField = value
            End Set
        End Property

        Public Property ApplyOverdueCharges() As Field
            Get
                Return Me.applyOverdueChargesField
            End Get
            Set
                Me.applyOverdueChargesField = value
            End Set
        End Property

        Public Property EnableWriteOffs() As Field
            Get
                Return Me.enableWriteOffsField
            End Get
            Set
                Me.enableWriteOffsField = value
            End Set
        End Property

        ''' <summary>
        ''' The getter hands back the stored Field as is, so a caller that changes members of the
        ''' returned object changes what this section later serializes.
        ''' </summary>
        Public Property WriteOffLimit() As Field
            Get
                Return Me.writeOffLimitField
            End Get
            Set
                Me.writeOffLimitField = value
            End Set
        End Property

        Public Property CurrencyID() As Field
            Get
                Return Me.currencyIDField
            End Get
            Set
                Me.currencyIDField = value
            End Set
        End Property

        Public Property EnableCurrencyOverride() As Field
            Get
                Return Me.enableCurrencyOverrideField
            End Get
            Set
                Me.enableCurrencyOverrideField = value
            End Set
        End Property

        Public Property CurrRateType() As Field
            Get
                Return Me.currRateTypeField
            End Get
            Set
                Me.currRateTypeField = value
            End Set
        End Property

        Public Property EnableRateOverride() As Field
            Get
                Return Me.enableRateOverrideField
            End Get
            Set
                Me.enableRateOverrideField = value
            End Set
        End Property

        ''' <summary>
        ''' Expects the financial-settings command type specifically, kept apart from the
        ''' GeneralInfoServiceCommands type used by GeneralInfo.
        ''' </summary>
        Public Property ServiceCommands() As GeneralInfoFinancialSettingsServiceCommands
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
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.acumatica.com/typed/")>  _
    Partial Public Class GeneralInfoServiceCommands
        
        ''' <summary>
        ''' GeneralInfo command holder, with the same three members in the same order.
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
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.acumatica.com/typed/")>  _
    Partial Public Class GeneralInfo
        
        ''' <summary>
        ''' General info holds only a caption, AccountRef and commands; AccountRef is a Field, not a
        ''' typed link to the financial or billing sections.
        ''' </summary>
        Private displayNameField As String
        
        Private accountRefField As Field
        
        Private serviceCommandsField As GeneralInfoServiceCommands
        
        Public Property DisplayName() As String
            Get
                Return Me.displayNameField
            End Get
            Set
                Me.displayNameField = value
            End Set
        End Property
        
        Public Property AccountRef() As Field
            Get
                Return Me.accountRefField
            End Get
            Set
                Me.accountRefField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Left Nothing, this property produces no ServiceCommands element when the section is
        ''' serialized.
        ''' </summary>
        Public Property ServiceCommands() As GeneralInfoServiceCommands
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
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.acumatica.com/typed/")>  _
    Partial Public Class CustomerSummaryServiceCommands

        ''' <summary>
        ''' The summary's command holder is the only one in this file with key, every-value and
        ''' filter members, and they come before the shared three.
        ''' </summary>
        Private keyCustomerIDField As Key

        ''' <summary>
        ''' EveryCustomerID is typed EveryValue while KeyCustomerID is typed Key; both refer to the
        ''' customer ID yet are separate members that can be set together or apart.
        ''' </summary>
        Private everyCustomerIDField As EveryValue

        ''' <summary>
        ''' The four filter members are plain Field values in the order phone, city, country, email,
        ''' and they are written in that order.
        ''' </summary>
        Private filterPhone1Field As Field

        Private filterCityField As Field

        Private filterCountryField As Field

        Private filterEmailField As Field

        Private deleteRowField As DeleteRow

        Private dialogAnswerField As Answer

        Private attachmentField As Attachment

        ''' <summary>
        ''' The element is named KeyCustomerID after the property, not Key after its type.
        ''' </summary>
        Public Property KeyCustomerID() As Key
            Get
                Return Me.keyCustomerIDField
            End Get
            Set
                Me.keyCustomerIDField = value
            End Set
        End Property

        Public Property EveryCustomerID() As EveryValue
            Get
                Return Me.everyCustomerIDField
            End Get
            Set
                Me.everyCustomerIDField = value
            End Set
        End Property

        Public Property FilterPhone1() As Field
            Get
                Return Me.filterPhone1Field
            End Get
            Set
                Me.filterPhone1Field = value
            End Set
        End Property

        Public Property FilterCity() As Field
            Get
                Return Me.filterCityField
            End Get
            Set
                Me.filterCityField = value
            End Set
        End Property

        Public Property FilterCountry() As Field
            Get
                Return Me.filterCountryField
            End Get
            Set
                Me.filterCountryField = value
            End Set
        End Property

        Public Property FilterEmail() As Field
            Get
                Return Me.filterEmailField
            End Get
            Set
                Me.filterEmailField = value
            End Set
        End Property

        ''' <summary>
        ''' The shared command members follow the filters, so their elements come last in this
        ''' holder's output.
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
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.acumatica.com/typed/")>  _
    Partial Public Class CustomerSummary
        
        ''' <summary>
        ''' The customer summary holds CustomerID, CustomerName, Status and NoteText as Field
        ''' values, plus the summary command holder.
        ''' </summary>
        Private displayNameField As String
        
        ''' <summary>
        ''' CustomerID here and KeyCustomerID in the command holder are separate fields, so
        ''' assigning one never updates the other.
        ''' </summary>
        Private customerIDField As Field
        
        Private customerNameField As Field
        
        Private statusField As Field
        
        Private noteTextField As Field
        
        Private serviceCommandsField As CustomerSummaryServiceCommands
        
        Public Property DisplayName() As String
            Get
                Return Me.displayNameField
            End Get
            Set
                Me.displayNameField = value
            End Set
        End Property
        
        Public Property CustomerID() As Field
            Get
                Return Me.customerIDField
            End Get
            Set
                Me.customerIDField = value
            End Set
        End Property
        
        Public Property CustomerName() As Field
            Get
                Return Me.customerNameField
            End Get
            Set
                Me.customerNameField = value
            End Set
        End Property
        
        Public Property Status() As Field
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        ''' <summary>
        ''' NoteText is a Field, so its length and content are not checked in this class.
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
        ''' Typed to CustomerSummaryServiceCommands, the only holder here exposing the key and
        ''' filter members, so code that needs them must go through this property.
        ''' </summary>
        Public Property ServiceCommands() As CustomerSummaryServiceCommands
            Get
                Return Me.serviceCommandsField
            End Get
            Set
                ' Stores the holder as given; once replaced, key or filter values set on the
                ' earlier holder are no longer reachable through this section.
                Me.serviceCommandsField = value
            End Set
        End Property
        
    End Class
End Namespace
