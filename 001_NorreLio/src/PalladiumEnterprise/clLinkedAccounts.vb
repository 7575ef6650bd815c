' Holds the general-ledger account number and description assigned to each linked role (earnings,
' payables, receivables, bank, costing and the rest) for the financial year that a transaction
' date falls in. The constructor picks tblAccounts or tblAccountsLY from the date, then copies
' each row flagged for a role into a pair of fields. The role properties hand those numbers back
' and throw when a role is unassigned. Setters change numbers in memory only; SaveLinkedAccounts
' validates them, then clears and re-flags the same year table. A transaction passed to the
' constructor is reused by the reads and by the save.
Option Explicit On
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Each instance is bound to one year when built. blnCurrentYear and Trans are set by the
''' constructor and steer every later query to the same table and the same transaction.
''' </summary>
Friend Class clLinkedAccounts
    ''' <summary>
    ''' True selects tblAccounts and False selects tblAccountsLY, both for the load in the
    ''' constructor and for the writes in SaveLinkedAccounts.
    ''' </summary>
    Private blnCurrentYear As Boolean
    ''' <summary>
    ''' Holds either the transaction supplied to the constructor or one started by
    ''' SaveLinkedAccounts. While it is set, each command here enlists in it, but SaveLinkedAccounts
    ''' commits only a transaction it began itself.
    ''' </summary>
    Private Trans As SqlClient.SqlTransaction = Nothing
    ''' <summary>
    ''' Despite the int prefix these fields are strings holding intGLNumber as text. An empty or
    ''' whitespace value means the role has no account, which the getters and SaveLinkedAccounts
    ''' treat as not set up.
    ''' </summary>
    Private intLinkREarnings As String = ""
    Private intLinkCEarnings As String = ""
    Private intLinkAP As String = ""
    Private intLinkPurDisc As String = ""
    Private intLinkAR As String = ""
    Private intLinkSalesDisc As String = ""
    Private intLinkAssCosts As String = ""
    Private intLinkAdjWriteOff As String = ""
    Private intLinkGoodsInTransit As String = ""
    Private intDefBank As String = ""
    Private intLinkDeposit As String = ""
    Private intLinkPrePay As String = ""
    Private intLinkExchange As String = ""
    Private intLinkGRV As String = ""
    Private intLinkAddCost As String = ""
    Private intLinkDelAdvice As String = ""
    Private intLinkWIP As String = ""
    Private intLinkManStandardCost As String = ""

    ''' <summary>
    ''' Descriptions (strDesc) paired with the account numbers above. Only the constructor fills
    ''' them, so assigning a new number through a property leaves the old description here.
    ''' </summary>
    Private strLinkREarnings As String = ""
    Private strLinkCEarnings As String = ""
    Private strLinkAP As String = ""
    Private strLinkPurDisc As String = ""
    Private strLinkAR As String = ""
    Private strLinkSalesDisc As String = ""
    Private strLinkAssCosts As String = ""
    Private strLinkAdjWriteOff As String = ""
    Private strLinkGoodsInTransit As String = ""
    Private strDefBank As String = ""
    Private strLinkDeposit As String = ""
    Private strLinkPrePay As String = ""
    Private strLinkExchange As String = ""
    Private strLinkGRV As String = ""
    Private strLinkAddCost As String = ""
    Private strLinkDelAdvice As String = ""
    Private strLinkWIP As String = ""
    Private strLinkManStandardCost As String = ""

    ''' <summary>
    ''' Resolves the year from TransDate, confirms that the previous-year table has rows when
    ''' needed, then loads every linked account from that year's table. Both year windows are
    ''' inclusive at each end.
    ''' </summary>
    Friend Sub New(ByVal TransDate As DateTime, Optional ByRef SQLTrans As SqlClient.SqlTransaction = Nothing)
        ' The previous-year window is tested first, so a date that fell inside both windows would
        ' be treated as previous year.
        If TransDate >= Settings.mSysVariables.dteLYStarted And TransDate <= Settings.mSysVariables.dteLYEnded Then
            'Previous Year
            blnCurrentYear = False
        ElseIf TransDate >= Settings.mSysVariables.dteCurrentYearBegan And TransDate <= Settings.mSysVariables.dteCurrentYearEnds Then
            'Current Year
            blnCurrentYear = True
        Else
            ' This is raised before Trans is stored and before cn is opened, so a rejected date
            ' leaves the connection as it was.
            Throw New Settings.DateOutOfRangeException("Transaction date is out of range (Current Year / Previous Year).")
        End If

        ' Only a non-null SQLTrans replaces Trans. Without one the field stays Nothing, and the
        ' queries below run outside any transaction.
        If Not SQLTrans Is Nothing Then
            Trans = SQLTrans
        End If

        ' Records whether cn was already open, so that the Finally block closes it only when this
        ' constructor opened it. A caller that holds cn open, for example with a running
        ' transaction, finds it still open afterwards.
        Dim blnAlreadyOpen As Boolean = False
        Try
            'connect to database
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            Else
                blnAlreadyOpen = True
            End If

            If blnCurrentYear = False Then
                'Check if Previous Year exists
                Dim cmd As New SqlClient.SqlCommand("SELECT ISNULL(COUNT(intGLNumber),0) FROM tblAccountsLY", cn)
                ' A command on a connection with a pending transaction must be given that
                ' transaction, so Trans is attached whenever one exists.
                If Not Trans Is Nothing Then
                    cmd.Transaction = Trans
                End If

                ' COUNT never returns NULL, so ExecuteScalar yields a number. Zero rows in
                ' tblAccountsLY means no previous year has been set up, even though the date is
                ' inside its window.
                Dim lngCount As Long = CLng(cmd.ExecuteScalar())
                If lngCount = 0 Then
                    Throw New Settings.DateOutOfRangeException("Transaction date is in Previous Year but Previous Year does not exist.")
                End If
            End If

            Dim scn As New SqlClient.SqlCommand
            scn.Connection = cn
            If Not Trans Is Nothing Then
                scn.Transaction = Trans
            End If
            ' Both queries list the same columns in the same order, so the reader loop works for
            ' either year: index 0 is intGLNumber, 1 is strDesc and 2 to 19 are the role flags.
            ' Only rows with bitIsLinkedAccount = 1 are read. NOLOCK means the read takes no
            ' shared locks and may see uncommitted changes.
            If blnCurrentYear = True Then
                ' Only the Goods In Transit flag is wrapped in ISNULL. The other flag columns go
                ' straight to CBool, which throws InvalidCastException on DBNull, so those columns
                ' must hold 0 or 1.
                scn.CommandText = "SELECT intGLNumber, strDesc, bitLinkREarnings, bitLinkCEarnings, bitLinkAP, bitLinkPurDisc, bitLinkAR, bitLinkSalesDisc, bitLinkAssCosts, bitLinkAdjWriteOff, bitDefBank, bitLinkPrePay, bitLinkDeposit, bitLinkExc, bitLinkGRV, bitLinkAddCost, bitLinkDelAdvice, bitLinkWIP, bitLinkManStandardCost, ISNULL(bitLinkGoodsInTransit, 0) AS bitLinkGoodsInTransit FROM tblAccounts (NOLOCK) WHERE (bitIsLinkedAccount = 1)"
            Else
                scn.CommandText = "SELECT intGLNumber, strDesc, bitLinkREarnings, bitLinkCEarnings, bitLinkAP, bitLinkPurDisc, bitLinkAR, bitLinkSalesDisc, bitLinkAssCosts, bitLinkAdjWriteOff, bitDefBank, bitLinkPrePay, bitLinkDeposit, bitLinkExc, bitLinkGRV, bitLinkAddCost, bitLinkDelAdvice, bitLinkWIP, bitLinkManStandardCost, ISNULL(bitLinkGoodsInTransit, 0) AS bitLinkGoodsInTransit FROM tblAccountsLY (NOLOCK) WHERE (bitIsLinkedAccount = 1)"
            End If
            Using sdr As SqlClient.SqlDataReader = scn.ExecuteReader()
                ' One account row can carry several flags and so fill several roles. When more
                ' than one row carries the same flag, each later row overwrites the earlier one;
                ' with no ORDER BY, which row survives depends on the order the server returns
                ' them.
                Do While sdr.Read()
                    ' Each block copies column 0 (the GL number, converted to text) and column 1
                    ' (the description) into the pair for one role. A role with no flagged row
                    ' keeps its empty default and will throw when read.
                    If CBool(sdr.Item(2)) Then 'bitLinkREarnings
                        intLinkREarnings = CStr(sdr.Item(0))
                        strLinkREarnings = CStr(sdr.Item(1))
                    End If
                    If CBool(sdr.Item(3)) Then 'bitLinkCEarnings
                        intLinkCEarnings = CStr(sdr.Item(0))
                        strLinkCEarnings = CStr(sdr.Item(1))
                    End If
                    If CBool(sdr.Item(4)) Then 'bitLinkAP
                        intLinkAP = CStr(sdr.Item(0))
                        strLinkAP = CStr(sdr.Item(1))
                    End If
                    If CBool(sdr.Item(5)) Then 'bitLinkPurDisc
                        intLinkPurDisc = CStr(sdr.Item(0))
                        strLinkPurDisc = CStr(sdr.Item(1))
                    End If
                    If CBool(sdr.Item(6)) Then 'bitLinkAR
                        intLinkAR = CStr(sdr.Item(0))
                        strLinkAR = CStr(sdr.Item(1))
                    End If
                    If CBool(sdr.Item(7)) Then 'bitLinkSalesDisc
                        intLinkSalesDisc = CStr(sdr.Item(0))
                        strLinkSalesDisc = CStr(sdr.Item(1))
                    End If
                    If CBool(sdr.Item(8)) Then 'bitLinkAssCosts
                        intLinkAssCosts = CStr(sdr.Item(0))
                        strLinkAssCosts = CStr(sdr.Item(1))
                    End If
                    If CBool(sdr.Item(9)) Then 'bitLinkAdjWriteOff
                        intLinkAdjWriteOff = CStr(sdr.Item(0))
                        strLinkAdjWriteOff = CStr(sdr.Item(1))
                    End If
                    If CBool(sdr.Item(10)) Then 'bitDefBank
                        intDefBank = CStr(sdr.Item(0))
                        strDefBank = CStr(sdr.Item(1))
                    End If
                    If CBool(sdr.Item(11)) Then 'bitLinkPrePay
                        intLinkPrePay = CStr(sdr.Item(0))
                        strLinkPrePay = CStr(sdr.Item(1))
                    End If
                    If CBool(sdr.Item(12)) Then 'bitLinkDeposit
                        intLinkDeposit = CStr(sdr.Item(0))
                        strLinkDeposit = CStr(sdr.Item(1))
                    End If
                    If CBool(sdr.Item(13)) Then 'bitLinkExc
                        intLinkExchange = CStr(sdr.Item(0))
                        strLinkExchange = CStr(sdr.Item(1))
                    End If
                    If CBool(sdr.Item(14)) Then 'bitLinkGRV
                        intLinkGRV = CStr(sdr.Item(0))
                        strLinkGRV = CStr(sdr.Item(1))
                    End If
                    If CBool(sdr.Item(15)) Then 'bitLinkAddCost
                        intLinkAddCost = CStr(sdr.Item(0))
                        strLinkAddCost = CStr(sdr.Item(1))
                    End If
                    If CBool(sdr.Item(16)) Then 'bitLinkDelAdvice
                        intLinkDelAdvice = CStr(sdr.Item(0))
                        strLinkDelAdvice = CStr(sdr.Item(1))
                    End If
                    If CBool(sdr.Item(17)) Then 'bitLinkWIP
                        intLinkWIP = CStr(sdr.Item(0))
                        strLinkWIP = CStr(sdr.Item(1))
                    End If
                    If CBool(sdr.Item(18)) Then 'bitLinkManStandardCost
                        intLinkManStandardCost = CStr(sdr.Item(0))
                        strLinkManStandardCost = CStr(sdr.Item(1))
                    End If
                    ' Column 19 is the ISNULL alias, so a NULL Goods In Transit flag reads here as
                    ' False instead of failing.
                    If CBool(sdr.Item(19)) Then 'bitLinkGoodsInTransit
                        intLinkGoodsInTransit = CStr(sdr.Item(0))
                        strLinkGoodsInTransit = CStr(sdr.Item(1))
                    End If
                Loop
                sdr.Close()
            End Using
        Catch ex As Exception
            ' Any failure, including the exception for a missing previous year, reaches the caller
            ' after the Finally block has run.
            Throw ex
        Finally
            ' Errors while closing are swallowed, so they cannot replace an exception that is
            ' already on its way out.
            Try
                'disconnect
                If Not blnAlreadyOpen Then
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                End If
            Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Filled from flag column 2. The getter treats an empty or whitespace value as unassigned and
    ''' throws LinkedAccountsNotSetupException, so callers never receive a blank account number. The
    ''' save checks this code against tblInv.
    ''' </summary>
    Friend Property RetainedEarnings() As String
        Get
            If String.IsNullOrWhiteSpace(intLinkREarnings) Then
                Throw New Settings.LinkedAccountsNotSetupException("Retained Earnings Account not found.")
            Else
                Return intLinkREarnings
            End If
        End Get
        Set(ByVal Value As String)
            ' Like every setter in this class, this only assigns the field. The database changes
            ' when SaveLinkedAccounts runs, and the matching DESC property still returns the
            ' description loaded for the earlier account.
            intLinkREarnings = Value
        End Set
    End Property


    ''' <summary>
    ''' Returns the description without any check, so an unassigned role yields an empty string
    ''' rather than an exception.
    ''' </summary>
    Friend ReadOnly Property RetainedEarningsDESC() As String
        Get
            Return strLinkREarnings
        End Get
    End Property

    ''' <summary>
    ''' Filled from flag column 3 (bitLinkCEarnings). The save checks this code against tblInv.
    ''' </summary>
    Friend Property CurrentEarnings() As String
        Get
            If String.IsNullOrWhiteSpace(intLinkCEarnings) Then
                Throw New Settings.LinkedAccountsNotSetupException("Current Earnings Account not found.")
            Else
                Return intLinkCEarnings
            End If
        End Get
        Set(ByVal Value As String)
            intLinkCEarnings = Value
        End Set
    End Property


    Friend ReadOnly Property CurrentEarningsDESC() As String
        Get
            Return strLinkCEarnings
        End Get
    End Property

    ''' <summary>
    ''' Filled from flag column 4 (bitLinkAP). The save checks this code against tblInv.
    ''' </summary>
    Friend Property AP() As String
        Get
            If String.IsNullOrWhiteSpace(intLinkAP) Then
                Throw New Settings.LinkedAccountsNotSetupException("AP Account not found.")
            Else
                Return intLinkAP
            End If
        End Get
        Set(ByVal Value As String)
            intLinkAP = Value
        End Set
    End Property


    Friend ReadOnly Property APDESC() As String
        Get
            Return strLinkAP
        End Get
    End Property

    ''' <summary>
    ''' Filled from flag column 5 (bitLinkPurDisc). The save does not check this code against
    ''' tblInv.
    ''' </summary>
    Friend Property PurchaseDiscount() As String
        Get
            If String.IsNullOrWhiteSpace(intLinkPurDisc) Then
                Throw New Settings.LinkedAccountsNotSetupException("Purchase Discount Account not found.")
            Else
                Return intLinkPurDisc
            End If
        End Get
        Set(ByVal Value As String)
            intLinkPurDisc = Value
        End Set
    End Property

    Friend ReadOnly Property PurchaseDiscountDESC() As String
        Get
            Return strLinkPurDisc
        End Get
    End Property

    ''' <summary>
    ''' Filled from flag column 6 (bitLinkAR). The save checks this code against tblInv.
    ''' </summary>
    Friend Property AR() As String
        Get
            If String.IsNullOrWhiteSpace(intLinkAR) Then
                Throw New Settings.LinkedAccountsNotSetupException("AR Account not found.")
            Else
                Return intLinkAR
            End If
        End Get
        Set(ByVal Value As String)
            intLinkAR = Value
        End Set
    End Property

    Friend ReadOnly Property ARDESC() As String
        Get
            Return strLinkAR
        End Get
    End Property

    ''' <summary>
    ''' Filled from flag column 7 (bitLinkSalesDisc). The save does not check this code against
    ''' tblInv.
    ''' </summary>
    Friend Property SalesDiscount() As String
        Get
            If String.IsNullOrWhiteSpace(intLinkSalesDisc) Then
                Throw New Settings.LinkedAccountsNotSetupException("Sales Discount Account not found.")
            Else
                Return intLinkSalesDisc
            End If
        End Get
        Set(ByVal Value As String)
            intLinkSalesDisc = Value
        End Set
    End Property


    Friend ReadOnly Property SalesDiscountDESC() As String
        Get
            Return strLinkSalesDisc
        End Get
    End Property

    ''' <summary>
    ''' Filled from flag column 8 (bitLinkAssCosts). The save does not check this code against
    ''' tblInv.
    ''' </summary>
    Friend Property AssemblyCosts() As String
        Get
            If String.IsNullOrWhiteSpace(intLinkAssCosts) Then
                Throw New Settings.LinkedAccountsNotSetupException("Assembly Costs Account not found.")
            Else
                Return intLinkAssCosts
            End If
        End Get
        Set(ByVal Value As String)
            intLinkAssCosts = Value
        End Set
    End Property


    Friend ReadOnly Property AssemblyCostsDESC() As String
        Get
            Return strLinkAssCosts
        End Get
    End Property

    ''' <summary>
    ''' Filled from flag column 9 (bitLinkAdjWriteOff). The save does not check this code against
    ''' tblInv.
    ''' </summary>
    Friend Property AdjustmentWriteoff() As String
        Get
            If String.IsNullOrWhiteSpace(intLinkAdjWriteOff) Then
                Throw New Settings.LinkedAccountsNotSetupException("Adjustment / Writeoff Account not found.")
            Else
                Return intLinkAdjWriteOff
            End If
        End Get
        Set(ByVal Value As String)
            intLinkAdjWriteOff = Value
        End Set
    End Property


    Friend ReadOnly Property AdjustmentWriteoffDESC() As String
        Get
            Return strLinkAdjWriteOff
        End Get
    End Property

    ''' <summary>
    ''' Filled from column 19, the ISNULL-wrapped bitLinkGoodsInTransit, which is the last column
    ''' even though its field is declared mid-list. The save does not check this code against tblInv
    ''' and flags it last.
    ''' </summary>
    Friend Property GoodsInTransit() As String
        Get
            If String.IsNullOrWhiteSpace(intLinkGoodsInTransit) Then
                Throw New Settings.LinkedAccountsNotSetupException("Goods In Transit Account not found.")
            Else
                Return intLinkGoodsInTransit
            End If
        End Get
        Set(ByVal Value As String)
            intLinkGoodsInTransit = Value
        End Set
    End Property


    Friend ReadOnly Property GoodsInTransitDESC() As String
        Get
            Return strLinkGoodsInTransit
        End Get
    End Property

    ''' <summary>
    ''' Filled from flag column 10 (bitDefBank), which has no Link in its column name. The save does
    ''' not check this code against tblInv.
    ''' </summary>
    Friend Property DefaultBank() As String
        Get
            If String.IsNullOrWhiteSpace(intDefBank) Then
                Throw New Settings.LinkedAccountsNotSetupException("Default Bank Account not found.")
            Else
                Return intDefBank
            End If
        End Get
        Set(ByVal Value As String)
            intDefBank = Value
        End Set
    End Property


    Friend ReadOnly Property DefaultBankDESC() As String
        Get
            Return strDefBank
        End Get
    End Property

    ''' <summary>
    ''' Filled from flag column 11 (bitLinkPrePay). The save checks this code against tblInv.
    ''' </summary>
    Friend Property Prepayments() As String
        Get
            If String.IsNullOrWhiteSpace(intLinkPrePay) Then
                Throw New Settings.LinkedAccountsNotSetupException("Prepayments Account not found.")
            Else
                Return intLinkPrePay
            End If
        End Get
        Set(ByVal Value As String)
            intLinkPrePay = Value
        End Set
    End Property


    Friend ReadOnly Property PrepaymentsDESC() As String
        Get
            Return strLinkPrePay
        End Get
    End Property

    ''' <summary>
    ''' Filled from flag column 12 (bitLinkDeposit). The save checks this code against tblInv.
    ''' </summary>
    Friend Property Deposits() As String
        Get
            If String.IsNullOrWhiteSpace(intLinkDeposit) Then
                Throw New Settings.LinkedAccountsNotSetupException("Deposits Account not found.")
            Else
                Return intLinkDeposit
            End If
        End Get
        Set(ByVal Value As String)
            intLinkDeposit = Value
        End Set
    End Property


    Friend ReadOnly Property DepositsDESC() As String
        Get
            Return strLinkDeposit
        End Get
    End Property

    ''' <summary>
    ''' Filled from flag column 13, named bitLinkExc in the table. The save does not check this code
    ''' against tblInv.
    ''' </summary>
    Friend Property CurrencyExchange() As String
        Get
            If String.IsNullOrWhiteSpace(intLinkExchange) Then
                Throw New Settings.LinkedAccountsNotSetupException("Currency Exchange Account not found.")
            Else
                Return intLinkExchange
            End If
        End Get
        Set(ByVal Value As String)
            intLinkExchange = Value
        End Set
    End Property


    Friend ReadOnly Property CurrencyExchangeDESC() As String
        Get
            Return strLinkExchange
        End Get
    End Property

    ''' <summary>
    ''' Filled from flag column 14 (bitLinkGRV). The save checks this code against tblInv.
    ''' </summary>
    Friend Property GRV() As String
        Get
            If String.IsNullOrWhiteSpace(intLinkGRV) Then
                Throw New Settings.LinkedAccountsNotSetupException("GRV Account not found.")
            Else
                Return intLinkGRV
            End If
        End Get
        Set(ByVal Value As String)
            intLinkGRV = Value
        End Set
    End Property


    Friend ReadOnly Property GRVDESC() As String
        Get
            Return strLinkGRV
        End Get
    End Property

    ''' <summary>
    ''' Filled from flag column 15 (bitLinkAddCost). When SaveLinkedAccounts is called with
    ''' blnAddCostOnly True, validation of this and every other role is skipped.
    ''' </summary>
    Friend Property AdditionalCost() As String
        Get
            If String.IsNullOrWhiteSpace(intLinkAddCost) Then
                Throw New Settings.LinkedAccountsNotSetupException("Additional Cost Account not found.")
            Else
                Return intLinkAddCost
            End If
        End Get
        Set(ByVal Value As String)
            intLinkAddCost = Value
        End Set
    End Property


    Friend ReadOnly Property AdditionalCostDESC() As String
        Get
            Return strLinkAddCost
        End Get
    End Property

    ''' <summary>
    ''' Filled from flag column 16 (bitLinkDelAdvice). The save checks this code against tblInv.
    ''' </summary>
    Friend Property DeliveryAdvice() As String
        Get
            If String.IsNullOrWhiteSpace(intLinkDelAdvice) Then
                ' The getter throws only when PL_DAFromSO is True. Otherwise the If falls through
                ' with no Return, and the property yields Nothing instead of a number.
                If PL_DAFromSO = True Then
                    Throw New Settings.LinkedAccountsNotSetupException("Delivery Advice Accrual Account not found.")
                End If
            Else
                Return intLinkDelAdvice
            End If
        End Get
        Set(ByVal Value As String)
            intLinkDelAdvice = Value
        End Set
    End Property


    Friend ReadOnly Property DeliveryAdviceDESC() As String
        Get
            Return strLinkDelAdvice
        End Get
    End Property

    ''' <summary>
    ''' Filled from flag column 17 (bitLinkWIP). The save checks this code against tblInv.
    ''' </summary>
    Friend Property WorkInProgress() As String
        Get
            If String.IsNullOrWhiteSpace(intLinkWIP) Then
                Throw New Settings.LinkedAccountsNotSetupException("Work In Progress Account not found.")
            Else
                Return intLinkWIP
            End If
        End Get
        Set(ByVal Value As String)
            intLinkWIP = Value
        End Set
    End Property


    Friend ReadOnly Property WorkInProgressDESC() As String
        Get
            Return strLinkWIP
        End Get
    End Property

    ''' <summary>
    ''' Filled from flag column 18 (bitLinkManStandardCost). The save does not check this code
    ''' against tblInv.
    ''' </summary>
    Friend Property StandardCostVariance() As String
        Get
            If String.IsNullOrWhiteSpace(intLinkManStandardCost) Then
                ' When PL_ManStandardCost is False the role is called Actual Cost Variance, and
                ' otherwise Standard Cost Variance. Both names read and write the same
                ' bitLinkManStandardCost flag, so only the wording of the message changes.
                If PL_ManStandardCost = False Then
                    Throw New Settings.LinkedAccountsNotSetupException("Actual Cost Variance Account not found.")
                Else
                    Throw New Settings.LinkedAccountsNotSetupException("Standard Cost Variance Account not found.")
                End If
            Else
                Return intLinkManStandardCost
            End If
        End Get
        Set(ByVal Value As String)
            intLinkManStandardCost = Value
        End Set
    End Property

    Friend ReadOnly Property StandardCostVarianceDESC() As String
        Get
            Return strLinkManStandardCost
        End Get
    End Property

    ''' <summary>
    ''' Writes the in-memory role assignments back to this year's accounts table in four stages:
    ''' validation, a tblInv usage check, clearing every flag, then setting one flag per role. With
    ''' blnAddCostOnly True only the validation is skipped; the clear and all eighteen role updates
    ''' still run with whatever the fields hold.
    ''' </summary>
    Friend Sub SaveLinkedAccounts(Optional ByVal blnAddCostOnly As Boolean = False)
        Dim blnAlreadyOpen As Boolean = False
        ' Marks a transaction that this method began itself. Only such a transaction is committed,
        ' rolled back and cleared here; a transaction handed to the constructor is left for its
        ' owner to finish.
        Dim blnStartedTrans As Boolean = False

        ' Validation runs before the connection is touched, so a missing role throws with nothing
        ' written. The order of the checks decides which message the user sees when several roles
        ' are empty.
        If Not blnAddCostOnly Then
            If String.IsNullOrWhiteSpace(intLinkREarnings) Then
                Throw New Settings.LinkedAccountsNotSetupException("Retained Earnings Account not provided.")
            End If
            If String.IsNullOrWhiteSpace(intLinkCEarnings) Then
                Throw New Settings.LinkedAccountsNotSetupException("Current Earnings Account not provided.")
            End If
            If String.IsNullOrWhiteSpace(intLinkAP) Then
                Throw New Settings.LinkedAccountsNotSetupException("AP Account not provided.")
            End If
            If String.IsNullOrWhiteSpace(intLinkPurDisc) Then
                Throw New Settings.LinkedAccountsNotSetupException("Purchase Discount Account not provided.")
            End If
            If String.IsNullOrWhiteSpace(intLinkAR) Then
                Throw New Settings.LinkedAccountsNotSetupException("AR Account not provided.")
            End If
            If String.IsNullOrWhiteSpace(intLinkSalesDisc) Then
                Throw New Settings.LinkedAccountsNotSetupException("Sales Discount Account not provided.")
            End If
            If String.IsNullOrWhiteSpace(intLinkAssCosts) Then
                Throw New Settings.LinkedAccountsNotSetupException("Assembly Costs Account not provided.")
            End If
            If String.IsNullOrWhiteSpace(intLinkAdjWriteOff) Then
                Throw New Settings.LinkedAccountsNotSetupException("Adjustment / Writeoff Account not provided.")
            End If
            If String.IsNullOrWhiteSpace(intLinkGoodsInTransit) Then
                Throw New Settings.LinkedAccountsNotSetupException("Goods In Transit Account not provided.")
            End If
            If String.IsNullOrWhiteSpace(intDefBank) Then
                Throw New Settings.LinkedAccountsNotSetupException("Default Bank Account not provided.")
            End If
            If String.IsNullOrWhiteSpace(intLinkPrePay) Then
                Throw New Settings.LinkedAccountsNotSetupException("Prepayments Account not provided.")
            End If
            If String.IsNullOrWhiteSpace(intLinkDeposit) Then
                Throw New Settings.LinkedAccountsNotSetupException("Deposits Account not provided.")
            End If
            If String.IsNullOrWhiteSpace(intLinkExchange) Then
                Throw New Settings.LinkedAccountsNotSetupException("Currency Exchange Account not provided.")
            End If
            If String.IsNullOrWhiteSpace(intLinkGRV) Then
                Throw New Settings.LinkedAccountsNotSetupException("GRV Account not provided.")
            End If
            If String.IsNullOrWhiteSpace(intLinkAddCost) Then
                Throw New Settings.LinkedAccountsNotSetupException("Additional Cost Account not provided.")
            End If
            ' Delivery Advice is required only when PL_DAFromSO is True, the same condition under
            ' which its getter throws.
            If PL_DAFromSO = True Then
                If String.IsNullOrWhiteSpace(intLinkDelAdvice) Then
                    Throw New Settings.LinkedAccountsNotSetupException("Delivery Advice Accrual Account not provided.")
                End If
            End If
            If String.IsNullOrWhiteSpace(intLinkWIP) Then
                Throw New Settings.LinkedAccountsNotSetupException("Work In Progress Account not provided.")
            End If
            ' The variance account is required in both branches; PL_ManStandardCost only picks the
            ' wording of the message.
            If PL_ManStandardCost = False Then
                If String.IsNullOrWhiteSpace(intLinkManStandardCost) Then
                    Throw New Settings.LinkedAccountsNotSetupException("Actual Cost Variance Account not provided.")
                End If
            Else
                If String.IsNullOrWhiteSpace(intLinkManStandardCost) Then
                    Throw New Settings.LinkedAccountsNotSetupException("Standard Cost Variance Account not provided.")
                End If
            End If

        End If

        ' cn is opened only if it is not already open, and the Finally block closes it only if it
        ' was opened here.
        Try
            'connect to database
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            Else
                blnAlreadyOpen = True
            End If

            ' A caller's transaction is reused when one exists. Otherwise one is started, so that
            ' the clear-all update and the eighteen role updates commit or roll back as one unit.
            If Trans Is Nothing Then
                Trans = cn.BeginTransaction()
                blnStartedTrans = True
            End If

            ' Collects the non-empty codes of nine roles (both earnings, AP, AR, prepayments,
            ' deposits, GRV, delivery advice and WIP) for the tblInv check; the other nine roles
            ' are not checked. The filter tests Length, so a whitespace-only value that slipped
            ' past validation would still be added.
            Dim colCodes As New List(Of String)
            If intLinkREarnings.Length > 0 Then colCodes.Add(intLinkREarnings)
            If intLinkCEarnings.Length > 0 Then colCodes.Add(intLinkCEarnings)
            If intLinkAP.Length > 0 Then colCodes.Add(intLinkAP)
            If intLinkAR.Length > 0 Then colCodes.Add(intLinkAR)
            If intLinkPrePay.Length > 0 Then colCodes.Add(intLinkPrePay)
            If intLinkDeposit.Length > 0 Then colCodes.Add(intLinkDeposit)
            If intLinkGRV.Length > 0 Then colCodes.Add(intLinkGRV)
            If intLinkDelAdvice.Length > 0 Then colCodes.Add(intLinkDelAdvice)
            If intLinkWIP.Length > 0 Then colCodes.Add(intLinkWIP)

            Dim lngCount As Integer = 0
            Dim strCode As String = String.Empty
            ' fnSplitStringAsTable receives the codes as one comma-joined string and serves as the
            ' IN list; for example, codes 3000 and 1000 are sent as 3000,1000. Any tblInv row
            ' whose intExpAcct equals one of them blocks the save.
            Dim scnCheck As New SqlClient.SqlCommand("SELECT tblInv.strPartNumber, tblAccounts.intGLNumber FROM tblInv INNER JOIN tblAccounts ON tblInv.intExpAcct = tblAccounts.intGLNumber WHERE (tblAccounts.intGLNumber IN (SELECT * FROM fnSplitStringAsTable(@SQGLNumber, ',')))", cn, Trans)
            scnCheck.Parameters.AddWithValue("@SQGLNumber", String.Join(",", colCodes.ToArray))

            Using sdr As SqlClient.SqlDataReader = scnCheck.ExecuteReader
                Do While sdr.Read
                    ' At most three matches are listed. When the fourth row is read lngCount is
                    ' already 3, so the loop exits; five matching rows still produce a message
                    ' with three lines.
                    If lngCount >= 3 Then Exit Do
                    ' Column 0 is tblInv.strPartNumber, shown under the label Journal Code, and
                    ' column 1 is the matching GL number.
                    strCode &= vbNewLine & String.Format("Journal Code: {0} - GL Account: {1}", CStr(sdr.Item(0)), CStr(sdr.Item(1)))
                    lngCount += 1
                Loop
                sdr.Close()

                ' The exception is raised after the reader is closed and before any update runs,
                ' so the Catch below rolls back a transaction that has made no changes yet.
                If lngCount > 0 Then
                    strCode = "Journal Code exists for a Linked Account selected." & strCode
                    Throw New Settings.InvalidUserOperationException(strCode)
                End If
            End Using

            ' This update has no WHERE clause, so it clears every role flag and bitIsLinkedAccount
            ' on every row of the year table. It must run before the per-role updates; otherwise
            ' an account that lost a role would keep its old flag.
            Dim upd As New SqlClient.SqlCommand("UPDATE tblAccounts SET bitLinkREarnings = 0, bitLinkAP = 0, bitLinkCEarnings = 0, bitLinkPurDisc = 0, bitLinkAR = 0, bitLinkSalesDisc = 0, bitLinkAssCosts = 0, bitLinkAdjWriteOff = 0, bitDefBank = 0, bitLinkDeposit = 0, bitLinkPrePay = 0, bitLinkExc = 0, bitLinkGRV = 0, bitLinkAddCost = 0, bitLinkDelAdvice = 0, bitLinkWIP = 0, bitLinkManStandardCost = 0, bitIsLinkedAccount = 0, bitLinkGoodsInTransit = 0", cn, Trans)
            'Retained Earnings
            Dim updREarn As New SqlClient.SqlCommand("UPDATE tblAccounts SET bitLinkREarnings = 1, bitIsLinkedAccount = 1 WHERE intGLNumber = @SQGLNumber", cn, Trans)

            'Current Earnings
            Dim updCEarn As New SqlClient.SqlCommand("UPDATE tblAccounts SET bitLinkCEarnings = 1, bitIsLinkedAccount = 1 WHERE intGLNumber = @SQGLNumber", cn, Trans)

            'Accounts Payable
            Dim updAP As New SqlClient.SqlCommand("UPDATE tblAccounts SET bitLinkAP = 1, bitIsLinkedAccount = 1 WHERE intGLNumber = @SQGLNumber", cn, Trans)

            'Purchase Discounts
            Dim updPurDisc As New SqlClient.SqlCommand("UPDATE tblAccounts SET bitLinkPurDisc = 1, bitIsLinkedAccount = 1 WHERE intGLNumber = @SQGLNumber", cn, Trans)

            'Accounts Receivable
            Dim updAR As New SqlClient.SqlCommand("UPDATE tblAccounts SET bitLinkAR = 1, bitIsLinkedAccount = 1 WHERE intGLNumber = @SQGLNumber", cn, Trans)

            'Sales Discounts
            Dim updSalesDisc As New SqlClient.SqlCommand("UPDATE tblAccounts SET bitLinkSalesDisc = 1, bitIsLinkedAccount = 1 WHERE intGLNumber = @SQGLNumber", cn, Trans)

            'Assembly Costs
            Dim updAssCosts As New SqlClient.SqlCommand("UPDATE tblAccounts SET bitLinkAssCosts = 1, bitIsLinkedAccount = 1 WHERE intGLNumber = @SQGLNumber", cn, Trans)

            'Adjustment / Writeoff
            Dim updAdjWriteOff As New SqlClient.SqlCommand("UPDATE tblAccounts SET bitLinkAdjWriteOff = 1, bitIsLinkedAccount = 1 WHERE intGLNumber = @SQGLNumber", cn, Trans)

            'Default Bank
            Dim updDefBank As New SqlClient.SqlCommand("UPDATE tblAccounts SET bitDefBank = 1, bitIsLinkedAccount = 1 WHERE intGLNumber = @SQGLNumber", cn, Trans)

            'Prepayments
            Dim updPrePay As New SqlClient.SqlCommand("UPDATE tblAccounts SET bitLinkPrePay = 1, bitIsLinkedAccount = 1 WHERE intGLNumber = @SQGLNumber", cn, Trans)

            'Deposits
            Dim updDeposit As New SqlClient.SqlCommand("UPDATE tblAccounts SET bitLinkDeposit = 1, bitIsLinkedAccount = 1 WHERE intGLNumber = @SQGLNumber", cn, Trans)

            'Currency Exchange
            Dim updExchange As New SqlClient.SqlCommand("UPDATE tblAccounts SET bitlinkexc = 1, bitIsLinkedAccount = 1 WHERE intGLNumber = @SQGLNumber", cn, Trans)

            'GRV
            Dim updGRV As New SqlClient.SqlCommand("UPDATE tblAccounts SET bitLinkGRV = 1, bitIsLinkedAccount = 1 WHERE intGLNumber = @SQGLNumber", cn, Trans)

            'Additional Cost
            Dim updAddCost As New SqlClient.SqlCommand("UPDATE tblAccounts SET bitLinkAddCost = 1, bitIsLinkedAccount = 1 WHERE intGLNumber = @SQGLNumber", cn, Trans)

            'Delivery Advice
            Dim updDelAdvice As New SqlClient.SqlCommand("UPDATE tblAccounts SET bitLinkDelAdvice = 1, bitIsLinkedAccount = 1 WHERE intGLNumber = @SQGLNumber", cn, Trans)

            'Work in Progress
            Dim updWIP As New SqlClient.SqlCommand("UPDATE tblAccounts SET bitLinkWIP = 1, bitIsLinkedAccount = 1 WHERE intGLNumber = @SQGLNumber", cn, Trans)

            'Standard Cost Variance
            Dim updStandardCostVar As New SqlClient.SqlCommand("UPDATE tblAccounts SET bitLinkManStandardCost = 1, bitIsLinkedAccount = 1 WHERE intGLNumber = @SQGLNumber", cn, Trans)

            'Goods In Transit
            Dim updGIT As New SqlClient.SqlCommand("UPDATE tblAccounts SET bitLinkGoodsInTransit = 1, bitIsLinkedAccount = 1 WHERE intGLNumber = @SQGLNumber", cn, Trans)


            ' Each statement names tblAccounts exactly once, so a plain text Replace retargets it
            ' to tblAccountsLY for a previous-year instance. Any update added to this method needs
            ' the same line.
            If Not blnCurrentYear Then
                upd.CommandText = upd.CommandText.Replace("tblAccounts", "tblAccountsLY")

                updREarn.CommandText = updREarn.CommandText.Replace("tblAccounts", "tblAccountsLY")
                updCEarn.CommandText = updCEarn.CommandText.Replace("tblAccounts", "tblAccountsLY")
                updAP.CommandText = updAP.CommandText.Replace("tblAccounts", "tblAccountsLY")
                updPurDisc.CommandText = updPurDisc.CommandText.Replace("tblAccounts", "tblAccountsLY")
                updAR.CommandText = updAR.CommandText.Replace("tblAccounts", "tblAccountsLY")
                updSalesDisc.CommandText = updSalesDisc.CommandText.Replace("tblAccounts", "tblAccountsLY")
                updAssCosts.CommandText = updAssCosts.CommandText.Replace("tblAccounts", "tblAccountsLY")
                updAdjWriteOff.CommandText = updAdjWriteOff.CommandText.Replace("tblAccounts", "tblAccountsLY")
                updDefBank.CommandText = updDefBank.CommandText.Replace("tblAccounts", "tblAccountsLY")
                updPrePay.CommandText = updPrePay.CommandText.Replace("tblAccounts", "tblAccountsLY")
                updDeposit.CommandText = updDeposit.CommandText.Replace("tblAccounts", "tblAccountsLY")
                updExchange.CommandText = updExchange.CommandText.Replace("tblAccounts", "tblAccountsLY")
                updGRV.CommandText = updGRV.CommandText.Replace("tblAccounts", "tblAccountsLY")
                updAddCost.CommandText = updAddCost.CommandText.Replace("tblAccounts", "tblAccountsLY")
                updDelAdvice.CommandText = updDelAdvice.CommandText.Replace("tblAccounts", "tblAccountsLY")
                updWIP.CommandText = updWIP.CommandText.Replace("tblAccounts", "tblAccountsLY")
                updStandardCostVar.CommandText = updStandardCostVar.CommandText.Replace("tblAccounts", "tblAccountsLY")
                updGIT.CommandText = updGIT.CommandText.Replace("tblAccounts", "tblAccountsLY")
            End If

            ' The clear-all runs first. Each role update then sets only its own bit plus
            ' bitIsLinkedAccount, so one account assigned to several roles ends up carrying
            ' several flags.
            upd.ExecuteNonQuery()

            ' The parameter type is forced to NVarChar after AddWithValue, so each code is sent as
            ' Unicode text and compared with intGLNumber on the server.
            updREarn.Parameters.AddWithValue("@SQGLNumber", intLinkREarnings).SqlDbType = SqlDbType.NVarChar
            updREarn.ExecuteNonQuery()

            updCEarn.Parameters.AddWithValue("@SQGLNumber", intLinkCEarnings).SqlDbType = SqlDbType.NVarChar
            updCEarn.ExecuteNonQuery()

            updAP.Parameters.AddWithValue("@SQGLNumber", intLinkAP).SqlDbType = SqlDbType.NVarChar
            updAP.ExecuteNonQuery()

            updPurDisc.Parameters.AddWithValue("@SQGLNumber", intLinkPurDisc).SqlDbType = SqlDbType.NVarChar
            updPurDisc.ExecuteNonQuery()

            updAR.Parameters.AddWithValue("@SQGLNumber", intLinkAR).SqlDbType = SqlDbType.NVarChar
            updAR.ExecuteNonQuery()

            updSalesDisc.Parameters.AddWithValue("@SQGLNumber", intLinkSalesDisc).SqlDbType = SqlDbType.NVarChar
            updSalesDisc.ExecuteNonQuery()

            updAssCosts.Parameters.AddWithValue("@SQGLNumber", intLinkAssCosts).SqlDbType = SqlDbType.NVarChar
            updAssCosts.ExecuteNonQuery()

            updAdjWriteOff.Parameters.AddWithValue("@SQGLNumber", intLinkAdjWriteOff).SqlDbType = SqlDbType.NVarChar
            updAdjWriteOff.ExecuteNonQuery()

            updDefBank.Parameters.AddWithValue("@SQGLNumber", intDefBank).SqlDbType = SqlDbType.NVarChar
            updDefBank.ExecuteNonQuery()

            updPrePay.Parameters.AddWithValue("@SQGLNumber", intLinkPrePay).SqlDbType = SqlDbType.NVarChar
            updPrePay.ExecuteNonQuery()

            updDeposit.Parameters.AddWithValue("@SQGLNumber", intLinkDeposit).SqlDbType = SqlDbType.NVarChar
            updDeposit.ExecuteNonQuery()

            updExchange.Parameters.AddWithValue("@SQGLNumber", intLinkExchange).SqlDbType = SqlDbType.NVarChar
            updExchange.ExecuteNonQuery()

            updGRV.Parameters.AddWithValue("@SQGLNumber", intLinkGRV).SqlDbType = SqlDbType.NVarChar
            updGRV.ExecuteNonQuery()

            updAddCost.Parameters.AddWithValue("@SQGLNumber", intLinkAddCost).SqlDbType = SqlDbType.NVarChar
            updAddCost.ExecuteNonQuery()

            ' This runs even when PL_DAFromSO is False and no Delivery Advice account was
            ' required, and it binds the field exactly as it stands.
            updDelAdvice.Parameters.AddWithValue("@SQGLNumber", intLinkDelAdvice).SqlDbType = SqlDbType.NVarChar
            updDelAdvice.ExecuteNonQuery()

            updWIP.Parameters.AddWithValue("@SQGLNumber", intLinkWIP).SqlDbType = SqlDbType.NVarChar
            updWIP.ExecuteNonQuery()

            updStandardCostVar.Parameters.AddWithValue("@SQGLNumber", intLinkManStandardCost).SqlDbType = SqlDbType.NVarChar
            updStandardCostVar.ExecuteNonQuery()

            ' Goods In Transit is flagged last; its bit was cleared along with the others by the
            ' clear-all update.
            updGIT.Parameters.AddWithValue("@SQGLNumber", intLinkGoodsInTransit).SqlDbType = SqlDbType.NVarChar
            updGIT.ExecuteNonQuery()

            ' A transaction owned by the caller is left open here, for the caller to commit or
            ' roll back.
            If blnStartedTrans Then Trans.Commit()

        Catch ex As Exception
            ' Rolls back only a transaction this method began. A failure during rollback is
            ' swallowed, so the exception rethrown is the original one.
            If blnStartedTrans Then
                Try
                    If Not Trans Is Nothing Then
                        Trans.Rollback()
                    End If
                Catch : End Try
            End If
            Throw ex
        Finally
            ' Clearing Trans lets a later call on the same instance start a fresh transaction
            ' instead of reusing the finished one. A transaction supplied by the caller stays
            ' assigned.
            If blnStartedTrans Then Trans = Nothing
            Try
                'disconnect
                If Not blnAlreadyOpen Then
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                End If
            Catch : End Try
        End Try

    End Sub


End Class
End Namespace
