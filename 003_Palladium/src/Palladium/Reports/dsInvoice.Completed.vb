' Members of the typed data set dsInvoice that none of its chunks declare (the data set class, the
' tables' constructors, columns and row classes, the row-change events), written in the
' generator's form from the columns the chunks' InitClass methods and the reports name.
Namespace Palladium.Reports
Partial Public Class dsInvoice
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Each of the six table fields is set in InitClass and reset by InitVars, which looks the
    ''' table up by name in Tables.
    ''' </summary>
    Private tabletblCustomers As tblCustomersDataTable

    Private tabletblInvoiceDoc As tblInvoiceDocDataTable

    Private tabletblInvoiceDocDT As tblInvoiceDocDTDataTable

    Private tabletblInvoiceDocDTSerial As tblInvoiceDocDTSerialDataTable

    Private tabletblInv As tblInvDataTable

    Private tabletblInvoiceDocDimensions As tblInvoiceDocDimensionsDataTable

    ''' <summary>
    ''' Builds all six tables inside BeginInit and EndInit. Every table starts empty.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub

    ''' <summary>
    ''' Each table property returns the instance InitClass added to Tables, so typed and name-based
    ''' access reach the same rows.
    ''' </summary>
    Public ReadOnly Property tblCustomers() As tblCustomersDataTable
        Get
            Return Me.tabletblCustomers
        End Get
    End Property

    Public ReadOnly Property tblInvoiceDoc() As tblInvoiceDocDataTable
        Get
            Return Me.tabletblInvoiceDoc
        End Get
    End Property

    Public ReadOnly Property tblInvoiceDocDT() As tblInvoiceDocDTDataTable
        Get
            Return Me.tabletblInvoiceDocDT
        End Get
    End Property

    Public ReadOnly Property tblInvoiceDocDTSerial() As tblInvoiceDocDTSerialDataTable
        Get
            Return Me.tabletblInvoiceDocDTSerial
        End Get
    End Property

    Public ReadOnly Property tblInv() As tblInvDataTable
        Get
            Return Me.tabletblInv
        End Get
    End Property

    Public ReadOnly Property tblInvoiceDocDimensions() As tblInvoiceDocDimensionsDataTable
        Get
            Return Me.tabletblInvoiceDocDimensions
        End Get
    End Property

    ''' <summary>
    ''' The order of addition fixes the indexes: Tables(0) is tblCustomers and Tables(5) is
    ''' tblInvoiceDocDimensions. No relations or constraints are declared between the six tables.
    ''' Detail, serial and dimension rows are tied to an invoice only by the matching values a
    ''' caller stores, such as strInvDocID.
    ''' </summary>
    Private Sub InitClass()
        Me.DataSetName = "dsInvoice"
        Me.tabletblCustomers = New tblCustomersDataTable()
        MyBase.Tables.Add(Me.tabletblCustomers)
        Me.tabletblInvoiceDoc = New tblInvoiceDocDataTable()
        MyBase.Tables.Add(Me.tabletblInvoiceDoc)
        Me.tabletblInvoiceDocDT = New tblInvoiceDocDTDataTable()
        MyBase.Tables.Add(Me.tabletblInvoiceDocDT)
        Me.tabletblInvoiceDocDTSerial = New tblInvoiceDocDTSerialDataTable()
        MyBase.Tables.Add(Me.tabletblInvoiceDocDTSerial)
        Me.tabletblInv = New tblInvDataTable()
        MyBase.Tables.Add(Me.tabletblInv)
        Me.tabletblInvoiceDocDimensions = New tblInvoiceDocDimensionsDataTable()
        MyBase.Tables.Add(Me.tabletblInvoiceDocDimensions)
    End Sub

    ''' <summary>
    ''' Runs in the same order as InitClass. A table name that is missing gives Nothing and skips
    ''' that table's InitVars, while a table of the wrong type makes CType throw. Column fields of
    ''' each table are only valid after its own InitVars has run.
    ''' </summary>
    Friend Sub InitVars()
        Me.tabletblCustomers = CType(MyBase.Tables("tblCustomers"),tblCustomersDataTable)
        If (Not (Me.tabletblCustomers) Is Nothing) Then
            Me.tabletblCustomers.InitVars
        End If
        Me.tabletblInvoiceDoc = CType(MyBase.Tables("tblInvoiceDoc"),tblInvoiceDocDataTable)
        If (Not (Me.tabletblInvoiceDoc) Is Nothing) Then
            Me.tabletblInvoiceDoc.InitVars
        End If
        Me.tabletblInvoiceDocDT = CType(MyBase.Tables("tblInvoiceDocDT"),tblInvoiceDocDTDataTable)
        If (Not (Me.tabletblInvoiceDocDT) Is Nothing) Then
            Me.tabletblInvoiceDocDT.InitVars
        End If
        Me.tabletblInvoiceDocDTSerial = CType(MyBase.Tables("tblInvoiceDocDTSerial"),tblInvoiceDocDTSerialDataTable)
        If (Not (Me.tabletblInvoiceDocDTSerial) Is Nothing) Then
            Me.tabletblInvoiceDocDTSerial.InitVars
        End If
        Me.tabletblInv = CType(MyBase.Tables("tblInv"),tblInvDataTable)
        If (Not (Me.tabletblInv) Is Nothing) Then
            Me.tabletblInv.InitVars
        End If
        Me.tabletblInvoiceDocDimensions = CType(MyBase.Tables("tblInvoiceDocDimensions"),tblInvoiceDocDimensionsDataTable)
        If (Not (Me.tabletblInvoiceDocDimensions) Is Nothing) Then
            Me.tabletblInvoiceDocDimensions.InitVars
        End If
    End Sub

    ''' <summary>
    ''' One delegate per table, so each table's typed events hand handlers a row of that table's own
    ''' row class.
    ''' </summary>
    Public Delegate Sub tblCustomersRowChangeEventHandler(ByVal sender As Object, ByVal e As tblCustomersRowChangeEvent)

    Public Delegate Sub tblInvoiceDocRowChangeEventHandler(ByVal sender As Object, ByVal e As tblInvoiceDocRowChangeEvent)

    Public Delegate Sub tblInvoiceDocDTRowChangeEventHandler(ByVal sender As Object, ByVal e As tblInvoiceDocDTRowChangeEvent)

    Public Delegate Sub tblInvoiceDocDTSerialRowChangeEventHandler(ByVal sender As Object, ByVal e As tblInvoiceDocDTSerialRowChangeEvent)

    Public Delegate Sub tblInvRowChangeEventHandler(ByVal sender As Object, ByVal e As tblInvRowChangeEvent)

    Public Delegate Sub tblInvoiceDocDimensionsRowChangeEventHandler(ByVal sender As Object, ByVal e As tblInvoiceDocDimensionsRowChangeEvent)

    Partial Public Class tblCustomersDataTable

        ''' <summary>
        ''' Each column field holds one DataColumn of tblCustomers and stays Nothing until the
        ''' InitClass or InitVars that the constructors call has bound it.
        ''' </summary>
        Private columnstrCustName As Global.System.Data.DataColumn

        Private columnstrStreet1 As Global.System.Data.DataColumn

        Private columnstrStreet2 As Global.System.Data.DataColumn

        Private columnstrCity As Global.System.Data.DataColumn

        Private columnstrProvince As Global.System.Data.DataColumn

        Private columnstrPostal As Global.System.Data.DataColumn

        Private columnstrPhone As Global.System.Data.DataColumn

        Private columnstrCellPhone As Global.System.Data.DataColumn

        Private columnstrFax As Global.System.Data.DataColumn

        Private columnstrEmail As Global.System.Data.DataColumn

        Private columnstrVAT As Global.System.Data.DataColumn

        Private columnstrCK As Global.System.Data.DataColumn

        Private columndecBalDue As Global.System.Data.DataColumn

        Private columndecYTDPurch As Global.System.Data.DataColumn

        Private columndecOpenOrders As Global.System.Data.DataColumn

        Private columnintDelMethod As Global.System.Data.DataColumn

        Private columnbitCreditCtrl As Global.System.Data.DataColumn

        Private columndecCreditLimit As Global.System.Data.DataColumn

        Private columnbitCreditHold As Global.System.Data.DataColumn

        Private columnbitInactive As Global.System.Data.DataColumn

        Private columndteUpdated As Global.System.Data.DataColumn

        Private columnstrContact As Global.System.Data.DataColumn

        Private columnstrField1 As Global.System.Data.DataColumn

        Private columnstrField2 As Global.System.Data.DataColumn

        Private columnstrField3 As Global.System.Data.DataColumn

        Private columnstrField4 As Global.System.Data.DataColumn

        Private columnstrField5 As Global.System.Data.DataColumn

        Private columnstrField6 As Global.System.Data.DataColumn

        Private columnstrTaxCode As Global.System.Data.DataColumn

        Private columndteSince As Global.System.Data.DataColumn

        Private columnstrNotes As Global.System.Data.DataColumn

        Private columnstrPricelist As Global.System.Data.DataColumn

        ''' <summary>
        ''' uID is bound like the other columns. No key or uniqueness is declared for it in this
        ''' class, so duplicate values are accepted.
        ''' </summary>
        Private columnuID As Global.System.Data.DataColumn

        Private columndecIntRate As Global.System.Data.DataColumn

        Private columnstrCustDesc As Global.System.Data.DataColumn

        Private columnstrCountry As Global.System.Data.DataColumn

        Private columnstrTerm As Global.System.Data.DataColumn

        Private columnintDept As Global.System.Data.DataColumn

        Private columnstrCurrency As Global.System.Data.DataColumn

        Private columndecBalDueF As Global.System.Data.DataColumn

        Private columndecYTDPurchF As Global.System.Data.DataColumn

        Private columndecOpenOrdersF As Global.System.Data.DataColumn

        Private columnstrField7 As Global.System.Data.DataColumn

        Private columnstrField8 As Global.System.Data.DataColumn

        Private columnstrField9 As Global.System.Data.DataColumn

        Private columnstrField10 As Global.System.Data.DataColumn

        Private columnstrField11 As Global.System.Data.DataColumn

        Private columnstrField12 As Global.System.Data.DataColumn

        Private columnstrEmailInv As Global.System.Data.DataColumn

        Private columnstrEmailStat As Global.System.Data.DataColumn

        Private columnstrCustCategory As Global.System.Data.DataColumn

        Private columnstrCountryCode As Global.System.Data.DataColumn

        Private columnstrTenderType As Global.System.Data.DataColumn

        Private columndecTradeDiscPerc As Global.System.Data.DataColumn

        Private columnstrWebsite As Global.System.Data.DataColumn

        Private columnstrContact2 As Global.System.Data.DataColumn

        Private columnstrSuburb As Global.System.Data.DataColumn

        Private columnstrEmailOso As Global.System.Data.DataColumn

        ''' <summary>
        ''' Typed counterparts of the base row events, carrying the row as a tblCustomersRow.
        ''' </summary>
        Public Event tblCustomersRowChanging As tblCustomersRowChangeEventHandler

        Public Event tblCustomersRowChanged As tblCustomersRowChangeEventHandler

        Public Event tblCustomersRowDeleting As tblCustomersRowChangeEventHandler

        ''' <summary>
        ''' Sets TableName before InitClass. The data set's InitVars relies on that exact name to
        ''' find the table again.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "tblCustomers"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Copies TableName, Prefix and MinimumCapacity from an existing table. CaseSensitive,
        ''' Locale and Namespace are copied only when they differ from the source's data set. For
        ''' example, if the source has Namespace "x" and its data set has "", the copy gets "x"; if
        ''' both are "", it is left to inherit. table.DataSet is read without a null check, so the
        ''' source must belong to a data set. No columns are created here.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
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

        ''' <summary>
        ''' The base constructor restores schema and rows, and InitVars then rebinds the column
        ''' fields so typed access works on the deserialized table.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        ''' <summary>
        ''' Rows.Count counts rows marked Deleted until AcceptChanges. Browsable(False) keeps the
        ''' property out of designers.
        ''' </summary>
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' The default indexer casts Rows(index) to tblCustomersRow. An index outside 0 to Count -
        ''' 1 throws from Rows.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblCustomersRow
            Get
                Return CType(Me.Rows(index),tblCustomersRow)
            End Get
        End Property

    End Class

    Partial Public Class tblCustomersRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Typed parent table cached at construction, taken from Me.Table.
        ''' </summary>
        Private tabletblCustomers As tblCustomersDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblCustomers = CType(Me.Table,tblCustomersDataTable)
        End Sub

    End Class

    ''' <summary>
    ''' Event arguments for tblCustomers rows; row and action are fixed in the constructor.
    ''' </summary>
    Public Class tblCustomersRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblCustomersRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblCustomersRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblCustomersRow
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

    Partial Public Class tblInvoiceDocDataTable

        ''' <summary>
        ''' Column fields of tblInvoiceDoc, bound by InitClass or InitVars through the constructors.
        ''' Each is Nothing before that.
        ''' </summary>
        Private columnstrInvDocID As Global.System.Data.DataColumn

        Private columnlngInvTrackID As Global.System.Data.DataColumn

        Private columnlngJourID As Global.System.Data.DataColumn

        Private columndteSystemDate As Global.System.Data.DataColumn

        Private columndteJournalDate As Global.System.Data.DataColumn

        Private columndteRequired As Global.System.Data.DataColumn

        Private columnstrUserName As Global.System.Data.DataColumn

        Private columnstrCustName As Global.System.Data.DataColumn

        Private columnstrSoldTo As Global.System.Data.DataColumn

        Private columnstrShipTo As Global.System.Data.DataColumn

        Private columnstrReference As Global.System.Data.DataColumn

        Private columndecSubTotal As Global.System.Data.DataColumn

        Private columndecVAT As Global.System.Data.DataColumn

        Private columndecTotal As Global.System.Data.DataColumn

        Private columnbitFromSO As Global.System.Data.DataColumn

        Private columnstrOrdDocID As Global.System.Data.DataColumn

        Private columnbitHistoryTrans As Global.System.Data.DataColumn

        Private columnstrNotes As Global.System.Data.DataColumn

        Private columnbitPrinted As Global.System.Data.DataColumn

        Private columnbitEmailed As Global.System.Data.DataColumn

        Private columnintPaidBy As Global.System.Data.DataColumn

        Private columnintAccount As Global.System.Data.DataColumn

        Private columnstrSalesName As Global.System.Data.DataColumn

        Private columnstrAddInfo As Global.System.Data.DataColumn

        Private columnbitReserved As Global.System.Data.DataColumn

        Private columnstrCurrency As Global.System.Data.DataColumn

        Private columnbitIsForeign As Global.System.Data.DataColumn

        Private columndecSubTotalF As Global.System.Data.DataColumn

        Private columndecVATF As Global.System.Data.DataColumn

        Private columndecTotalF As Global.System.Data.DataColumn

        Private columndecExchange As Global.System.Data.DataColumn

        Private columnstrTerm As Global.System.Data.DataColumn

        Private columnintDept As Global.System.Data.DataColumn

        Private columnstrField1 As Global.System.Data.DataColumn

        Private columnstrField2 As Global.System.Data.DataColumn

        Private columnstrField3 As Global.System.Data.DataColumn

        Private columnstrField4 As Global.System.Data.DataColumn

        Private columnstrField5 As Global.System.Data.DataColumn

        Private columnstrField6 As Global.System.Data.DataColumn

        Private columnstrField7 As Global.System.Data.DataColumn

        Private columnstrField8 As Global.System.Data.DataColumn

        Private columnstrField9 As Global.System.Data.DataColumn

        Private columnstrField10 As Global.System.Data.DataColumn

        Private columnstrField11 As Global.System.Data.DataColumn

        Private columnstrField12 As Global.System.Data.DataColumn

        Private columnstrSubFormated As Global.System.Data.DataColumn

        Private columnstrVATFormatted As Global.System.Data.DataColumn

        Private columnstrTotFormatted As Global.System.Data.DataColumn

        Private columndteField13 As Global.System.Data.DataColumn

        Private columndteField14 As Global.System.Data.DataColumn

        Private columndecDiscPerc As Global.System.Data.DataColumn

        Private columndecDiscAmt As Global.System.Data.DataColumn

        Private columndecDiscAmtF As Global.System.Data.DataColumn

        Private columnstrDiscFormatted As Global.System.Data.DataColumn

        Private columnstrOrdFQDocID As Global.System.Data.DataColumn

        Private columnstrStatusTypeCode As Global.System.Data.DataColumn

        Private columnstrCNReasonCode As Global.System.Data.DataColumn

        Private columnbitBookmark As Global.System.Data.DataColumn

        Private columndteSystemDateTime As Global.System.Data.DataColumn

        Private columnstrPaidBy As Global.System.Data.DataColumn

        Private columnintSentDoc As Global.System.Data.DataColumn

        Private columnstrVAT As Global.System.Data.DataColumn

        Private columnstrDelMethodCode As Global.System.Data.DataColumn

        Private columndecTotalWeight As Global.System.Data.DataColumn

        Private columndecTotalVolWeight As Global.System.Data.DataColumn

        Private columndecDeliveryCost As Global.System.Data.DataColumn

        Private columndecDeliveryCostF As Global.System.Data.DataColumn

        Private columnstrDeliveryCostFormatted As Global.System.Data.DataColumn

        ''' <summary>
        ''' Typed events carrying tblInvoiceDocRow. The overrides below raise them after the base
        ''' event of the same kind.
        ''' </summary>
        Public Event tblInvoiceDocRowChanging As tblInvoiceDocRowChangeEventHandler

        Public Event tblInvoiceDocRowChanged As tblInvoiceDocRowChangeEventHandler

        ''' <summary>
        ''' TableName "tblInvoiceDoc" is the key the data set's InitVars uses; renaming it would
        ''' leave the tabletblInvoiceDoc field Nothing after a reload.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "tblInvoiceDoc"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Same copy rules as the other tables: settings the source only inherited from its data
        ''' set are not copied, and the source must belong to a data set.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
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

        ''' <summary>
        ''' InitVars after the base restore rebinds the many column fields. Without it, they would
        ''' stay Nothing on a deserialized table.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        ''' <summary>
        ''' Includes rows marked Deleted until AcceptChanges.
        ''' </summary>
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Typed default indexer; the CType assumes the row was built by this table.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblInvoiceDocRow
            Get
                Return CType(Me.Rows(index),tblInvoiceDocRow)
            End Get
        End Property

        ''' <summary>
        ''' The base RowChanging runs first, then the typed event. An exception from a handler
        ''' propagates to the code that changed the row, and the change does not complete.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent tblInvoiceDocRowChanging(Me, New tblInvoiceDocRowChangeEvent(CType(e.Row,tblInvoiceDocRow), e.Action))
        End Sub

        ''' <summary>
        ''' Raised after the row is marked Deleted. The row's current values can no longer be read
        ''' then, only its original version.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent tblInvoiceDocRowDeleted(Me, New tblInvoiceDocRowChangeEvent(CType(e.Row,tblInvoiceDocRow), e.Action))
        End Sub

        ''' <summary>
        ''' Raised before deletion, base event first. A handler that throws stops the Delete call,
        ''' and the row keeps its state.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent tblInvoiceDocRowDeleting(Me, New tblInvoiceDocRowChangeEvent(CType(e.Row,tblInvoiceDocRow), e.Action))
        End Sub

        ''' <summary>
        ''' Rows.Remove takes the row out of the table at once instead of marking it Deleted, so
        ''' RejectChanges cannot bring it back.
        ''' </summary>
        Public Sub RemovetblInvoiceDocRow(ByVal row As tblInvoiceDocRow)
            Me.Rows.Remove(row)
        End Sub

    End Class

    Partial Public Class tblInvoiceDocRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Typed parent table cached when the row is built.
        ''' </summary>
        Private tabletblInvoiceDoc As tblInvoiceDocDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblInvoiceDoc = CType(Me.Table,tblInvoiceDocDataTable)
        End Sub

    End Class

    ''' <summary>
    ''' Read-only carrier of a tblInvoiceDocRow and its DataRowAction.
    ''' </summary>
    Public Class tblInvoiceDocRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblInvoiceDocRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblInvoiceDocRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblInvoiceDocRow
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

    Partial Public Class tblInvoiceDocDTDataTable

        ''' <summary>
        ''' Builds the tblInvoiceDocDT columns through InitClass inside BeginInit and EndInit; the
        ''' table starts with no rows.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "tblInvoiceDocDT"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Copy constructor with the same inherit-unless-different rule for CaseSensitive, Locale
        ''' and Namespace. The source table must have a data set.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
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

        ''' <summary>
        ''' Deserialization: the base constructor restores the data, and InitVars rebinds the column
        ''' fields.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        ''' <summary>
        ''' Rows.Count, so rows marked Deleted are counted until AcceptChanges.
        ''' </summary>
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

    End Class

    Partial Public Class tblInvoiceDocDTRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Typed parent table, taken from Me.Table when the row is built.
        ''' </summary>
        Private tabletblInvoiceDocDT As tblInvoiceDocDTDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblInvoiceDocDT = CType(Me.Table,tblInvoiceDocDTDataTable)
        End Sub

    End Class

    ''' <summary>
    ''' Event arguments holding a tblInvoiceDocDTRow and its action, both set once.
    ''' </summary>
    Public Class tblInvoiceDocDTRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblInvoiceDocDTRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblInvoiceDocDTRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblInvoiceDocDTRow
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

    Partial Public Class tblInvoiceDocDTSerialDataTable

        ''' <summary>
        ''' Adds a row made by NewtblInvoiceDocDTSerialRow. Rows.Add throws ArgumentException if the
        ''' row already belongs to this or another table.
        ''' </summary>
        Public Overloads Sub AddtblInvoiceDocDTSerialRow(ByVal row As tblInvoiceDocDTSerialRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' MyBase.Clone copies schema without rows through CreateInstance. InitVars then binds the
        ''' eight column fields to the clone's own columns.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblInvoiceDocDTSerialDataTable = CType(MyBase.Clone,tblInvoiceDocDTSerialDataTable)
            cln.InitVars
            Return cln
        End Function

        ''' <summary>
        ''' Gives the base table an empty tblInvoiceDocDTSerialDataTable whose constructor has
        ''' already built the columns.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblInvoiceDocDTSerialDataTable()
        End Function

        ''' <summary>
        ''' Binds the eight column fields by the names InitClass uses. A name that does not match
        ''' leaves its field Nothing without an error.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnstrInvDocID = MyBase.Columns("strInvDocID")
            Me.columnintLineNo = MyBase.Columns("intLineNo")
            Me.columnstrSerialNumber = MyBase.Columns("strSerialNumber")
            Me.columndecQty = MyBase.Columns("decQty")
            Me.columnstrUnit = MyBase.Columns("strUnit")
            Me.columnlngID = MyBase.Columns("lngID")
            Me.columnbitExpiryDate = MyBase.Columns("bitExpiryDate")
            Me.columndteExpiryDate = MyBase.Columns("dteExpiryDate")
        End Sub

        ''' <summary>
        ''' Each serial row carries strInvDocID and intLineNo, with no key or relation, so duplicate
        ''' serial numbers on one line are accepted. bitExpiryDate and dteExpiryDate are separate
        ''' columns, and both allow DBNull. A row can have the flag False with no date, or a date
        ''' with the flag unset, so readers should check for DBNull before using dteExpiryDate.
        ''' </summary>
        Private Sub InitClass()
            Me.columnstrInvDocID = New Global.System.Data.DataColumn("strInvDocID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrInvDocID)
            Me.columnintLineNo = New Global.System.Data.DataColumn("intLineNo", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintLineNo)
            Me.columnstrSerialNumber = New Global.System.Data.DataColumn("strSerialNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrSerialNumber)
            Me.columndecQty = New Global.System.Data.DataColumn("decQty", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecQty)
            Me.columnstrUnit = New Global.System.Data.DataColumn("strUnit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrUnit)
            Me.columnlngID = New Global.System.Data.DataColumn("lngID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlngID)
            Me.columnbitExpiryDate = New Global.System.Data.DataColumn("bitExpiryDate", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitExpiryDate)
            Me.columndteExpiryDate = New Global.System.Data.DataColumn("dteExpiryDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndteExpiryDate)
        End Sub

        ''' <summary>
        ''' NewRow builds a detached serial row through NewRowFromBuilder. It joins the table only
        ''' through AddtblInvoiceDocDTSerialRow.
        ''' </summary>
        Public Function NewtblInvoiceDocDTSerialRow() As tblInvoiceDocDTSerialRow
            Return CType(Me.NewRow,tblInvoiceDocDTSerialRow)
        End Function

        ''' <summary>
        ''' NewRow calls this, so every serial row is a tblInvoiceDocDTSerialRow and the casts in
        ''' the event overrides succeed.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblInvoiceDocDTSerialRow(builder)
        End Function

        ''' <summary>
        ''' Row type the base table uses when it builds arrays of rows.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblInvoiceDocDTSerialRow)
        End Function

        ''' <summary>
        ''' The base RowChanged handlers run first, then the typed event with the cast row and the
        ''' same DataRowAction.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent tblInvoiceDocDTSerialRowChanged(Me, New tblInvoiceDocDTSerialRowChangeEvent(CType(e.Row,tblInvoiceDocDTSerialRow), e.Action))
        End Sub

        ''' <summary>
        ''' Raised before a change is committed. A handler exception reaches the code that changed
        ''' the row.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent tblInvoiceDocDTSerialRowChanging(Me, New tblInvoiceDocDTSerialRowChangeEvent(CType(e.Row,tblInvoiceDocDTSerialRow), e.Action))
        End Sub

        ''' <summary>
        ''' Raised after the row is marked Deleted; only its original values remain readable.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent tblInvoiceDocDTSerialRowDeleted(Me, New tblInvoiceDocDTSerialRowChangeEvent(CType(e.Row,tblInvoiceDocDTSerialRow), e.Action))
        End Sub

        ''' <summary>
        ''' Raised before deletion. A throwing handler aborts the Delete call.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent tblInvoiceDocDTSerialRowDeleting(Me, New tblInvoiceDocDTSerialRowChangeEvent(CType(e.Row,tblInvoiceDocDTSerialRow), e.Action))
        End Sub

        ''' <summary>
        ''' Rows.Remove drops the row outright instead of marking it Deleted, so the removal cannot
        ''' be rejected afterwards.
        ''' </summary>
        Public Sub RemovetblInvoiceDocDTSerialRow(ByVal row As tblInvoiceDocDTSerialRow)
            Me.Rows.Remove(row)
        End Sub

    End Class

    Partial Public Class tblInvoiceDocDTSerialRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Typed parent table cached from Me.Table at construction.
        ''' </summary>
        Private tabletblInvoiceDocDTSerial As tblInvoiceDocDTSerialDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblInvoiceDocDTSerial = CType(Me.Table,tblInvoiceDocDTSerialDataTable)
        End Sub

    End Class

    ''' <summary>
    ''' Event arguments for serial rows; the row and action cannot change after construction.
    ''' </summary>
    Public Class tblInvoiceDocDTSerialRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblInvoiceDocDTSerialRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblInvoiceDocDTSerialRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblInvoiceDocDTSerialRow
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

    Partial Public Class tblInvDataTable

        ''' <summary>
        ''' TableName is set before InitClass builds the columns, and the data set later finds this
        ''' table by that name.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "tblInv"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Same copy rules as the other tables; the source table must belong to a data set, since
        ''' its DataSet is read unchecked.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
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

        ''' <summary>
        ''' The base constructor restores the data, and InitVars rebinds the column fields after
        ''' deserialization.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

    End Class

    Partial Public Class tblInvRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Typed parent table taken from Me.Table when the row is built.
        ''' </summary>
        Private tabletblInv As tblInvDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblInv = CType(Me.Table,tblInvDataTable)
        End Sub

    End Class

    ''' <summary>
    ''' Read-only carrier of a tblInvRow and the action that raised the event.
    ''' </summary>
    Public Class tblInvRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblInvRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblInvRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblInvRow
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

    Partial Public Class tblInvoiceDocDimensionsDataTable

        ''' <summary>
        ''' Field for the bitAllowEditing column, bound in both InitClass and InitVars like the
        ''' other seven columns.
        ''' </summary>
        Private columnbitAllowEditing As Global.System.Data.DataColumn

        ''' <summary>
        ''' InitVars after the base restore makes the column fields refer to the deserialized
        ''' columns.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        ''' <summary>
        ''' Counts every row in Rows, including those marked Deleted until AcceptChanges.
        ''' </summary>
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Typed default indexer. Out-of-range indexes throw from Rows.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblInvoiceDocDimensionsRow
            Get
                Return CType(Me.Rows(index),tblInvoiceDocDimensionsRow)
            End Get
        End Property

        ''' <summary>
        ''' Adds a row made by NewtblInvoiceDocDimensionsRow. Rows.Add throws ArgumentException for
        ''' a row already in a table, so the same row cannot be added twice.
        ''' </summary>
        Public Overloads Sub AddtblInvoiceDocDimensionsRow(ByVal row As tblInvoiceDocDimensionsRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Schema-only copy; InitVars binds the copy's column fields to its own columns.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblInvoiceDocDimensionsDataTable = CType(MyBase.Clone,tblInvoiceDocDimensionsDataTable)
            cln.InitVars
            Return cln
        End Function

        ''' <summary>
        ''' Empty instance of this type for the base table's cloning; its constructor builds the
        ''' columns.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblInvoiceDocDimensionsDataTable()
        End Function

        ''' <summary>
        ''' Looks up the same eight names InitClass adds. A mismatch leaves that field Nothing.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnstrInvDocID = MyBase.Columns("strInvDocID")
            Me.columnintDocLineNo = MyBase.Columns("intDocLineNo")
            Me.columnintDimLineNo = MyBase.Columns("intDimLineNo")
            Me.columnintDimColNo = MyBase.Columns("intDimColNo")
            Me.columndecValue = MyBase.Columns("decValue")
            Me.columnstrDimColHeading = MyBase.Columns("strDimColHeading")
            Me.columnbitVisible = MyBase.Columns("bitVisible")
            Me.columnbitAllowEditing = MyBase.Columns("bitAllowEditing")
        End Sub

        ''' <summary>
        ''' strInvDocID, intDocLineNo, intDimLineNo and intDimColNo together locate each decValue.
        ''' No key is declared, so two rows with the same four values can both be added, and a
        ''' reader must decide which to use. strDimColHeading is stored on every row, not once per
        ''' intDimColNo. bitVisible and bitAllowEditing are Boolean but may be DBNull.
        ''' </summary>
        Private Sub InitClass()
            Me.columnstrInvDocID = New Global.System.Data.DataColumn("strInvDocID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrInvDocID)
            Me.columnintDocLineNo = New Global.System.Data.DataColumn("intDocLineNo", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintDocLineNo)
            Me.columnintDimLineNo = New Global.System.Data.DataColumn("intDimLineNo", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintDimLineNo)
            Me.columnintDimColNo = New Global.System.Data.DataColumn("intDimColNo", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintDimColNo)
            Me.columndecValue = New Global.System.Data.DataColumn("decValue", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecValue)
            Me.columnstrDimColHeading = New Global.System.Data.DataColumn("strDimColHeading", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrDimColHeading)
            Me.columnbitVisible = New Global.System.Data.DataColumn("bitVisible", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitVisible)
            Me.columnbitAllowEditing = New Global.System.Data.DataColumn("bitAllowEditing", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitAllowEditing)
        End Sub

        ''' <summary>
        ''' Detached new row through NewRowFromBuilder. It is not in the table until passed to
        ''' AddtblInvoiceDocDimensionsRow.
        ''' </summary>
        Public Function NewtblInvoiceDocDimensionsRow() As tblInvoiceDocDimensionsRow
            Return CType(Me.NewRow,tblInvoiceDocDimensionsRow)
        End Function

        ''' <summary>
        ''' NewRow calls this, so every row is a tblInvoiceDocDimensionsRow and the casts below
        ''' succeed.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblInvoiceDocDimensionsRow(builder)
        End Function

        ''' <summary>
        ''' Row type the base table uses for typed row arrays.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblInvoiceDocDimensionsRow)
        End Function

        ''' <summary>
        ''' The base event runs first, then the typed one, both with the same row and DataRowAction.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent tblInvoiceDocDimensionsRowChanged(Me, New tblInvoiceDocDimensionsRowChangeEvent(CType(e.Row,tblInvoiceDocDimensionsRow), e.Action))
        End Sub

        ''' <summary>
        ''' Raised before the change commits. A handler exception reaches the code that changed the
        ''' row.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent tblInvoiceDocDimensionsRowChanging(Me, New tblInvoiceDocDimensionsRowChangeEvent(CType(e.Row,tblInvoiceDocDimensionsRow), e.Action))
        End Sub

        ''' <summary>
        ''' Raised once the row is marked Deleted.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent tblInvoiceDocDimensionsRowDeleted(Me, New tblInvoiceDocDimensionsRowChangeEvent(CType(e.Row,tblInvoiceDocDimensionsRow), e.Action))
        End Sub

        ''' <summary>
        ''' Raised before deletion. A handler that throws stops the Delete call.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent tblInvoiceDocDimensionsRowDeleting(Me, New tblInvoiceDocDimensionsRowChangeEvent(CType(e.Row,tblInvoiceDocDimensionsRow), e.Action))
        End Sub

        ''' <summary>
        ''' Rows.Remove removes the row at once instead of marking it Deleted, so it cannot be
        ''' restored with RejectChanges.
        ''' </summary>
        Public Sub RemovetblInvoiceDocDimensionsRow(ByVal row As tblInvoiceDocDimensionsRow)
            Me.Rows.Remove(row)
        End Sub

    End Class

    Partial Public Class tblInvoiceDocDimensionsRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Typed parent table cached from Me.Table when the row is built.
        ''' </summary>
        Private tabletblInvoiceDocDimensions As tblInvoiceDocDimensionsDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblInvoiceDocDimensions = CType(Me.Table,tblInvoiceDocDimensionsDataTable)
        End Sub

    End Class

    ''' <summary>
    ''' Event arguments for dimension rows; row and action are fixed at construction.
    ''' </summary>
    Public Class tblInvoiceDocDimensionsRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblInvoiceDocDimensionsRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblInvoiceDocDimensionsRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblInvoiceDocDimensionsRow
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
