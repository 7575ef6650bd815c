Option Strict Off
Option Explicit On

Namespace NorreLio.PalladiumEnterprise
Partial Public Class dsInvoice
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblInstallmentSaleRow
        Inherits Global.System.Data.DataRow
        
        Private tabletblInstallmentSale As tblInstallmentSaleDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decInstallAmount() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInstallmentSale.decInstallAmountColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decInstallAmount' in table 'tblInstallmentSale' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInstallmentSale.decInstallAmountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dteFirstInstallDate() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblInstallmentSale.dteFirstInstallDateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dteFirstInstallDate' in table 'tblInstallmentSale' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInstallmentSale.dteFirstInstallDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decLastInstallAmount() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInstallmentSale.decLastInstallAmountColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decLastInstallAmount' in table 'tblInstallmentSale' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInstallmentSale.decLastInstallAmountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCurrency() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInstallmentSale.strCurrencyColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strCurrency' in table 'tblInstallmentSale' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInstallmentSale.strCurrencyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCurrSymbol() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInstallmentSale.strCurrSymbolColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strCurrSymbol' in table 'tblInstallmentSale' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInstallmentSale.strCurrSymbolColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitIsForeign() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblInstallmentSale.bitIsForeignColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitIsForeign' in table 'tblInstallmentSale' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInstallmentSale.bitIsForeignColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decExchange() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInstallmentSale.decExchangeColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decExchange' in table 'tblInstallmentSale' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInstallmentSale.decExchangeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decInsuranceF() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInstallmentSale.decInsuranceFColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decInsuranceF' in table 'tblInstallmentSale' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInstallmentSale.decInsuranceFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decDepositF() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInstallmentSale.decDepositFColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decDepositF' in table 'tblInstallmentSale' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInstallmentSale.decDepositFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decFinValueF() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInstallmentSale.decFinValueFColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decFinValueF' in table 'tblInstallmentSale' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInstallmentSale.decFinValueFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decFinChargeF() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInstallmentSale.decFinChargeFColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decFinChargeF' in table 'tblInstallmentSale' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInstallmentSale.decFinChargeFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decInstallAmountF() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInstallmentSale.decInstallAmountFColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decInstallAmountF' in table 'tblInstallmentSale' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInstallmentSale.decInstallAmountFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decLastInstallAmountF() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInstallmentSale.decLastInstallAmountFColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decLastInstallAmountF' in table 'tblInstallmentSale' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInstallmentSale.decLastInstallAmountFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecInsuranceNull() As Boolean
            Return Me.IsNull(Me.tabletblInstallmentSale.decInsuranceColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecInsuranceNull()
            Me(Me.tabletblInstallmentSale.decInsuranceColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecDepositNull() As Boolean
            Return Me.IsNull(Me.tabletblInstallmentSale.decDepositColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecDepositNull()
            Me(Me.tabletblInstallmentSale.decDepositColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecFinValueNull() As Boolean
            Return Me.IsNull(Me.tabletblInstallmentSale.decFinValueColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecFinValueNull()
            Me(Me.tabletblInstallmentSale.decFinValueColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecFinChargeNull() As Boolean
            Return Me.IsNull(Me.tabletblInstallmentSale.decFinChargeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecFinChargeNull()
            Me(Me.tabletblInstallmentSale.decFinChargeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsintInstallPeriodNull() As Boolean
            Return Me.IsNull(Me.tabletblInstallmentSale.intInstallPeriodColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetintInstallPeriodNull()
            Me(Me.tabletblInstallmentSale.intInstallPeriodColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecInstallAmountNull() As Boolean
            Return Me.IsNull(Me.tabletblInstallmentSale.decInstallAmountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecInstallAmountNull()
            Me(Me.tabletblInstallmentSale.decInstallAmountColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdteFirstInstallDateNull() As Boolean
            Return Me.IsNull(Me.tabletblInstallmentSale.dteFirstInstallDateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdteFirstInstallDateNull()
            Me(Me.tabletblInstallmentSale.dteFirstInstallDateColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecLastInstallAmountNull() As Boolean
            Return Me.IsNull(Me.tabletblInstallmentSale.decLastInstallAmountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecLastInstallAmountNull()
            Me(Me.tabletblInstallmentSale.decLastInstallAmountColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrCurrencyNull() As Boolean
            Return Me.IsNull(Me.tabletblInstallmentSale.strCurrencyColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrCurrencyNull()
            Me(Me.tabletblInstallmentSale.strCurrencyColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrCurrSymbolNull() As Boolean
            Return Me.IsNull(Me.tabletblInstallmentSale.strCurrSymbolColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrCurrSymbolNull()
            Me(Me.tabletblInstallmentSale.strCurrSymbolColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitIsForeignNull() As Boolean
            Return Me.IsNull(Me.tabletblInstallmentSale.bitIsForeignColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitIsForeignNull()
            Me(Me.tabletblInstallmentSale.bitIsForeignColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecExchangeNull() As Boolean
            Return Me.IsNull(Me.tabletblInstallmentSale.decExchangeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecExchangeNull()
            Me(Me.tabletblInstallmentSale.decExchangeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecInsuranceFNull() As Boolean
            Return Me.IsNull(Me.tabletblInstallmentSale.decInsuranceFColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecInsuranceFNull()
            Me(Me.tabletblInstallmentSale.decInsuranceFColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecDepositFNull() As Boolean
            Return Me.IsNull(Me.tabletblInstallmentSale.decDepositFColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecDepositFNull()
            Me(Me.tabletblInstallmentSale.decDepositFColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecFinValueFNull() As Boolean
            Return Me.IsNull(Me.tabletblInstallmentSale.decFinValueFColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecFinValueFNull()
            Me(Me.tabletblInstallmentSale.decFinValueFColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecFinChargeFNull() As Boolean
            Return Me.IsNull(Me.tabletblInstallmentSale.decFinChargeFColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecFinChargeFNull()
            Me(Me.tabletblInstallmentSale.decFinChargeFColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecInstallAmountFNull() As Boolean
            Return Me.IsNull(Me.tabletblInstallmentSale.decInstallAmountFColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecInstallAmountFNull()
            Me(Me.tabletblInstallmentSale.decInstallAmountFColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecLastInstallAmountFNull() As Boolean
            Return Me.IsNull(Me.tabletblInstallmentSale.decLastInstallAmountFColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecLastInstallAmountFNull()
            Me(Me.tabletblInstallmentSale.decLastInstallAmountFColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblPaymentPlanRow
        Inherits Global.System.Data.DataRow
        
        Private tabletblPaymentPlan As tblPaymentPlanDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblPaymentPlan = CType(Me.Table,tblPaymentPlanDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strInvDocId() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblPaymentPlan.strInvDocIdColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strInvDocId' in table 'tblPaymentPlan' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblPaymentPlan.strInvDocIdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Total() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblPaymentPlan.TotalColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Total' in table 'tblPaymentPlan' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblPaymentPlan.TotalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property InsuranceRate() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblPaymentPlan.InsuranceRateColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InsuranceRate' in table 'tblPaymentPlan' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblPaymentPlan.InsuranceRateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property InterestRate() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblPaymentPlan.InterestRateColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InterestRate' in table 'tblPaymentPlan' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblPaymentPlan.InterestRateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property InstallmentPeriod() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblPaymentPlan.InstallmentPeriodColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InstallmentPeriod' in table 'tblPaymentPlan' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblPaymentPlan.InstallmentPeriodColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property InstallmentAmount() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblPaymentPlan.InstallmentAmountColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InstallmentAmount' in table 'tblPaymentPlan' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblPaymentPlan.InstallmentAmountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property FirstInstallmentDate() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblPaymentPlan.FirstInstallmentDateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FirstInstallmentDate' in table 'tblPaymentPlan' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblPaymentPlan.FirstInstallmentDateColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
