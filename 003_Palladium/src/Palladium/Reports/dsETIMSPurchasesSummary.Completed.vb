' Members of the typed data set dsETIMSPurchasesSummary that none of its chunks declare (the data set class, the
' tables' constructors, columns and row classes, the row-change events), written in the
' generator's form from the columns the chunks' InitClass methods and the reports name.
Namespace Palladium.Reports
Partial Public Class dsETIMSPurchasesSummary
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Both table fields are set by InitClass at construction and reset by InitVars, which looks
    ''' them up by name in Tables.
    ''' </summary>
    Private tabletblETIMSPurchases As tblETIMSPurchasesDataTable

    Private tabletblETIMSPurchasesItem As tblETIMSPurchasesItemDataTable

    ''' <summary>
    ''' Builds both tables inside BeginInit and EndInit. They are left empty, and rows come only
    ''' from callers.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub

    ''' <summary>
    ''' Returns the same instance registered in Tables, so rows added through this property also
    ''' appear in Tables("tblETIMSPurchases").
    ''' </summary>
    Public ReadOnly Property tblETIMSPurchases() As tblETIMSPurchasesDataTable
        Get
            Return Me.tabletblETIMSPurchases
        End Get
    End Property

    ''' <summary>
    ''' Same instance as Tables("tblETIMSPurchasesItem"), because InitClass both stores it here and
    ''' adds it to Tables.
    ''' </summary>
    Public ReadOnly Property tblETIMSPurchasesItem() As tblETIMSPurchasesItemDataTable
        Get
            Return Me.tabletblETIMSPurchasesItem
        End Get
    End Property

    ''' <summary>
    ''' Tables are added in this order, so Tables(0) is tblETIMSPurchases and Tables(1) is
    ''' tblETIMSPurchasesItem. No relation is created between them, so the data set does not link
    ''' item rows to header rows.
    ''' </summary>
    Private Sub InitClass()
        Me.DataSetName = "dsETIMSPurchasesSummary"
        Me.tabletblETIMSPurchases = New tblETIMSPurchasesDataTable()
        MyBase.Tables.Add(Me.tabletblETIMSPurchases)
        Me.tabletblETIMSPurchasesItem = New tblETIMSPurchasesItemDataTable()
        MyBase.Tables.Add(Me.tabletblETIMSPurchasesItem)
    End Sub

    ''' <summary>
    ''' Rebinds the table fields by name after the Tables collection has been refilled. A name
    ''' missing from Tables gives Nothing, and the If checks then skip that table's InitVars. A
    ''' table of another type under the same name makes CType throw InvalidCastException.
    ''' </summary>
    Friend Sub InitVars()
        Me.tabletblETIMSPurchases = CType(MyBase.Tables("tblETIMSPurchases"),tblETIMSPurchasesDataTable)
        If (Not (Me.tabletblETIMSPurchases) Is Nothing) Then
            Me.tabletblETIMSPurchases.InitVars
        End If
        Me.tabletblETIMSPurchasesItem = CType(MyBase.Tables("tblETIMSPurchasesItem"),tblETIMSPurchasesItemDataTable)
        If (Not (Me.tabletblETIMSPurchasesItem) Is Nothing) Then
            Me.tabletblETIMSPurchasesItem.InitVars
        End If
    End Sub

    ''' <summary>
    ''' Signature of the typed row events. Handlers receive the row already cast to
    ''' tblETIMSPurchasesRow instead of a plain DataRow.
    ''' </summary>
    Public Delegate Sub tblETIMSPurchasesRowChangeEventHandler(ByVal sender As Object, ByVal e As tblETIMSPurchasesRowChangeEvent)

    ''' <summary>
    ''' Same pattern for item rows; the event argument carries a tblETIMSPurchasesItemRow.
    ''' </summary>
    Public Delegate Sub tblETIMSPurchasesItemRowChangeEventHandler(ByVal sender As Object, ByVal e As tblETIMSPurchasesItemRowChangeEvent)

    Partial Public Class tblETIMSPurchasesDataTable

        Public Event tblETIMSPurchasesRowChanging As tblETIMSPurchasesRowChangeEventHandler

        ''' <summary>
        ''' TableName is set before InitClass. It is also the name the data set's InitVars uses to
        ''' find this table again.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "tblETIMSPurchases"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Copies settings from an existing table, but takes CaseSensitive, Locale and Namespace
        ''' only when they differ from the source's data set, so a value the source merely inherited
        ''' is left to inherit here too. For example, if the source is CaseSensitive True and its
        ''' data set is False, the copy is set True; if both are False, it is left alone. The source
        ''' must belong to a data set, because table.DataSet is read without a check. No columns are
        ''' built here.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by their ToString names, so two CultureInfo objects for the
            ' same culture count as equal and nothing is copied.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            ' Prefix and MinimumCapacity are copied whatever their values, with no comparison
            ' against the data set.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' The base constructor restores the schema and rows from the serialized form. InitVars
        ''' then rebinds the column fields; without it, every ...Column property would return
        ''' Nothing after deserialization.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        ''' <summary>
        ''' Each ...Column property returns its bound DataColumn, so callers can index a row by
        ''' column object, e.g. row(table.spplrTinColumn), instead of by a name string. Each returns
        ''' Nothing until InitClass or InitVars has run.
        ''' </summary>
        Public ReadOnly Property spplrTinColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnspplrTin
            End Get
        End Property

        Public ReadOnly Property spplrNmColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnspplrNm
            End Get
        End Property

        Public ReadOnly Property spplrBhfIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnspplrBhfId
            End Get
        End Property

        Public ReadOnly Property spplrInvcNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnspplrInvcNo
            End Get
        End Property

        Public ReadOnly Property rcptTyCdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnrcptTyCd
            End Get
        End Property

        Public ReadOnly Property pmtTyCdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpmtTyCd
            End Get
        End Property

        Public ReadOnly Property cfmDtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncfmDt
            End Get
        End Property

        Public ReadOnly Property salesDtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnsalesDt
            End Get
        End Property

        Public ReadOnly Property stockRlsDtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstockRlsDt
            End Get
        End Property

        Public ReadOnly Property totItemCntColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntotItemCnt
            End Get
        End Property

        ''' <summary>
        ''' taxblAmt, taxRt and taxAmt each come as five columns lettered A to E. Code reading one
        ''' letter of a group reads the same letter in the others, next to the single totals
        ''' totTaxblAmt, totTaxAmt and totAmt below.
        ''' </summary>
        Public ReadOnly Property taxblAmtAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntaxblAmtA
            End Get
        End Property

        Public ReadOnly Property taxblAmtBColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntaxblAmtB
            End Get
        End Property

        Public ReadOnly Property taxblAmtCColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntaxblAmtC
            End Get
        End Property

        Public ReadOnly Property taxblAmtDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntaxblAmtD
            End Get
        End Property

        Public ReadOnly Property taxblAmtEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntaxblAmtE
            End Get
        End Property

        Public ReadOnly Property taxRtAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntaxRtA
            End Get
        End Property

        Public ReadOnly Property taxRtBColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntaxRtB
            End Get
        End Property

        Public ReadOnly Property taxRtCColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntaxRtC
            End Get
        End Property

        Public ReadOnly Property taxRtDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntaxRtD
            End Get
        End Property

        Public ReadOnly Property taxRtEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntaxRtE
            End Get
        End Property

        Public ReadOnly Property taxAmtAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntaxAmtA
            End Get
        End Property

        Public ReadOnly Property taxAmtBColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntaxAmtB
            End Get
        End Property

        Public ReadOnly Property taxAmtCColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntaxAmtC
            End Get
        End Property

        Public ReadOnly Property taxAmtDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntaxAmtD
            End Get
        End Property

        Public ReadOnly Property taxAmtEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntaxAmtE
            End Get
        End Property

        ''' <summary>
        ''' Single totals after the five lettered groups. This table does not compute them from the
        ''' lettered columns; they hold whatever the caller stores.
        ''' </summary>
        Public ReadOnly Property totTaxblAmtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntotTaxblAmt
            End Get
        End Property

        Public ReadOnly Property totTaxAmtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntotTaxAmt
            End Get
        End Property

        Public ReadOnly Property totAmtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntotAmt
            End Get
        End Property

        ''' <summary>
        ''' remark is the last column of the header table and also appears on every item row.
        ''' </summary>
        Public ReadOnly Property remarkColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnremark
            End Get
        End Property

        ''' <summary>
        ''' Browsable(False) hides Count from designers and property grids. Rows.Count still
        ''' includes rows marked Deleted until AcceptChanges, so it can exceed the number of current
        ''' rows.
        ''' </summary>
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Default property, so table(i) gives a typed row. An index outside 0 to Count - 1 throws
        ''' from Rows, and the CType assumes every row was built by this table.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblETIMSPurchasesRow
            Get
                Return CType(Me.Rows(index),tblETIMSPurchasesRow)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Event arguments that are set once in the constructor and exposed read-only, so a handler
    ''' cannot swap the row or action seen by later handlers.
    ''' </summary>
    Public Class tblETIMSPurchasesRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblETIMSPurchasesRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblETIMSPurchasesRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblETIMSPurchasesRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    Partial Public Class tblETIMSPurchasesItemDataTable

        Public Event tblETIMSPurchasesItemRowChanging As tblETIMSPurchasesItemRowChangeEventHandler

        Public Event tblETIMSPurchasesItemRowChanged As tblETIMSPurchasesItemRowChangeEventHandler

        Public Event tblETIMSPurchasesItemRowDeleting As tblETIMSPurchasesItemRowChangeEventHandler

        Public Event tblETIMSPurchasesItemRowDeleted As tblETIMSPurchasesItemRowChangeEventHandler

        ''' <summary>
        ''' Item rows repeat the supplier, receipt-type, payment-type, date and total columns of
        ''' tblETIMSPurchases under the same names. An item row can therefore be read with its
        ''' supplier and invoice fields without a lookup into the header table.
        ''' </summary>
        Public ReadOnly Property totAmtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntotAmt
            End Get
        End Property

        Public ReadOnly Property spplrTinColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnspplrTin
            End Get
        End Property

        Public ReadOnly Property spplrNmColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnspplrNm
            End Get
        End Property

        Public ReadOnly Property spplrBhfIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnspplrBhfId
            End Get
        End Property

        Public ReadOnly Property spplrInvcNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnspplrInvcNo
            End Get
        End Property

        Public ReadOnly Property rcptTyCdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnrcptTyCd
            End Get
        End Property

        Public ReadOnly Property pmtTyCdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpmtTyCd
            End Get
        End Property

        Public ReadOnly Property cfmDtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncfmDt
            End Get
        End Property

        Public ReadOnly Property salesDtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnsalesDt
            End Get
        End Property

        Public ReadOnly Property stockRlsDtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstockRlsDt
            End Get
        End Property

        Public ReadOnly Property totItemCntColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntotItemCnt
            End Get
        End Property

        Public ReadOnly Property totTaxblAmtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntotTaxblAmt
            End Get
        End Property

        Public ReadOnly Property totTaxAmtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntotTaxAmt
            End Get
        End Property

        Public ReadOnly Property remarkColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnremark
            End Get
        End Property

        ''' <summary>
        ''' Same count rule as the header table: rows marked Deleted are included until
        ''' AcceptChanges.
        ''' </summary>
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Typed indexer over Rows; out-of-range indexes throw from the Rows collection.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblETIMSPurchasesItemRow
            Get
                Return CType(Me.Rows(index),tblETIMSPurchasesItemRow)
            End Get
        End Property

        ''' <summary>
        ''' The row should come from NewtblETIMSPurchasesItemRow on this table. Rows.Add throws
        ''' ArgumentException for a row that already belongs to a table, including adding the same
        ''' row twice.
        ''' </summary>
        Public Overloads Sub AddtblETIMSPurchasesItemRow(ByVal row As tblETIMSPurchasesItemRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' As in the other tables, MyBase.Clone copies schema only. InitVars is what points the
        ''' clone's column fields at the clone's own columns.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblETIMSPurchasesItemDataTable = CType(MyBase.Clone,tblETIMSPurchasesItemDataTable)
            cln.InitVars
            Return cln
        End Function

        ''' <summary>
        ''' The base table calls this to get an empty instance of this type while cloning. New runs
        ''' InitClass, so the instance starts with the full column set.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblETIMSPurchasesItemDataTable()
        End Function

        ''' <summary>
        ''' Names must match those given in InitClass exactly. A mismatch leaves that field Nothing
        ''' without an error here, and the matching ...Column property then returns Nothing.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnitemSeq = MyBase.Columns("itemSeq")
            Me.columnitemCd = MyBase.Columns("itemCd")
            Me.columnitemClsCd = MyBase.Columns("itemClsCd")
            Me.columnitemNm = MyBase.Columns("itemNm")
            Me.columnbcd = MyBase.Columns("bcd")
            Me.columnpkgUnitCd = MyBase.Columns("pkgUnitCd")
            Me.columnpkg = MyBase.Columns("pkg")
            Me.columnqtyUnitCd = MyBase.Columns("qtyUnitCd")
            Me.columnqty = MyBase.Columns("qty")
            Me.columnprc = MyBase.Columns("prc")
            Me.columnsplyAmt = MyBase.Columns("splyAmt")
            Me.columndcRt = MyBase.Columns("dcRt")
            Me.columndcAmt = MyBase.Columns("dcAmt")
            Me.columntaxTyCd = MyBase.Columns("taxTyCd")
            Me.columntaxblAmt = MyBase.Columns("taxblAmt")
            Me.columntaxAmt = MyBase.Columns("taxAmt")
            Me.columntotAmt = MyBase.Columns("totAmt")
            Me.columnspplrTin = MyBase.Columns("spplrTin")
            Me.columnspplrNm = MyBase.Columns("spplrNm")
            Me.columnspplrBhfId = MyBase.Columns("spplrBhfId")
            Me.columnspplrInvcNo = MyBase.Columns("spplrInvcNo")
            Me.columnrcptTyCd = MyBase.Columns("rcptTyCd")
            Me.columnpmtTyCd = MyBase.Columns("pmtTyCd")
            Me.columncfmDt = MyBase.Columns("cfmDt")
            Me.columnsalesDt = MyBase.Columns("salesDt")
            Me.columnstockRlsDt = MyBase.Columns("stockRlsDt")
            Me.columntotItemCnt = MyBase.Columns("totItemCnt")
            Me.columntotTaxblAmt = MyBase.Columns("totTaxblAmt")
            Me.columntotTaxAmt = MyBase.Columns("totTaxAmt")
            Me.columnremark = MyBase.Columns("remark")
        End Sub

        ''' <summary>
        ''' Adds 30 columns. All of them allow DBNull and none is a key, so duplicate or partly
        ''' empty item rows are accepted. cfmDt, salesDt and stockRlsDt are String, so dates are
        ''' kept as text and sorting on them compares text, not dates. spplrInvcNo is Long, unlike
        ''' the other supplier fields, so assigning a non-numeric invoice number throws
        ''' ArgumentException.
        ''' </summary>
        Private Sub InitClass()
            Me.columnitemSeq = New Global.System.Data.DataColumn("itemSeq", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnitemSeq)
            Me.columnitemCd = New Global.System.Data.DataColumn("itemCd", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnitemCd)
            Me.columnitemClsCd = New Global.System.Data.DataColumn("itemClsCd", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnitemClsCd)
            Me.columnitemNm = New Global.System.Data.DataColumn("itemNm", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnitemNm)
            Me.columnbcd = New Global.System.Data.DataColumn("bcd", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbcd)
            Me.columnpkgUnitCd = New Global.System.Data.DataColumn("pkgUnitCd", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpkgUnitCd)
            Me.columnpkg = New Global.System.Data.DataColumn("pkg", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpkg)
            Me.columnqtyUnitCd = New Global.System.Data.DataColumn("qtyUnitCd", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnqtyUnitCd)
            Me.columnqty = New Global.System.Data.DataColumn("qty", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnqty)
            Me.columnprc = New Global.System.Data.DataColumn("prc", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnprc)
            Me.columnsplyAmt = New Global.System.Data.DataColumn("splyAmt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsplyAmt)
            Me.columndcRt = New Global.System.Data.DataColumn("dcRt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndcRt)
            Me.columndcAmt = New Global.System.Data.DataColumn("dcAmt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndcAmt)
            Me.columntaxTyCd = New Global.System.Data.DataColumn("taxTyCd", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntaxTyCd)
            Me.columntaxblAmt = New Global.System.Data.DataColumn("taxblAmt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntaxblAmt)
            Me.columntaxAmt = New Global.System.Data.DataColumn("taxAmt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntaxAmt)
            Me.columntotAmt = New Global.System.Data.DataColumn("totAmt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntotAmt)
            Me.columnspplrTin = New Global.System.Data.DataColumn("spplrTin", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnspplrTin)
            Me.columnspplrNm = New Global.System.Data.DataColumn("spplrNm", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnspplrNm)
            Me.columnspplrBhfId = New Global.System.Data.DataColumn("spplrBhfId", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnspplrBhfId)
            Me.columnspplrInvcNo = New Global.System.Data.DataColumn("spplrInvcNo", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnspplrInvcNo)
            Me.columnrcptTyCd = New Global.System.Data.DataColumn("rcptTyCd", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnrcptTyCd)
            Me.columnpmtTyCd = New Global.System.Data.DataColumn("pmtTyCd", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpmtTyCd)
            Me.columncfmDt = New Global.System.Data.DataColumn("cfmDt", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncfmDt)
            Me.columnsalesDt = New Global.System.Data.DataColumn("salesDt", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsalesDt)
            Me.columnstockRlsDt = New Global.System.Data.DataColumn("stockRlsDt", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstockRlsDt)
            Me.columntotItemCnt = New Global.System.Data.DataColumn("totItemCnt", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntotItemCnt)
            Me.columntotTaxblAmt = New Global.System.Data.DataColumn("totTaxblAmt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntotTaxblAmt)
            Me.columntotTaxAmt = New Global.System.Data.DataColumn("totTaxAmt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntotTaxAmt)
            Me.columnremark = New Global.System.Data.DataColumn("remark", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnremark)
        End Sub

        ''' <summary>
        ''' NewRow builds a detached row through NewRowFromBuilder. The row is not in the table
        ''' until it is passed to AddtblETIMSPurchasesItemRow.
        ''' </summary>
        Public Function NewtblETIMSPurchasesItemRow() As tblETIMSPurchasesItemRow
            Return CType(Me.NewRow,tblETIMSPurchasesItemRow)
        End Function

        ''' <summary>
        ''' NewRow calls this, so every row of this table is a tblETIMSPurchasesItemRow and the
        ''' casts in the overrides below succeed.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblETIMSPurchasesItemRow(builder)
        End Function

        ''' <summary>
        ''' Tells the base table which row type to use when it builds row arrays.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblETIMSPurchasesItemRow)
        End Function

        ''' <summary>
        ''' The base call comes first, so handlers of the plain RowChanged event run before those of
        ''' the typed event. Both see the same row and DataRowAction.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent tblETIMSPurchasesItemRowChanged(Me, New tblETIMSPurchasesItemRowChangeEvent(CType(e.Row,tblETIMSPurchasesItemRow), e.Action))
        End Sub

        ''' <summary>
        ''' Runs before the change is committed. An exception thrown by a handler of either event
        ''' propagates to the code that changed the row.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent tblETIMSPurchasesItemRowChanging(Me, New tblETIMSPurchasesItemRowChangeEvent(CType(e.Row,tblETIMSPurchasesItemRow), e.Action))
        End Sub

        ''' <summary>
        ''' Raised after a row is marked Deleted, with the same base-first order as the other
        ''' overrides.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent tblETIMSPurchasesItemRowDeleted(Me, New tblETIMSPurchasesItemRowChangeEvent(CType(e.Row,tblETIMSPurchasesItemRow), e.Action))
        End Sub

    End Class

    Partial Public Class tblETIMSPurchasesItemRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Typed parent table cached when the row is built; the cast relies on the row coming from
        ''' NewRowFromBuilder above.
        ''' </summary>
        Private tabletblETIMSPurchasesItem As tblETIMSPurchasesItemDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblETIMSPurchasesItem = CType(Me.Table,tblETIMSPurchasesItemDataTable)
        End Sub

    End Class

    ''' <summary>
    ''' Read-only carrier for one item row and the DataRowAction that triggered the event.
    ''' </summary>
    Public Class tblETIMSPurchasesItemRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblETIMSPurchasesItemRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblETIMSPurchasesItemRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblETIMSPurchasesItemRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

End Class
End Namespace
