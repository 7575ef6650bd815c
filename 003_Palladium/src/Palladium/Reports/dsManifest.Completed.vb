' Members of the typed data set dsManifest that none of its chunks declare (the data set class, the
' tables' constructors, columns and row classes, the row-change events), written in the
' generator's form from the columns the chunks' InitClass methods and the reports name.
Namespace Palladium.Reports
Partial Public Class dsManifest

    ''' <summary>
    ''' Handler signature for the tblCustomers row events. The handler receives a
    ''' tblCustomersRowChangeEvent carrying the typed row and the DataRowAction, instead of the
    ''' untyped DataRowChangeEventArgs.
    ''' </summary>
    Public Delegate Sub tblCustomersRowChangeEventHandler(ByVal sender As Object, ByVal e As tblCustomersRowChangeEvent)

    Public Delegate Sub tblContainersRowChangeEventHandler(ByVal sender As Object, ByVal e As tblContainersRowChangeEvent)

    ''' <summary>
    ''' The DT tables get their own delegate and argument types, so a handler written for
    ''' tblContainers cannot be attached to tblContainersDT even though the shapes match.
    ''' </summary>
    Public Delegate Sub tblContainersDTRowChangeEventHandler(ByVal sender As Object, ByVal e As tblContainersDTRowChangeEvent)

    Public Delegate Sub tblShipmentsRowChangeEventHandler(ByVal sender As Object, ByVal e As tblShipmentsRowChangeEvent)

    Public Delegate Sub tblShipmentsDTRowChangeEventHandler(ByVal sender As Object, ByVal e As tblShipmentsDTRowChangeEvent)

    Public Delegate Sub tblDeliveryRoutesRowChangeEventHandler(ByVal sender As Object, ByVal e As tblDeliveryRoutesRowChangeEvent)

    Public Delegate Sub tblDeliveryVehiclesRowChangeEventHandler(ByVal sender As Object, ByVal e As tblDeliveryVehiclesRowChangeEvent)

    Public Delegate Sub tblDeliveryDriversRowChangeEventHandler(ByVal sender As Object, ByVal e As tblDeliveryDriversRowChangeEvent)

    ''' <summary>
    ''' Same pattern for tblInv. Each delegate is tied to one row type, which lets handlers read
    ''' e.Row without a cast.
    ''' </summary>
    Public Delegate Sub tblInvRowChangeEventHandler(ByVal sender As Object, ByVal e As tblInvRowChangeEvent)

    Partial Public Class tblCustomersDataTable

        ''' <summary>
        ''' Column fields for tblCustomers. The matching ...Column properties return them unchanged,
        ''' and a field stays Nothing until something assigns it.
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
        ''' uID is held like the other columns. The fields shown here set up no primary key or
        ''' unique constraint.
        ''' </summary>
        Private columnuID As Global.System.Data.DataColumn

        Private columndecIntRate As Global.System.Data.DataColumn

        Private columnstrCustDesc As Global.System.Data.DataColumn

        Private columnstrCountry As Global.System.Data.DataColumn

        Private columnstrTerm As Global.System.Data.DataColumn

        Private columnintDept As Global.System.Data.DataColumn

        Private columnstrCurrency As Global.System.Data.DataColumn

        ''' <summary>
        ''' The names with a trailing F are separate columns from decBalDue, decYTDPurch and
        ''' decOpenOrders. Nothing shown here links their values.
        ''' </summary>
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

        Private columnstrEmailOso As Global.System.Data.DataColumn

        ''' <summary>
        ''' Typed counterparts of the DataTable row events. Subscribers get the row already cast to
        ''' tblCustomersRow.
        ''' </summary>
        Public Event tblCustomersRowChanging As tblCustomersRowChangeEventHandler

        Public Event tblCustomersRowChanged As tblCustomersRowChangeEventHandler

        Public Event tblCustomersRowDeleting As tblCustomersRowChangeEventHandler

        Public Event tblCustomersRowDeleted As tblCustomersRowChangeEventHandler

        ''' <summary>
        ''' The table name is set before InitClass runs. The name is what Tables("tblCustomers")
        ''' matches once the table joins a data set, so renaming it breaks lookups by that string.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "tblCustomers"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Copies settings, but no columns or rows, from an existing table. It does not call
        ''' InitClass or InitVars, so every column field stays Nothing until a later call sets them.
        ''' table.DataSet is dereferenced, so the source table must belong to a data set.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            ' CaseSensitive is copied only when the source differs from its own data set.
            ' Otherwise the new table keeps the default and follows whichever data set it joins.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' The cultures are compared by their ToString names, so two distinct CultureInfo
            ' objects for the same culture count as equal and nothing is copied.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            ' Namespace uses the same rule. It is set only when the source table overrides its
            ' data set's namespace.
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            ' Prefix and MinimumCapacity are copied unconditionally, with no comparison against
            ' the data set.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' Deserialization constructor. The base rebuilds the columns and rows from info, and
        ''' InitVars then points the column fields at those restored columns. Without that call,
        ''' every ...Column property would return Nothing after deserialization.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        ''' <summary>
        ''' Each ...Column property returns its field as stored. It does no lookup, so it reflects
        ''' whatever column was last bound.
        ''' </summary>
        Public ReadOnly Property strCustNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCustName
            End Get
        End Property

        Public ReadOnly Property strStreet1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrStreet1
            End Get
        End Property

        Public ReadOnly Property strStreet2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrStreet2
            End Get
        End Property

        Public ReadOnly Property strCityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCity
            End Get
        End Property

        Public ReadOnly Property strProvinceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrProvince
            End Get
        End Property

        Public ReadOnly Property strPostalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrPostal
            End Get
        End Property

        Public ReadOnly Property strPhoneColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrPhone
            End Get
        End Property

        Public ReadOnly Property strCellPhoneColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCellPhone
            End Get
        End Property

        Public ReadOnly Property strFaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrFax
            End Get
        End Property

        Public ReadOnly Property strEmailColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrEmail
            End Get
        End Property

        Public ReadOnly Property strVATColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrVAT
            End Get
        End Property

        Public ReadOnly Property strCKColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCK
            End Get
        End Property

        Public ReadOnly Property decBalDueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecBalDue
            End Get
        End Property

        Public ReadOnly Property decYTDPurchColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecYTDPurch
            End Get
        End Property

        Public ReadOnly Property decOpenOrdersColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecOpenOrders
            End Get
        End Property

        Public ReadOnly Property intDelMethodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnintDelMethod
            End Get
        End Property

        Public ReadOnly Property bitCreditCtrlColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitCreditCtrl
            End Get
        End Property

        Public ReadOnly Property decCreditLimitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecCreditLimit
            End Get
        End Property

        Public ReadOnly Property bitCreditHoldColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitCreditHold
            End Get
        End Property

        Public ReadOnly Property bitInactiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitInactive
            End Get
        End Property

        Public ReadOnly Property dteUpdatedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndteUpdated
            End Get
        End Property

        Public ReadOnly Property strContactColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrContact
            End Get
        End Property

        ''' <summary>
        ''' strField1 to strField12 are plain columns with numbered names. Their order here does not
        ''' fix ordinals, since only the Add order does.
        ''' </summary>
        Public ReadOnly Property strField1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField1
            End Get
        End Property

        Public ReadOnly Property strField2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField2
            End Get
        End Property

        Public ReadOnly Property strField3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField3
            End Get
        End Property

        Public ReadOnly Property strField4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField4
            End Get
        End Property

        Public ReadOnly Property strField5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField5
            End Get
        End Property

        Public ReadOnly Property strField6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField6
            End Get
        End Property

        Public ReadOnly Property strTaxCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrTaxCode
            End Get
        End Property

        Public ReadOnly Property dteSinceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndteSince
            End Get
        End Property

        Public ReadOnly Property strNotesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrNotes
            End Get
        End Property

        Public ReadOnly Property strPricelistColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrPricelist
            End Get
        End Property

        Public ReadOnly Property uIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnuID
            End Get
        End Property

        Public ReadOnly Property decIntRateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecIntRate
            End Get
        End Property

        Public ReadOnly Property strCustDescColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCustDesc
            End Get
        End Property

        Public ReadOnly Property strCountryColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCountry
            End Get
        End Property

        Public ReadOnly Property strTermColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrTerm
            End Get
        End Property

        Public ReadOnly Property intDeptColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnintDept
            End Get
        End Property

        Public ReadOnly Property strCurrencyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCurrency
            End Get
        End Property

        Public ReadOnly Property decBalDueFColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecBalDueF
            End Get
        End Property

        Public ReadOnly Property decYTDPurchFColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecYTDPurchF
            End Get
        End Property

        Public ReadOnly Property decOpenOrdersFColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecOpenOrdersF
            End Get
        End Property

        Public ReadOnly Property strField7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField7
            End Get
        End Property

        Public ReadOnly Property strField8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField8
            End Get
        End Property

        Public ReadOnly Property strField9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField9
            End Get
        End Property

        Public ReadOnly Property strField10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField10
            End Get
        End Property

        Public ReadOnly Property strField11Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField11
            End Get
        End Property

        Public ReadOnly Property strField12Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField12
            End Get
        End Property

        Public ReadOnly Property strEmailInvColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrEmailInv
            End Get
        End Property

        Public ReadOnly Property strEmailStatColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrEmailStat
            End Get
        End Property

        Public ReadOnly Property strCustCategoryColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCustCategory
            End Get
        End Property

        Public ReadOnly Property strCountryCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCountryCode
            End Get
        End Property

        Public ReadOnly Property strTenderTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrTenderType
            End Get
        End Property

        Public ReadOnly Property decTradeDiscPercColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecTradeDiscPerc
            End Get
        End Property

        Public ReadOnly Property strWebsiteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrWebsite
            End Get
        End Property

        ''' <summary>
        ''' Browsable(False) keeps Count out of the property lists that designers and data binding
        ''' build from this type. The value equals Rows.Count, which still includes rows marked
        ''' Deleted until AcceptChanges runs.
        ''' </summary>
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Indexes Rows directly, so a valid index runs from 0 to Count - 1, and anything else
        ''' throws IndexOutOfRangeException. The CType assumes every row in the table is a
        ''' tblCustomersRow.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblCustomersRow
            Get
                Return CType(Me.Rows(index),tblCustomersRow)
            End Get
        End Property

        ''' <summary>
        ''' Rows.Add throws ArgumentException if the row already belongs to this table or to another
        ''' table. Build the row with this table's NewRow before adding it.
        ''' </summary>
        Public Overloads Sub AddtblCustomersRow(ByVal row As tblCustomersRow)
            Me.Rows.Add(row)
        End Sub

    End Class

    ''' <summary>
    ''' Event arguments for the tblCustomers events. The row and action are fixed when the event is
    ''' created and exposed read-only.
    ''' </summary>
    Public Class tblCustomersRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblCustomersRow

        Private eventAction As Global.System.Data.DataRowAction

        ''' <summary>
        ''' Stores both values without checks, so a Nothing row is passed on to handlers as is.
        ''' </summary>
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

    Partial Public Class tblContainersRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Reference to the owning typed table, filled in once by the constructor.
        ''' </summary>
        Private tabletblContainers As tblContainersDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' Me.Table is set by the base constructor from the builder. The CType throws
            ' InvalidCastException if the builder belongs to any table other than a
            ' tblContainersDataTable.
            Me.tabletblContainers = CType(Me.Table,tblContainersDataTable)
        End Sub

    End Class

    ''' <summary>
    ''' Same shape as tblCustomersRowChangeEvent, specialised to tblContainersRow.
    ''' </summary>
    Public Class tblContainersRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblContainersRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblContainersRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblContainersRow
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

    Partial Public Class tblContainersDTRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Reference to the owning typed table. It is kept apart from tblContainers, whose rows are
        ''' a different type.
        ''' </summary>
        Private tabletblContainersDT As tblContainersDTDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblContainersDT = CType(Me.Table,tblContainersDTDataTable)
        End Sub

    End Class

    ''' <summary>
    ''' Event arguments for tblContainersDT rows, built the same way as the others.
    ''' </summary>
    Public Class tblContainersDTRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblContainersDTRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblContainersDTRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblContainersDTRow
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

    Partial Public Class tblShipmentsDataTable

        ''' <summary>
        ''' NewRow goes through NewRowFromBuilder, so the result is a detached tblShipmentsRow with
        ''' column defaults. It joins the table only after Rows.Add.
        ''' </summary>
        Public Function NewtblShipmentsRow() As tblShipmentsRow
            Return CType(Me.NewRow,tblShipmentsRow)
        End Function

        ''' <summary>
        ''' Overriding this makes every row the table creates, including rows created while loading
        ''' data, a tblShipmentsRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblShipmentsRow(builder)
        End Function

        ''' <summary>
        ''' Reports the typed row class to the DataTable machinery, so row arrays are built with the
        ''' right element type.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblShipmentsRow)
        End Function

        ''' <summary>
        ''' The base runs first, so untyped RowChanged subscribers are notified before the typed
        ''' event fires. Both see the row after the change.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            ' e.Action tells what happened. For example, Rows.Add arrives as DataRowAction.Add, an
            ' edited value as Change, and AcceptChanges as Commit.
            RaiseEvent tblShipmentsRowChanged(Me, New tblShipmentsRowChangeEvent(CType(e.Row,tblShipmentsRow), e.Action))
        End Sub

        ''' <summary>
        ''' Fires before the change takes effect. Throwing from a handler stops the change, as it
        ''' does with the untyped RowChanging event.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent tblShipmentsRowChanging(Me, New tblShipmentsRowChangeEvent(CType(e.Row,tblShipmentsRow), e.Action))
        End Sub

        ''' <summary>
        ''' When this fires, the row's RowState is Deleted. Reading its current values throws
        ''' DeletedRowInaccessibleException, so handlers must read DataRowVersion.Original.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent tblShipmentsRowDeleted(Me, New tblShipmentsRowChangeEvent(CType(e.Row,tblShipmentsRow), e.Action))
        End Sub

        ''' <summary>
        ''' Fires before the delete, while the row's values can still be read normally.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent tblShipmentsRowDeleting(Me, New tblShipmentsRowChangeEvent(CType(e.Row,tblShipmentsRow), e.Action))
        End Sub

        ''' <summary>
        ''' Rows.Remove deletes the row and accepts that change at once, so the row is detached and
        ''' leaves no Deleted row for an update to send. To keep the deletion pending, call the
        ''' row's Delete instead.
        ''' </summary>
        Public Sub RemovetblShipmentsRow(ByVal row As tblShipmentsRow)
            Me.Rows.Remove(row)
        End Sub

    End Class

    Partial Public Class tblShipmentsRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Reference to the owning typed table, set once in the constructor.
        ''' </summary>
        Private tabletblShipments As tblShipmentsDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblShipments = CType(Me.Table,tblShipmentsDataTable)
        End Sub

    End Class

    ''' <summary>
    ''' Event arguments for tblShipments rows, raised by the four overrides above.
    ''' </summary>
    Public Class tblShipmentsRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblShipmentsRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblShipmentsRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblShipmentsRow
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

    Partial Public Class tblShipmentsDTDataTable

        ''' <summary>
        ''' Typed RowChanging event for tblShipmentsDT. Handlers receive
        ''' tblShipmentsDTRowChangeEvent.
        ''' </summary>
        Public Event tblShipmentsDTRowChanging As tblShipmentsDTRowChangeEventHandler

        ''' <summary>
        ''' The name "tblShipmentsDT" is set before InitClass, as in the other typed tables.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "tblShipmentsDT"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Same copying rule as the tblCustomers version. Settings are copied only where the source
        ''' overrides its data set, Prefix and MinimumCapacity are copied unconditionally, and no
        ''' columns are added.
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
        ''' The base restores the schema from info, and InitVars rebinds the column fields
        ''' afterwards.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        ''' <summary>
        ''' Returns the stored column field. It does no lookup by name.
        ''' </summary>
        Public ReadOnly Property strShpDocIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrShpDocID
            End Get
        End Property

        Public ReadOnly Property strPartNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrPartNumber
            End Get
        End Property

        Public ReadOnly Property strField1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField1
            End Get
        End Property

        Public ReadOnly Property strField2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField2
            End Get
        End Property

        Public ReadOnly Property strField3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField3
            End Get
        End Property

        Public ReadOnly Property strField4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField4
            End Get
        End Property

        Public ReadOnly Property strField5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField5
            End Get
        End Property

        Public ReadOnly Property strField6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField6
            End Get
        End Property

        Public ReadOnly Property strField7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField7
            End Get
        End Property

        Public ReadOnly Property strField8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField8
            End Get
        End Property

        Public ReadOnly Property strField9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField9
            End Get
        End Property

        Public ReadOnly Property strField10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField10
            End Get
        End Property

        Public ReadOnly Property strField11Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField11
            End Get
        End Property

        Public ReadOnly Property strField12Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField12
            End Get
        End Property

        ''' <summary>
        ''' This strCustName is a column of tblShipmentsDT and a different object from the
        ''' tblCustomers column of the same name. No relation between the two is set up here.
        ''' </summary>
        Public ReadOnly Property strCustNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCustName
            End Get
        End Property

        Public ReadOnly Property strNotesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrNotes
            End Get
        End Property

        ''' <summary>
        ''' Equals Rows.Count, including Deleted rows not yet accepted. Browsable(False) hides it
        ''' from designer and binding property lists.
        ''' </summary>
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' A valid index runs from 0 to Count - 1. Each row is cast to tblShipmentsDTRow.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblShipmentsDTRow
            Get
                Return CType(Me.Rows(index),tblShipmentsDTRow)
            End Get
        End Property

    End Class

    Partial Public Class tblShipmentsDTRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Reference to the owning tblShipmentsDT table.
        ''' </summary>
        Private tabletblShipmentsDT As tblShipmentsDTDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblShipmentsDT = CType(Me.Table,tblShipmentsDTDataTable)
        End Sub

    End Class

    ''' <summary>
    ''' Event arguments for tblShipmentsDT rows, holding the typed row and its DataRowAction.
    ''' </summary>
    Public Class tblShipmentsDTRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblShipmentsDTRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblShipmentsDTRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblShipmentsDTRow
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

    Partial Public Class tblDeliveryRoutesRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Reference to the owning typed table, assigned by the constructor below.
        ''' </summary>
        Private tabletblDeliveryRoutes As tblDeliveryRoutesDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' The cast succeeds only when the builder's table is a tblDeliveryRoutesDataTable.
            Me.tabletblDeliveryRoutes = CType(Me.Table,tblDeliveryRoutesDataTable)
        End Sub

    End Class

    ''' <summary>
    ''' Event arguments for tblDeliveryRoutes rows.
    ''' </summary>
    Public Class tblDeliveryRoutesRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblDeliveryRoutesRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblDeliveryRoutesRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblDeliveryRoutesRow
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

    Partial Public Class tblDeliveryVehiclesDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblDeliveryVehiclesRow)

        Private columnstrDelVehicleCode As Global.System.Data.DataColumn

        Private columnstrDelVehicleDesc As Global.System.Data.DataColumn

        Private columnstrAddInfo As Global.System.Data.DataColumn

        Private columnstrField1 As Global.System.Data.DataColumn

        Private columnstrField2 As Global.System.Data.DataColumn

        Private columnstrField3 As Global.System.Data.DataColumn

        Private columnstrField4 As Global.System.Data.DataColumn

        Private columnstrField5 As Global.System.Data.DataColumn

        Private columnstrField6 As Global.System.Data.DataColumn

        Private columnbitInactive As Global.System.Data.DataColumn

        ''' <summary>
        ''' These four events are raised by the OnRow... overrides below, each after the base
        ''' handling.
        ''' </summary>
        Public Event tblDeliveryVehiclesRowChanging As tblDeliveryVehiclesRowChangeEventHandler

        Public Event tblDeliveryVehiclesRowChanged As tblDeliveryVehiclesRowChangeEventHandler

        Public Event tblDeliveryVehiclesRowDeleting As tblDeliveryVehiclesRowChangeEventHandler

        Public Event tblDeliveryVehiclesRowDeleted As tblDeliveryVehiclesRowChangeEventHandler

        ''' <summary>
        ''' Builds the ten columns through InitClass, so each column field is set on return.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "tblDeliveryVehicles"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Copy-settings constructor. Like the others, it adds no columns, so InitVars or InitClass
        ''' must run before the column fields are usable.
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
        ''' InitVars here is the by-name lookup defined below. A serialized table without one of
        ''' these names leaves that field Nothing.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        Public ReadOnly Property strDelVehicleCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrDelVehicleCode
            End Get
        End Property

        Public ReadOnly Property strDelVehicleDescColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrDelVehicleDesc
            End Get
        End Property

        Public ReadOnly Property strAddInfoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrAddInfo
            End Get
        End Property

        Public ReadOnly Property strField1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField1
            End Get
        End Property

        Public ReadOnly Property strField2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField2
            End Get
        End Property

        Public ReadOnly Property strField3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField3
            End Get
        End Property

        Public ReadOnly Property strField4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField4
            End Get
        End Property

        Public ReadOnly Property strField5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField5
            End Get
        End Property

        Public ReadOnly Property strField6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField6
            End Get
        End Property

        Public ReadOnly Property bitInactiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitInactive
            End Get
        End Property

        ''' <summary>
        ''' Equals Rows.Count, which includes Deleted rows until they are accepted.
        ''' </summary>
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As tblDeliveryVehiclesRow
            Get
                Return CType(Me.Rows(index),tblDeliveryVehiclesRow)
            End Get
        End Property

        ''' <summary>
        ''' Rows.Add raises RowChanging and RowChanged with DataRowAction.Add. Through the overrides
        ''' below, that also fires the two typed events.
        ''' </summary>
        Public Overloads Sub AddtblDeliveryVehiclesRow(ByVal row As tblDeliveryVehiclesRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' MyBase.Clone copies the schema into an instance from CreateInstance. InitVars then
        ''' rebinds all ten fields by name to the clone's own columns.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblDeliveryVehiclesDataTable = CType(MyBase.Clone,tblDeliveryVehiclesDataTable)
            cln.InitVars
            Return cln
        End Function

        ''' <summary>
        ''' Must return this typed class, or the CType in Clone throws InvalidCastException.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblDeliveryVehiclesDataTable()
        End Function

        ''' <summary>
        ''' Lookups are by name, so the order of these lines does not matter. A missing name leaves
        ''' its field Nothing.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnstrDelVehicleCode = MyBase.Columns("strDelVehicleCode")
            Me.columnstrDelVehicleDesc = MyBase.Columns("strDelVehicleDesc")
            Me.columnstrAddInfo = MyBase.Columns("strAddInfo")
            Me.columnstrField1 = MyBase.Columns("strField1")
            Me.columnstrField2 = MyBase.Columns("strField2")
            Me.columnstrField3 = MyBase.Columns("strField3")
            Me.columnstrField4 = MyBase.Columns("strField4")
            Me.columnstrField5 = MyBase.Columns("strField5")
            Me.columnstrField6 = MyBase.Columns("strField6")
            Me.columnbitInactive = MyBase.Columns("bitInactive")
        End Sub

        ''' <summary>
        ''' The Add order fixes the ordinals: strDelVehicleCode 0, strDelVehicleDesc 1, strAddInfo
        ''' 2, strField1 to strField6 are 3 to 8, bitInactive 9. No key or unique constraint is set,
        ''' so duplicate vehicle codes are accepted and every column allows DBNull.
        ''' </summary>
        Private Sub InitClass()
            Me.columnstrDelVehicleCode = New Global.System.Data.DataColumn("strDelVehicleCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrDelVehicleCode)
            Me.columnstrDelVehicleDesc = New Global.System.Data.DataColumn("strDelVehicleDesc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrDelVehicleDesc)
            Me.columnstrAddInfo = New Global.System.Data.DataColumn("strAddInfo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrAddInfo)
            Me.columnstrField1 = New Global.System.Data.DataColumn("strField1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrField1)
            Me.columnstrField2 = New Global.System.Data.DataColumn("strField2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrField2)
            Me.columnstrField3 = New Global.System.Data.DataColumn("strField3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrField3)
            Me.columnstrField4 = New Global.System.Data.DataColumn("strField4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrField4)
            Me.columnstrField5 = New Global.System.Data.DataColumn("strField5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrField5)
            Me.columnstrField6 = New Global.System.Data.DataColumn("strField6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrField6)
            ' The only non-string column. A value that cannot be converted to Boolean is rejected
            ' with an ArgumentException on assignment.
            Me.columnbitInactive = New Global.System.Data.DataColumn("bitInactive", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitInactive)
        End Sub

        ''' <summary>
        ''' Returns a detached tblDeliveryVehiclesRow with default values. Pass it to
        ''' AddtblDeliveryVehiclesRow to add it to the table.
        ''' </summary>
        Public Function NewtblDeliveryVehiclesRow() As tblDeliveryVehiclesRow
            Return CType(Me.NewRow,tblDeliveryVehiclesRow)
        End Function

        ''' <summary>
        ''' Makes every row this table creates a tblDeliveryVehiclesRow, which the casts in Item and
        ''' the event overrides rely on.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblDeliveryVehiclesRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblDeliveryVehiclesRow)
        End Function

        ''' <summary>
        ''' The base event fires first, then the typed one, with the row cast to
        ''' tblDeliveryVehiclesRow.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent tblDeliveryVehiclesRowChanged(Me, New tblDeliveryVehiclesRowChangeEvent(CType(e.Row,tblDeliveryVehiclesRow), e.Action))
        End Sub

        ''' <summary>
        ''' Runs before the change is applied. An exception from a handler stops the change.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent tblDeliveryVehiclesRowChanging(Me, New tblDeliveryVehiclesRowChangeEvent(CType(e.Row,tblDeliveryVehiclesRow), e.Action))
        End Sub

        ''' <summary>
        ''' The row is in the Deleted state here, so only its Original values can be read.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent tblDeliveryVehiclesRowDeleted(Me, New tblDeliveryVehiclesRowChangeEvent(CType(e.Row,tblDeliveryVehiclesRow), e.Action))
        End Sub

        ''' <summary>
        ''' Raised before deletion, while current values are still readable.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent tblDeliveryVehiclesRowDeleting(Me, New tblDeliveryVehiclesRowChangeEvent(CType(e.Row,tblDeliveryVehiclesRow), e.Action))
        End Sub

        ''' <summary>
        ''' Remove deletes and accepts at once, so no deletion stays pending for the row.
        ''' </summary>
        Public Sub RemovetblDeliveryVehiclesRow(ByVal row As tblDeliveryVehiclesRow)
            Me.Rows.Remove(row)
        End Sub

    End Class

    Partial Public Class tblDeliveryVehiclesRow

        ''' <summary>
        ''' The cast succeeds only for builders from a tblDeliveryVehiclesDataTable.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblDeliveryVehicles = CType(Me.Table,tblDeliveryVehiclesDataTable)
        End Sub

    End Class

    ''' <summary>
    ''' Event arguments carrying a tblDeliveryVehiclesRow and its DataRowAction.
    ''' </summary>
    Public Class tblDeliveryVehiclesRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblDeliveryVehiclesRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblDeliveryVehiclesRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblDeliveryVehiclesRow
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

    Partial Public Class tblDeliveryDriversDataTable

        ''' <summary>
        ''' Sets the table name, then builds columns in InitClass between BeginInit and EndInit.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "tblDeliveryDrivers"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Copies the differing settings from the source table, whose DataSet must not be Nothing.
        ''' It adds no columns.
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
        ''' After the base deserializes the table, InitVars rebinds the column fields.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        ''' <summary>
        ''' Returns the stored column field directly.
        ''' </summary>
        Public ReadOnly Property strDelDriverCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrDelDriverCode
            End Get
        End Property

        Public ReadOnly Property strDelDriverDescColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrDelDriverDesc
            End Get
        End Property

        Public ReadOnly Property strAddInfoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrAddInfo
            End Get
        End Property

        Public ReadOnly Property strField1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField1
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Event arguments for tblDeliveryDrivers rows.
    ''' </summary>
    Public Class tblDeliveryDriversRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblDeliveryDriversRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblDeliveryDriversRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblDeliveryDriversRow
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
        ''' Typed row events for tblInv. Subscribers get the row already cast to tblInvRow.
        ''' </summary>
        Public Event tblInvRowChanging As tblInvRowChangeEventHandler

        Public Event tblInvRowChanged As tblInvRowChangeEventHandler

        Public Event tblInvRowDeleting As tblInvRowChangeEventHandler

        Public Event tblInvRowDeleted As tblInvRowChangeEventHandler

        ''' <summary>
        ''' Returns the stored field. It is Nothing until that column is bound.
        ''' </summary>
        Public ReadOnly Property intReorderQtyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnintReorderQty
            End Get
        End Property

        Public ReadOnly Property strAddInfoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrAddInfo
            End Get
        End Property

        Public ReadOnly Property bitInactiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitInactive
            End Get
        End Property

        Public ReadOnly Property strField1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField1
            End Get
        End Property

        Public ReadOnly Property strField2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField2
            End Get
        End Property

        Public ReadOnly Property strField3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField3
            End Get
        End Property

        Public ReadOnly Property strField4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField4
            End Get
        End Property

        Public ReadOnly Property strField5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField5
            End Get
        End Property

        Public ReadOnly Property strField6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField6
            End Get
        End Property

        ''' <summary>
        ''' Equals Rows.Count, including rows still marked Deleted. It is hidden from designer and
        ''' binding property lists.
        ''' </summary>
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' A valid index runs from 0 to Count - 1, and anything else throws
        ''' IndexOutOfRangeException.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblInvRow
            Get
                Return CType(Me.Rows(index),tblInvRow)
            End Get
        End Property

        ''' <summary>
        ''' Rows.Add rejects a row that already belongs to this or another table, throwing
        ''' ArgumentException.
        ''' </summary>
        Public Overloads Sub AddtblInvRow(ByVal row As tblInvRow)
            Me.Rows.Add(row)
        End Sub

    End Class

    ''' <summary>
    ''' Event arguments for tblInv rows. The row and action are fixed at construction.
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

End Class
End Namespace
