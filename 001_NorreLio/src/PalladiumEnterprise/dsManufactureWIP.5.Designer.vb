Namespace NorreLio.PalladiumEnterprise
Partial Public Class dsManufactureWIP
    Inherits Global.System.Data.DataSet

    <Global.System.Serializable(), _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")> _
    Partial Public Class tblManWIPCompLabDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblManWIPCompLabRow)

        Private columnstrWIPDocID As Global.System.Data.DataColumn

        Private columnintLineNo As Global.System.Data.DataColumn

        Private columnstrLabCode As Global.System.Data.DataColumn

        Private columnstrDesc As Global.System.Data.DataColumn

        Private columndecVariableHours As Global.System.Data.DataColumn

        Private columndecVariableRate As Global.System.Data.DataColumn

        Private columndecSetupHours As Global.System.Data.DataColumn

        Private columndecSetupRate As Global.System.Data.DataColumn

        Private columndecBreakdownHours As Global.System.Data.DataColumn

        Private columndecBreakdownRate As Global.System.Data.DataColumn

        Private columndecAmount As Global.System.Data.DataColumn

        Private columndecPostedVariableHours As Global.System.Data.DataColumn

        Private columndecPostedSetupHours As Global.System.Data.DataColumn

        Private columndecPostedBreakdownHours As Global.System.Data.DataColumn

        Private columndecPostedAmount As Global.System.Data.DataColumn

        Private columndecPostVariableHours As Global.System.Data.DataColumn

        Private columndecPostSetupHours As Global.System.Data.DataColumn

        Private columndecPostBreakdownHours As Global.System.Data.DataColumn

        Private columndecPostAmount As Global.System.Data.DataColumn

        Private columnlngID As Global.System.Data.DataColumn

        Private columnstrBOMNumber As Global.System.Data.DataColumn

        Private columnintType As Global.System.Data.DataColumn

        Private columndecReturnVariableHours As Global.System.Data.DataColumn

        Private columndecReturnSetupHours As Global.System.Data.DataColumn

        Private columndecReturnBreakdownHours As Global.System.Data.DataColumn

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Sub New()
            MyBase.New()
            Me.TableName = "tblManWIPCompLab"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property strWIPDocIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrWIPDocID
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property intLineNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnintLineNo
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property strLabCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrLabCode
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property strDescColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrDesc
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property decVariableHoursColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecVariableHours
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property decVariableRateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecVariableRate
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property decSetupHoursColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecSetupHours
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property decSetupRateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecSetupRate
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property decBreakdownHoursColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecBreakdownHours
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property decBreakdownRateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecBreakdownRate
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property decAmountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecAmount
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property decPostedVariableHoursColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecPostedVariableHours
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property decPostedSetupHoursColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecPostedSetupHours
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property decPostedBreakdownHoursColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecPostedBreakdownHours
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property decPostedAmountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecPostedAmount
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property decPostVariableHoursColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecPostVariableHours
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property decPostSetupHoursColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecPostSetupHours
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property decPostBreakdownHoursColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecPostBreakdownHours
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property decPostAmountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecPostAmount
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property lngIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnlngID
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property strBOMNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrBOMNumber
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property intTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnintType
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property decReturnVariableHoursColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecReturnVariableHours
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property decReturnSetupHoursColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecReturnSetupHours
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property decReturnBreakdownHoursColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecReturnBreakdownHours
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
         Global.System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblManWIPCompLabRow
            Get
                Return CType(Me.Rows(index), tblManWIPCompLabRow)
            End Get
        End Property

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Event tblManWIPCompLabRowChanging As tblManWIPCompLabRowChangeEventHandler

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Event tblManWIPCompLabRowChanged As tblManWIPCompLabRowChangeEventHandler

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Event tblManWIPCompLabRowDeleting As tblManWIPCompLabRowChangeEventHandler

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Event tblManWIPCompLabRowDeleted As tblManWIPCompLabRowChangeEventHandler

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Overloads Sub AddtblManWIPCompLabRow(ByVal row As tblManWIPCompLabRow)
            Me.Rows.Add(row)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Overloads Function AddtblManWIPCompLabRow(ByVal parenttblManWIPRowBytblManWIP_tblManWIPCompLab As tblManWIPRow, ByVal intLineNo As Integer, ByVal strLabCode As String, ByVal strDesc As String, ByVal decVariableHours As Decimal, ByVal decVariableRate As Decimal, ByVal decSetupHours As Decimal, ByVal decSetupRate As Decimal, ByVal decBreakdownHours As Decimal, ByVal decBreakdownRate As Decimal, ByVal decAmount As Decimal, ByVal decPostedVariableHours As Decimal, ByVal decPostedSetupHours As Decimal, ByVal decPostedBreakdownHours As Decimal, ByVal decPostedAmount As Decimal, ByVal decPostVariableHours As Decimal, ByVal decPostSetupHours As Decimal, ByVal decPostBreakdownHours As Decimal, ByVal decPostAmount As Decimal, ByVal lngID As Integer, ByVal strBOMNumber As String, ByVal intType As Integer, ByVal decReturnVariableHours As Decimal, ByVal decReturnSetupHours As Decimal, ByVal decReturnBreakdownHours As Decimal) As tblManWIPCompLabRow
            Dim rowtblManWIPCompLabRow As tblManWIPCompLabRow = CType(Me.NewRow, tblManWIPCompLabRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, intLineNo, strLabCode, strDesc, decVariableHours, decVariableRate, decSetupHours, decSetupRate, decBreakdownHours, decBreakdownRate, decAmount, decPostedVariableHours, decPostedSetupHours, decPostedBreakdownHours, decPostedAmount, decPostVariableHours, decPostSetupHours, decPostBreakdownHours, decPostAmount, lngID, strBOMNumber, intType, decReturnVariableHours, decReturnSetupHours, decReturnBreakdownHours}
            If (Not (parenttblManWIPRowBytblManWIP_tblManWIPCompLab) Is Nothing) Then
                columnValuesArray(0) = parenttblManWIPRowBytblManWIP_tblManWIPCompLab(0)
            End If
            rowtblManWIPCompLabRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblManWIPCompLabRow)
            Return rowtblManWIPCompLabRow
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblManWIPCompLabDataTable = CType(MyBase.Clone, tblManWIPCompLabDataTable)
            cln.InitVars()
            Return cln
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblManWIPCompLabDataTable()
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Friend Sub InitVars()
            Me.columnstrWIPDocID = MyBase.Columns("strWIPDocID")
            Me.columnintLineNo = MyBase.Columns("intLineNo")
            Me.columnstrLabCode = MyBase.Columns("strLabCode")
            Me.columnstrDesc = MyBase.Columns("strDesc")
            Me.columndecVariableHours = MyBase.Columns("decVariableHours")
            Me.columndecVariableRate = MyBase.Columns("decVariableRate")
            Me.columndecSetupHours = MyBase.Columns("decSetupHours")
            Me.columndecSetupRate = MyBase.Columns("decSetupRate")
            Me.columndecBreakdownHours = MyBase.Columns("decBreakdownHours")
            Me.columndecBreakdownRate = MyBase.Columns("decBreakdownRate")
            Me.columndecAmount = MyBase.Columns("decAmount")
            Me.columndecPostedVariableHours = MyBase.Columns("decPostedVariableHours")
            Me.columndecPostedSetupHours = MyBase.Columns("decPostedSetupHours")
            Me.columndecPostedBreakdownHours = MyBase.Columns("decPostedBreakdownHours")
            Me.columndecPostedAmount = MyBase.Columns("decPostedAmount")
            Me.columndecPostVariableHours = MyBase.Columns("decPostVariableHours")
            Me.columndecPostSetupHours = MyBase.Columns("decPostSetupHours")
            Me.columndecPostBreakdownHours = MyBase.Columns("decPostBreakdownHours")
            Me.columndecPostAmount = MyBase.Columns("decPostAmount")
            Me.columnlngID = MyBase.Columns("lngID")
            Me.columnstrBOMNumber = MyBase.Columns("strBOMNumber")
            Me.columnintType = MyBase.Columns("intType")
            Me.columndecReturnVariableHours = MyBase.Columns("decReturnVariableHours")
            Me.columndecReturnSetupHours = MyBase.Columns("decReturnSetupHours")
            Me.columndecReturnBreakdownHours = MyBase.Columns("decReturnBreakdownHours")
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Private Sub InitClass()
            Me.columnstrWIPDocID = New Global.System.Data.DataColumn("strWIPDocID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrWIPDocID)
            Me.columnintLineNo = New Global.System.Data.DataColumn("intLineNo", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintLineNo)
            Me.columnstrLabCode = New Global.System.Data.DataColumn("strLabCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrLabCode)
            Me.columnstrDesc = New Global.System.Data.DataColumn("strDesc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrDesc)
            Me.columndecVariableHours = New Global.System.Data.DataColumn("decVariableHours", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecVariableHours)
            Me.columndecVariableRate = New Global.System.Data.DataColumn("decVariableRate", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecVariableRate)
            Me.columndecSetupHours = New Global.System.Data.DataColumn("decSetupHours", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecSetupHours)
            Me.columndecSetupRate = New Global.System.Data.DataColumn("decSetupRate", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecSetupRate)
            Me.columndecBreakdownHours = New Global.System.Data.DataColumn("decBreakdownHours", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecBreakdownHours)
            Me.columndecBreakdownRate = New Global.System.Data.DataColumn("decBreakdownRate", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecBreakdownRate)
            Me.columndecAmount = New Global.System.Data.DataColumn("decAmount", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecAmount)
            Me.columndecPostedVariableHours = New Global.System.Data.DataColumn("decPostedVariableHours", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecPostedVariableHours)
            Me.columndecPostedSetupHours = New Global.System.Data.DataColumn("decPostedSetupHours", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecPostedSetupHours)
            Me.columndecPostedBreakdownHours = New Global.System.Data.DataColumn("decPostedBreakdownHours", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecPostedBreakdownHours)
            Me.columndecPostedAmount = New Global.System.Data.DataColumn("decPostedAmount", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecPostedAmount)
            Me.columndecPostVariableHours = New Global.System.Data.DataColumn("decPostVariableHours", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecPostVariableHours)
            Me.columndecPostSetupHours = New Global.System.Data.DataColumn("decPostSetupHours", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecPostSetupHours)
            Me.columndecPostBreakdownHours = New Global.System.Data.DataColumn("decPostBreakdownHours", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecPostBreakdownHours)
            Me.columndecPostAmount = New Global.System.Data.DataColumn("decPostAmount", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecPostAmount)
            Me.columnlngID = New Global.System.Data.DataColumn("lngID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlngID)
            Me.columnstrBOMNumber = New Global.System.Data.DataColumn("strBOMNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrBOMNumber)
            Me.columnintType = New Global.System.Data.DataColumn("intType", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintType)
            Me.columndecReturnVariableHours = New Global.System.Data.DataColumn("decReturnVariableHours", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecReturnVariableHours)
            Me.columndecReturnSetupHours = New Global.System.Data.DataColumn("decReturnSetupHours", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecReturnSetupHours)
            Me.columndecReturnBreakdownHours = New Global.System.Data.DataColumn("decReturnBreakdownHours", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecReturnBreakdownHours)
            Me.columndecVariableRate.Caption = "decVariableHourly"
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Function NewtblManWIPCompLabRow() As tblManWIPCompLabRow
            Return CType(Me.NewRow, tblManWIPCompLabRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblManWIPCompLabRow(builder)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblManWIPCompLabRow)
        End Function

    End Class

End Class
End Namespace
