' Typed data set dsReceipt: ReceiptsViewModel and POSReceiptsViewModel fill it (Filldata) for the receipt page report, which reads
' tblReceipts (Tables(0)) sorted by Invoice; tblCompany (Tables(1)) holds the logo row. Column order follows 001's frmReceipts uFillData,
' which fills tblReceipts by position.
Namespace Palladium.Reports
Public Class dsReceipt
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Both table fields are set once in InitClass, and the two properties return these same
    ''' instances.
    ''' </summary>
    Private tabletblReceipts As tblReceiptsDataTable

    Private tabletblCompany As tblCompanyDataTable

    Public Sub New()
        MyBase.New
        ' BeginInit and EndInit bracket InitClass, so the set stays in its initializing state
        ' while both tables are built and added.
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub

    Public ReadOnly Property tblReceipts() As tblReceiptsDataTable
        Get
            Return Me.tabletblReceipts
        End Get
    End Property

    Public ReadOnly Property tblCompany() As tblCompanyDataTable
        Get
            Return Me.tabletblCompany
        End Get
    End Property

    Private Sub InitClass()
        Me.DataSetName = "dsReceipt"
        ' The add order fixes the indexes: tblReceipts goes in first and becomes Tables(0), and
        ' tblCompany becomes Tables(1). Swapping these two pairs of lines would swap the indexes
        ' that readers depend on.
        Me.tabletblReceipts = New tblReceiptsDataTable()
        MyBase.Tables.Add(Me.tabletblReceipts)
        Me.tabletblCompany = New tblCompanyDataTable()
        MyBase.Tables.Add(Me.tabletblCompany)
    End Sub

    Public Class tblReceiptsDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblReceiptsRow)

        ''' <summary>
        ''' These twelve fields are cached references to the columns; InitClass sets them, and
        ''' InitVars re-points them after a clone.
        ''' </summary>
        Private columnCustName As Global.System.Data.DataColumn

        Private columnReference As Global.System.Data.DataColumn

        Private columnInvoice As Global.System.Data.DataColumn

        Private columnOrder As Global.System.Data.DataColumn

        Private columnOrigAmt As Global.System.Data.DataColumn

        Private columnAmtOwing As Global.System.Data.DataColumn

        Private columnDiscAvail As Global.System.Data.DataColumn

        Private columnDiscTaken As Global.System.Data.DataColumn

        Private columnReceiptAmt As Global.System.Data.DataColumn

        Private columnDate As Global.System.Data.DataColumn

        Private columnNAPrintMethod As Global.System.Data.DataColumn

        Private columnTransType As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "tblReceipts"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' The base clone returns a new tblReceiptsDataTable through CreateInstance; InitVars then
        ''' rebinds the twelve fields by name to the clone's own columns.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblReceiptsDataTable = CType(MyBase.Clone,tblReceiptsDataTable)
            cln.InitVars
            Return cln
        End Function

        ''' <summary>
        ''' Base DataTable code that needs a new table of this kind, such as Clone, calls this
        ''' method, so it gets the typed class with its columns already built by the constructor.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblReceiptsDataTable()
        End Function

        ''' <summary>
        ''' These names must match those given in InitClass exactly; a mismatch leaves that field
        ''' Nothing without any error.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnCustName = MyBase.Columns("CustName")
            Me.columnReference = MyBase.Columns("Reference")
            Me.columnInvoice = MyBase.Columns("Invoice")
            Me.columnOrder = MyBase.Columns("Order")
            Me.columnOrigAmt = MyBase.Columns("OrigAmt")
            Me.columnAmtOwing = MyBase.Columns("AmtOwing")
            Me.columnDiscAvail = MyBase.Columns("DiscAvail")
            Me.columnDiscTaken = MyBase.Columns("DiscTaken")
            Me.columnReceiptAmt = MyBase.Columns("ReceiptAmt")
            Me.columnDate = MyBase.Columns("Date")
            Me.columnNAPrintMethod = MyBase.Columns("NAPrintMethod")
            Me.columnTransType = MyBase.Columns("TransType")
        End Sub

        Private Sub InitClass()
            ' Positions 0 to 3 hold text. Because Invoice is a String, sorting by it compares
            ' strings, so "100" comes before "99".
            Me.columnCustName = New Global.System.Data.DataColumn("CustName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCustName)
            Me.columnReference = New Global.System.Data.DataColumn("Reference", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReference)
            Me.columnInvoice = New Global.System.Data.DataColumn("Invoice", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInvoice)
            Me.columnOrder = New Global.System.Data.DataColumn("Order", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOrder)
            ' Positions 4 to 8 (OrigAmt through ReceiptAmt) are Decimal, so amounts stay exact. A
            ' value filled into one of these slots must convert to Decimal, or the row is rejected
            ' with an exception.
            Me.columnOrigAmt = New Global.System.Data.DataColumn("OrigAmt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOrigAmt)
            Me.columnAmtOwing = New Global.System.Data.DataColumn("AmtOwing", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAmtOwing)
            Me.columnDiscAvail = New Global.System.Data.DataColumn("DiscAvail", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDiscAvail)
            Me.columnDiscTaken = New Global.System.Data.DataColumn("DiscTaken", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDiscTaken)
            Me.columnReceiptAmt = New Global.System.Data.DataColumn("ReceiptAmt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReceiptAmt)
            ' Position 9 holds a Date value rather than text, unlike the string dates of
            ' dsPrintBatches.
            Me.columnDate = New Global.System.Data.DataColumn("Date", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDate)
            ' Positions 10 and 11 are Integer. No column here sets AllowDBNull to False, so any of
            ' the twelve may be left as DBNull.
            Me.columnNAPrintMethod = New Global.System.Data.DataColumn("NAPrintMethod", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNAPrintMethod)
            Me.columnTransType = New Global.System.Data.DataColumn("TransType", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTransType)
        End Sub

        ''' <summary>
        ''' NewRow gets its rows from here, so each row is a tblReceiptsRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblReceiptsRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblReceiptsRow)
        End Function

    End Class

    Public Class tblCompanyDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblCompanyRow)

        ''' <summary>
        ''' imgLogo keeps the image as a Byte array rather than a decoded picture, and
        ''' bitDisplayLogo is a Boolean beside it; either may be DBNull.
        ''' </summary>
        Private columnimgLogo As Global.System.Data.DataColumn

        Private columnbitDisplayLogo As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "tblCompany"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' As with tblReceipts, InitVars rebinds both column fields to the clone's own columns.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblCompanyDataTable = CType(MyBase.Clone,tblCompanyDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblCompanyDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnimgLogo = MyBase.Columns("imgLogo")
            Me.columnbitDisplayLogo = MyBase.Columns("bitDisplayLogo")
        End Sub

        Private Sub InitClass()
            ' By position, index 0 is the logo bytes and index 1 is the display flag, so a row
            ' filled by ItemArray must follow this order.
            Me.columnimgLogo = New Global.System.Data.DataColumn("imgLogo", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnimgLogo)
            Me.columnbitDisplayLogo = New Global.System.Data.DataColumn("bitDisplayLogo", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitDisplayLogo)
        End Sub

        ''' <summary>
        ''' NewRow gets its rows from here, so each row is a tblCompanyRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblCompanyRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblCompanyRow)
        End Function

    End Class

    Public Class tblReceiptsRow
        Inherits Global.System.Data.DataRow

        Private tabletblReceipts As tblReceiptsDataTable

        ''' <summary>
        ''' Only the table's row builder calls this Friend constructor; the row keeps its owning
        ''' table already cast to the typed class.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblReceipts = CType(Me.Table,tblReceiptsDataTable)
        End Sub

    End Class

    Public Class tblCompanyRow
        Inherits Global.System.Data.DataRow

        Private tabletblCompany As tblCompanyDataTable

        ''' <summary>
        ''' As with tblReceiptsRow, the cast holds because the builder belongs to a
        ''' tblCompanyDataTable.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblCompany = CType(Me.Table,tblCompanyDataTable)
        End Sub

    End Class

End Class
End Namespace
