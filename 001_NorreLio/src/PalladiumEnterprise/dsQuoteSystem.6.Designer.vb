Option Strict Off
Option Explicit On

Namespace NorreLio.PalladiumEnterprise
Partial Public Class dsQuoteSystem
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblOrderDocQDTRow
        Inherits Global.System.Data.DataRow
        
        Private tabletblOrderDocQDT As tblOrderDocQDTDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strPartNumber() As String
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.strPartNumberColumn),String)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.strPartNumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLocation() As String
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.strLocationColumn),String)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.strLocationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strPartDesc() As String
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.strPartDescColumn),String)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.strPartDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decQty() As Decimal
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.decQtyColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.decQtyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strUnit() As String
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.strUnitColumn),String)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.strUnitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decCost() As Decimal
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.decCostColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.decCostColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decMarkUp() As Decimal
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.decMarkUpColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.decMarkUpColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decPriceEaExc() As Decimal
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.decPriceEaExcColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.decPriceEaExcColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decLineTotExc() As Decimal
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.decLineTotExcColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.decLineTotExcColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decLineTaxAmt() As Decimal
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.decLineTaxAmtColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.decLineTaxAmtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decPriceEaInc() As Decimal
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.decPriceEaIncColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.decPriceEaIncColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decLineTotInc() As Decimal
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.decLineTotIncColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.decLineTotIncColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTaxCode() As String
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.strTaxCodeColumn),String)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.strTaxCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property imgTaxObj() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocQDT.imgTaxObjColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'imgTaxObj' in table 'tblOrderDocQDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.imgTaxObjColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCurrency() As String
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.strCurrencyColumn),String)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.strCurrencyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitIsForeign() As Boolean
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.bitIsForeignColumn),Boolean)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.bitIsForeignColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decPriceEaExcF() As Decimal
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.decPriceEaExcFColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.decPriceEaExcFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decLineTotExcF() As Decimal
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.decLineTotExcFColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.decLineTotExcFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decLineTaxAmtF() As Decimal
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.decLineTaxAmtFColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.decLineTaxAmtFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decEaIncTaxF() As Decimal
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.decEaIncTaxFColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.decEaIncTaxFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decTotIncTaxF() As Decimal
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.decTotIncTaxFColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.decTotIncTaxFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decTotalCost() As Decimal
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.decTotalCostColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.decTotalCostColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strInvField1() As String
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.strInvField1Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.strInvField1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strInvField2() As String
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.strInvField2Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.strInvField2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strInvField3() As String
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.strInvField3Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.strInvField3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strInvField4() As String
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.strInvField4Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.strInvField4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strInvField5() As String
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.strInvField5Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.strInvField5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strInvField6() As String
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.strInvField6Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.strInvField6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField1() As String
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.strLineField1Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.strLineField1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField2() As String
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.strLineField2Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.strLineField2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField3() As String
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.strLineField3Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.strLineField3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField4() As String
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.strLineField4Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.strLineField4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField5() As String
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.strLineField5Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.strLineField5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField6() As String
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.strLineField6Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.strLineField6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField7() As String
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.strLineField7Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.strLineField7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField8() As String
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.strLineField8Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.strLineField8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField9() As String
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.strLineField9Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.strLineField9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField10() As String
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.strLineField10Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.strLineField10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField11() As String
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.strLineField11Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.strLineField11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField12() As String
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.strLineField12Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.strLineField12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decLineDiscPerc() As Decimal
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.decLineDiscPercColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.decLineDiscPercColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decLineDiscAmt() As Decimal
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.decLineDiscAmtColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.decLineDiscAmtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decLineDiscAmtF() As Decimal
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.decLineDiscAmtFColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.decLineDiscAmtFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strVendName() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocQDT.strVendNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strVendName' in table 'tblOrderDocQDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.strVendNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitDiscountTax() As Boolean
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.bitDiscountTaxColumn),Boolean)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.bitDiscountTaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strBarCode() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocQDT.strBarCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strBarCode' in table 'tblOrderDocQDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.strBarCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strBarCode2() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocQDT.strBarCode2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strBarCode2' in table 'tblOrderDocQDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.strBarCode2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitShowImage() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocQDT.bitShowImageColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitShowImage' in table 'tblOrderDocQDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.bitShowImageColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property imgImage() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocQDT.imgImageColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'imgImage' in table 'tblOrderDocQDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.imgImageColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strSalesName() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocQDT.strSalesNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strSalesName' in table 'tblOrderDocQDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.strSalesNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strExtendedDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocQDT.strExtendedDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strExtendedDesc' in table 'tblOrderDocQDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.strExtendedDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitShowExtendedDesc() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocQDT.bitShowExtendedDescColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitShowExtendedDesc' in table 'tblOrderDocQDT' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.bitShowExtendedDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decItemWeight() As Decimal
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.decItemWeightColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.decItemWeightColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decVolumetricWeight() As Decimal
            Get
                Return CType(Me(Me.tabletblOrderDocQDT.decVolumetricWeightColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.decVolumetricWeightColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitDelCost() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocQDT.bitDelCostColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitDelCost' in table 'tblOrderDocQDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.bitDelCostColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strItemCode() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocQDT.strItemCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strItemCode' in table 'tblOrderDocQDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocQDT.strItemCodeColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
