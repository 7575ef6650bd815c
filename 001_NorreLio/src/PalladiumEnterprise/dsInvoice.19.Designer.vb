Namespace NorreLio.PalladiumEnterprise
Partial Public Class dsInvoice
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblCustomersRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function GettblInvoiceDocRows() As tblInvoiceDocRow()
            If (Me.Table.ChildRelations("FK_tblInvoiceDoc_tblCustomers") Is Nothing) Then
                Return New tblInvoiceDocRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_tblInvoiceDoc_tblCustomers")),tblInvoiceDocRow())
            End If
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblInvoiceDocRow
        Inherits Global.System.Data.DataRow
        
        Private tabletblInvoiceDoc As tblInvoiceDocDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblInvoiceDoc = CType(Me.Table,tblInvoiceDocDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strInvDocID() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.strInvDocIDColumn),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.strInvDocIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property lngInvTrackID() As Long
            Get
                Try 
                    Return CType(Me(Me.tabletblInvoiceDoc.lngInvTrackIDColumn),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'lngInvTrackID' in table 'tblInvoiceDoc' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.lngInvTrackIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property lngJourID() As Long
            Get
                Try 
                    Return CType(Me(Me.tabletblInvoiceDoc.lngJourIDColumn),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'lngJourID' in table 'tblInvoiceDoc' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.lngJourIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dteSystemDate() As Date
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.dteSystemDateColumn),Date)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.dteSystemDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dteJournalDate() As Date
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.dteJournalDateColumn),Date)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.dteJournalDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dteRequired() As Date
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.dteRequiredColumn),Date)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.dteRequiredColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strUserName() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.strUserNameColumn),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.strUserNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCustName() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInvoiceDoc.strCustNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strCustName' in table 'tblInvoiceDoc' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.strCustNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strSoldTo() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.strSoldToColumn),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.strSoldToColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strShipTo() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.strShipToColumn),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.strShipToColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strReference() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.strReferenceColumn),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.strReferenceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decSubTotal() As Decimal
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.decSubTotalColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.decSubTotalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decVAT() As Decimal
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.decVATColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.decVATColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decTotal() As Decimal
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.decTotalColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.decTotalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitFromSO() As Boolean
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.bitFromSOColumn),Boolean)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.bitFromSOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strOrdDocID() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInvoiceDoc.strOrdDocIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strOrdDocID' in table 'tblInvoiceDoc' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.strOrdDocIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitHistoryTrans() As Boolean
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.bitHistoryTransColumn),Boolean)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.bitHistoryTransColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strNotes() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.strNotesColumn),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.strNotesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitPrinted() As Boolean
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.bitPrintedColumn),Boolean)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.bitPrintedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitEmailed() As Boolean
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.bitEmailedColumn),Boolean)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.bitEmailedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intPaidBy() As Integer
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.intPaidByColumn),Integer)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.intPaidByColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intAccount() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInvoiceDoc.intAccountColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'intAccount' in table 'tblInvoiceDoc' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.intAccountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strSalesName() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInvoiceDoc.strSalesNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strSalesName' in table 'tblInvoiceDoc' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.strSalesNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strAddInfo() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.strAddInfoColumn),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.strAddInfoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitReserved() As Boolean
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.bitReservedColumn),Boolean)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.bitReservedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCurrency() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.strCurrencyColumn),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.strCurrencyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitIsForeign() As Boolean
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.bitIsForeignColumn),Boolean)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.bitIsForeignColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decSubTotalF() As Decimal
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.decSubTotalFColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.decSubTotalFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decVATF() As Decimal
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.decVATFColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.decVATFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decTotalF() As Decimal
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.decTotalFColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.decTotalFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decExchange() As Decimal
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.decExchangeColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.decExchangeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTerm() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.strTermColumn),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.strTermColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intDept() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblInvoiceDoc.intDeptColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'intDept' in table 'tblInvoiceDoc' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.intDeptColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField1() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.strField1Column),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.strField1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField2() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.strField2Column),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.strField2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField3() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.strField3Column),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.strField3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField4() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.strField4Column),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.strField4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField5() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.strField5Column),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.strField5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField6() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.strField6Column),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.strField6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField7() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.strField7Column),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.strField7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField8() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.strField8Column),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.strField8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField9() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.strField9Column),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.strField9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField10() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.strField10Column),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.strField10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField11() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.strField11Column),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.strField11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField12() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.strField12Column),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.strField12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strSubFormated() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.strSubFormatedColumn),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.strSubFormatedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strVATFormatted() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.strVATFormattedColumn),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.strVATFormattedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTotFormatted() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.strTotFormattedColumn),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.strTotFormattedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dteField13() As Date
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.dteField13Column),Date)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.dteField13Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dteField14() As Date
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.dteField14Column),Date)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.dteField14Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decDiscPerc() As Decimal
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.decDiscPercColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.decDiscPercColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decDiscAmt() As Decimal
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.decDiscAmtColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.decDiscAmtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decDiscAmtF() As Decimal
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.decDiscAmtFColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.decDiscAmtFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strDiscFormatted() As String
            Get
                Return CType(Me(Me.tabletblInvoiceDoc.strDiscFormattedColumn),String)
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.strDiscFormattedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strOrdFQDocID() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInvoiceDoc.strOrdFQDocIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strOrdFQDocID' in table 'tblInvoiceDoc' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.strOrdFQDocIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strStatusTypeCode() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInvoiceDoc.strStatusTypeCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strStatusTypeCode' in table 'tblInvoiceDoc' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvoiceDoc.strStatusTypeCodeColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
