' Defines the data exchanged with an XML web service when submitting waybill data: WBHInfo is the
' request payload, and submitWBHCompletedEventArgs carries the outcome of an asynchronous submit
' call. WBHInfo is a plain property bag that XmlSerializer turns into XML elements, one per public
' property, with no logic beyond the numeric defaults set in its constructor. The completed-event
' arguments keep the raw response array and expose its first two entries as a return code and a
' message. Reading either result property first rethrows any error or cancellation from the call,
' so a handler should check Error or Cancelled before reading results.
Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace NorreLio.PalladiumEnterprise.WBHServiceTest
    
    ''' <summary>
    ''' XmlType puts WBHInfo and its elements in the service's XML namespace, so renaming a property
    ''' or changing the namespace changes the XML that is sent.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2046.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class WBHInfo
        
        ''' <summary>
        ''' An array is serialized as a wrapper element with one child element per entry, and a
        ''' Nothing array is left out of the XML entirely.
        ''' </summary>
        Private waybillInstructionsField() As String
        
        Private requiredDocsField() As String
        
        ''' <summary>
        ''' A plain string; nothing in this class computes or validates it.
        ''' </summary>
        Private securityStampField As String
        
        ''' <summary>
        ''' Every String field starts as Nothing, and XmlSerializer omits an element whose string is
        ''' Nothing rather than writing an empty one.
        ''' </summary>
        Private waybillNoField As String
        
        Private senderAccNoField As String
        
        Private senderSiteField As String
        
        Private senderCompanyField As String
        
        ''' <summary>
        ''' Five free-form address lines per party; no length or format rule is applied in this
        ''' class.
        ''' </summary>
        Private senderAdd1Field As String
        
        Private senderAdd2Field As String
        
        Private senderAdd3Field As String
        
        Private senderAdd4Field As String
        
        Private senderAdd5Field As String
        
        Private senderContactPersonField As String
        
        ''' <summary>
        ''' The three phone fields per party are independent strings, and none is required by this
        ''' class.
        ''' </summary>
        Private senderHomeTelField As String
        
        Private senderWorkTelField As String
        
        Private senderCellField As String
        
        ''' <summary>
        ''' The receiver fields mirror the sender block, except that the receiver has no account
        ''' number or site.
        ''' </summary>
        Private receiverCompanyField As String
        
        Private receiverAdd1Field As String
        
        Private receiverAdd2Field As String
        
        Private receiverAdd3Field As String
        
        Private receiverAdd4Field As String
        
        Private receiverAdd5Field As String
        
        Private receiverContactPersonField As String
        
        Private receiverHomeTelField As String
        
        Private receiverWorkTelField As String
        
        Private receiverCellField As String
        
        Private specialInstructionsField As String
        
        Private serviceTypeField As String
        
        ''' <summary>
        ''' Boolean is a value type with no DefaultValue here, so UseInsurance is always written, as
        ''' False when never set.
        ''' </summary>
        Private useInsuranceField As Boolean
        
        Private insuranceValueField As Decimal
        
        Private totalQuantityField As Integer
        
        Private totalMassField As Decimal
        
        Private miscField As String
        
        Private customerRefField As String
        
        Private storeCodeField As String
        
        Private instructionCodeField As String
        
        ''' <summary>
        ''' Sets each numeric field to the value its DefaultValueAttribute names, so a freshly built
        ''' object serializes none of them until a caller changes them.
        ''' </summary>
        Public Sub New()
            ' Decimal(lo, mid, hi, isNegative, scale) with all digits zero and scale 2 is zero
            ' with two decimal places, 0.00, the same value and scale as the "0.00" default.
            Me.insuranceValueField = New Decimal(0, 0, 0, False, 2)
            ' An Integer field already starts at 0; this keeps it equal to the attribute default
            ' of 0.
            Me.totalQuantityField = 0
            ' New Decimal(0) is plain 0 with no decimal places, matching the "0" default on
            ' TotalMass.
            Me.totalMassField = New Decimal(0)
        End Sub
        
        ''' <summary>
        ''' Get and Set hand over the array reference itself, so a caller that edits the returned
        ''' array changes this object's contents too.
        ''' </summary>
        Public Property WaybillInstructions() As String()
            Get
                Return Me.waybillInstructionsField
            End Get
            Set
                Me.waybillInstructionsField = value
            End Set
        End Property
        
        Public Property RequiredDocs() As String()
            Get
                Return Me.requiredDocsField
            End Get
            Set
                Me.requiredDocsField = value
            End Set
        End Property
        
        Public Property SecurityStamp() As String
            Get
                Return Me.securityStampField
            End Get
            Set
                Me.securityStampField = value
            End Set
        End Property
        
        Public Property WaybillNo() As String
            Get
                Return Me.waybillNoField
            End Get
            Set
                Me.waybillNoField = value
            End Set
        End Property
        
        Public Property SenderAccNo() As String
            Get
                Return Me.senderAccNoField
            End Get
            Set
                Me.senderAccNoField = value
            End Set
        End Property
        
        Public Property SenderSite() As String
            Get
                Return Me.senderSiteField
            End Get
            Set
                Me.senderSiteField = value
            End Set
        End Property
        
        Public Property SenderCompany() As String
            Get
                Return Me.senderCompanyField
            End Get
            Set
                Me.senderCompanyField = value
            End Set
        End Property
        
        Public Property SenderAdd1() As String
            Get
                Return Me.senderAdd1Field
            End Get
            Set
                Me.senderAdd1Field = value
            End Set
        End Property
        
        Public Property SenderAdd2() As String
            Get
                Return Me.senderAdd2Field
            End Get
            Set
                Me.senderAdd2Field = value
            End Set
        End Property
        
        Public Property SenderAdd3() As String
            Get
                Return Me.senderAdd3Field
            End Get
            Set
                Me.senderAdd3Field = value
            End Set
        End Property
        
        Public Property SenderAdd4() As String
            Get
                Return Me.senderAdd4Field
            End Get
            Set
                Me.senderAdd4Field = value
            End Set
        End Property
        
        Public Property SenderAdd5() As String
            Get
                Return Me.senderAdd5Field
            End Get
            Set
                Me.senderAdd5Field = value
            End Set
        End Property
        
        Public Property SenderContactPerson() As String
            Get
                Return Me.senderContactPersonField
            End Get
            Set
                Me.senderContactPersonField = value
            End Set
        End Property
        
        Public Property SenderHomeTel() As String
            Get
                Return Me.senderHomeTelField
            End Get
            Set
                Me.senderHomeTelField = value
            End Set
        End Property
        
        Public Property SenderWorkTel() As String
            Get
                Return Me.senderWorkTelField
            End Get
            Set
                Me.senderWorkTelField = value
            End Set
        End Property
        
        Public Property SenderCell() As String
            Get
                Return Me.senderCellField
            End Get
            Set
                Me.senderCellField = value
            End Set
        End Property
        
        Public Property ReceiverCompany() As String
            Get
                Return Me.receiverCompanyField
            End Get
            Set
                Me.receiverCompanyField = value
            End Set
        End Property
        
        Public Property ReceiverAdd1() As String
            Get
                Return Me.receiverAdd1Field
            End Get
            Set
                Me.receiverAdd1Field = value
            End Set
        End Property
        
        Public Property ReceiverAdd2() As String
            Get
                Return Me.receiverAdd2Field
            End Get
            Set
                Me.receiverAdd2Field = value
            End Set
        End Property
        
        Public Property ReceiverAdd3() As String
            Get
                Return Me.receiverAdd3Field
            End Get
            Set
                Me.receiverAdd3Field = value
            End Set
        End Property
        
        Public Property ReceiverAdd4() As String
            Get
                Return Me.receiverAdd4Field
            End Get
            Set
                Me.receiverAdd4Field = value
            End Set
        End Property
        
        Public Property ReceiverAdd5() As String
            Get
                Return Me.receiverAdd5Field
            End Get
            Set
                Me.receiverAdd5Field = value
            End Set
        End Property
        
        Public Property ReceiverContactPerson() As String
            Get
                Return Me.receiverContactPersonField
            End Get
            Set
                Me.receiverContactPersonField = value
            End Set
        End Property
        
        Public Property ReceiverHomeTel() As String
            Get
                Return Me.receiverHomeTelField
            End Get
            Set
                Me.receiverHomeTelField = value
            End Set
        End Property
        
        Public Property ReceiverWorkTel() As String
            Get
                Return Me.receiverWorkTelField
            End Get
            Set
                Me.receiverWorkTelField = value
            End Set
        End Property
        
        Public Property ReceiverCell() As String
            Get
                Return Me.receiverCellField
            End Get
            Set
                Me.receiverCellField = value
            End Set
        End Property
        
        Public Property SpecialInstructions() As String
            Get
                Return Me.specialInstructionsField
            End Get
            Set
                Me.specialInstructionsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Free text; no set of allowed values is enforced in this class.
        ''' </summary>
        Public Property ServiceType() As String
            Get
                Return Me.serviceTypeField
            End Get
            Set
                Me.serviceTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' UseInsurance and InsuranceValue are independent, so setting one never changes the other.
        ''' </summary>
        Public Property UseInsurance() As Boolean
            Get
                Return Me.useInsuranceField
            End Get
            Set
                Me.useInsuranceField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlSerializer skips a member whose value equals its DefaultValue, so an InsuranceValue
        ''' of 0 is not sent; Decimal equality ignores scale, so both 0 and 0.00 count as the
        ''' default.
        ''' </summary>
        <System.ComponentModel.DefaultValueAttribute(GetType(Decimal), "0.00")>  _
        Public Property InsuranceValue() As Decimal
            Get
                Return Me.insuranceValueField
            End Get
            Set
                Me.insuranceValueField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A TotalQuantity of 0 is likewise omitted; there is no range check, so a negative count
        ''' such as -3 is accepted and written.
        ''' </summary>
        <System.ComponentModel.DefaultValueAttribute(0)>  _
        Public Property TotalQuantity() As Integer
            Get
                Return Me.totalQuantityField
            End Get
            Set
                Me.totalQuantityField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A TotalMass of 0 is omitted, while a non-zero value such as 12.5 is written as 12.5.
        ''' </summary>
        <System.ComponentModel.DefaultValueAttribute(GetType(Decimal), "0")>  _
        Public Property TotalMass() As Decimal
            Get
                Return Me.totalMassField
            End Get
            Set
                Me.totalMassField = value
            End Set
        End Property
        
        Public Property Misc() As String
            Get
                Return Me.miscField
            End Get
            Set
                Me.miscField = value
            End Set
        End Property
        
        Public Property CustomerRef() As String
            Get
                Return Me.customerRefField
            End Get
            Set
                Me.customerRefField = value
            End Set
        End Property
        
        Public Property StoreCode() As String
            Get
                Return Me.storeCodeField
            End Get
            Set
                Me.storeCodeField = value
            End Set
        End Property
        
        Public Property InstructionCode() As String
            Get
                Return Me.instructionCodeField
            End Get
            Set
                Me.instructionCodeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Passed to handlers of the asynchronous submit call's completed event; its constructor is
    ''' Friend, so only code in this assembly builds it from the decoded response values, any error,
    ''' the cancellation flag and the caller's state.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2046.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class submitWBHCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Response values in the order the service returns them: index 0 is the return code and
        ''' index 1 is the message.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Error, Cancelled and UserState are kept by the base AsyncCompletedEventArgs; only the
        ''' results array is stored here.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property returnCode() As String
            Get
                ' RaiseExceptionIfNecessary throws TargetInvocationException wrapping Error if the
                ' call failed, or InvalidOperationException if it was cancelled, so results are
                ' read only after a successful call.
                Me.RaiseExceptionIfNecessary
                ' Index 0 must exist: a Nothing results array throws NullReferenceException and an
                ' empty one throws IndexOutOfRangeException.
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        Public ReadOnly Property returnMessage() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Reads index 1, so the array needs at least two entries; a one-element array
                ' throws IndexOutOfRangeException here even though returnCode succeeds.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
End Namespace
