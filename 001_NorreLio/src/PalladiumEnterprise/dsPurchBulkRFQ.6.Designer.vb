Option Strict Off
Option Explicit On

Namespace NorreLio.PalladiumEnterprise
Partial Public Class dsPurchBulkRFQ
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblOrderDocRFQVendRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strOrdRFQDocID() As String
            Get
                Return CType(Me(Me.tabletblOrderDocRFQVend.strOrdRFQDocIDColumn),String)
            End Get
            Set
                Me(Me.tabletblOrderDocRFQVend.strOrdRFQDocIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intLineNo() As Integer
            Get
                Return CType(Me(Me.tabletblOrderDocRFQVend.intLineNoColumn),Integer)
            End Get
            Set
                Me(Me.tabletblOrderDocRFQVend.intLineNoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strVendName() As String
            Get
                Return CType(Me(Me.tabletblOrderDocRFQVend.strVendNameColumn),String)
            End Get
            Set
                Me(Me.tabletblOrderDocRFQVend.strVendNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strVendDesc() As String
            Get
                Return CType(Me(Me.tabletblOrderDocRFQVend.strVendDescColumn),String)
            End Get
            Set
                Me(Me.tabletblOrderDocRFQVend.strVendDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCurrency() As String
            Get
                Return CType(Me(Me.tabletblOrderDocRFQVend.strCurrencyColumn),String)
            End Get
            Set
                Me(Me.tabletblOrderDocRFQVend.strCurrencyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strEmail() As String
            Get
                Return CType(Me(Me.tabletblOrderDocRFQVend.strEmailColumn),String)
            End Get
            Set
                Me(Me.tabletblOrderDocRFQVend.strEmailColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strBoughtFrom() As String
            Get
                Return CType(Me(Me.tabletblOrderDocRFQVend.strBoughtFromColumn),String)
            End Get
            Set
                Me(Me.tabletblOrderDocRFQVend.strBoughtFromColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function GettblOrderDocRFQDTRows() As tblOrderDocRFQDTRow()
            If (Me.Table.ChildRelations("tblOrderDocRFQVend_tblOrderDocRFQDT") Is Nothing) Then
                Return New tblOrderDocRFQDTRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("tblOrderDocRFQVend_tblOrderDocRFQDT")),tblOrderDocRFQDTRow())
            End If
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class tblOrderDocRFQRow
        Inherits Global.System.Data.DataRow
        
        Private tabletblOrderDocRFQ As tblOrderDocRFQDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblOrderDocRFQ = CType(Me.Table,tblOrderDocRFQDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strOrdRFQDocID() As String
            Get
                Return CType(Me(Me.tabletblOrderDocRFQ.strOrdRFQDocIDColumn),String)
            End Get
            Set
                Me(Me.tabletblOrderDocRFQ.strOrdRFQDocIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dteSystemDate() As Date
            Get
                Return CType(Me(Me.tabletblOrderDocRFQ.dteSystemDateColumn),Date)
            End Get
            Set
                Me(Me.tabletblOrderDocRFQ.dteSystemDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dteJournalDate() As Date
            Get
                Return CType(Me(Me.tabletblOrderDocRFQ.dteJournalDateColumn),Date)
            End Get
            Set
                Me(Me.tabletblOrderDocRFQ.dteJournalDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dteRequired() As Date
            Get
                Return CType(Me(Me.tabletblOrderDocRFQ.dteRequiredColumn),Date)
            End Get
            Set
                Me(Me.tabletblOrderDocRFQ.dteRequiredColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strUserName() As String
            Get
                Return CType(Me(Me.tabletblOrderDocRFQ.strUserNameColumn),String)
            End Get
            Set
                Me(Me.tabletblOrderDocRFQ.strUserNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strShipTo() As String
            Get
                Return CType(Me(Me.tabletblOrderDocRFQ.strShipToColumn),String)
            End Get
            Set
                Me(Me.tabletblOrderDocRFQ.strShipToColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strNotes() As String
            Get
                Return CType(Me(Me.tabletblOrderDocRFQ.strNotesColumn),String)
            End Get
            Set
                Me(Me.tabletblOrderDocRFQ.strNotesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitPrinted() As Boolean
            Get
                Return CType(Me(Me.tabletblOrderDocRFQ.bitPrintedColumn),Boolean)
            End Get
            Set
                Me(Me.tabletblOrderDocRFQ.bitPrintedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitEmailed() As Boolean
            Get
                Return CType(Me(Me.tabletblOrderDocRFQ.bitEmailedColumn),Boolean)
            End Get
            Set
                Me(Me.tabletblOrderDocRFQ.bitEmailedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitCleared() As Boolean
            Get
                Return CType(Me(Me.tabletblOrderDocRFQ.bitClearedColumn),Boolean)
            End Get
            Set
                Me(Me.tabletblOrderDocRFQ.bitClearedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intDept() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocRFQ.intDeptColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'intDept' in table 'tblOrderDocRFQ' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocRFQ.intDeptColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strAddInfo() As String
            Get
                Return CType(Me(Me.tabletblOrderDocRFQ.strAddInfoColumn),String)
            End Get
            Set
                Me(Me.tabletblOrderDocRFQ.strAddInfoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strReference() As String
            Get
                Return CType(Me(Me.tabletblOrderDocRFQ.strReferenceColumn),String)
            End Get
            Set
                Me(Me.tabletblOrderDocRFQ.strReferenceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsintDeptNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocRFQ.intDeptColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetintDeptNull()
            Me(Me.tabletblOrderDocRFQ.intDeptColumn) = Global.System.Convert.DBNull
        End Sub
        
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblOrderDocRFQDTRow
        Inherits Global.System.Data.DataRow
        
        Private tabletblOrderDocRFQDT As tblOrderDocRFQDTDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblOrderDocRFQDT = CType(Me.Table,tblOrderDocRFQDTDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strOrdRFQDocID() As String
            Get
                Return CType(Me(Me.tabletblOrderDocRFQDT.strOrdRFQDocIDColumn),String)
            End Get
            Set
                Me(Me.tabletblOrderDocRFQDT.strOrdRFQDocIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intLineNo() As Integer
            Get
                Return CType(Me(Me.tabletblOrderDocRFQDT.intLineNoColumn),Integer)
            End Get
            Set
                Me(Me.tabletblOrderDocRFQDT.intLineNoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strPartNumber() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocRFQDT.strPartNumberColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strPartNumber' in table 'tblOrderDocRFQDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocRFQDT.strPartNumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strPartDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocRFQDT.strPartDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strPartDesc' in table 'tblOrderDocRFQDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocRFQDT.strPartDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decQty() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocRFQDT.decQtyColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decQty' in table 'tblOrderDocRFQDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocRFQDT.decQtyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intType() As Integer
            Get
                Return CType(Me(Me.tabletblOrderDocRFQDT.intTypeColumn),Integer)
            End Get
            Set
                Me(Me.tabletblOrderDocRFQDT.intTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strVendName() As String
            Get
                Return CType(Me(Me.tabletblOrderDocRFQDT.strVendNameColumn),String)
            End Get
            Set
                Me(Me.tabletblOrderDocRFQDT.strVendNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitApproved() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocRFQDT.bitApprovedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitApproved' in table 'tblOrderDocRFQDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocRFQDT.bitApprovedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCurrency() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocRFQDT.strCurrencyColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strCurrency' in table 'tblOrderDocRFQDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocRFQDT.strCurrencyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decLinePriceEa() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocRFQDT.decLinePriceEaColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decLinePriceEa' in table 'tblOrderDocRFQDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocRFQDT.decLinePriceEaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decLineDiscPerc() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocRFQDT.decLineDiscPercColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decLineDiscPerc' in table 'tblOrderDocRFQDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocRFQDT.decLineDiscPercColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decLineDiscAmt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocRFQDT.decLineDiscAmtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decLineDiscAmt' in table 'tblOrderDocRFQDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocRFQDT.decLineDiscAmtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decLineTotAmt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocRFQDT.decLineTotAmtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decLineTotAmt' in table 'tblOrderDocRFQDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocRFQDT.decLineTotAmtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strUnit() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocRFQDT.strUnitColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strUnit' in table 'tblOrderDocRFQDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocRFQDT.strUnitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strExtendedDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocRFQDT.strExtendedDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strExtendedDesc' in table 'tblOrderDocRFQDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocRFQDT.strExtendedDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitShowExtendedDesc() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocRFQDT.bitShowExtendedDescColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitShowExtendedDesc' in table 'tblOrderDocRFQDT' is DBNull.",e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocRFQDT.bitShowExtendedDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitShowImage() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocRFQDT.bitShowImageColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitShowImage' in table 'tblOrderDocRFQDT' is DBNull.",e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocRFQDT.bitShowImageColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property imgImage() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocRFQDT.imgImageColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'imgImage' in table 'tblOrderDocRFQDT' is DBNull.",e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocRFQDT.imgImageColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property tblOrderDocRFQVendRow() As tblOrderDocRFQVendRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("tblOrderDocRFQVend_tblOrderDocRFQDT")),tblOrderDocRFQVendRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("tblOrderDocRFQVend_tblOrderDocRFQDT"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrPartNumberNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocRFQDT.strPartNumberColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrPartNumberNull()
            Me(Me.tabletblOrderDocRFQDT.strPartNumberColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrPartDescNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocRFQDT.strPartDescColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrPartDescNull()
            Me(Me.tabletblOrderDocRFQDT.strPartDescColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecQtyNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocRFQDT.decQtyColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecQtyNull()
            Me(Me.tabletblOrderDocRFQDT.decQtyColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitApprovedNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocRFQDT.bitApprovedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitApprovedNull()
            Me(Me.tabletblOrderDocRFQDT.bitApprovedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrCurrencyNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocRFQDT.strCurrencyColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrCurrencyNull()
            Me(Me.tabletblOrderDocRFQDT.strCurrencyColumn) = Global.System.Convert.DBNull
        End Sub
        
    End Class
    
End Class
End Namespace
