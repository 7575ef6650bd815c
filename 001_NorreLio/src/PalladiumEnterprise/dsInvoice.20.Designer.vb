Option Strict Off
Option Explicit On

Namespace NorreLio.PalladiumEnterprise
Partial Public Class dsInvoice
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblInvoiceDocDTRow
        Inherits Global.System.Data.DataRow
        
        Private tabletblInvoiceDocDT As tblInvoiceDocDTDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decPriceEaExcF() As Decimal
            Get
                Return CType(Me(Me.tabletblInvoiceDocDT.decPriceEaExcFColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.decPriceEaExcFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decLineTotExcF() As Decimal
            Get
                Return CType(Me(Me.tabletblInvoiceDocDT.decLineTotExcFColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.decLineTotExcFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decLineTaxAmtF() As Decimal
            Get
                Return CType(Me(Me.tabletblInvoiceDocDT.decLineTaxAmtFColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.decLineTaxAmtFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decEaIncTaxF() As Decimal
            Get
                Return CType(Me(Me.tabletblInvoiceDocDT.decEaIncTaxFColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.decEaIncTaxFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decTotIncTaxF() As Decimal
            Get
                Return CType(Me(Me.tabletblInvoiceDocDT.decTotIncTaxFColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.decTotIncTaxFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strInvField1() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDocDT.strInvField1Column),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.strInvField1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strInvField2() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDocDT.strInvField2Column),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.strInvField2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strInvField3() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDocDT.strInvField3Column),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.strInvField3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strInvField4() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDocDT.strInvField4Column),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.strInvField4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strInvField5() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDocDT.strInvField5Column),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.strInvField5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strInvField6() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDocDT.strInvField6Column),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.strInvField6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField1() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDocDT.strLineField1Column),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.strLineField1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField2() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDocDT.strLineField2Column),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.strLineField2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField3() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDocDT.strLineField3Column),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.strLineField3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField4() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDocDT.strLineField4Column),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.strLineField4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField5() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDocDT.strLineField5Column),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.strLineField5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField6() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDocDT.strLineField6Column),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.strLineField6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField7() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDocDT.strLineField7Column),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.strLineField7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField8() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDocDT.strLineField8Column),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.strLineField8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField9() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDocDT.strLineField9Column),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.strLineField9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField10() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDocDT.strLineField10Column),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.strLineField10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField11() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDocDT.strLineField11Column),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.strLineField11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField12() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDocDT.strLineField12Column),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.strLineField12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decLineDiscPerc() As Decimal
            Get
                Return CType(Me(Me.tabletblInvoiceDocDT.decLineDiscPercColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.decLineDiscPercColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decLineDiscAmt() As Decimal
            Get
                Return CType(Me(Me.tabletblInvoiceDocDT.decLineDiscAmtColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.decLineDiscAmtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decLineDiscAmtF() As Decimal
            Get
                Return CType(Me(Me.tabletblInvoiceDocDT.decLineDiscAmtFColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.decLineDiscAmtFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitDiscountTax() As Boolean
            Get
                Return CType(Me(Me.tabletblInvoiceDocDT.bitDiscountTaxColumn),Boolean)
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.bitDiscountTaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decStockQty() As Decimal
            Get
                Return CType(Me(Me.tabletblInvoiceDocDT.decStockQtyColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.decStockQtyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strStockUnit() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDocDT.strStockUnitColumn),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.strStockUnitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decStandardCost() As Decimal
            Get
                Return CType(Me(Me.tabletblInvoiceDocDT.decStandardCostColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.decStandardCostColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decLastPPUnit() As Decimal
            Get
                Return CType(Me(Me.tabletblInvoiceDocDT.decLastPPUnitColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.decLastPPUnitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strProjNumber() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInvoiceDocDT.strProjNumberColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strProjNumber' in table 'tblInvoiceDocDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.strProjNumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strProjName() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInvoiceDocDT.strProjNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strProjName' in table 'tblInvoiceDocDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.strProjNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strBarCode() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInvoiceDocDT.strBarCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strBarCode' in table 'tblInvoiceDocDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.strBarCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strBarCode2() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInvoiceDocDT.strBarCode2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strBarCode2' in table 'tblInvoiceDocDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.strBarCode2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitShowImage() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblInvoiceDocDT.bitShowImageColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitShowImage' in table 'tblInvoiceDocDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.bitShowImageColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property imgImage() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tabletblInvoiceDocDT.imgImageColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'imgImage' in table 'tblInvoiceDocDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.imgImageColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strSalesName() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInvoiceDocDT.strSalesNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strSalesName' in table 'tblInvoiceDocDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.strSalesNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decCOGS() As Decimal
            Get
                Return CType(Me(Me.tabletblInvoiceDocDT.decCOGSColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.decCOGSColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decSOQty() As Decimal
            Get
                Return CType(Me(Me.tabletblInvoiceDocDT.decSOQtyColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.decSOQtyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decSOQtyRemain() As Decimal
            Get
                Return CType(Me(Me.tabletblInvoiceDocDT.decSOQtyRemainColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.decSOQtyRemainColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strExtendedDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInvoiceDocDT.strExtendedDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strExtendedDesc' in table 'tblInvoiceDocDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.strExtendedDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitShowExtendedDesc() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblInvoiceDocDT.bitShowExtendedDescColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitShowExtendedDesc' in table 'tblInvoiceDocDT' is DBNull.",e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.bitShowExtendedDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decItemWeight() As Decimal
            Get
                Return CType(Me(Me.tabletblInvoiceDocDT.decItemWeightColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.decItemWeightColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decVolumetricWeight() As Decimal
            Get
                Return CType(Me(Me.tabletblInvoiceDocDT.decVolumetricWeightColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.decVolumetricWeightColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitDelCost() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblInvoiceDocDT.bitDelCostColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitDelCost' in table 'tblInvoiceDocDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.bitDelCostColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strItemCode() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInvoiceDocDT.strItemCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strItemCode' in table 'tblInvoiceDocDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.strItemCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strItemDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInvoiceDocDT.strItemDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strItemDesc' in table 'tblInvoiceDocDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvoiceDocDT.strItemDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property tblInvoiceDocRow() As tblInvoiceDocRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_tblInvoiceDocDT_tblInvoiceDoc")),tblInvoiceDocRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_tblInvoiceDocDT_tblInvoiceDoc"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsimgTaxObjNull() As Boolean
            Return Me.IsNull(Me.tabletblInvoiceDocDT.imgTaxObjColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetimgTaxObjNull()
            Me(Me.tabletblInvoiceDocDT.imgTaxObjColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrProjNumberNull() As Boolean
            Return Me.IsNull(Me.tabletblInvoiceDocDT.strProjNumberColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrProjNumberNull()
            Me(Me.tabletblInvoiceDocDT.strProjNumberColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrProjNameNull() As Boolean
            Return Me.IsNull(Me.tabletblInvoiceDocDT.strProjNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrProjNameNull()
            Me(Me.tabletblInvoiceDocDT.strProjNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrBarCodeNull() As Boolean
            Return Me.IsNull(Me.tabletblInvoiceDocDT.strBarCodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrBarCodeNull()
            Me(Me.tabletblInvoiceDocDT.strBarCodeColumn) = Global.System.Convert.DBNull
        End Sub
        
    End Class
    
End Class
End Namespace
