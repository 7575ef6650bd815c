Namespace NorreLio.PalladiumEnterprise
Partial Public Class dsGRVDoc
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblOrderDocPGDTRow
        Inherits Global.System.Data.DataRow
        
        Private tabletblOrderDocPGDT As tblOrderDocPGDTDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField8() As String
            Get
                Return CType(Me(Me.tabletblOrderDocPGDT.strLineField8Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.strLineField8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField9() As String
            Get
                Return CType(Me(Me.tabletblOrderDocPGDT.strLineField9Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.strLineField9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField10() As String
            Get
                Return CType(Me(Me.tabletblOrderDocPGDT.strLineField10Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.strLineField10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField11() As String
            Get
                Return CType(Me(Me.tabletblOrderDocPGDT.strLineField11Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.strLineField11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField12() As String
            Get
                Return CType(Me(Me.tabletblOrderDocPGDT.strLineField12Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.strLineField12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decLineDiscPerc() As Decimal
            Get
                Return CType(Me(Me.tabletblOrderDocPGDT.decLineDiscPercColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.decLineDiscPercColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decLineDiscAmt() As Decimal
            Get
                Return CType(Me(Me.tabletblOrderDocPGDT.decLineDiscAmtColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.decLineDiscAmtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decLineDiscAmtF() As Decimal
            Get
                Return CType(Me(Me.tabletblOrderDocPGDT.decLineDiscAmtFColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.decLineDiscAmtFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitDiscountTax() As Boolean
            Get
                Return CType(Me(Me.tabletblOrderDocPGDT.bitDiscountTaxColumn),Boolean)
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.bitDiscountTaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strOrdSODocID() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.strOrdSODocIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strOrdSODocID' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.strOrdSODocIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strBarCode() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.strBarCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strBarCode' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.strBarCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strBarCode2() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.strBarCode2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strBarCode2' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.strBarCode2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decItemWeight() As Decimal
            Get
                Return CType(Me(Me.tabletblOrderDocPGDT.decItemWeightColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.decItemWeightColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decVolumetricWeight() As Decimal
            Get
                Return CType(Me(Me.tabletblOrderDocPGDT.decVolumetricWeightColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.decVolumetricWeightColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strItemCode() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.strItemCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strItemCode' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.strItemCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strItemDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.strItemDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strItemDesc' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.strItemDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strPartExtendedDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.strPartExtendedDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strPartExtendedDesc' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.strPartExtendedDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property tblOrderDocPGRow() As tblOrderDocPGRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_tblOrderDocPGDT_tblOrderDocPG")),tblOrderDocPGRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_tblOrderDocPGDT_tblOrderDocPG"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrLocationNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.strLocationColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrLocationNull()
            Me(Me.tabletblOrderDocPGDT.strLocationColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsimgTaxObjNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.imgTaxObjColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetimgTaxObjNull()
            Me(Me.tabletblOrderDocPGDT.imgTaxObjColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrOrdSODocIDNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.strOrdSODocIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrOrdSODocIDNull()
            Me(Me.tabletblOrderDocPGDT.strOrdSODocIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrBarCodeNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.strBarCodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrBarCodeNull()
            Me(Me.tabletblOrderDocPGDT.strBarCodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrBarCode2Null() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.strBarCode2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrBarCode2Null()
            Me(Me.tabletblOrderDocPGDT.strBarCode2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrItemCodeNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.strItemCodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrItemCodeNull()
            Me(Me.tabletblOrderDocPGDT.strItemCodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrItemDescNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.strItemDescColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrItemDescNull()
            Me(Me.tabletblOrderDocPGDT.strItemDescColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrPartExtendedDescNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.strPartExtendedDescColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrPartExtendedDescNull()
            Me(Me.tabletblOrderDocPGDT.strPartExtendedDescColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function GettblOrderDocPGDimensionsRows() As tblOrderDocPGDimensionsRow()
            If (Me.Table.ChildRelations("tblOrderDocPGDT_tblOrderDocPGDimensions") Is Nothing) Then
                Return New tblOrderDocPGDimensionsRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("tblOrderDocPGDT_tblOrderDocPGDimensions")),tblOrderDocPGDimensionsRow())
            End If
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function GettblOrderDocPGDTBinRows() As tblOrderDocPGDTBinRow()
            If (Me.Table.ChildRelations("tblOrderDocPGDT_tblOrderDocPGDTBin") Is Nothing) Then
                Return New tblOrderDocPGDTBinRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("tblOrderDocPGDT_tblOrderDocPGDTBin")),tblOrderDocPGDTBinRow())
            End If
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblOrderDocPGDTSerialRow
        Inherits Global.System.Data.DataRow
        
        Private tabletblOrderDocPGDTSerial As tblOrderDocPGDTSerialDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblOrderDocPGDTSerial = CType(Me.Table,tblOrderDocPGDTSerialDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strOrdPGDocID() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDTSerial.strOrdPGDocIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strOrdPGDocID' in table 'tblOrderDocPGDTSerial' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDTSerial.strOrdPGDocIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intLineNo() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDTSerial.intLineNoColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'intLineNo' in table 'tblOrderDocPGDTSerial' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDTSerial.intLineNoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strSerialNumber() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDTSerial.strSerialNumberColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strSerialNumber' in table 'tblOrderDocPGDTSerial' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDTSerial.strSerialNumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decQty() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDTSerial.decQtyColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decQty' in table 'tblOrderDocPGDTSerial' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDTSerial.decQtyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strUnit() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDTSerial.strUnitColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strUnit' in table 'tblOrderDocPGDTSerial' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDTSerial.strUnitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property lngID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDTSerial.lngIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'lngID' in table 'tblOrderDocPGDTSerial' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDTSerial.lngIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitExpiryDate() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDTSerial.bitExpiryDateColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitExpiryDate' in table 'tblOrderDocPGDTSerial' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDTSerial.bitExpiryDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dteExpiryDate() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDTSerial.dteExpiryDateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dteExpiryDate' in table 'tblOrderDocPGDTSerial' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDTSerial.dteExpiryDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property lngBinID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDTSerial.lngBinIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'lngBinID' in table 'tblOrderDocPGDTSerial' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDTSerial.lngBinIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strBCBreakdown() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDTSerial.strBCBreakdownColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strBCBreakdown' in table 'tblOrderDocPGDTSerial' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDTSerial.strBCBreakdownColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitDimensionExist() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDTSerial.bitDimensionExistColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitDimensionExist' in table 'tblOrderDocPGDTSerial' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDTSerial.bitDimensionExistColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strDimension() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDTSerial.strDimensionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strDimension' in table 'tblOrderDocPGDTSerial' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDTSerial.strDimensionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrOrdPGDocIDNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDTSerial.strOrdPGDocIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrOrdPGDocIDNull()
            Me(Me.tabletblOrderDocPGDTSerial.strOrdPGDocIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsintLineNoNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDTSerial.intLineNoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetintLineNoNull()
            Me(Me.tabletblOrderDocPGDTSerial.intLineNoColumn) = Global.System.Convert.DBNull
        End Sub
        
    End Class
    
End Class
End Namespace
