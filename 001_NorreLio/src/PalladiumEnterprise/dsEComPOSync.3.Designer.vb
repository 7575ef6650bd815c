Option Strict Off
Option Explicit On

Namespace NorreLio.PalladiumEnterprise
Partial Public Class dsEComPOSync
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblOrderDocPRow
        Inherits Global.System.Data.DataRow
        
        Private tabletblOrderDocP As tblOrderDocPDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property intDocType() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocP.intDocTypeColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'intDocType' in table 'tblOrderDocP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocP.intDocTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property strBoughtFrom() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocP.strBoughtFromColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strBoughtFrom' in table 'tblOrderDocP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocP.strBoughtFromColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property strCurrency() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocP.strCurrencyColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strCurrency' in table 'tblOrderDocP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocP.strCurrencyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property bitIsForeign() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocP.bitIsForeignColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitIsForeign' in table 'tblOrderDocP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocP.bitIsForeignColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property decSubTotalF() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocP.decSubTotalFColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decSubTotalF' in table 'tblOrderDocP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocP.decSubTotalFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property decVATF() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocP.decVATFColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decVATF' in table 'tblOrderDocP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocP.decVATFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property decTotalF() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocP.decTotalFColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decTotalF' in table 'tblOrderDocP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocP.decTotalFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property decExchange() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocP.decExchangeColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decExchange' in table 'tblOrderDocP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocP.decExchangeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property strTerm() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocP.strTermColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strTerm' in table 'tblOrderDocP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocP.strTermColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property intDept() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocP.intDeptColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'intDept' in table 'tblOrderDocP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocP.intDeptColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property strField1() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocP.strField1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strField1' in table 'tblOrderDocP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocP.strField1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property strField2() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocP.strField2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strField2' in table 'tblOrderDocP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocP.strField2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property strField3() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocP.strField3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strField3' in table 'tblOrderDocP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocP.strField3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property strField4() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocP.strField4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strField4' in table 'tblOrderDocP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocP.strField4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property strField5() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocP.strField5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strField5' in table 'tblOrderDocP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocP.strField5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property strField6() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocP.strField6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strField6' in table 'tblOrderDocP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocP.strField6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property strField7() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocP.strField7Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strField7' in table 'tblOrderDocP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocP.strField7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property strField8() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocP.strField8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strField8' in table 'tblOrderDocP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocP.strField8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property strField9() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocP.strField9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strField9' in table 'tblOrderDocP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocP.strField9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property strField10() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocP.strField10Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strField10' in table 'tblOrderDocP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocP.strField10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property strField11() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocP.strField11Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strField11' in table 'tblOrderDocP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocP.strField11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property strField12() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocP.strField12Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strField12' in table 'tblOrderDocP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocP.strField12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property strSubFormatted() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocP.strSubFormattedColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strSubFormatted' in table 'tblOrderDocP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocP.strSubFormattedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property strVATFormatted() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocP.strVATFormattedColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strVATFormatted' in table 'tblOrderDocP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocP.strVATFormattedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property strTotFormatted() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocP.strTotFormattedColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strTotFormatted' in table 'tblOrderDocP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocP.strTotFormattedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property decDiscPerc() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocP.decDiscPercColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decDiscPerc' in table 'tblOrderDocP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocP.decDiscPercColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property decDiscAmt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocP.decDiscAmtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decDiscAmt' in table 'tblOrderDocP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocP.decDiscAmtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property decDiscAmtF() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocP.decDiscAmtFColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decDiscAmtF' in table 'tblOrderDocP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocP.decDiscAmtFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property strDiscFormatted() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocP.strDiscFormattedColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strDiscFormatted' in table 'tblOrderDocP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocP.strDiscFormattedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property strOrdFQDocID() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocP.strOrdFQDocIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strOrdFQDocID' in table 'tblOrderDocP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocP.strOrdFQDocIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property bitFQConvert() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocP.bitFQConvertColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitFQConvert' in table 'tblOrderDocP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocP.bitFQConvertColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property bitSOCopy() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocP.bitSOCopyColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitSOCopy' in table 'tblOrderDocP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocP.bitSOCopyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property bitSOCopyMulti() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocP.bitSOCopyMultiColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitSOCopyMulti' in table 'tblOrderDocP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocP.bitSOCopyMultiColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property strStatusTypeCode() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocP.strStatusTypeCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strStatusTypeCode' in table 'tblOrderDocP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocP.strStatusTypeCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property bitBookmark() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocP.bitBookmarkColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitBookmark' in table 'tblOrderDocP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocP.bitBookmarkColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property strAddInfo() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocP.strAddInfoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strAddInfo' in table 'tblOrderDocP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocP.strAddInfoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property strReference() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocP.strReferenceColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strReference' in table 'tblOrderDocP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocP.strReferenceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Function IsstrOrdPDocIDNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocP.strOrdPDocIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Sub SetstrOrdPDocIDNull()
            Me(Me.tabletblOrderDocP.strOrdPDocIDColumn) = Global.System.Convert.DBNull
        End Sub
        
    End Class
    
End Class
End Namespace
