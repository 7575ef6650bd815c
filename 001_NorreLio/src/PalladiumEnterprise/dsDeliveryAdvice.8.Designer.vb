Option Strict Off
Option Explicit On

Namespace NorreLio.PalladiumEnterprise
Partial Public Class dsDeliveryAdvice
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblCustomersRow
        Inherits Global.System.Data.DataRow
        
        Private tabletblCustomers As tblCustomersDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrCountryCodeNull()
            Me(Me.tabletblCustomers.strCountryCodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrWebsiteNull() As Boolean
            Return Me.IsNull(Me.tabletblCustomers.strWebsiteColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrWebsiteNull()
            Me(Me.tabletblCustomers.strWebsiteColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrEmailOsoNull() As Boolean
            Return Me.IsNull(Me.tabletblCustomers.strEmailOsoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrEmailOsoNull()
            Me(Me.tabletblCustomers.strEmailOsoColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function GettblOrderDocDARows() As tblOrderDocDARow()
            If (Me.Table.ChildRelations("tblCustomers_tblOrderDocPG") Is Nothing) Then
                Return New tblOrderDocDARow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("tblCustomers_tblOrderDocPG")),tblOrderDocDARow())
            End If
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblOrderDocDADimensionsRow
        Inherits Global.System.Data.DataRow
        
        Private tabletblOrderDocDADimensions As tblOrderDocDADimensionsDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblOrderDocDADimensions = CType(Me.Table,tblOrderDocDADimensionsDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strOrdDADocID() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocDADimensions.strOrdDADocIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strOrdDADocID' in table 'tblOrderDocDADimensions' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocDADimensions.strOrdDADocIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intDocLineNo() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocDADimensions.intDocLineNoColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'intDocLineNo' in table 'tblOrderDocDADimensions' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocDADimensions.intDocLineNoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intDimLineNo() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocDADimensions.intDimLineNoColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'intDimLineNo' in table 'tblOrderDocDADimensions' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocDADimensions.intDimLineNoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intDimColNo() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocDADimensions.intDimColNoColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'intDimColNo' in table 'tblOrderDocDADimensions' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocDADimensions.intDimColNoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decValue() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocDADimensions.decValueColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decValue' in table 'tblOrderDocDADimensions' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocDADimensions.decValueColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strDimColHeading() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocDADimensions.strDimColHeadingColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strDimColHeading' in table 'tblOrderDocDADimensions' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocDADimensions.strDimColHeadingColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitVisible() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocDADimensions.bitVisibleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitVisible' in table 'tblOrderDocDADimensions' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocDADimensions.bitVisibleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property tblOrderDocDADTRowParent() As tblOrderDocDADTRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("tblOrderDocDADT_tblOrderDocDADimensions")),tblOrderDocDADTRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("tblOrderDocDADT_tblOrderDocDADimensions"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrOrdDADocIDNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocDADimensions.strOrdDADocIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrOrdDADocIDNull()
            Me(Me.tabletblOrderDocDADimensions.strOrdDADocIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsintDocLineNoNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocDADimensions.intDocLineNoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetintDocLineNoNull()
            Me(Me.tabletblOrderDocDADimensions.intDocLineNoColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsintDimLineNoNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocDADimensions.intDimLineNoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetintDimLineNoNull()
            Me(Me.tabletblOrderDocDADimensions.intDimLineNoColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsintDimColNoNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocDADimensions.intDimColNoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetintDimColNoNull()
            Me(Me.tabletblOrderDocDADimensions.intDimColNoColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecValueNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocDADimensions.decValueColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecValueNull()
            Me(Me.tabletblOrderDocDADimensions.decValueColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrDimColHeadingNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocDADimensions.strDimColHeadingColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrDimColHeadingNull()
            Me(Me.tabletblOrderDocDADimensions.strDimColHeadingColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitVisibleNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocDADimensions.bitVisibleColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitVisibleNull()
            Me(Me.tabletblOrderDocDADimensions.bitVisibleColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblCompanyRow
        Inherits Global.System.Data.DataRow
        
        Private tabletblCompany As tblCompanyDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblCompany = CType(Me.Table,tblCompanyDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property imgLogo() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tabletblCompany.imgLogoColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'imgLogo' in table 'tblCompany' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblCompany.imgLogoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitDisplayLogo() As Boolean
            Get
                Return CType(Me(Me.tabletblCompany.bitDisplayLogoColumn),Boolean)
            End Get
            Set
                Me(Me.tabletblCompany.bitDisplayLogoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsimgLogoNull() As Boolean
            Return Me.IsNull(Me.tabletblCompany.imgLogoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetimgLogoNull()
            Me(Me.tabletblCompany.imgLogoColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblOrderDocDADTBinRow
        Inherits Global.System.Data.DataRow
        
        Private tabletblOrderDocDADTBin As tblOrderDocDADTBinDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblOrderDocDADTBin = CType(Me.Table,tblOrderDocDADTBinDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strOrdDADocID() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocDADTBin.strOrdDADocIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strOrdDADocID' in table 'tblOrderDocDADTBin' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocDADTBin.strOrdDADocIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intLineNo() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocDADTBin.intLineNoColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'intLineNo' in table 'tblOrderDocDADTBin' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocDADTBin.intLineNoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property lngBinId() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocDADTBin.lngBinIdColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'lngBinId' in table 'tblOrderDocDADTBin' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocDADTBin.lngBinIdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strBinCode() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocDADTBin.strBinCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strBinCode' in table 'tblOrderDocDADTBin' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocDADTBin.strBinCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decQty() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocDADTBin.decQtyColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decQty' in table 'tblOrderDocDADTBin' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocDADTBin.decQtyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property tblOrderDocDADTRowParent() As tblOrderDocDADTRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("tblOrderDocDADT_tblOrderDocDADTBin")),tblOrderDocDADTRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("tblOrderDocDADT_tblOrderDocDADTBin"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrOrdDADocIDNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocDADTBin.strOrdDADocIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrOrdDADocIDNull()
            Me(Me.tabletblOrderDocDADTBin.strOrdDADocIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsintLineNoNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocDADTBin.intLineNoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetintLineNoNull()
            Me(Me.tabletblOrderDocDADTBin.intLineNoColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IslngBinIdNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocDADTBin.lngBinIdColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetlngBinIdNull()
            Me(Me.tabletblOrderDocDADTBin.lngBinIdColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrBinCodeNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocDADTBin.strBinCodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrBinCodeNull()
            Me(Me.tabletblOrderDocDADTBin.strBinCodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecQtyNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocDADTBin.decQtyColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecQtyNull()
            Me(Me.tabletblOrderDocDADTBin.decQtyColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblManBOMCompInvRow
        Inherits Global.System.Data.DataRow
        
        Private tabletblManBOMCompInv As tblManBOMCompInvDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblManBOMCompInv = CType(Me.Table,tblManBOMCompInvDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strPartNumber() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblManBOMCompInv.strPartNumberColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strPartNumber' in table 'tblManBOMCompInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblManBOMCompInv.strPartNumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblManBOMCompInv.strDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strDesc' in table 'tblManBOMCompInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblManBOMCompInv.strDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCompNumber() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblManBOMCompInv.strCompNumberColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strCompNumber' in table 'tblManBOMCompInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblManBOMCompInv.strCompNumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCompDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblManBOMCompInv.strCompDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strCompDesc' in table 'tblManBOMCompInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblManBOMCompInv.strCompDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strWCCode() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblManBOMCompInv.strWCCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strWCCode' in table 'tblManBOMCompInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblManBOMCompInv.strWCCodeColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
