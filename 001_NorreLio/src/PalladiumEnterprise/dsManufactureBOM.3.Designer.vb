Option Strict Off
Option Explicit On

Namespace NorreLio.PalladiumEnterprise
  Partial Public Class dsManufactureBOM
    Inherits Global.System.Data.DataSet

    Partial Public Class tblManBOMCompInvDataTable
      Inherits Global.System.Data.TypedTableBase(Of tblManBOMCompInvRow)

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
        MyBase.OnRowChanged(e)
        RaiseEvent tblManBOMCompInvRowChanged(Me, New tblManBOMCompInvRowChangeEvent(CType(e.Row, tblManBOMCompInvRow), e.Action))
      End Sub

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
        MyBase.OnRowChanging(e)
        RaiseEvent tblManBOMCompInvRowChanging(Me, New tblManBOMCompInvRowChangeEvent(CType(e.Row, tblManBOMCompInvRow), e.Action))
      End Sub

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
        MyBase.OnRowDeleted(e)
        RaiseEvent tblManBOMCompInvRowDeleted(Me, New tblManBOMCompInvRowChangeEvent(CType(e.Row, tblManBOMCompInvRow), e.Action))
      End Sub

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
        MyBase.OnRowDeleting(e)
        RaiseEvent tblManBOMCompInvRowDeleting(Me, New tblManBOMCompInvRowChangeEvent(CType(e.Row, tblManBOMCompInvRow), e.Action))
      End Sub

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Sub RemovetblManBOMCompInvRow(ByVal row As tblManBOMCompInvRow)
        Me.Rows.Remove(row)
      End Sub

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
        Dim ds As dsManufactureBOM = New dsManufactureBOM()
        Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
        any1.Namespace = "http://www.w3.org/2001/XMLSchema"
        any1.MinOccurs = New Decimal(0)
        any1.MaxOccurs = Decimal.MaxValue
        any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
        sequence.Items.Add(any1)
        Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
        any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
        any2.MinOccurs = New Decimal(1)
        any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
        sequence.Items.Add(any2)
        Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
        attribute1.Name = "namespace"
        attribute1.FixedValue = ds.Namespace
        type.Attributes.Add(attribute1)
        Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
        attribute2.Name = "tableTypeName"
        attribute2.FixedValue = "tblManBOMCompInvDataTable"
        type.Attributes.Add(attribute2)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        If xs.Contains(dsSchema.TargetNamespace) Then
          Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
          Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
          Try
            Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
            dsSchema.Write(s1)
            Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
            Do While schemas.MoveNext
              schema = CType(schemas.Current, Global.System.Xml.Schema.XmlSchema)
              s2.SetLength(0)
              schema.Write(s2)
              If (s1.Length = s2.Length) Then
                s1.Position = 0
                s2.Position = 0

                Do While ((s1.Position <> s1.Length) _
                                    AndAlso (s1.ReadByte = s2.ReadByte))


                Loop
                If (s1.Position = s1.Length) Then
                  Return type
                End If
              End If

            Loop
          Finally
            If (Not (s1) Is Nothing) Then
              s1.Close()
            End If
            If (Not (s2) Is Nothing) Then
              s2.Close()
            End If
          End Try
        End If
        xs.Add(dsSchema)
        Return type
      End Function
    End Class

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(), _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")> _
    Partial Public Class tblManBOMCompLabDataTable
      Inherits Global.System.Data.TypedTableBase(Of tblManBOMCompLabRow)

      Private columnlngManBOMID As Global.System.Data.DataColumn

      Private columnstrWCCode As Global.System.Data.DataColumn

      Private columnintLineNo As Global.System.Data.DataColumn

      Private columnstrLabCode As Global.System.Data.DataColumn

      Private columnstrDesc As Global.System.Data.DataColumn

      Private columndecVariableHours As Global.System.Data.DataColumn

      Private columndecVariableRate As Global.System.Data.DataColumn

      Private columndecSetupHours As Global.System.Data.DataColumn

      Private columndecSetupRate As Global.System.Data.DataColumn

      Private columndecBreakdownHours As Global.System.Data.DataColumn

      Private columndecBreakdownRate As Global.System.Data.DataColumn

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Sub New()
        MyBase.New()
        Me.TableName = "tblManBOMCompLab"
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
      Public ReadOnly Property lngManBOMIDColumn() As Global.System.Data.DataColumn
        Get
          Return Me.columnlngManBOMID
        End Get
      End Property

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public ReadOnly Property strWCCodeColumn() As Global.System.Data.DataColumn
        Get
          Return Me.columnstrWCCode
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
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
       Global.System.ComponentModel.Browsable(False)> _
      Public ReadOnly Property Count() As Integer
        Get
          Return Me.Rows.Count
        End Get
      End Property

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Default ReadOnly Property Item(ByVal index As Integer) As tblManBOMCompLabRow
        Get
          Return CType(Me.Rows(index), tblManBOMCompLabRow)
        End Get
      End Property

      <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Event tblManBOMCompLabRowChanging As tblManBOMCompLabRowChangeEventHandler

      <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Event tblManBOMCompLabRowChanged As tblManBOMCompLabRowChangeEventHandler

      <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Event tblManBOMCompLabRowDeleting As tblManBOMCompLabRowChangeEventHandler

      <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Event tblManBOMCompLabRowDeleted As tblManBOMCompLabRowChangeEventHandler

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Overloads Sub AddtblManBOMCompLabRow(ByVal row As tblManBOMCompLabRow)
        Me.Rows.Add(row)
      End Sub

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Overloads Function AddtblManBOMCompLabRow(ByVal lngManBOMID As Integer, ByVal strWCCode As String, ByVal intLineNo As Integer, ByVal strLabCode As String, ByVal strDesc As String, ByVal decVariableHours As Decimal, ByVal decVariableRate As Decimal, ByVal decSetupHours As Decimal, ByVal decSetupRate As Decimal, ByVal decBreakdownHours As Decimal, ByVal decBreakdownRate As Decimal) As tblManBOMCompLabRow
        Dim rowtblManBOMCompLabRow As tblManBOMCompLabRow = CType(Me.NewRow, tblManBOMCompLabRow)
        Dim columnValuesArray() As Object = New Object() {lngManBOMID, strWCCode, intLineNo, strLabCode, strDesc, decVariableHours, decVariableRate, decSetupHours, decSetupRate, decBreakdownHours, decBreakdownRate}
        rowtblManBOMCompLabRow.ItemArray = columnValuesArray
        Me.Rows.Add(rowtblManBOMCompLabRow)
        Return rowtblManBOMCompLabRow
      End Function

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Overrides Function Clone() As Global.System.Data.DataTable
        Dim cln As tblManBOMCompLabDataTable = CType(MyBase.Clone, tblManBOMCompLabDataTable)
        cln.InitVars()
        Return cln
      End Function

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
        Return New tblManBOMCompLabDataTable()
      End Function

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Friend Sub InitVars()
        Me.columnlngManBOMID = MyBase.Columns("lngManBOMID")
        Me.columnstrWCCode = MyBase.Columns("strWCCode")
        Me.columnintLineNo = MyBase.Columns("intLineNo")
        Me.columnstrLabCode = MyBase.Columns("strLabCode")
        Me.columnstrDesc = MyBase.Columns("strDesc")
        Me.columndecVariableHours = MyBase.Columns("decVariableHours")
        Me.columndecVariableRate = MyBase.Columns("decVariableRate")
        Me.columndecSetupHours = MyBase.Columns("decSetupHours")
        Me.columndecSetupRate = MyBase.Columns("decSetupRate")
        Me.columndecBreakdownHours = MyBase.Columns("decBreakdownHours")
        Me.columndecBreakdownRate = MyBase.Columns("decBreakdownRate")
      End Sub

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Private Sub InitClass()
        Me.columnlngManBOMID = New Global.System.Data.DataColumn("lngManBOMID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
        MyBase.Columns.Add(Me.columnlngManBOMID)
        Me.columnstrWCCode = New Global.System.Data.DataColumn("strWCCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
        MyBase.Columns.Add(Me.columnstrWCCode)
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
      End Sub

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Function NewtblManBOMCompLabRow() As tblManBOMCompLabRow
        Return CType(Me.NewRow, tblManBOMCompLabRow)
      End Function

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
        Return New tblManBOMCompLabRow(builder)
      End Function

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Protected Overrides Function GetRowType() As Global.System.Type
        Return GetType(tblManBOMCompLabRow)
      End Function

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
        MyBase.OnRowChanged(e)
        RaiseEvent tblManBOMCompLabRowChanged(Me, New tblManBOMCompLabRowChangeEvent(CType(e.Row, tblManBOMCompLabRow), e.Action))
      End Sub

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
        MyBase.OnRowChanging(e)
        RaiseEvent tblManBOMCompLabRowChanging(Me, New tblManBOMCompLabRowChangeEvent(CType(e.Row, tblManBOMCompLabRow), e.Action))
      End Sub

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
        MyBase.OnRowDeleted(e)
        RaiseEvent tblManBOMCompLabRowDeleted(Me, New tblManBOMCompLabRowChangeEvent(CType(e.Row, tblManBOMCompLabRow), e.Action))
      End Sub

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
        MyBase.OnRowDeleting(e)
        RaiseEvent tblManBOMCompLabRowDeleting(Me, New tblManBOMCompLabRowChangeEvent(CType(e.Row, tblManBOMCompLabRow), e.Action))
      End Sub

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Sub RemovetblManBOMCompLabRow(ByVal row As tblManBOMCompLabRow)
        Me.Rows.Remove(row)
      End Sub

    End Class

  End Class
End Namespace
