' Holds one signed-in user's identity, default values, document-number strings and several hundred
' per-feature permission flags, plus password hashing and a database lookup of the user's default
' inventory location. Almost every flag is a private Boolean behind a property whose getter
' returns True whenever IsAdmin is set, so admin status overrides the stored rights without
' overwriting them. Read-only HasAny properties fold a group of flags into one answer by testing
' them in order and stopping at the first True. Passwords are kept only as a Base64 SHA-384 digest
' of UTF-16 text, and SetPasswordPlainText and TestPasswordMatches must hash the same way.
' UpdateDefaultLocation needs IsDefaultUser and, for ordinary users, UserName set before it runs,
' and UserName itself can change only while m_IsInDatabase is False.
Imports System.Security.Cryptography
Imports System.Text
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Declared without an access modifier, so the class is Friend. It has no constructor, so every
''' permission field starts False and a fresh instance grants nothing until IsAdmin or individual
''' flags are set. Every member is Friend except HasAnySMSReports; that one is Public, but the
''' class's own Friend access still limits it.
''' </summary>
Class cUser
    ''' <summary>
    ''' Holds the Base64 text of a SHA-384 digest. SetPasswordPlainText or SetPasswordHashed writes
    ''' it, and TestPasswordMatches and ReadHashedPassword read it. It stays Nothing until one of
    ''' those setters runs. Until then TestPasswordMatches returns False for every password, because
    ''' StrComp treats Nothing as an empty string and a digest string is never empty.
    ''' </summary>
    Private m_Password As String
    ''' <summary>
    ''' Has no initializer, so unlike the string fields below it is Nothing rather than an empty
    ''' string until a caller assigns it.
    ''' </summary>
    Friend Name As String
    ''' <summary>
    ''' Starts as an empty string, so a read never yields Nothing. No member of this class reads or
    ''' writes it later.
    ''' </summary>
    Friend CellNumber As String = ""
    ''' <summary>
    ''' Same empty-string start as CellNumber. No member of this class uses it again.
    ''' </summary>
    Friend Email As String = ""
    ''' <summary>
    ''' Plain flag that no member of this class reads. Unlike the permission properties below,
    ''' IsAdmin has no effect on it.
    ''' </summary>
    Friend IsLockedOut As Boolean
    ''' <summary>
    ''' Like IsLockedOut, a bare field outside the admin-override pattern, and nothing in this class
    ''' consults it.
    ''' </summary>
    Friend IsMustChange As Boolean
    ''' <summary>
    ''' Chooses the query UpdateDefaultLocation runs. False looks up the location stored for
    ''' m_UserName; True takes the location flagged as default. Set it before calling that method.
    ''' </summary>
    Friend IsDefaultUser As Boolean
    ''' <summary>
    ''' Set from the local clock when the instance is constructed, so a new object carries its
    ''' creation time until a caller overwrites it.
    ''' </summary>
    Friend LastLogon As DateTime = Now
    ''' <summary>
    ''' UpdateDefaultLocation fills this field. On the default-user path it can end up Nothing
    ''' instead of an empty string when no location row is marked as default.
    ''' </summary>
    Friend DefaultInvLocation As String = ""
    ''' <summary>
    ''' This default string and the three below it start empty. No member of this class reads them,
    ''' so any value comes from callers.
    ''' </summary>
    Friend ARDefaultSalesPerson As String = ""
    Friend ARDefaultDeliveryRoute As String = ""
    Friend ARDefaultDepartment As String = ""
    Friend APDefaultDepartment As String = ""
    'Not in DB
    Friend m_IsInDatabase As Boolean
    ''' <summary>
    ''' Backing field for UserName and the only name UpdateDefaultLocation sends to the database. It
    ''' is Nothing until UserName is first assigned.
    ''' </summary>
    Private m_UserName As String
    ''' <summary>
    ''' Independent of m_UserName. Assigning UserName leaves this field unchanged and the reverse
    ''' also holds, and UpdateDefaultLocation ignores it.
    ''' </summary>
    Friend strUserName As String = ""
    'Forms relating to increment numbers
    Friend InvNumber As String = ""
    Friend CBNumber As String = ""
    Friend SONumber As String = ""
    Friend QuoteNumber As String = ""
    Friend PINumber As String = ""
    Friend PONumber As String = ""
    Friend RCNumber As String = ""
    Friend DPNumber As String = ""
    Friend JENumber As String = ""
    Friend CNNumber As String = ""
    Friend DNNumber As String = ""
    Friend RQNumber As String = ""
    Friend QuSysNumber As String = ""
    Friend GRVNumber As String = ""
    Friend TKNumber As String = ""
    Friend WONumber As String = ""
    Friend JBNumber As String = ""
    Friend WPNumber As String = ""
    Friend SHNumber As String = ""
    Friend MSNumber As String = ""
    Friend CRNumber As String = ""
    Friend RFQNumber As String = ""
    Friend IWONumber As String = ""
    Friend PSNumber As String = ""
    Friend DANumber As String = ""
    Friend PYNumber As String = ""
    Friend PRONumber As String = ""
    Friend BMNumber As String = ""
    Friend GLANumber As String = ""


    ''' <summary>
    ''' Sets DefaultInvLocation from the database. An ordinary user gets the location stored against
    ''' m_UserName; a default user gets the location flagged as default. It opens cn only when
    ''' needed and closes it only if it opened it, so it can run inside a caller's open connection
    ''' without closing it underneath them.
    ''' </summary>
    Friend Sub UpdateDefaultLocation()
        ' Starts True so that if cn.Open throws, the Finally block treats the connection as the
        ' caller's and does not try to close it.
        Dim fConnectionWasOpen As Boolean = True
        Try
            ' Any state other than Open triggers an Open call. A connection the caller left open
            ' is reused as it is.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
                ' Cleared only after Open succeeds, which marks this call as the one that must
                ' close the connection in the Finally block.
                fConnectionWasOpen = False
            End If
            ' Compares with False, so ordinary users take the first branch and a default user
            ' takes the Else.
            If Me.IsDefaultUser = False Then
                'get location
                Dim cmd As New SqlCommand("SELECT strLocName FROM tblUsers WHERE strUserName = @SQUserName", cn)
                ' AddWithValue takes its SQL type from the value. If m_UserName is Nothing, the
                ' parameter carries no value and SqlClient rejects the command for a missing
                ' parameter. That exception then goes through the Catch below to the caller.
                cmd.Parameters.AddWithValue("@SQUserName", m_UserName)
                ' Convert.ToString turns both a missing row (Nothing) and a NULL column (DBNull)
                ' into an empty string, so on this path DefaultInvLocation is never Nothing. If
                ' several rows match, ExecuteScalar returns the first column of the first row the
                ' server sends.
                Me.DefaultInvLocation = Convert.ToString(cmd.ExecuteScalar())
            Else
                ' ISNULL covers a NULL location name in a matching row. It cannot help when no row
                ' has bitDefault = 1; ExecuteScalar then returns Nothing.
                Dim cmd As New SqlCommand("SELECT ISNULL(strLocName,'') FROM tblInvLoc WHERE bitDefault = 1", cn)
                ' CStr of Nothing is Nothing, so with no default row DefaultInvLocation becomes
                ' Nothing rather than an empty string. If two rows are flagged as default, the
                ' first row the server returns wins, and the query does not fix that order.
                Me.DefaultInvLocation = CStr(cmd.ExecuteScalar())
            End If

        Catch exc As Exception
            ' The exception still reaches the caller. The Finally block runs before it propagates,
            ' so the connection is put back as it was on both success and failure.
            Throw exc
        Finally
            ' Errors from closing are swallowed. They cannot replace an exception already heading
            ' to the caller, and they cannot turn a successful lookup into a failure.
            Try
                ' Only a connection that this call opened is closed. One that was already open on
                ' entry stays open for the caller.
                If fConnectionWasOpen = False Then
                    ' Skips Close when the connection has already reached the Closed state.
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                End If
            Catch
            End Try
        End Try
    End Sub

#Region "Is Admin User"

    ''' <summary>
    ''' Almost every permission getter below reads this flag live. Setting it True makes them all
    ''' return True at once, and setting it False exposes the stored flags again. No getter writes
    ''' the admin answer back into a field. POSAuthPayByAccount and POSAuthoriseRefunds ignore this
    ''' flag entirely.
    ''' </summary>
    Friend IsAdmin As Boolean

#End Region
#Region "BI Cube Rights"

    ''' <summary>
    ''' Single backing field for both HasBI and BITab, so the two properties can never disagree.
    ''' </summary>
    Private m_BITab As Boolean
    ''' <summary>
    ''' Same result as BITab: True for an admin, otherwise m_BITab. A value set here is visible
    ''' through BITab and the reverse.
    ''' </summary>
    Friend Property HasBI() As Boolean
        Get
            ' The pattern used throughout the class: admin status answers first, and the stored
            ' flag matters only for non-admins.
            If Me.IsAdmin Then
                Return True
            Else
                Return m_BITab
            End If

        End Get
        Set(value As Boolean)
            ' Stores the value even for an admin. The getter hides it only until IsAdmin is
            ' cleared, and then it takes effect.
            m_BITab = value
        End Set

    End Property
    ''' <summary>
    ''' Second name for m_BITab, so setting BITab to False also turns HasBI False for a non-admin.
    ''' No HasAny property tests either name.
    ''' </summary>
    Friend Property BITab() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_BITab
            End If
        End Get
        Set(value As Boolean)
            m_BITab = value
        End Set
    End Property

    Private m_BICubeAdd As Boolean
    ''' <summary>
    ''' BICubeAdd, BICubeEdit and BICubeDelete are separate flags. Granting one implies nothing
    ''' about the others, and HasBI tests none of them.
    ''' </summary>
    Friend Property BICubeAdd() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_BICubeAdd
            End If
        End Get
        Set(value As Boolean)
            m_BICubeAdd = value
        End Set
    End Property

    Private m_BICubeEdit As Boolean
    ''' <summary>
    ''' Stored apart from BICubeAdd, so a non-admin may hold edit without add. No aggregate includes
    ''' it.
    ''' </summary>
    Friend Property BICubeEdit() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_BICubeEdit
            End If
        End Get
        Set(value As Boolean)
            m_BICubeEdit = value
        End Set
    End Property

    Private m_BICubeDelete As Boolean
    ''' <summary>
    ''' Separate from add and edit. No HasAny property counts it.
    ''' </summary>
    Friend Property BICubeDelete() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_BICubeDelete
            End If
        End Get
        Set(value As Boolean)
            m_BICubeDelete = value
        End Set
    End Property

    Private m_BIViewAdd As Boolean
    ''' <summary>
    ''' BIViewAdd, BIViewEdit and BIViewDelete follow the same admin-override pattern as the cube
    ''' flags. Like them, they sit outside every HasAny aggregate.
    ''' </summary>
    Friend Property BIViewAdd() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_BIViewAdd
            End If
        End Get
        Set(value As Boolean)
            m_BIViewAdd = value
        End Set
    End Property

    Private m_BIViewEdit As Boolean
    ''' <summary>
    ''' Independent of BIViewAdd and BIViewDelete. An admin reads True whatever is stored here.
    ''' </summary>
    Friend Property BIViewEdit() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_BIViewEdit
            End If
        End Get
        Set(value As Boolean)
            m_BIViewEdit = value
        End Set
    End Property

    Private m_BIViewDelete As Boolean
    ''' <summary>
    ''' Last of the BI view flags. Like the rest of this region, no aggregate includes it.
    ''' </summary>
    Friend Property BIViewDelete() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_BIViewDelete
            End If
        End Get
        Set(value As Boolean)
            m_BIViewDelete = value
        End Set
    End Property

#End Region
#Region "Company"

    Private m_CoFileHandling As Boolean
    ''' <summary>
    ''' No HasAny property tests any Company flag except DashMain. A non-admin holding only these
    ''' rights therefore gets False from every aggregate, apart from HasAnyDashboards when DashMain
    ''' is set.
    ''' </summary>
    Friend Property CoFileHandling() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_CoFileHandling
            End If
        End Get
        Set(value As Boolean)
            m_CoFileHandling = value
        End Set
    End Property

    Private m_CompanySetup As Boolean
    ''' <summary>
    ''' Admin override only. The stored value is kept across admin changes because the setter always
    ''' writes the field.
    ''' </summary>
    Friend Property CompanySetup() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_CompanySetup
            End If
        End Get
        Set(value As Boolean)
            m_CompanySetup = value
        End Set
    End Property

    Private m_CompanyAdmin As Boolean
    ''' <summary>
    ''' Separate from IsAdmin itself. Storing True here does not make the other getters return True;
    ''' only IsAdmin does that.
    ''' </summary>
    Friend Property CompanyAdmin() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_CompanyAdmin
            End If
        End Get
        Set(value As Boolean)
            m_CompanyAdmin = value
        End Set
    End Property

    Private m_MainSummary As Boolean
    ''' <summary>
    ''' Plain admin-override flag that no aggregate counts.
    ''' </summary>
    Friend Property MainSummary() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_MainSummary
            End If
        End Get
        Set(value As Boolean)
            m_MainSummary = value
        End Set
    End Property

    Private m_Top20Items As Boolean
    ''' <summary>
    ''' Admin-override flag outside every HasAny aggregate.
    ''' </summary>
    Friend Property Top20Items() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_Top20Items
            End If
        End Get
        Set(value As Boolean)
            m_Top20Items = value
        End Set
    End Property

    Private m_TransactionTabs As Boolean
    ''' <summary>
    ''' Same pattern. Storing False while IsAdmin is True has no visible effect until IsAdmin is
    ''' cleared.
    ''' </summary>
    Friend Property TransactionTabs() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_TransactionTabs
            End If
        End Get
        Set(value As Boolean)
            m_TransactionTabs = value
        End Set
    End Property

    Private m_DashMain As Boolean
    ''' <summary>
    ''' First flag HasAnyDashboards tests. For an admin that property returns here without reading
    ''' the other dashboard flags.
    ''' </summary>
    Friend Property DashMain() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_DashMain
            End If
        End Get
        Set(value As Boolean)
            m_DashMain = value
        End Set
    End Property

#End Region
#Region "General Ledger"

    ''' <summary>
    ''' True when any of the thirteen GL flags in this region is set. Every test reads a property,
    ''' so an admin makes the first test, GLAccounts, True and no later getter runs.
    ''' GLJournalReports and GLTransactionReports, declared in the later GL region, are not part of
    ''' this check.
    ''' </summary>
    Friend ReadOnly Property HasAnyGL() As Boolean
        Get
            ' Worked example: a non-admin whose only GL right is GLRecon passes eight False tests
            ' (GLAccounts to GLJourEnt) and returns True at the ninth.
            If Me.GLAccounts = True Then
                Return True
            ElseIf Me.SubLedger = True Then
                Return True
            ElseIf Me.GLAcctSets = True Then
                Return True
            ElseIf Me.GLDepartments = True Then
                Return True
            ElseIf Me.GLBankTrans = True Then
                Return True
            ElseIf Me.GLDepositSlips = True Then
                Return True
            ElseIf Me.GLJournalCodes = True Then
                Return True
            ElseIf Me.GLJourEnt = True Then
                Return True
            ElseIf Me.GLRecon = True Then
                Return True
            ElseIf Me.GLRecPayJournal = True Then
                Return True
            ElseIf Me.GLMergeAccounts = True Then
                Return True
            ElseIf Me.GLOpenItemAlloc = True Then
                Return True
            ElseIf Me.GLContracts = True Then
                Return True
            Else
                ' Reached only when IsAdmin is False and none of the thirteen fields is set, which
                ' includes a new instance with nothing assigned.
                Return False
            End If
        End Get
    End Property

    Private m_GLAccounts As Boolean
    ''' <summary>
    ''' First test in HasAnyGL, so this getter alone settles the aggregate for an admin or for a
    ''' user holding this right.
    ''' </summary>
    Friend Property GLAccounts() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLAccounts
            End If
        End Get
        Set(value As Boolean)
            m_GLAccounts = value
        End Set
    End Property

    Private m_GLDepartments As Boolean
    ''' <summary>
    ''' Fourth test in HasAnyGL.
    ''' </summary>
    Friend Property GLDepartments() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLDepartments
            End If
        End Get
        Set(value As Boolean)
            m_GLDepartments = value
        End Set
    End Property

    Private m_GLAcctSets As Boolean
    ''' <summary>
    ''' Third test in HasAnyGL.
    ''' </summary>
    Friend Property GLAcctSets() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLAcctSets
            End If
        End Get
        Set(value As Boolean)
            m_GLAcctSets = value
        End Set
    End Property

    Private m_GLJournalCodes As Boolean
    ''' <summary>
    ''' Seventh test in HasAnyGL.
    ''' </summary>
    Friend Property GLJournalCodes() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLJournalCodes
            End If
        End Get
        Set(value As Boolean)
            m_GLJournalCodes = value
        End Set
    End Property
    Private m_GLOpenItemAlloc As Boolean
    ''' <summary>
    ''' Twelfth test in HasAnyGL, so it is reached only when the eleven before it are all False.
    ''' </summary>
    Friend Property GLOpenItemAlloc() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLOpenItemAlloc
            End If
        End Get
        Set(value As Boolean)
            m_GLOpenItemAlloc = value
        End Set
    End Property
    Private m_SubLedger As Boolean
    ''' <summary>
    ''' Second test in HasAnyGL, even though it is declared among the later GL flags.
    ''' </summary>
    Friend Property SubLedger() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_SubLedger
            End If
        End Get
        Set(value As Boolean)
            m_SubLedger = value
        End Set
    End Property


    Private m_GLJourEnt As Boolean
    ''' <summary>
    ''' Eighth test in HasAnyGL.
    ''' </summary>
    Friend Property GLJourEnt() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLJourEnt
            End If
        End Get
        Set(value As Boolean)
            m_GLJourEnt = value
        End Set
    End Property

    Private m_GLBankTrans As Boolean
    ''' <summary>
    ''' Fifth test in HasAnyGL.
    ''' </summary>
    Friend Property GLBankTrans() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLBankTrans
            End If
        End Get
        Set(value As Boolean)
            m_GLBankTrans = value
        End Set
    End Property

    Private m_GLDepositSlips As Boolean
    ''' <summary>
    ''' Sixth test in HasAnyGL.
    ''' </summary>
    Friend Property GLDepositSlips() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLDepositSlips
            End If
        End Get
        Set(value As Boolean)
            m_GLDepositSlips = value
        End Set
    End Property

    Private m_GLRecon As Boolean
    ''' <summary>
    ''' Ninth test in HasAnyGL, the case traced in the worked example there.
    ''' </summary>
    Friend Property GLRecon() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLRecon
            End If
        End Get
        Set(value As Boolean)
            m_GLRecon = value
        End Set
    End Property

    Private m_GLRecPayJournal As Boolean
    ''' <summary>
    ''' Tenth test in HasAnyGL.
    ''' </summary>
    Friend Property GLRecPayJournal() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLRecPayJournal
            End If
        End Get
        Set(value As Boolean)
            m_GLRecPayJournal = value
        End Set
    End Property

    Private m_GLMergeAccounts As Boolean
    ''' <summary>
    ''' Eleventh test in HasAnyGL.
    ''' </summary>
    Friend Property GLMergeAccounts() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLMergeAccounts
            End If
        End Get
        Set(value As Boolean)
            m_GLMergeAccounts = value
        End Set
    End Property

    Private m_GLContracts As Boolean
    ''' <summary>
    ''' Last test in HasAnyGL. Holding only this right still makes that aggregate True.
    ''' </summary>
    Friend Property GLContracts() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLContracts
            End If
        End Get
        Set(value As Boolean)
            m_GLContracts = value
        End Set
    End Property
#End Region
#Region "Accounts Payable"

    ''' <summary>
    ''' True if any listed AP flag is set. For an admin the first test, APBatches, is a property and
    ''' returns True at once, so the later direct field reads never run. For a non-admin each field
    ''' equals what its property returns, so mixing the two gives the same answer.
    ''' ApprovePurchaseOrders, POApprovalsSetup, ApproveInventoryRequistions, IRApprovalsSetup,
    ''' APPurchaseReOrders and DashAccountsPayable are not tested, so on their own they do not make
    ''' this True.
    ''' </summary>
    Friend ReadOnly Property HasAnyAP() As Boolean
        Get
            If Me.APBatches = True Then
                Return True
            ElseIf Me.APBrowser = True Then
                Return True
            ElseIf Me.APPaymentApprovals = True Then
                Return True
            ElseIf Me.APPayments = True Then
                Return True
            ElseIf Me.APPayTaxes = True Then
                Return True
            ElseIf Me.APPurchaseInvoices = True Then
                Return True
            ElseIf Me.APReceiving = True Then
                Return True
            ElseIf Me.APPurchaseOrders = True Then
                Return True
            ElseIf Me.APPurchaseRequisitions = True Then
                Return True
            ElseIf Me.m_APPurchaseBulkRFQ = True Then
                Return True
            ElseIf Me.APVendors = True Then
                Return True
            ElseIf Me.APBlockDescriptions = True Then
                Return True
            ElseIf Me.APBlockUnits = True Then
                Return True
            ElseIf Me.APBlockDiscounts = True Then
                Return True
            ElseIf Me.APBlockTax = True Then
                Return True
            ElseIf Me.APCategories = True Then
                Return True
            ElseIf Me.APDNChangesAllowed = True Then
                Return True
            ElseIf Me.APECOMSettings = True Then
                Return True
            ElseIf Me.APShowStatsOnDocs = True Then
                Return True
            ElseIf Me.APReceivingRemove = True Then
                Return True
            ElseIf Me.APPurchaseOrdersRemove = True Then
                Return True
            ElseIf Me.APPurchaseRequisitionsRemove = True Then
                Return True
            ElseIf Me.APPurchaseBulkRFQRemove = True Then
                Return True
            ElseIf Me.APBuyers = True Then
                Return True
            ElseIf Me.m_APChangeDocInfo = True Then
                Return True
            ElseIf Me.m_APInvoiceAdjAllowed = True Then
                Return True
            ElseIf Me.m_APPOAdjAllowed = True Then
                Return True
            ElseIf Me.m_APPRAdjAllowed = True Then
                Return True
            ElseIf Me.m_APPRBudOnPRApproval = True Then
                Return True
            ElseIf Me.m_APGRVAdjustmentApproval = True Then
                Return True
            ElseIf Me.m_APReturnSelection = True Then
                Return True
            ElseIf Me.m_APReturnAdjustmentApproval = True Then
                Return True
            ElseIf Me.APPriceChangeAllowed = True Then
                Return True
            ElseIf Me.m_APVendorReconTypes Then
                Return True
            ElseIf Me.m_APVendorReconciliation Then
                Return True
            ElseIf Me.m_APVendorReconWorksheet Then
                Return True
            Else
                ' Reached only when IsAdmin is False and every tested field is False.
                Return False
            End If
        End Get
    End Property
    Private m_ApprovePurchaseOrders As Boolean
    ''' <summary>
    ''' HasAnyAP does not test this flag, and no other HasAny property does either. It matters only
    ''' where a caller reads it directly.
    ''' </summary>
    Friend Property ApprovePurchaseOrders() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ApprovePurchaseOrders
            End If
        End Get
        Set(value As Boolean)
            m_ApprovePurchaseOrders = value
        End Set
    End Property
    Private m_POApprovalsSetup As Boolean
    ''' <summary>
    ''' Outside every aggregate, like ApprovePurchaseOrders.
    ''' </summary>
    Friend Property POApprovalsSetup() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_POApprovalsSetup
            End If
        End Get
        Set(value As Boolean)
            m_POApprovalsSetup = value
        End Set
    End Property
    Private m_ApproveInventoryRequistions As Boolean
    ''' <summary>
    ''' Name used as it stands. It is not part of HasAnyAP or any other aggregate, so a rename has
    ''' to follow the name exactly.
    ''' </summary>
    Friend Property ApproveInventoryRequistions() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ApproveInventoryRequistions
            End If
        End Get
        Set(value As Boolean)
            m_ApproveInventoryRequistions = value
        End Set
    End Property
    Private m_IRApprovalsSetup As Boolean
    ''' <summary>
    ''' Another approval-setup flag left out of every HasAny property.
    ''' </summary>
    Friend Property IRApprovalsSetup() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IRApprovalsSetup
            End If
        End Get
        Set(value As Boolean)
            m_IRApprovalsSetup = value
        End Set
    End Property

    Private m_APVendors As Boolean
    ''' <summary>
    ''' HasAnyAP tests this through the property, so the admin override applies there.
    ''' </summary>
    Friend Property APVendors() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APVendors
            End If
        End Get
        Set(value As Boolean)
            m_APVendors = value
        End Set
    End Property

    Private m_APECOMSettings As Boolean
    ''' <summary>
    ''' HasAnyAP tests this property.
    ''' </summary>
    Friend Property APECOMSettings() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APECOMSettings
            End If
        End Get
        Set(value As Boolean)
            m_APECOMSettings = value
        End Set
    End Property

    Private m_APPurchaseInvoices As Boolean
    ''' <summary>
    ''' Tested by HasAnyAP through the property.
    ''' </summary>
    Friend Property APPurchaseInvoices() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APPurchaseInvoices
            End If
        End Get
        Set(value As Boolean)
            m_APPurchaseInvoices = value
        End Set
    End Property

    Private m_APReceiving As Boolean
    ''' <summary>
    ''' HasAnyAP tests it, and so does APReceivingRemove, which is tested independently. Holding
    ''' remove without receiving still counts.
    ''' </summary>
    Friend Property APReceiving() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APReceiving
            End If
        End Get
        Set(value As Boolean)
            m_APReceiving = value
        End Set
    End Property

    Private m_APReceivingRemove As Boolean
    ''' <summary>
    ''' Stored separately from APReceiving. HasAnyAP tests it as its own flag.
    ''' </summary>
    Friend Property APReceivingRemove() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APReceivingRemove
            End If
        End Get
        Set(value As Boolean)
            m_APReceivingRemove = value
        End Set
    End Property

    Private m_APInvoiceAdjAllowed As Boolean
    ''' <summary>
    ''' HasAnyAP reads m_APInvoiceAdjAllowed directly rather than this property.
    ''' </summary>
    Friend Property APInvoiceAdjAllowed() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APInvoiceAdjAllowed
            End If
        End Get
        Set(value As Boolean)
            m_APInvoiceAdjAllowed = value
        End Set
    End Property

    Private m_APPurchaseOrders As Boolean
    ''' <summary>
    ''' Tested by HasAnyAP. APPurchaseOrdersRemove and APPOAdjAllowed are separate flags.
    ''' </summary>
    Friend Property APPurchaseOrders() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APPurchaseOrders
            End If
        End Get
        Set(value As Boolean)
            m_APPurchaseOrders = value
        End Set
    End Property

    Private m_APPurchaseReOrders As Boolean
    ''' <summary>
    ''' Not tested by HasAnyAP, so a non-admin holding only this right gets False there.
    ''' </summary>
    Friend Property APPurchaseReOrders() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APPurchaseReOrders
            End If
        End Get
        Set(value As Boolean)
            m_APPurchaseReOrders = value
        End Set
    End Property

    Private m_APPurchaseOrdersRemove As Boolean
    ''' <summary>
    ''' HasAnyAP tests this through the property.
    ''' </summary>
    Friend Property APPurchaseOrdersRemove() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APPurchaseOrdersRemove
            End If
        End Get
        Set(value As Boolean)
            m_APPurchaseOrdersRemove = value
        End Set
    End Property

    Private m_APPOAdjAllowed As Boolean
    ''' <summary>
    ''' HasAnyAP reads the m_APPOAdjAllowed field directly.
    ''' </summary>
    Friend Property APPOAdjAllowed() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APPOAdjAllowed
            End If
        End Get
        Set(value As Boolean)
            m_APPOAdjAllowed = value
        End Set
    End Property

    Private m_APPurchaseRequisitions As Boolean
    ''' <summary>
    ''' Tested by HasAnyAP.
    ''' </summary>
    Friend Property APPurchaseRequisitions() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APPurchaseRequisitions
            End If
        End Get
        Set(value As Boolean)
            m_APPurchaseRequisitions = value
        End Set
    End Property

    Private m_APPurchaseRequisitionsRemove As Boolean
    ''' <summary>
    ''' Tested by HasAnyAP independently of APPurchaseRequisitions.
    ''' </summary>
    Friend Property APPurchaseRequisitionsRemove() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APPurchaseRequisitionsRemove
            End If
        End Get
        Set(value As Boolean)
            m_APPurchaseRequisitionsRemove = value
        End Set
    End Property

    Private m_APPRAdjAllowed As Boolean
    ''' <summary>
    ''' HasAnyAP reads the backing field directly.
    ''' </summary>
    Friend Property APPRAdjAllowed() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APPRAdjAllowed
            End If
        End Get
        Set(value As Boolean)
            m_APPRAdjAllowed = value
        End Set
    End Property
    Private m_APPRBudOnPRApproval As Boolean
    ''' <summary>
    ''' Counted twice. HasAnyAP reads the field, and HasAnyPayablesReports uses this property as its
    ''' last test. One stored True therefore makes both aggregates True for a non-admin.
    ''' </summary>
    Friend Property APPRBudOnPRApproval() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APPRBudOnPRApproval
            End If
        End Get
        Set(value As Boolean)
            m_APPRBudOnPRApproval = value
        End Set
    End Property
    Private m_APPurchaseBulkRFQ As Boolean
    ''' <summary>
    ''' HasAnyAP reads m_APPurchaseBulkRFQ directly, not this property.
    ''' </summary>
    Friend Property APPurchaseBulkRFQ() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APPurchaseBulkRFQ
            End If
        End Get
        Set(value As Boolean)
            m_APPurchaseBulkRFQ = value
        End Set
    End Property
    Private m_APPurchaseBulkRFQRemove As Boolean
    ''' <summary>
    ''' Tested through the property by HasAnyAP.
    ''' </summary>
    Friend Property APPurchaseBulkRFQRemove() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APPurchaseBulkRFQRemove
            End If
        End Get
        Set(value As Boolean)
            m_APPurchaseBulkRFQRemove = value
        End Set
    End Property
    Private m_APPaymentApprovals As Boolean
    ''' <summary>
    ''' HasAnyAP tests this property third.
    ''' </summary>
    Friend Property APPaymentApprovals() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APPaymentApprovals
            End If
        End Get
        Set(value As Boolean)
            m_APPaymentApprovals = value
        End Set
    End Property

    Private m_APPayments As Boolean
    ''' <summary>
    ''' Fourth test in HasAnyAP.
    ''' </summary>
    Friend Property APPayments() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APPayments
            End If
        End Get
        Set(value As Boolean)
            m_APPayments = value
        End Set
    End Property

    Private m_APBrowser As Boolean
    ''' <summary>
    ''' Second test in HasAnyAP.
    ''' </summary>
    Friend Property APBrowser() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APBrowser
            End If
        End Get
        Set(value As Boolean)
            m_APBrowser = value
        End Set
    End Property

    Private m_APPayTaxes As Boolean
    ''' <summary>
    ''' Fifth test in HasAnyAP.
    ''' </summary>
    Friend Property APPayTaxes() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APPayTaxes
            End If
        End Get
        Set(value As Boolean)
            m_APPayTaxes = value
        End Set
    End Property

    Private m_APBatches As Boolean
    ''' <summary>
    ''' First test in HasAnyAP. For an admin this getter alone returns True and ends that chain.
    ''' </summary>
    Friend Property APBatches() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APBatches
            End If
        End Get
        Set(value As Boolean)
            m_APBatches = value
        End Set
    End Property

    Private m_APDNChangesAllowed As Boolean
    ''' <summary>
    ''' HasAnyAP tests this property.
    ''' </summary>
    Friend Property APDNChangesAllowed() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APDNChangesAllowed
            End If
        End Get
        Set(value As Boolean)
            m_APDNChangesAllowed = value
        End Set
    End Property
    Private m_APShowStatsOnDocs As Boolean
    ''' <summary>
    ''' HasAnyAP tests this property.
    ''' </summary>
    Friend Property APShowStatsOnDocs() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APShowStatsOnDocs
            End If
        End Get
        Set(value As Boolean)
            m_APShowStatsOnDocs = value
        End Set
    End Property
    Private m_APBlockDescriptions As Boolean
    ''' <summary>
    ''' Typed Object, unlike most flags. The getter returns a boxed Boolean, and a caller needing a
    ''' Boolean must convert it. The setter converts with CBool: Nothing gives False, numbers give
    ''' True unless zero, "True" and "False" strings convert, and anything else such as DBNull or
    ''' "abc" throws InvalidCastException with the field unchanged.
    ''' </summary>
    Friend Property APBlockDescriptions() As Object
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APBlockDescriptions
            End If
        End Get
        Set(value As Object)
            ' Conversion happens before the store, so a failed CBool leaves the previous value in
            ' place.
            m_APBlockDescriptions = CBool(value)
        End Set
    End Property
    Private m_APBlockUnits As Boolean
    ''' <summary>
    ''' Same Object-typed pattern and CBool rules as APBlockDescriptions.
    ''' </summary>
    Friend Property APBlockUnits() As Object
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APBlockUnits
            End If
        End Get
        Set(value As Object)
            m_APBlockUnits = CBool(value)
        End Set
    End Property
    Private m_APBlockDiscounts As Boolean
    ''' <summary>
    ''' Object-typed like the other block flags. A string "1" stores True and "0" stores False.
    ''' </summary>
    Friend Property APBlockDiscounts() As Object
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APBlockDiscounts
            End If
        End Get
        Set(value As Object)
            m_APBlockDiscounts = CBool(value)
        End Set
    End Property
    Private m_APBlockTax As Boolean
    ''' <summary>
    ''' Object-typed. HasAnyAP compares the boxed result with True late-bound.
    ''' </summary>
    Friend Property APBlockTax() As Object
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APBlockTax
            End If
        End Get
        Set(value As Object)
            m_APBlockTax = CBool(value)
        End Set
    End Property
    Private m_APCategories As Boolean
    ''' <summary>
    ''' Object-typed like the block flags, even though it sits outside the block group. The same
    ''' CBool rules apply.
    ''' </summary>
    Friend Property APCategories() As Object
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APCategories
            End If
        End Get
        Set(value As Object)
            m_APCategories = CBool(value)
        End Set
    End Property
    Private m_APChangeDocInfo As Boolean
    ''' <summary>
    ''' HasAnyAP reads m_APChangeDocInfo directly.
    ''' </summary>
    Friend Property APChangeDocInfo() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APChangeDocInfo
            End If
        End Get
        Set(value As Boolean)
            m_APChangeDocInfo = value
        End Set
    End Property

    Private m_DashAccountsPayable As Boolean
    ''' <summary>
    ''' Not tested by HasAnyAP. It is the second test in HasAnyDashboards.
    ''' </summary>
    Friend Property DashAccountsPayable() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_DashAccountsPayable
            End If
        End Get
        Set(value As Boolean)
            m_DashAccountsPayable = value
        End Set
    End Property
    Private m_APGRVAdjustmentApproval As Boolean
    ''' <summary>
    ''' HasAnyAP reads the backing field.
    ''' </summary>
    Friend Property APGRVAdjustmentApproval() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APGRVAdjustmentApproval
            End If
        End Get
        Set(value As Boolean)
            m_APGRVAdjustmentApproval = value
        End Set
    End Property
    Private m_APReturnSelection As Boolean
    ''' <summary>
    ''' HasAnyAP reads m_APReturnSelection directly.
    ''' </summary>
    Friend Property APReturnSelection() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APReturnSelection
            End If
        End Get
        Set(value As Boolean)
            m_APReturnSelection = value
        End Set
    End Property

    Private m_APReturnAdjustmentApproval As Boolean
    ''' <summary>
    ''' HasAnyAP reads the backing field.
    ''' </summary>
    Friend Property APReturnAdjustmentApproval() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APReturnAdjustmentApproval
            End If
        End Get
        Set(value As Boolean)
            m_APReturnAdjustmentApproval = value
        End Set
    End Property

    Private m_APPriceChangeAllowed As Boolean
    ''' <summary>
    ''' HasAnyAP tests this property.
    ''' </summary>
    Friend Property APPriceChangeAllowed() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APPriceChangeAllowed
            End If
        End Get
        Set(value As Boolean)
            m_APPriceChangeAllowed = value
        End Set
    End Property

    Private m_APBuyers As Boolean
    ''' <summary>
    ''' HasAnyAP tests this property.
    ''' </summary>
    Friend Property APBuyers() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APBuyers
            End If
        End Get
        Set(value As Boolean)
            m_APBuyers = value
        End Set
    End Property


    Private m_APVendorReconciliation As Boolean
    ''' <summary>
    ''' HasAnyAP reads the field, in the second-to-last test of its chain.
    ''' </summary>
    Friend Property APVendorReconciliation() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APVendorReconciliation
            End If
        End Get
        Set(value As Boolean)
            m_APVendorReconciliation = value
        End Set
    End Property

    Private m_APVendorReconTypes As Boolean
    ''' <summary>
    ''' HasAnyAP reads this field just before m_APVendorReconciliation.
    ''' </summary>
    Friend Property APVendorReconTypes() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APVendorReconTypes
            End If
        End Get
        Set(value As Boolean)
            m_APVendorReconTypes = value
        End Set
    End Property

    Private m_APVendorReconWorksheet As Boolean
    ''' <summary>
    ''' Last test in HasAnyAP, made on the field.
    ''' </summary>
    Friend Property APVendorReconWorksheet() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APVendorReconWorksheet
            End If
        End Get
        Set(value As Boolean)
            m_APVendorReconWorksheet = value
        End Set
    End Property

#End Region
#Region "Accounts Receivable"

    ''' <summary>
    ''' Same first-True search as HasAnyAP, over the AR flags. The first test, ARBatches, is a
    ''' property, so an admin returns at once. From m_ARChangeDocInfo onward the chain reads fields,
    ''' which gives the same answer for non-admins. DashAR, ARConfirmDeliveryAllowed,
    ''' ARContractTypesEdit, ARContractTypesRemove, ARContractBillingEdit and
    ''' ARContractBillingRemove are not tested. InvIsRepackaging, although declared in this region,
    ''' counts toward HasAnyInv instead.
    ''' </summary>
    Friend ReadOnly Property HasAnyAR() As Boolean
        Get
            If Me.ARBatches = True Then
                Return True
            ElseIf Me.ARBrowser = True Then
                Return True
            ElseIf Me.ARCreditControl = True Then
                Return True
            ElseIf Me.ARCustomers = True Then
                Return True
            ElseIf Me.ARReceipts = True Then
                Return True
            ElseIf Me.ARReceiptsReversal = True Then
                Return True
            ElseIf Me.ARSalesInvoices = True Then
                Return True
            ElseIf Me.ARSalesLayby = True Then
                Return True
            ElseIf Me.ARSalesOrders = True Then
                Return True
            ElseIf Me.ARSalesCreditRequests = True Then
                Return True
            ElseIf Me.ARSalesQuotes = True Then
                Return True
            ElseIf Me.ARSalesQuSystem = True Then
                Return True
            ElseIf Me.ARFHQCanApprove Then
                Return True
            ElseIf Me.ARFHQCreatePurchaseOrder Then
                Return True
            ElseIf Me.ARCycle = True Then
                Return True
            ElseIf Me.ARInterest = True Then
                Return True
            ElseIf Me.ARSalesPersons = True Then
                Return True
            ElseIf Me.AREmail = True Then
                Return True
            ElseIf Me.ARCollectionLetters = True Then
                Return True
            ElseIf Me.ARCategories = True Then
                ' From here the four AR block flags are Object-typed, so these comparisons are
                ' late-bound like the AP ones.
                Return True
            ElseIf Me.ARBlockDescriptions = True Then
                Return True
            ElseIf Me.ARBlockUnits = True Then
                Return True
            ElseIf Me.ARBlockDiscounts = True Then
                Return True
            ElseIf Me.ARBlockTax = True Then
                Return True
            ElseIf Me.ARSendPricelists = True Then
                Return True
            ElseIf Me.ARPrintPreview = True Then
                Return True
            ElseIf Me.ARCNChangesAllowed = True Then
                Return True
            ElseIf Me.ARPriceChangeAllowed = True Then
                Return True
            ElseIf Me.ARSalesPersonChangeApproval = True Then
                Return True
            ElseIf Me.ARInvoiceAdjAllowed = True Then
                Return True
            ElseIf Me.ARAllowCreditNotesAndRequestItems = True Then
                Return True
            ElseIf Me.ARViewMarginPercentage = True Then
                Return True
            ElseIf Me.ARShowStatsOnDocs = True Then
                Return True
            ElseIf Me.ARChangeCustOnSO = True Then
                Return True
            ElseIf Me.ARChangeCustOnSQ = True Then
                Return True
            ElseIf Me.ARSalesOrdersRemove = True Then
                Return True
            ElseIf Me.ARChangeCustOnLB = True Then
                Return True
            ElseIf Me.ARLaybyRemove = True Then
                Return True
            ElseIf Me.ARLBAdjAllowed = True Then
                Return True
            ElseIf Me.ARCreditBlockLB = True Then
                Return True
            ElseIf Me.ARSalesQuotesRemove = True Then
                Return True
            ElseIf Me.ARSalesCreditRequestsRemove = True Then
                Return True
            ElseIf Me.ARSalesQuSystemRemove = True Then
                Return True
            ElseIf Me.ARMatrixType = True Then
                Return True
            ElseIf Me.ARMatrixTypeEdit = True Then
                Return True
            ElseIf Me.ARMatrixTypeRemove = True Then
                Return True
            ElseIf Me.ARVoucherReprint = True Then
                ' Direct field reads start here and run to the end of the chain.
                Return True
            ElseIf Me.m_ARChangeDocInfo = True Then
                Return True
            ElseIf Me.m_ARSOAdjAllowed = True Then
                Return True
            ElseIf Me.m_ARSQAdjAllowed = True Then
                Return True
            ElseIf Me.m_ARFHQAdjAllowed = True Then
                Return True
            ElseIf Me.m_ARCNAdjAllowed = True Then
                Return True
            ElseIf Me.m_ARCRAdjAllowed = True Then
                Return True
            ElseIf Me.m_ARCreditNotes = True Then
                Return True
            ElseIf Me.m_ARChangeDept = True Then
                Return True
            ElseIf Me.m_ARChangeCenter = True Then
                Return True
            ElseIf Me.m_ARCreditBlockSI = True Then
                Return True
            ElseIf Me.m_ARCreditBlockSO = True Then
                Return True
            ElseIf Me.m_AREditDeliveryMethod = True Then
                Return True
            ElseIf Me.m_ARContractBilling = True Then
                Return True
            ElseIf Me.m_ARContractTypes = True Then
                Return True
            ElseIf Me.m_ARProcessContractBilling = True Then
                Return True
            ElseIf Me.m_ARPODManagement = True Then
                Return True
            ElseIf Me.m_ARDeliveryAdvice = True Then
                Return True
            ElseIf Me.m_ARDeliveryAdviceRemove = True Then
                Return True
            ElseIf Me.m_ARShipmentsAuditTrail = True Then
                Return True
            ElseIf Me.m_ARSalesOrderEDI = True Then
                Return True
            ElseIf Me.m_ARDAAdjustmentApproval = True Then
                Return True
            ElseIf Me.m_ARSoftBOMConfiguration = True Then
                Return True
            Else
                ' Reached only for a non-admin with every tested AR flag False.
                Return False
            End If
        End Get
    End Property

    Private m_DashAR As Boolean
    ''' <summary>
    ''' Not tested by HasAnyAR. It is the third test in HasAnyDashboards.
    ''' </summary>
    Friend Property DashAR() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_DashAR
            End If
        End Get
        Set(value As Boolean)
            m_DashAR = value
        End Set
    End Property

    Private m_ARChangeCustOnSO As Boolean
    ''' <summary>
    ''' HasAnyAR tests this property.
    ''' </summary>
    Friend Property ARChangeCustOnSO() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARChangeCustOnSO
            End If
        End Get
        Set(value As Boolean)
            m_ARChangeCustOnSO = value
        End Set
    End Property

    Private m_ARChangeCustOnSQ As Boolean
    ''' <summary>
    ''' HasAnyAR tests this property.
    ''' </summary>
    Friend Property ARChangeCustOnSQ() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARChangeCustOnSQ
            End If
        End Get
        Set(value As Boolean)
            m_ARChangeCustOnSQ = value
        End Set
    End Property

    Private m_ARCustomers As Boolean
    ''' <summary>
    ''' Fourth test in HasAnyAR.
    ''' </summary>
    Friend Property ARCustomers() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARCustomers
            End If
        End Get
        Set(value As Boolean)
            m_ARCustomers = value
        End Set
    End Property

    Private m_ARCreditControl As Boolean
    ''' <summary>
    ''' Third test in HasAnyAR.
    ''' </summary>
    Friend Property ARCreditControl() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARCreditControl
            End If
        End Get
        Set(value As Boolean)
            m_ARCreditControl = value
        End Set
    End Property

    Private m_ARSalesPersons As Boolean
    ''' <summary>
    ''' HasAnyAR tests this property.
    ''' </summary>
    Friend Property ARSalesPersons() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARSalesPersons
            End If
        End Get
        Set(value As Boolean)
            m_ARSalesPersons = value
        End Set
    End Property

    Private m_ARSalesInvoices As Boolean
    ''' <summary>
    ''' HasAnyAR tests this property.
    ''' </summary>
    Friend Property ARSalesInvoices() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARSalesInvoices
            End If
        End Get
        Set(value As Boolean)
            m_ARSalesInvoices = value
        End Set
    End Property

    Private m_ARSalesLayby As Boolean
    ''' <summary>
    ''' HasAnyAR tests this property. The layby change, remove, adjustment and credit-block flags
    ''' that follow are tested separately.
    ''' </summary>
    Friend Property ARSalesLayby() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARSalesLayby
            End If
        End Get
        Set(value As Boolean)
            m_ARSalesLayby = value
        End Set
    End Property

    Private m_ARChangeCustOnLB As Boolean
    ''' <summary>
    ''' HasAnyAR tests this property.
    ''' </summary>
    Friend Property ARChangeCustOnLB() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARChangeCustOnLB
            End If
        End Get
        Set(value As Boolean)
            m_ARChangeCustOnLB = value
        End Set
    End Property

    Private m_ARLaybyRemove As Boolean
    ''' <summary>
    ''' HasAnyAR tests this property.
    ''' </summary>
    Friend Property ARLaybyRemove() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARLaybyRemove
            End If
        End Get
        Set(value As Boolean)
            m_ARLaybyRemove = value
        End Set
    End Property

    Private m_ARLBAdjAllowed As Boolean
    ''' <summary>
    ''' HasAnyAR tests this property.
    ''' </summary>
    Friend Property ARLBAdjAllowed() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARLBAdjAllowed
            End If
        End Get
        Set(value As Boolean)
            m_ARLBAdjAllowed = value
        End Set
    End Property

    Private m_ARCreditBlockLB As Boolean
    ''' <summary>
    ''' HasAnyAR tests this property, unlike the SI and SO credit-block flags, whose fields it
    ''' reads.
    ''' </summary>
    Friend Property ARCreditBlockLB() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARCreditBlockLB
            End If
        End Get
        Set(value As Boolean)
            m_ARCreditBlockLB = value
        End Set
    End Property

    Private m_ARSalesOrders As Boolean
    ''' <summary>
    ''' HasAnyAR tests this property.
    ''' </summary>
    Friend Property ARSalesOrders() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARSalesOrders
            End If
        End Get
        Set(value As Boolean)
            m_ARSalesOrders = value
        End Set
    End Property

    Private m_ARSalesOrdersRemove As Boolean
    ''' <summary>
    ''' HasAnyAR tests this property.
    ''' </summary>
    Friend Property ARSalesOrdersRemove() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARSalesOrdersRemove
            End If
        End Get
        Set(value As Boolean)
            m_ARSalesOrdersRemove = value
        End Set
    End Property

    Private m_ARSalesQuotes As Boolean
    ''' <summary>
    ''' HasAnyAR tests this property.
    ''' </summary>
    Friend Property ARSalesQuotes() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARSalesQuotes
            End If
        End Get
        Set(value As Boolean)
            m_ARSalesQuotes = value
        End Set
    End Property

    Private m_ARSalesQuotesRemove As Boolean
    ''' <summary>
    ''' HasAnyAR tests this property.
    ''' </summary>
    Friend Property ARSalesQuotesRemove() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARSalesQuotesRemove
            End If
        End Get
        Set(value As Boolean)
            m_ARSalesQuotesRemove = value
        End Set
    End Property

    Private m_ARSalesQuSystem As Boolean
    ''' <summary>
    ''' HasAnyAR tests this property.
    ''' </summary>
    Friend Property ARSalesQuSystem() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARSalesQuSystem
            End If
        End Get
        Set(value As Boolean)
            m_ARSalesQuSystem = value
        End Set
    End Property

    Private m_ARSalesQuSystemRemove As Boolean
    ''' <summary>
    ''' HasAnyAR tests this property.
    ''' </summary>
    Friend Property ARSalesQuSystemRemove() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARSalesQuSystemRemove
            End If
        End Get
        Set(value As Boolean)
            m_ARSalesQuSystemRemove = value
        End Set
    End Property

    Private m_ARFHQCanApprove As Boolean
    ''' <summary>
    ''' HasAnyAR tests this property without "= True".
    ''' </summary>
    Friend Property ARFHQCanApprove() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARFHQCanApprove
            End If
        End Get
        Set(value As Boolean)
            m_ARFHQCanApprove = value
        End Set
    End Property

    Private m_ARFHQCreatePurchaseOrder As Boolean
    ''' <summary>
    ''' HasAnyAR tests this property without "= True".
    ''' </summary>
    Friend Property ARFHQCreatePurchaseOrder() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARFHQCreatePurchaseOrder
            End If
        End Get
        Set(value As Boolean)
            m_ARFHQCreatePurchaseOrder = value
        End Set
    End Property

    Private m_ARSalesCreditRequests As Boolean
    ''' <summary>
    ''' HasAnyAR tests this property.
    ''' </summary>
    Friend Property ARSalesCreditRequests() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARSalesCreditRequests
            End If
        End Get
        Set(value As Boolean)
            m_ARSalesCreditRequests = value
        End Set
    End Property

    Private m_ARSalesCreditRequestsRemove As Boolean
    ''' <summary>
    ''' HasAnyAR tests this property.
    ''' </summary>
    Friend Property ARSalesCreditRequestsRemove() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARSalesCreditRequestsRemove
            End If
        End Get
        Set(value As Boolean)
            m_ARSalesCreditRequestsRemove = value
        End Set
    End Property

    Private m_ARCycle As Boolean
    ''' <summary>
    ''' HasAnyAR tests this property.
    ''' </summary>
    Friend Property ARCycle() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARCycle
            End If
        End Get
        Set(value As Boolean)
            m_ARCycle = value
        End Set
    End Property

    Private m_ARInterest As Boolean
    ''' <summary>
    ''' HasAnyAR tests this property.
    ''' </summary>
    Friend Property ARInterest() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARInterest
            End If
        End Get
        Set(value As Boolean)
            m_ARInterest = value
        End Set
    End Property

    ''' <summary>
    ''' The field name differs from the property name (ARCollectionLetters), so a search for one
    ''' will not find the other.
    ''' </summary>
    Private m_ARCollectLetters As Boolean
    Friend Property ARCollectionLetters() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARCollectLetters
            End If
        End Get
        Set(value As Boolean)
            m_ARCollectLetters = value
        End Set
    End Property

    Private m_ARReceipts As Boolean
    ''' <summary>
    ''' HasAnyAR tests this property.
    ''' </summary>
    Friend Property ARReceipts() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARReceipts
            End If
        End Get
        Set(value As Boolean)
            m_ARReceipts = value
        End Set
    End Property

    Private m_ARReceiptsReversal As Boolean
    ''' <summary>
    ''' Stored apart from ARReceipts. HasAnyAR tests both.
    ''' </summary>
    Friend Property ARReceiptsReversal() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARReceiptsReversal
            End If
        End Get
        Set(value As Boolean)
            m_ARReceiptsReversal = value
        End Set
    End Property

    Private m_ARSendPricelists As Boolean
    ''' <summary>
    ''' HasAnyAR tests this property.
    ''' </summary>
    Friend Property ARSendPricelists() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARSendPricelists
            End If
        End Get
        Set(value As Boolean)
            m_ARSendPricelists = value
        End Set
    End Property

    Private m_ARBrowser As Boolean
    ''' <summary>
    ''' Second test in HasAnyAR.
    ''' </summary>
    Friend Property ARBrowser() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARBrowser
            End If
        End Get
        Set(value As Boolean)
            m_ARBrowser = value
        End Set
    End Property

    Private m_ARBatches As Boolean
    ''' <summary>
    ''' First test in HasAnyAR, so for an admin this getter ends the chain.
    ''' </summary>
    Friend Property ARBatches() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARBatches
            End If
        End Get
        Set(value As Boolean)
            m_ARBatches = value
        End Set
    End Property

    Private m_AREmail As Boolean
    ''' <summary>
    ''' HasAnyAR tests this property.
    ''' </summary>
    Friend Property AREmail() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_AREmail
            End If
        End Get
        Set(value As Boolean)
            m_AREmail = value
        End Set
    End Property

    Private m_ARCNChangesAllowed As Boolean
    ''' <summary>
    ''' HasAnyAR tests this property.
    ''' </summary>
    Friend Property ARCNChangesAllowed() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARCNChangesAllowed
            End If
        End Get
        Set(value As Boolean)
            m_ARCNChangesAllowed = value
        End Set
    End Property

    Private m_ARPriceChangeAllowed As Boolean
    ''' <summary>
    ''' HasAnyAR tests this property.
    ''' </summary>
    Friend Property ARPriceChangeAllowed() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARPriceChangeAllowed
            End If
        End Get
        Set(value As Boolean)
            m_ARPriceChangeAllowed = value
        End Set
    End Property
    Private m_ARConfirmDeliveryAllowed As Boolean
    ''' <summary>
    ''' Not tested by HasAnyAR or any other aggregate.
    ''' </summary>
    Friend Property ARConfirmDeliveryAllowed() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARConfirmDeliveryAllowed
            End If
        End Get
        Set(value As Boolean)
            m_ARConfirmDeliveryAllowed = value
        End Set
    End Property

    Private m_ARSoftBOMConfiguration As Boolean
    ''' <summary>
    ''' Last test in HasAnyAR, which reads the field directly.
    ''' </summary>
    Friend Property ARSoftBOMConfiguration() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARSoftBOMConfiguration
            End If
        End Get
        Set(value As Boolean)
            m_ARSoftBOMConfiguration = value
        End Set
    End Property

    Private m_ARSalesPersonChangeApproval As Boolean
    ''' <summary>
    ''' HasAnyAR tests this property.
    ''' </summary>
    Friend Property ARSalesPersonChangeApproval() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARSalesPersonChangeApproval
            End If
        End Get
        Set(value As Boolean)
            m_ARSalesPersonChangeApproval = value
        End Set
    End Property

    Private m_ARInvoiceAdjAllowed As Boolean
    ''' <summary>
    ''' HasAnyAR tests this property.
    ''' </summary>
    Friend Property ARInvoiceAdjAllowed() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARInvoiceAdjAllowed
            End If
        End Get
        Set(value As Boolean)
            m_ARInvoiceAdjAllowed = value
        End Set
    End Property
    Private m_ARAllowCreditNotesAndRequestItems As Boolean
    ''' <summary>
    ''' HasAnyAR tests this property.
    ''' </summary>
    Friend Property ARAllowCreditNotesAndRequestItems() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARAllowCreditNotesAndRequestItems
            End If
        End Get
        Set(value As Boolean)
            m_ARAllowCreditNotesAndRequestItems = value
        End Set
    End Property
    Private m_ARBlockDescriptions As Boolean
    ''' <summary>
    ''' Object-typed with the same CBool rules as the AP block flags. Nothing stores False, and
    ''' values that cannot convert throw InvalidCastException with the field unchanged.
    ''' </summary>
    Friend Property ARBlockDescriptions() As Object
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARBlockDescriptions
            End If
        End Get
        Set(value As Object)
            m_ARBlockDescriptions = CBool(value)
        End Set
    End Property

    Private m_ARBlockUnits As Boolean
    ''' <summary>
    ''' Object-typed like ARBlockDescriptions.
    ''' </summary>
    Friend Property ARBlockUnits() As Object
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARBlockUnits
            End If
        End Get
        Set(value As Object)
            m_ARBlockUnits = CBool(value)
        End Set
    End Property

    Private m_ARBlockDiscounts As Boolean
    ''' <summary>
    ''' Object-typed like ARBlockDescriptions.
    ''' </summary>
    Friend Property ARBlockDiscounts() As Object
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARBlockDiscounts
            End If
        End Get
        Set(value As Object)
            m_ARBlockDiscounts = CBool(value)
        End Set
    End Property


    Private m_ARBlockTax As Boolean
    ''' <summary>
    ''' Object-typed, the last of the four AR block flags.
    ''' </summary>
    Friend Property ARBlockTax() As Object
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARBlockTax
            End If
        End Get
        Set(value As Object)
            m_ARBlockTax = CBool(value)
        End Set
    End Property


    Private m_ARPrintPreview As Boolean
    ''' <summary>
    ''' HasAnyAR tests this property.
    ''' </summary>
    Friend Property ARPrintPreview() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARPrintPreview
            End If
        End Get
        Set(value As Boolean)
            m_ARPrintPreview = value
        End Set
    End Property

    Private m_ARSOAdjAllowed As Boolean
    ''' <summary>
    ''' HasAnyAR reads m_ARSOAdjAllowed directly.
    ''' </summary>
    Friend Property ARSOAdjAllowed() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARSOAdjAllowed
            End If
        End Get
        Set(value As Boolean)
            m_ARSOAdjAllowed = value
        End Set
    End Property

    Private m_ARSQAdjAllowed As Boolean
    ''' <summary>
    ''' HasAnyAR reads the backing field.
    ''' </summary>
    Friend Property ARSQAdjAllowed() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARSQAdjAllowed
            End If
        End Get
        Set(value As Boolean)
            m_ARSQAdjAllowed = value
        End Set
    End Property
    Private m_ARFHQAdjAllowed As Boolean
    ''' <summary>
    ''' HasAnyAR reads the backing field.
    ''' </summary>
    Friend Property ARFHQAdjAllowed() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARFHQAdjAllowed
            End If
        End Get
        Set(value As Boolean)
            m_ARFHQAdjAllowed = value
        End Set
    End Property

    Private m_ARCNAdjAllowed As Boolean
    ''' <summary>
    ''' HasAnyAR reads the backing field.
    ''' </summary>
    Friend Property ARCNAdjAllowed() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARCNAdjAllowed
            End If
        End Get
        Set(value As Boolean)
            m_ARCNAdjAllowed = value
        End Set
    End Property
    Private m_ARCRAdjAllowed As Boolean
    ''' <summary>
    ''' HasAnyAR reads the backing field.
    ''' </summary>
    Friend Property ARCRAdjAllowed() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARCRAdjAllowed
            End If
        End Get
        Set(value As Boolean)
            m_ARCRAdjAllowed = value
        End Set
    End Property

    Private m_ARCreditNotes As Boolean
    ''' <summary>
    ''' HasAnyAR reads m_ARCreditNotes directly.
    ''' </summary>
    Friend Property ARCreditNotes() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARCreditNotes
            End If
        End Get
        Set(value As Boolean)
            m_ARCreditNotes = value
        End Set
    End Property

    Private m_ARChangeDept As Boolean
    ''' <summary>
    ''' HasAnyAR reads the backing field.
    ''' </summary>
    Friend Property ARChangeDept() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARChangeDept
            End If
        End Get
        Set(value As Boolean)
            m_ARChangeDept = value
        End Set
    End Property

    Private m_ARChangeCenter As Boolean
    ''' <summary>
    ''' HasAnyAR reads the backing field.
    ''' </summary>
    Friend Property ARChangeCenter() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARChangeCenter
            End If
        End Get
        Set(value As Boolean)
            m_ARChangeCenter = value
        End Set
    End Property

    Private m_ARCreditBlockSI As Boolean
    ''' <summary>
    ''' HasAnyAR reads the backing field, unlike ARCreditBlockLB, which it tests through the
    ''' property.
    ''' </summary>
    Friend Property ARCreditBlockSI() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARCreditBlockSI
            End If
        End Get
        Set(value As Boolean)
            m_ARCreditBlockSI = value
        End Set
    End Property

    Private m_ARCreditBlockSO As Boolean
    ''' <summary>
    ''' HasAnyAR reads the backing field.
    ''' </summary>
    Friend Property ARCreditBlockSO() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARCreditBlockSO
            End If
        End Get
        Set(value As Boolean)
            m_ARCreditBlockSO = value
        End Set
    End Property
    Private m_ARDeliveryAdvice As Boolean
    ''' <summary>
    ''' HasAnyAR reads m_ARDeliveryAdvice directly.
    ''' </summary>
    Friend Property ARDeliveryAdvice() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARDeliveryAdvice
            End If
        End Get
        Set(value As Boolean)
            m_ARDeliveryAdvice = value
        End Set
    End Property

    Private m_ARDeliveryAdviceRemove As Boolean
    ''' <summary>
    ''' HasAnyAR reads the backing field.
    ''' </summary>
    Friend Property ARDeliveryAdviceRemove() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARDeliveryAdviceRemove
            End If
        End Get
        Set(value As Boolean)
            m_ARDeliveryAdviceRemove = value
        End Set
    End Property
    Private m_ARViewMarginPercentage As Boolean
    ''' <summary>
    ''' HasAnyAR tests this property.
    ''' </summary>
    Friend Property ARViewMarginPercentage() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARViewMarginPercentage
            End If
        End Get
        Set(value As Boolean)
            m_ARViewMarginPercentage = value
        End Set
    End Property
    Private m_ARCategories As Boolean
    ''' <summary>
    ''' HasAnyAR tests this property.
    ''' </summary>
    Friend Property ARCategories() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARCategories
            End If
        End Get
        Set(value As Boolean)
            m_ARCategories = value
        End Set
    End Property
    Private m_ARShowStatsOnDocs As Boolean
    ''' <summary>
    ''' HasAnyAR tests this property.
    ''' </summary>
    Friend Property ARShowStatsOnDocs() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARShowStatsOnDocs
            End If
        End Get
        Set(value As Boolean)
            m_ARShowStatsOnDocs = value
        End Set
    End Property
    Private m_ARMatrixType As Boolean
    ''' <summary>
    ''' HasAnyAR tests this property. ARMatrixTypeEdit and ARMatrixTypeRemove are tested as separate
    ''' flags.
    ''' </summary>
    Friend Property ARMatrixType() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARMatrixType
            End If
        End Get
        Set(value As Boolean)
            m_ARMatrixType = value
        End Set
    End Property
    Private m_ARMatrixTypeEdit As Boolean
    ''' <summary>
    ''' HasAnyAR tests this property.
    ''' </summary>
    Friend Property ARMatrixTypeEdit() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARMatrixTypeEdit
            End If
        End Get
        Set(value As Boolean)
            m_ARMatrixTypeEdit = value
        End Set
    End Property

    Private m_ARMatrixTypeRemove As Boolean
    ''' <summary>
    ''' HasAnyAR tests this property.
    ''' </summary>
    Friend Property ARMatrixTypeRemove() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARMatrixTypeRemove
            End If
        End Get
        Set(value As Boolean)
            m_ARMatrixTypeRemove = value
        End Set
    End Property
    Private m_AREditDeliveryMethod As Boolean
    ''' <summary>
    ''' HasAnyAR reads m_AREditDeliveryMethod directly.
    ''' </summary>
    Friend Property AREditDeliveryMethod() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_AREditDeliveryMethod
            End If
        End Get
        Set(value As Boolean)
            m_AREditDeliveryMethod = value
        End Set
    End Property
    Private m_InvIsRepackaging As Boolean
    ''' <summary>
    ''' Declared among the AR flags but not tested by HasAnyAR. HasAnyInv tests it instead.
    ''' </summary>
    Friend Property InvIsRepackaging() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_InvIsRepackaging
            End If
        End Get
        Set(value As Boolean)
            m_InvIsRepackaging = value
        End Set
    End Property

    Private m_ARShipmentsAuditTrail As Boolean
    ''' <summary>
    ''' HasAnyAR reads the backing field.
    ''' </summary>
    Friend Property ARShipmentsAuditTrail() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARShipmentsAuditTrail
            End If
        End Get
        Set(value As Boolean)
            m_ARShipmentsAuditTrail = value
        End Set
    End Property
    Private m_ARSalesOrderEDI As Boolean
    ''' <summary>
    ''' HasAnyAR reads the backing field.
    ''' </summary>
    Friend Property ARSalesOrderEDI() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARSalesOrderEDI
            End If
        End Get
        Set(value As Boolean)
            m_ARSalesOrderEDI = value
        End Set
    End Property

    Private m_ARVoucherReprint As Boolean
    ''' <summary>
    ''' HasAnyAR tests this property.
    ''' </summary>
    Friend Property ARVoucherReprint() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARVoucherReprint
            End If
        End Get
        Set(value As Boolean)
            m_ARVoucherReprint = value
        End Set
    End Property
    Private m_ARChangeDocInfo As Boolean
    ''' <summary>
    ''' HasAnyAR reads m_ARChangeDocInfo, the first of its direct field reads.
    ''' </summary>
    Friend Property ARChangeDocInfo() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARChangeDocInfo
            End If
        End Get
        Set(value As Boolean)
            m_ARChangeDocInfo = value
        End Set
    End Property
    Private m_ARContractTypes As Boolean
    ''' <summary>
    ''' HasAnyAR reads the field. The Edit and Remove variants below are not tested.
    ''' </summary>
    Friend Property ARContractTypes() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARContractTypes
            End If
        End Get
        Set(value As Boolean)
            m_ARContractTypes = value
        End Set
    End Property

    Private m_ARContractTypesEdit As Boolean
    ''' <summary>
    ''' Not tested by any aggregate, so it does not make HasAnyAR True for a non-admin.
    ''' </summary>
    Friend Property ARContractTypesEdit() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARContractTypesEdit
            End If
        End Get
        Set(value As Boolean)
            m_ARContractTypesEdit = value
        End Set
    End Property

    Private m_ARContractTypesRemove As Boolean
    ''' <summary>
    ''' Outside every aggregate, like ARContractTypesEdit.
    ''' </summary>
    Friend Property ARContractTypesRemove() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARContractTypesRemove
            End If
        End Get
        Set(value As Boolean)
            m_ARContractTypesRemove = value
        End Set
    End Property
    Private m_ARContractBilling As Boolean
    ''' <summary>
    ''' HasAnyAR reads the field. The Edit and Remove variants below are not tested.
    ''' </summary>
    Friend Property ARContractBilling() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARContractBilling
            End If
        End Get
        Set(value As Boolean)
            m_ARContractBilling = value
        End Set
    End Property

    Private m_ARContractBillingEdit As Boolean
    ''' <summary>
    ''' Not tested by any aggregate.
    ''' </summary>
    Friend Property ARContractBillingEdit() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARContractBillingEdit
            End If
        End Get
        Set(value As Boolean)
            m_ARContractBillingEdit = value
        End Set
    End Property

    Private m_ARContractBillingRemove As Boolean
    ''' <summary>
    ''' Not tested by any aggregate.
    ''' </summary>
    Friend Property ARContractBillingRemove() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARContractBillingRemove
            End If
        End Get
        Set(value As Boolean)
            m_ARContractBillingRemove = value
        End Set
    End Property
    Private m_ARProcessContractBilling As Boolean
    ''' <summary>
    ''' HasAnyAR reads the backing field.
    ''' </summary>
    Friend Property ARProcessContractBilling() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARProcessContractBilling
            End If
        End Get
        Set(value As Boolean)
            m_ARProcessContractBilling = value
        End Set
    End Property
    Private m_ARDAAdjustmentApproval As Boolean
    ''' <summary>
    ''' HasAnyAR reads the backing field.
    ''' </summary>
    Friend Property ARDAAdjustmentApproval() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARDAAdjustmentApproval
            End If
        End Get
        Set(value As Boolean)
            m_ARDAAdjustmentApproval = value
        End Set
    End Property
    Private m_ARPODManagement As Boolean
    ''' <summary>
    ''' HasAnyAR reads the backing field.
    ''' </summary>
    Friend Property ARPODManagement() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARPODManagement
            End If
        End Get
        Set(value As Boolean)
            m_ARPODManagement = value
        End Set
    End Property


#End Region
#Region "Inventory"
    ''' <summary>
    ''' True if any tested inventory flag is set, stopping at the first True. InvAdjustments is a
    ''' property, so an admin returns at the first test. The chain also counts InvIsRepackaging from
    ''' the AR region and the three IBT branch-transfer flags. InvIntReq, InvIssReq, InvDimensions,
    ''' InvCanChangeSellingPrice, IsEditComponentCost, DashInventory, MaterialIssueProfile,
    ''' IROverBudgetReq, IRNonBudgetReq and APPRTranInvoiceDocs are not tested.
    ''' </summary>
    Friend ReadOnly Property HasAnyInv() As Boolean
        Get
            If Me.InvAdjustments = True Then
                Return True
            ElseIf Me.InvAssembly = True Then
                Return True
            ElseIf Me.InvCategories = True Then
                Return True
            ElseIf Me.InvCatMarginApproval = True Then
                Return True
            ElseIf Me.InvContractBilling Then
                Return True
            ElseIf Me.InvContractBillingType Then
                Return True
            ElseIf Me.InvProcessContractBilling Then
                Return True
            ElseIf Me.InvCount = True Then
                Return True
            ElseIf Me.InvCountPDT = True Then
                Return True
            ElseIf Me.InvEmployees = True Then
                Return True
            ElseIf Me.InvItems = True Then
                Return True
            ElseIf Me.InvLocations = True Then
                Return True
            ElseIf Me.InvPricelists = True Then
                Return True
            ElseIf Me.InvTransfer = True Then
                Return True
            ElseIf Me.BinTransfer = True Then
                Return True
            ElseIf Me.InvValueBasedPrice = True Then
                Return True
            ElseIf Me.InvValueBasedPriceEdit = True Then
                Return True
            ElseIf Me.InvValueBasedPriceRemove = True Then
                Return True
            ElseIf Me.InvDiscMatrix = True Then
                Return True
            ElseIf Me.InvNumConv = True Then
                Return True
            ElseIf Me.InvSerialTypes = True Then
                Return True
            ElseIf Me.InvLotNumExpiryDates = True Then
                Return True
            ElseIf Me.InvForecasting = True Then
                Return True
            ElseIf Me.InvBarcodeLoader = True Then
                Return True
            ElseIf Me.InvCostUpdater = True Then
                Return True
            ElseIf Me.InvItemRenaming = True Then
                Return True
            ElseIf Me.InvProdSchedule = True Then
                Return True
            ElseIf Me.InvBrowser = True Then
                Return True
            ElseIf Me.InvLotNumExpiryDates = True Then
                Return True
            ElseIf Me.InvBulkLabelPrinting = True Then
                Return True
            ElseIf Me.InvVouchers = True Then
                Return True
            ElseIf Me.m_InvWorkOrder = True Then
                Return True
            ElseIf Me.InvShowItemCost = True Then
                Return True
            ElseIf Me.InvWebstoreSync = True Then
                ' Property declared in the AR region. Granting it alone makes this aggregate True.
                Return True
            ElseIf Me.InvIsRepackaging = True Then
                Return True
            ElseIf Me.InvWorkCentres = True Then
                ' The last four tests cover work centres and the three IBT branch-transfer flags.
                Return True
            ElseIf Me.IBTBranchTransferOrder = True Then
                Return True
            ElseIf Me.IBTBranchTransfer = True Then
                Return True
            ElseIf Me.IBTBranchTransferReceipt = True Then
                Return True
            Else
                ' Reached only for a non-admin with every tested flag False.
                Return False
            End If
        End Get
    End Property

    Private m_InvEmployees As Boolean
    ''' <summary>
    ''' HasAnyInv tests this property.
    ''' </summary>
    Friend Property InvEmployees() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_InvEmployees
            End If
        End Get
        Set(value As Boolean)
            m_InvEmployees = value
        End Set
    End Property

    Private m_InvItems As Boolean
    ''' <summary>
    ''' HasAnyInv tests this property.
    ''' </summary>
    Friend Property InvItems() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_InvItems
            End If
        End Get
        Set(value As Boolean)
            m_InvItems = value
        End Set
    End Property

    Private m_InvPricelists As Boolean
    ''' <summary>
    ''' HasAnyInv tests this property.
    ''' </summary>
    Friend Property InvPricelists() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_InvPricelists
            End If
        End Get
        Set(value As Boolean)
            m_InvPricelists = value
        End Set
    End Property

    Private m_InvValueBasedPrice As Boolean
    ''' <summary>
    ''' HasAnyInv tests this property. The edit and remove variants are tested separately.
    ''' </summary>
    Friend Property InvValueBasedPrice() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_InvValueBasedPrice
            End If
        End Get
        Set(value As Boolean)
            m_InvValueBasedPrice = value
        End Set
    End Property

    Private m_InvValueBasedPriceEdit As Boolean
    ''' <summary>
    ''' HasAnyInv tests this property.
    ''' </summary>
    Friend Property InvValueBasedPriceEdit() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_InvValueBasedPriceEdit
            End If
        End Get
        Set(value As Boolean)
            m_InvValueBasedPriceEdit = value
        End Set
    End Property

    Private m_InvValueBasedPriceRemove As Boolean
    ''' <summary>
    ''' HasAnyInv tests this property.
    ''' </summary>
    Friend Property InvValueBasedPriceRemove() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_InvValueBasedPriceRemove
            End If
        End Get
        Set(value As Boolean)
            m_InvValueBasedPriceRemove = value
        End Set
    End Property

    Private m_InvDiscMatrix As Boolean
    ''' <summary>
    ''' HasAnyInv tests this property.
    ''' </summary>
    Friend Property InvDiscMatrix() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_InvDiscMatrix
            End If
        End Get
        Set(value As Boolean)
            m_InvDiscMatrix = value
        End Set
    End Property

    Private m_InvLocations As Boolean
    ''' <summary>
    ''' HasAnyInv tests this property.
    ''' </summary>
    Friend Property InvLocations() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_InvLocations
            End If
        End Get
        Set(value As Boolean)
            m_InvLocations = value
        End Set
    End Property

    Private m_InvCategories As Boolean
    ''' <summary>
    ''' Third test in HasAnyInv.
    ''' </summary>
    Friend Property InvCategories() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_InvCategories
            End If
        End Get
        Set(value As Boolean)
            m_InvCategories = value
        End Set
    End Property
    Private m_InvCatMarginApproval As Boolean
    ''' <summary>
    ''' Fourth test in HasAnyInv.
    ''' </summary>
    Friend Property InvCatMarginApproval() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_InvCatMarginApproval
            End If
        End Get
        Set(value As Boolean)
            m_InvCatMarginApproval = value
        End Set
    End Property

    ''' <summary>
    ''' The field name ends in Invoice but backs InvContractBilling. The names must be kept in step
    ''' by hand.
    ''' </summary>
    Private m_InvContractBillingInvoice As Boolean
    Friend Property InvContractBilling() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_InvContractBillingInvoice
            End If
        End Get
        Set(value As Boolean)
            m_InvContractBillingInvoice = value
        End Set
    End Property


    ''' <summary>
    ''' The field is plural but the property is singular (InvContractBillingType). HasAnyInv tests
    ''' the property.
    ''' </summary>
    Private m_InvContractBillingTypes As Boolean
    Friend Property InvContractBillingType() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_InvContractBillingTypes
            End If
        End Get
        Set(value As Boolean)
            m_InvContractBillingTypes = value
        End Set
    End Property

    Private m_InvProcessContractBilling As Boolean
    ''' <summary>
    ''' HasAnyInv tests this property without "= True".
    ''' </summary>
    Friend Property InvProcessContractBilling() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_InvProcessContractBilling
            End If
        End Get
        Set(value As Boolean)
            m_InvProcessContractBilling = value
        End Set
    End Property


    ''' <summary>
    ''' Declared in the Inventory region, but neither HasAnyInv nor HasAnyPayablesReports tests it.
    ''' No aggregate counts it.
    ''' </summary>
    Private m_APPRTranInvoiceDocs As Boolean
    Friend Property APPRTranInvoiceDocs() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APPRTranInvoiceDocs
            End If
        End Get
        Set(value As Boolean)
            m_APPRTranInvoiceDocs = value
        End Set
    End Property

    Private m_InvAssembly As Boolean
    ''' <summary>
    ''' Second test in HasAnyInv.
    ''' </summary>
    Friend Property InvAssembly() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_InvAssembly
            End If
        End Get
        Set(value As Boolean)
            m_InvAssembly = value
        End Set
    End Property

    Private m_InvAdjustments As Boolean
    ''' <summary>
    ''' First test in HasAnyInv, so for an admin this getter alone ends the chain.
    ''' </summary>
    Friend Property InvAdjustments() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_InvAdjustments
            End If
        End Get
        Set(value As Boolean)
            m_InvAdjustments = value
        End Set
    End Property
    Private m_InvIntReq As Boolean
    ''' <summary>
    ''' Not tested by any aggregate.
    ''' </summary>
    Friend Property InvIntReq() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_InvIntReq
            End If
        End Get
        Set(value As Boolean)
            m_InvIntReq = value
        End Set
    End Property

    Private m_InvIssReq As Boolean
    ''' <summary>
    ''' Not tested by any aggregate.
    ''' </summary>
    Friend Property InvIssReq() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_InvIssReq
            End If
        End Get
        Set(value As Boolean)
            m_InvIssReq = value
        End Set
    End Property

   
    Private m_InvTransfer As Boolean
    ''' <summary>
    ''' HasAnyInv tests this property.
    ''' </summary>
    Friend Property InvTransfer() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_InvTransfer
            End If
        End Get
        Set(value As Boolean)
            m_InvTransfer = value
        End Set
    End Property

    Private m_BinTransfer As Boolean
    ''' <summary>
    ''' HasAnyInv tests this property, separately from InvTransfer.
    ''' </summary>
    Friend Property BinTransfer() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_BinTransfer
            End If
        End Get
        Set(value As Boolean)
            m_BinTransfer = value
        End Set
    End Property

    Private m_InvCount As Boolean
    ''' <summary>
    ''' HasAnyInv tests this property.
    ''' </summary>
    Friend Property InvCount() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_InvCount
            End If
        End Get
        Set(value As Boolean)
            m_InvCount = value
        End Set
    End Property

    Private m_InvCountPDT As Boolean
    ''' <summary>
    ''' HasAnyInv tests this property, independently of InvCount.
    ''' </summary>
    Friend Property InvCountPDT() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_InvCountPDT
            End If
        End Get
        Set(value As Boolean)
            m_InvCountPDT = value
        End Set
    End Property

    Private m_InvBrowser As Boolean
    ''' <summary>
    ''' HasAnyInv tests this property.
    ''' </summary>
    Friend Property InvBrowser() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_InvBrowser
            End If
        End Get
        Set(value As Boolean)
            m_InvBrowser = value
        End Set
    End Property

    Private m_InvNumConv As Boolean
    ''' <summary>
    ''' HasAnyInv tests this property.
    ''' </summary>
    Friend Property InvNumConv() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_InvNumConv
            End If
        End Get
        Set(value As Boolean)
            m_InvNumConv = value
        End Set
    End Property

    ''' <summary>
    ''' The field name is spelt differently from InvForecasting, the property it backs.
    ''' </summary>
    Private m_InvForcasting As Boolean
    Friend Property InvForecasting() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_InvForcasting
            End If
        End Get
        Set(value As Boolean)
            m_InvForcasting = value
        End Set
    End Property

    Private m_InvBarcodeLoader As Boolean
    ''' <summary>
    ''' HasAnyInv tests this property.
    ''' </summary>
    Friend Property InvBarcodeLoader() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_InvBarcodeLoader
            End If
        End Get
        Set(value As Boolean)
            m_InvBarcodeLoader = value
        End Set
    End Property

    Private m_InvCostUpdater As Boolean
    ''' <summary>
    ''' HasAnyInv tests this property.
    ''' </summary>
    Friend Property InvCostUpdater() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_InvCostUpdater
            End If
        End Get
        Set(value As Boolean)
            m_InvCostUpdater = value
        End Set
    End Property

    Private m_InvItemRenaming As Boolean
    ''' <summary>
    ''' HasAnyInv tests this property.
    ''' </summary>
    Friend Property InvItemRenaming() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_InvItemRenaming
            End If
        End Get
        Set(value As Boolean)
            m_InvItemRenaming = value
        End Set
    End Property

    Private m_InvSerialTypes As Boolean
    ''' <summary>
    ''' HasAnyInv tests this property.
    ''' </summary>
    Friend Property InvSerialTypes() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_InvSerialTypes
            End If
        End Get
        Set(value As Boolean)
            m_InvSerialTypes = value
        End Set
    End Property
    Private m_InvLotNumExpiryDates As Boolean
    ''' <summary>
    ''' HasAnyInv tests this property.
    ''' </summary>
    Friend Property InvLotNumExpiryDates() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_InvLotNumExpiryDates
            End If
        End Get
        Set(value As Boolean)
            m_InvLotNumExpiryDates = value
        End Set
    End Property
    Private m_InvProdSchedule As Boolean
    ''' <summary>
    ''' HasAnyInv tests this property.
    ''' </summary>
    Friend Property InvProdSchedule() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_InvProdSchedule
            End If
        End Get
        Set(value As Boolean)
            m_InvProdSchedule = value
        End Set
    End Property
    Private m_InvBulkLabelPrinting As Boolean
    ''' <summary>
    ''' HasAnyInv tests this property.
    ''' </summary>
    Friend Property InvBulkLabelPrinting() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_InvBulkLabelPrinting
            End If
        End Get
        Set(value As Boolean)
            m_InvBulkLabelPrinting = value
        End Set
    End Property
    Private m_InvVouchers As Boolean
    ''' <summary>
    ''' HasAnyInv tests this property.
    ''' </summary>
    Friend Property InvVouchers() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_InvVouchers
            End If
        End Get
        Set(value As Boolean)
            m_InvVouchers = value
        End Set
    End Property
    Private m_InvShowItemCost As Boolean
    ''' <summary>
    ''' HasAnyInv tests this property.
    ''' </summary>
    Friend Property InvShowItemCost() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_InvShowItemCost
            End If
        End Get
        Set(value As Boolean)
            m_InvShowItemCost = value
        End Set
    End Property
    Private m_IsEditComponentCost As Boolean
    ''' <summary>
    ''' Not tested by HasAnyInv or any other aggregate.
    ''' </summary>
    Friend Property IsEditComponentCost() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IsEditComponentCost
            End If
        End Get
        Set(value As Boolean)
            m_IsEditComponentCost = value
        End Set
    End Property
    Private m_InvWebstoreSync As Boolean
    ''' <summary>
    ''' HasAnyInv tests this property.
    ''' </summary>
    Friend Property InvWebstoreSync() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_InvWebstoreSync
            End If
        End Get
        Set(value As Boolean)
            m_InvWebstoreSync = value
        End Set
    End Property
    Private m_InvDimensions As Boolean
    ''' <summary>
    ''' Not tested by any aggregate.
    ''' </summary>
    Friend Property InvDimensions() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_InvDimensions
            End If
        End Get
        Set(value As Boolean)
            m_InvDimensions = value
        End Set
    End Property
    Private m_InvCanChangeSellingPrice As Boolean
    ''' <summary>
    ''' Not tested by any aggregate.
    ''' </summary>
    Friend Property InvCanChangeSellingPrice() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_InvCanChangeSellingPrice
            End If
        End Get
        Set(value As Boolean)
            m_InvCanChangeSellingPrice = value
        End Set
    End Property
    Private m_InvWorkOrder As Boolean
    ''' <summary>
    ''' HasAnyInv reads m_InvWorkOrder directly instead of this property.
    ''' </summary>
    Friend Property InvWorkOrder() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_InvWorkOrder
            End If
        End Get
        Set(value As Boolean)
            m_InvWorkOrder = value
        End Set
    End Property
    Private m_InvWorkCentres As Boolean
    ''' <summary>
    ''' HasAnyInv tests this property.
    ''' </summary>
    Friend Property InvWorkCentres() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_InvWorkCentres
            End If
        End Get
        Set(value As Boolean)
            m_InvWorkCentres = value
        End Set
    End Property


    Private m_DashInventory As Boolean
    ''' <summary>
    ''' Fourth test in HasAnyDashboards. HasAnyInv does not test it.
    ''' </summary>
    Friend Property DashInventory() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_DashInventory
            End If
        End Get
        Set(value As Boolean)
            m_DashInventory = value
        End Set
    End Property

    Private m_IBTBranchTransferOrder As Boolean
    ''' <summary>
    ''' HasAnyInv tests this property.
    ''' </summary>
    Friend Property IBTBranchTransferOrder() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IBTBranchTransferOrder
            End If
        End Get
        Set(value As Boolean)
            m_IBTBranchTransferOrder = value
        End Set
    End Property

    Private m_IBTBranchTransfer As Boolean
    ''' <summary>
    ''' HasAnyInv tests this property.
    ''' </summary>
    Friend Property IBTBranchTransfer() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IBTBranchTransfer
            End If
        End Get
        Set(value As Boolean)
            m_IBTBranchTransfer = value
        End Set
    End Property
    Private m_MaterialIssueProfile As Boolean
    ''' <summary>
    ''' Not tested by any aggregate.
    ''' </summary>
    Friend Property MaterialIssueProfile() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_MaterialIssueProfile
            End If
        End Get
        Set(value As Boolean)
            m_MaterialIssueProfile = value
        End Set
    End Property

    Private m_IBTBranchTransferReceipt As Boolean
    ''' <summary>
    ''' Last test in HasAnyInv.
    ''' </summary>
    Friend Property IBTBranchTransferReceipt() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IBTBranchTransferReceipt
            End If
        End Get
        Set(value As Boolean)
            m_IBTBranchTransferReceipt = value
        End Set
    End Property
    Private m_IBTGoodsInTransitReport As Boolean
    ''' <summary>
    ''' Declared here but counted by HasAnyInventoryReports, as its last test, not by HasAnyInv.
    ''' </summary>
    Friend Property IBTGoodsInTransitReport() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IBTGoodsInTransitReport
            End If
        End Get
        Set(value As Boolean)
            m_IBTGoodsInTransitReport = value
        End Set
    End Property
    Private m_IROverBudgetReq As Boolean
    ''' <summary>
    ''' Not tested by any aggregate.
    ''' </summary>
    Friend Property IROverBudgetReq() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IROverBudgetReq
            End If
        End Get
        Set(value As Boolean)
            m_IROverBudgetReq = value
        End Set
    End Property
    Private m_IRNonBudgetReq As Boolean
    ''' <summary>
    ''' Not tested by any aggregate.
    ''' </summary>
    Friend Property IRNonBudgetReq() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IRNonBudgetReq
            End If
        End Get
        Set(value As Boolean)
            m_IRNonBudgetReq = value
        End Set
    End Property

#End Region
#Region "Warehouse"

    ''' <summary>
    ''' True when any warehouse flag tested here is set. The first twelve tests read properties, so
    ''' an admin returns at WHDelDriver. The last three read the Remove fields directly, which gives
    ''' the same answer for non-admins. DashWarehouse is not tested here; HasAnyDashboards tests it
    ''' fifth.
    ''' </summary>
    Friend ReadOnly Property HasAnyWarehouse() As Boolean
        Get
            If Me.WHDelDriver = True Then
                Return True
            ElseIf Me.WHDelVehicle = True Then
                Return True
            ElseIf Me.WHDelRoute = True Then
                Return True
            ElseIf Me.WHDelMethod = True Then
                Return True
            ElseIf Me.WHPickTickets = True Then
                Return True
            ElseIf Me.WHPrintPickTickets = True Then
                Return True
            ElseIf Me.WHStockPick = True Then
                Return True
            ElseIf Me.WHShipments = True Then
                Return True
            ElseIf Me.WHPrintPackSlips = True Then
                Return True
            ElseIf Me.WHContainers = True Then
                Return True
            ElseIf Me.WHPrintManifests = True Then
                Return True
            ElseIf Me.WHShipmentBrowser = True Then
                Return True
            ElseIf Me.m_WHStockPickRemove Then
                Return True
            ElseIf Me.m_WHShipmentsRemove Then
                Return True
            ElseIf Me.m_WHContainersRemove Then
                Return True

            Else
                ' Reached only for a non-admin with all fifteen tested flags False.
                Return False
            End If
        End Get
    End Property

    Private m_WHDelDriver As Boolean
    ''' <summary>
    ''' First test in HasAnyWarehouse.
    ''' </summary>
    Friend Property WHDelDriver() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WHDelDriver
            End If
        End Get
        Set(value As Boolean)
            m_WHDelDriver = value
        End Set
    End Property

    Private m_WHDelVehicle As Boolean
    ''' <summary>
    ''' Second test in HasAnyWarehouse.
    ''' </summary>
    Friend Property WHDelVehicle() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WHDelVehicle
            End If
        End Get
        Set(value As Boolean)
            m_WHDelVehicle = value
        End Set
    End Property

    Private m_WHDelRoute As Boolean
    ''' <summary>
    ''' Third test in HasAnyWarehouse.
    ''' </summary>
    Friend Property WHDelRoute() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WHDelRoute
            End If
        End Get
        Set(value As Boolean)
            m_WHDelRoute = value
        End Set
    End Property

    Private m_WHDelMethod As Boolean
    ''' <summary>
    ''' Fourth test in HasAnyWarehouse.
    ''' </summary>
    Friend Property WHDelMethod() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WHDelMethod
            End If
        End Get
        Set(value As Boolean)
            m_WHDelMethod = value
        End Set
    End Property

    Private m_WHPickTickets As Boolean
    ''' <summary>
    ''' HasAnyWarehouse tests this property.
    ''' </summary>
    Friend Property WHPickTickets() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WHPickTickets
            End If
        End Get
        Set(value As Boolean)
            m_WHPickTickets = value
        End Set
    End Property

    Private m_WHPrintPickTickets As Boolean
    ''' <summary>
    ''' HasAnyWarehouse tests this property.
    ''' </summary>
    Friend Property WHPrintPickTickets() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WHPrintPickTickets
            End If
        End Get
        Set(value As Boolean)
            m_WHPrintPickTickets = value
        End Set
    End Property

    Private m_WHStockPick As Boolean
    ''' <summary>
    ''' HasAnyWarehouse tests this property. Its Remove variant is tested separately through the
    ''' field.
    ''' </summary>
    Friend Property WHStockPick() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WHStockPick
            End If
        End Get
        Set(value As Boolean)
            m_WHStockPick = value
        End Set
    End Property
    Private m_WHStockPickRemove As Boolean
    ''' <summary>
    ''' HasAnyWarehouse reads m_WHStockPickRemove directly.
    ''' </summary>
    Friend Property WHStockPickRemove() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WHStockPickRemove
            End If
        End Get
        Set(value As Boolean)
            m_WHStockPickRemove = value
        End Set
    End Property
    Private m_WHShipments As Boolean
    ''' <summary>
    ''' HasAnyWarehouse tests this property.
    ''' </summary>
    Friend Property WHShipments() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WHShipments
            End If
        End Get
        Set(value As Boolean)
            m_WHShipments = value
        End Set
    End Property
    Private m_WHShipmentsRemove As Boolean
    ''' <summary>
    ''' HasAnyWarehouse reads the backing field.
    ''' </summary>
    Friend Property WHShipmentsRemove() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WHShipmentsRemove
            End If
        End Get
        Set(value As Boolean)
            m_WHShipmentsRemove = value
        End Set
    End Property
    Private m_WHPrintPackSlips As Boolean
    ''' <summary>
    ''' HasAnyWarehouse tests this property.
    ''' </summary>
    Friend Property WHPrintPackSlips() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WHPrintPackSlips
            End If
        End Get
        Set(value As Boolean)
            m_WHPrintPackSlips = value
        End Set
    End Property

    Private m_WHContainers As Boolean
    ''' <summary>
    ''' HasAnyWarehouse tests this property.
    ''' </summary>
    Friend Property WHContainers() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WHContainers
            End If
        End Get
        Set(value As Boolean)
            m_WHContainers = value
        End Set
    End Property
    Private m_WHContainersRemove As Boolean
    ''' <summary>
    ''' Last test in HasAnyWarehouse, made on the field.
    ''' </summary>
    Friend Property WHContainersRemove() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WHContainersRemove
            End If
        End Get
        Set(value As Boolean)
            m_WHContainersRemove = value
        End Set
    End Property
    Private m_WHPrintManifests As Boolean
    ''' <summary>
    ''' HasAnyWarehouse tests this property.
    ''' </summary>
    Friend Property WHPrintManifests() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WHPrintManifests
            End If
        End Get
        Set(value As Boolean)
            m_WHPrintManifests = value
        End Set
    End Property

    Private m_WHShipmentBrowser As Boolean
    ''' <summary>
    ''' Last property test in HasAnyWarehouse before the three field reads.
    ''' </summary>
    Friend Property WHShipmentBrowser() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WHShipmentBrowser
            End If
        End Get
        Set(value As Boolean)
            m_WHShipmentBrowser = value
        End Set
    End Property
    Private m_DashWarehouse As Boolean
    ''' <summary>
    ''' Fifth test in HasAnyDashboards. HasAnyWarehouse does not test it.
    ''' </summary>
    Friend Property DashWarehouse() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_DashWarehouse
            End If
        End Get
        Set(value As Boolean)
            m_DashWarehouse = value
        End Set
    End Property
#End Region
#Region "Business Menu"
    ''' <summary>
    ''' Tests six Business Menu flags in order. BankManager and DashBusiness are declared here but
    ''' not tested, so either one alone leaves this False for a non-admin.
    ''' </summary>
    Friend ReadOnly Property HasAnyBus() As Boolean
        Get

            ' Property test, so an admin returns here at once.
            If Me.BusManager = True Then
                Return True
            ElseIf Me.Cashbook = True Then
                Return True
            ElseIf Me.Centers = True Then
                Return True
            ElseIf Me.Templates = True Then
                Return True
            ElseIf Me.JobCost = True Then
                Return True
            ElseIf Me.Files = True Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property
    Private m_BusManager As Boolean
    ''' <summary>
    ''' First test in HasAnyBus.
    ''' </summary>
    Friend Property BusManager() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_BusManager
            End If
        End Get
        Set(value As Boolean)
            m_BusManager = value
        End Set
    End Property
    Private m_Cashbook As Boolean
    ''' <summary>
    ''' Second test in HasAnyBus.
    ''' </summary>
    Friend Property Cashbook() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_Cashbook
            End If
        End Get
        Set(value As Boolean)
            m_Cashbook = value
        End Set
    End Property
    Private m_BankManager As Boolean
    ''' <summary>
    ''' Not tested by HasAnyBus or any other aggregate.
    ''' </summary>
    Friend Property BankManager() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_BankManager
            End If
        End Get
        Set(value As Boolean)
            m_BankManager = value
        End Set
    End Property
    Private m_Centers As Boolean
    ''' <summary>
    ''' Third test in HasAnyBus.
    ''' </summary>
    Friend Property Centers() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_Centers
            End If
        End Get
        Set(value As Boolean)
            m_Centers = value
        End Set
    End Property
    Private m_Templates As Boolean
    ''' <summary>
    ''' Fourth test in HasAnyBus.
    ''' </summary>
    Friend Property Templates() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_Templates
            End If
        End Get
        Set(value As Boolean)
            m_Templates = value
        End Set
    End Property
    Private m_JobCost As Boolean
    ''' <summary>
    ''' Fifth test in HasAnyBus.
    ''' </summary>
    Friend Property JobCost() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_JobCost
            End If
        End Get
        Set(value As Boolean)
            m_JobCost = value
        End Set
    End Property
    Private m_Files As Boolean
    ''' <summary>
    ''' Last test in HasAnyBus.
    ''' </summary>
    Friend Property Files() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_Files
            End If
        End Get
        Set(value As Boolean)
            m_Files = value
        End Set
    End Property
    Private m_DashBusiness As Boolean
    ''' <summary>
    ''' Last test in HasAnyDashboards. HasAnyBus does not test it.
    ''' </summary>
    Friend Property DashBusiness() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_DashBusiness
            End If
        End Get
        Set(value As Boolean)
            m_DashBusiness = value
        End Set
    End Property
#End Region
#Region "SMS"
    ''' <summary>
    ''' Covers all six SMS flags in this region. Every test reads a property, so an admin returns at
    ''' the first.
    ''' </summary>
    Friend ReadOnly Property HasAnySMS() As Boolean
        Get
            If Me.SMSBulk = True Then
                Return True
            ElseIf Me.SMSCollection = True Then
                Return True
            ElseIf Me.SMSCredits = True Then
                Return True
            ElseIf Me.SMSMarketing = True Then
                Return True
            ElseIf Me.SMSMessages = True Then
                Return True
            ElseIf Me.SMSReminders = True Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property
    Private m_SMSMessages As Boolean
    ''' <summary>
    ''' Fifth test in HasAnySMS.
    ''' </summary>
    Friend Property SMSMessages() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_SMSMessages
            End If
        End Get
        Set(value As Boolean)
            m_SMSMessages = value
        End Set
    End Property
    Private m_SMSReminders As Boolean
    ''' <summary>
    ''' Last test in HasAnySMS.
    ''' </summary>
    Friend Property SMSReminders() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_SMSReminders
            End If
        End Get
        Set(value As Boolean)
            m_SMSReminders = value
        End Set
    End Property
    Private m_SMSMarketing As Boolean
    ''' <summary>
    ''' Fourth test in HasAnySMS.
    ''' </summary>
    Friend Property SMSMarketing() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_SMSMarketing
            End If
        End Get
        Set(value As Boolean)
            m_SMSMarketing = value
        End Set
    End Property
    Private m_SMSCollection As Boolean
    ''' <summary>
    ''' Second test in HasAnySMS.
    ''' </summary>
    Friend Property SMSCollection() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_SMSCollection
            End If
        End Get
        Set(value As Boolean)
            m_SMSCollection = value
        End Set
    End Property
    Private m_SMSBulk As Boolean
    ''' <summary>
    ''' First test in HasAnySMS.
    ''' </summary>
    Friend Property SMSBulk() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_SMSBulk
            End If
        End Get
        Set(value As Boolean)
            m_SMSBulk = value
        End Set
    End Property
    Private m_SMSCredits As Boolean
    ''' <summary>
    ''' Third test in HasAnySMS.
    ''' </summary>
    Friend Property SMSCredits() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_SMSCredits
            End If
        End Get
        Set(value As Boolean)
            m_SMSCredits = value
        End Set
    End Property
#End Region
#Region "Point of Sale"

    ''' <summary>
    ''' Tests only six of the Point of Sale flags: cashier, drawers, drop, terminal setup, terminal
    ''' setup list and profile. The forms, sync, stored-procedure, discount, order, quote,
    ''' conversion, authorisation, drawer-group, dashboard and ESD flags do not count here.
    ''' </summary>
    Friend ReadOnly Property HasAnyPOS() As Boolean
        Get
            If Me.POSCashier = True Then
                Return True
            ElseIf Me.POSDrawers = True Then
                Return True
            ElseIf Me.POSDrop = True Then
                Return True
            ElseIf Me.POSTerminalSetup = True Then
                Return True
            ElseIf Me.POSTerminalSetupList = True Then
                Return True
            ElseIf Me.POSProfile = True Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Private m_POSDrawers As Boolean
    ''' <summary>
    ''' Second test in HasAnyPOS.
    ''' </summary>
    Friend Property POSDrawers() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_POSDrawers
            End If
        End Get
        Set(value As Boolean)
            m_POSDrawers = value
        End Set
    End Property

    Private m_POSCashier As Boolean
    ''' <summary>
    ''' First test in HasAnyPOS.
    ''' </summary>
    Friend Property POSCashier() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_POSCashier
            End If
        End Get
        Set(value As Boolean)
            m_POSCashier = value
        End Set
    End Property

    Private m_POSDrop As Boolean
    ''' <summary>
    ''' Third test in HasAnyPOS.
    ''' </summary>
    Friend Property POSDrop() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_POSDrop
            End If
        End Get
        Set(value As Boolean)
            m_POSDrop = value
        End Set
    End Property
    Private m_POSFormsSetup As Boolean
    ''' <summary>
    ''' Not tested by HasAnyPOS.
    ''' </summary>
    Friend Property POSFormsSetup() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_POSFormsSetup
            End If
        End Get
        Set(value As Boolean)
            m_POSFormsSetup = value
        End Set
    End Property
    ''' <summary>
    ''' The field name carries a bln prefix that the property name lacks. Not tested by HasAnyPOS.
    ''' </summary>
    Private m_blnPOSSync As Boolean
    Friend Property POSSync() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_blnPOSSync
            End If
        End Get
        Set(value As Boolean)
            m_blnPOSSync = value
        End Set
    End Property
    Private m_POSReinstallStoredProcedures As Boolean
    ''' <summary>
    ''' Not tested by any aggregate.
    ''' </summary>
    Friend Property POSReinstallStoredProcedures() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_POSReinstallStoredProcedures
            End If
        End Get
        Set(value As Boolean)
            m_POSReinstallStoredProcedures = value
        End Set
    End Property
    Private m_POSEditDiscount As Boolean
    ''' <summary>
    ''' Not tested by any aggregate.
    ''' </summary>
    Friend Property POSEditDiscount() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_POSEditDiscount
            End If
        End Get
        Set(value As Boolean)
            m_POSEditDiscount = value
        End Set
    End Property
    Private m_POSOrder As Boolean
    ''' <summary>
    ''' Not tested by any aggregate. POSConvertOrder is a separate flag.
    ''' </summary>
    Friend Property POSOrder() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_POSOrder
            End If
        End Get
        Set(value As Boolean)
            m_POSOrder = value
        End Set
    End Property

    Private m_POSQuote As Boolean
    ''' <summary>
    ''' Not tested by any aggregate.
    ''' </summary>
    Friend Property POSQuote() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_POSQuote
            End If
        End Get
        Set(value As Boolean)
            m_POSQuote = value
        End Set
    End Property

    Private m_POSConvertOrder As Boolean
    ''' <summary>
    ''' Independent of POSOrder. Granting conversion does not grant creating orders.
    ''' </summary>
    Friend Property POSConvertOrder() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_POSConvertOrder
            End If
        End Get
        Set(value As Boolean)
            m_POSConvertOrder = value
        End Set
    End Property

    Private m_POSConvertQuote As Boolean
    ''' <summary>
    ''' Independent of POSQuote.
    ''' </summary>
    Friend Property POSConvertQuote() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_POSConvertQuote
            End If
        End Get
        Set(value As Boolean)
            m_POSConvertQuote = value
        End Set
    End Property

    Private m_POSAuthPayByAccount As Boolean
    ''' <summary>
    ''' Unlike the other permissions, the getter ignores IsAdmin and returns only the stored value.
    ''' An admin whose field was never set reads False.
    ''' </summary>
    Friend Property POSAuthPayByAccount() As Boolean
        Get
            Return m_POSAuthPayByAccount
        End Get
        Set(value As Boolean)
            m_POSAuthPayByAccount = value
        End Set
    End Property

    Private m_POSAuthoriseRefunds As Boolean
    ''' <summary>
    ''' Also ignores IsAdmin. The getter returns exactly what was last stored, False by default.
    ''' </summary>
    Friend Property POSAuthoriseRefunds() As Boolean
        Get
            Return m_POSAuthoriseRefunds
        End Get
        Set(value As Boolean)
            m_POSAuthoriseRefunds = value
        End Set
    End Property

    Private m_POSTerminalSetup As Boolean
    ''' <summary>
    ''' Fourth test in HasAnyPOS.
    ''' </summary>
    Friend Property POSTerminalSetup() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_POSTerminalSetup
            End If
        End Get
        Set(value As Boolean)
            m_POSTerminalSetup = value
        End Set
    End Property

    Private m_POSTerminalSetupList As Boolean
    ''' <summary>
    ''' Fifth test in HasAnyPOS.
    ''' </summary>
    Friend Property POSTerminalSetupList() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_POSTerminalSetupList
            End If
        End Get
        Set(value As Boolean)
            m_POSTerminalSetupList = value
        End Set
    End Property

    Private m_POSDrawerGroups As Boolean
    ''' <summary>
    ''' Not tested by any aggregate.
    ''' </summary>
    Friend Property POSDrawerGroups() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_POSDrawerGroups
            End If
        End Get
        Set(value As Boolean)
            m_POSDrawerGroups = value
        End Set
    End Property

    Private m_POSProfile As Boolean
    ''' <summary>
    ''' Last test in HasAnyPOS.
    ''' </summary>
    Friend Property POSProfile() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_POSProfile
            End If
        End Get
        Set(value As Boolean)
            m_POSProfile = value
        End Set
    End Property


    Private m_POSDashboard As Boolean
    ''' <summary>
    ''' Not tested by HasAnyPOS or HasAnyDashboards.
    ''' </summary>
    Friend Property POSDashboard() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_POSDashboard
            End If
        End Get
        Set(value As Boolean)
            m_POSDashboard = value
        End Set
    End Property
    Private m_ESDSetupRegistration As Boolean
    ''' <summary>
    ''' Not tested by any aggregate.
    ''' </summary>
    Friend Property ESDSetupRegistration() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ESDSetupRegistration
            End If
        End Get
        Set(value As Boolean)
            m_ESDSetupRegistration = value
        End Set
    End Property

#End Region

#Region "GL Ledger Reports"

    Private m_GLLR As Boolean
    ''' <summary>
    ''' First test in HasAnyGLLedgerReports, so an admin returns here.
    ''' </summary>
    Friend Property GLLR() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLLR
            End If
        End Get
        Set(value As Boolean)
            m_GLLR = value
        End Set
    End Property

    Private m_GLLRFin As Boolean
    ''' <summary>
    ''' Second test in HasAnyGLLedgerReports.
    ''' </summary>
    Friend Property GLLRFin() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLLRFin
            End If
        End Get
        Set(value As Boolean)
            m_GLLRFin = value
        End Set
    End Property

    Private m_GLLRFinBalSheetStd As Boolean
    ''' <summary>
    ''' HasAnyGLLedgerReports tests this property.
    ''' </summary>
    Friend Property GLLRFinBalSheetStd() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLLRFinBalSheetStd
            End If
        End Get
        Set(value As Boolean)
            m_GLLRFinBalSheetStd = value
        End Set
    End Property

    Private m_GLLRFinBalSheetComp As Boolean
    ''' <summary>
    ''' HasAnyGLLedgerReports tests this property.
    ''' </summary>
    Friend Property GLLRFinBalSheetComp() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLLRFinBalSheetComp
            End If
        End Get
        Set(value As Boolean)
            m_GLLRFinBalSheetComp = value
        End Set
    End Property

    Private m_GLLRFinIncomeStd As Boolean
    ''' <summary>
    ''' HasAnyGLLedgerReports tests this property.
    ''' </summary>
    Friend Property GLLRFinIncomeStd() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLLRFinIncomeStd
            End If
        End Get
        Set(value As Boolean)
            m_GLLRFinIncomeStd = value
        End Set
    End Property

    Private m_GLLRFinIncomeComp As Boolean
    ''' <summary>
    ''' HasAnyGLLedgerReports tests this property.
    ''' </summary>
    Friend Property GLLRFinIncomeComp() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLLRFinIncomeComp
            End If
        End Get
        Set(value As Boolean)
            m_GLLRFinIncomeComp = value
        End Set
    End Property

    Private m_GLLRFinIncomeMulti As Boolean
    ''' <summary>
    ''' HasAnyGLLedgerReports tests this property.
    ''' </summary>
    Friend Property GLLRFinIncomeMulti() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLLRFinIncomeMulti
            End If
        End Get
        Set(value As Boolean)
            m_GLLRFinIncomeMulti = value
        End Set
    End Property

    Private m_GLLRFinIncomeGP As Boolean
    ''' <summary>
    ''' HasAnyGLLedgerReports tests this property.
    ''' </summary>
    Friend Property GLLRFinIncomeGP() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLLRFinIncomeGP
            End If
        End Get
        Set(value As Boolean)
            m_GLLRFinIncomeGP = value
        End Set
    End Property

    Private m_GLLRFinIncomeMini As Boolean
    ''' <summary>
    ''' HasAnyGLLedgerReports tests this property.
    ''' </summary>
    Friend Property GLLRFinIncomeMini() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLLRFinIncomeMini
            End If
        End Get
        Set(value As Boolean)
            m_GLLRFinIncomeMini = value
        End Set
    End Property

    Private m_GLLRFinTrialBal As Boolean
    ''' <summary>
    ''' HasAnyGLLedgerReports tests this property.
    ''' </summary>
    Friend Property GLLRFinTrialBal() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLLRFinTrialBal
            End If
        End Get
        Set(value As Boolean)
            m_GLLRFinTrialBal = value
        End Set
    End Property

    Private m_GLLRFinPerMovement As Boolean
    ''' <summary>
    ''' HasAnyGLLedgerReports tests this property.
    ''' </summary>
    Friend Property GLLRFinPerMovement() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLLRFinPerMovement
            End If
        End Get
        Set(value As Boolean)
            m_GLLRFinPerMovement = value
        End Set
    End Property

    Private m_GLLRFinMultiCompany As Boolean
    ''' <summary>
    ''' Twelfth test in HasAnyGLLedgerReports, the last of the Fin group.
    ''' </summary>
    Friend Property GLLRFinMultiCompany() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLLRFinMultiCompany
            End If
        End Get
        Set(value As Boolean)
            m_GLLRFinMultiCompany = value
        End Set
    End Property

    Private m_GLLRTran As Boolean
    ''' <summary>
    ''' HasAnyGLLedgerReports tests this property, the first of the Tran group.
    ''' </summary>
    Friend Property GLLRTran() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLLRTran
            End If
        End Get
        Set(value As Boolean)
            m_GLLRTran = value
        End Set
    End Property

    Private m_GLLRTranLedger As Boolean
    ''' <summary>
    ''' HasAnyGLLedgerReports tests this property.
    ''' </summary>
    Friend Property GLLRTranLedger() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLLRTranLedger
            End If
        End Get
        Set(value As Boolean)
            m_GLLRTranLedger = value
        End Set
    End Property

    Private m_GLLRTranEntryType As Boolean
    ''' <summary>
    ''' HasAnyGLLedgerReports tests this property.
    ''' </summary>
    Friend Property GLLRTranEntryType() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLLRTranEntryType
            End If
        End Get
        Set(value As Boolean)
            m_GLLRTranEntryType = value
        End Set
    End Property

    Private m_GLLRTranCashBook As Boolean
    ''' <summary>
    ''' HasAnyGLLedgerReports tests this property.
    ''' </summary>
    Friend Property GLLRTranCashBook() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLLRTranCashBook
            End If
        End Get
        Set(value As Boolean)
            m_GLLRTranCashBook = value
        End Set
    End Property

    Private m_GLLRTranTax As Boolean
    ''' <summary>
    ''' HasAnyGLLedgerReports tests this property.
    ''' </summary>
    Friend Property GLLRTranTax() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLLRTranTax
            End If
        End Get
        Set(value As Boolean)
            m_GLLRTranTax = value
        End Set
    End Property

    Private m_GLLRTranDocTran As Boolean
    ''' <summary>
    ''' HasAnyGLLedgerReports tests this property.
    ''' </summary>
    Friend Property GLLRTranDocTran() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLLRTranDocTran
            End If
        End Get
        Set(value As Boolean)
            m_GLLRTranDocTran = value
        End Set
    End Property

    Private m_GLLRBudgets As Boolean
    ''' <summary>
    ''' HasAnyGLLedgerReports tests this property, the first of the Budgets group.
    ''' </summary>
    Friend Property GLLRBudgets() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLLRBudgets
            End If
        End Get
        Set(value As Boolean)
            m_GLLRBudgets = value
        End Set
    End Property

    Private m_GLLRBudgetsAmounts As Boolean
    ''' <summary>
    ''' HasAnyGLLedgerReports tests this property.
    ''' </summary>
    Friend Property GLLRBudgetsAmounts() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLLRBudgetsAmounts
            End If
        End Get
        Set(value As Boolean)
            m_GLLRBudgetsAmounts = value
        End Set
    End Property

    Private m_GLLRBudgetsCompIncome As Boolean
    ''' <summary>
    ''' HasAnyGLLedgerReports tests this property.
    ''' </summary>
    Friend Property GLLRBudgetsCompIncome() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLLRBudgetsCompIncome
            End If
        End Get
        Set(value As Boolean)
            m_GLLRBudgetsCompIncome = value
        End Set
    End Property

    Private m_GLLRBudgetsCompIncomeF As Boolean
    ''' <summary>
    ''' HasAnyGLLedgerReports tests this property.
    ''' </summary>
    Friend Property GLLRBudgetsCompIncomeF() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLLRBudgetsCompIncomeF
            End If
        End Get
        Set(value As Boolean)
            m_GLLRBudgetsCompIncomeF = value
        End Set
    End Property

    Private m_GLLRBudgetsCompBalSheet As Boolean
    ''' <summary>
    ''' Last of the Budgets group in HasAnyGLLedgerReports.
    ''' </summary>
    Friend Property GLLRBudgetsCompBalSheet() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLLRBudgetsCompBalSheet
            End If
        End Get
        Set(value As Boolean)
            m_GLLRBudgetsCompBalSheet = value
        End Set
    End Property

    Private m_GLLRContracts As Boolean
    ''' <summary>
    ''' Not tested by HasAnyGLLedgerReports, and neither are the two contract report flags that
    ''' follow. A non-admin with only these rights gets False there.
    ''' </summary>
    Friend Property GLLRContracts() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLLRContracts
            End If
        End Get
        Set(value As Boolean)
            m_GLLRContracts = value
        End Set
    End Property
    Private m_GLLRContractsMonthly As Boolean
    ''' <summary>
    ''' Not tested by any aggregate.
    ''' </summary>
    Friend Property GLLRContractsMonthly() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLLRContractsMonthly
            End If
        End Get
        Set(value As Boolean)
            m_GLLRContractsMonthly = value
        End Set
    End Property

    Private m_GLLRContractsIncomeStatement As Boolean
    ''' <summary>
    ''' Not tested by any aggregate.
    ''' </summary>
    Friend Property GLLRContractsIncomeStatement() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLLRContractsIncomeStatement
            End If
        End Get
        Set(value As Boolean)
            m_GLLRContractsIncomeStatement = value
        End Set
    End Property

    Private m_GLLRDept As Boolean
    ''' <summary>
    ''' HasAnyGLLedgerReports tests this property, the first of the Dept group.
    ''' </summary>
    Friend Property GLLRDept() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLLRDept
            End If
        End Get
        Set(value As Boolean)
            m_GLLRDept = value
        End Set
    End Property

    Private m_GLLRDeptBalSheetStd As Boolean
    ''' <summary>
    ''' HasAnyGLLedgerReports tests this property.
    ''' </summary>
    Friend Property GLLRDeptBalSheetStd() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLLRDeptBalSheetStd
            End If
        End Get
        Set(value As Boolean)
            m_GLLRDeptBalSheetStd = value
        End Set
    End Property

    Private m_GLLRDeptIncomeStd As Boolean
    ''' <summary>
    ''' HasAnyGLLedgerReports tests this property.
    ''' </summary>
    Friend Property GLLRDeptIncomeStd() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLLRDeptIncomeStd
            End If
        End Get
        Set(value As Boolean)
            m_GLLRDeptIncomeStd = value
        End Set
    End Property

    Private m_GLLRDeptIncomeComp As Boolean
    ''' <summary>
    ''' HasAnyGLLedgerReports tests this property.
    ''' </summary>
    Friend Property GLLRDeptIncomeComp() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLLRDeptIncomeComp
            End If
        End Get
        Set(value As Boolean)
            m_GLLRDeptIncomeComp = value
        End Set
    End Property

    Private m_GLLRDeptTrialBal As Boolean
    ''' <summary>
    ''' HasAnyGLLedgerReports tests this property.
    ''' </summary>
    Friend Property GLLRDeptTrialBal() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLLRDeptTrialBal
            End If
        End Get
        Set(value As Boolean)
            m_GLLRDeptTrialBal = value
        End Set
    End Property

    Private m_GLLRDeptLedger As Boolean
    ''' <summary>
    ''' HasAnyGLLedgerReports tests this property.
    ''' </summary>
    Friend Property GLLRDeptLedger() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLLRDeptLedger
            End If
        End Get
        Set(value As Boolean)
            m_GLLRDeptLedger = value
        End Set
    End Property

    Private m_GLLRDeptBudgetAmounts As Boolean
    ''' <summary>
    ''' HasAnyGLLedgerReports tests this property.
    ''' </summary>
    Friend Property GLLRDeptBudgetAmounts() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLLRDeptBudgetAmounts
            End If
        End Get
        Set(value As Boolean)
            m_GLLRDeptBudgetAmounts = value
        End Set
    End Property

    Private m_GLLRDeptCompIncome As Boolean
    ''' <summary>
    ''' Last of the Dept group in HasAnyGLLedgerReports.
    ''' </summary>
    Friend Property GLLRDeptCompIncome() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLLRDeptCompIncome
            End If
        End Get
        Set(value As Boolean)
            m_GLLRDeptCompIncome = value
        End Set
    End Property

    Private m_GLLRLists As Boolean
    ''' <summary>
    ''' HasAnyGLLedgerReports tests this property, the first of the Lists group.
    ''' </summary>
    Friend Property GLLRLists() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLLRLists
            End If
        End Get
        Set(value As Boolean)
            m_GLLRLists = value
        End Set
    End Property

    Private m_GLLRListsAccounts As Boolean
    ''' <summary>
    ''' HasAnyGLLedgerReports tests this property.
    ''' </summary>
    Friend Property GLLRListsAccounts() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLLRListsAccounts
            End If
        End Get
        Set(value As Boolean)
            m_GLLRListsAccounts = value
        End Set
    End Property

    Private m_GLLRListsAccountSets As Boolean
    ''' <summary>
    ''' HasAnyGLLedgerReports tests this property.
    ''' </summary>
    Friend Property GLLRListsAccountSets() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLLRListsAccountSets
            End If
        End Get
        Set(value As Boolean)
            m_GLLRListsAccountSets = value
        End Set
    End Property

    Private m_GLLRListsJournalCodes As Boolean
    ''' <summary>
    ''' Last test in HasAnyGLLedgerReports.
    ''' </summary>
    Friend Property GLLRListsJournalCodes() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLLRListsJournalCodes
            End If
        End Get
        Set(value As Boolean)
            m_GLLRListsJournalCodes = value
        End Set
    End Property
    ''' <summary>
    ''' Tests 35 of the 38 report flags in this region, in declaration order, and stops at the first
    ''' True. The three GLLRContracts flags are the ones left out. Worked example: a non-admin whose
    ''' only right is GLLRTranTax gets True at the seventeenth test.
    ''' </summary>
    Friend ReadOnly Property HasAnyGLLedgerReports() As Boolean
        Get
            If Me.GLLR = True Then
                Return True
            ElseIf Me.GLLRFin = True Then
                Return True
            ElseIf Me.GLLRFinBalSheetStd = True Then
                Return True
            ElseIf Me.GLLRFinBalSheetComp = True Then
                Return True
            ElseIf Me.GLLRFinIncomeStd = True Then
                Return True
            ElseIf Me.GLLRFinIncomeComp = True Then
                Return True
            ElseIf Me.GLLRFinIncomeMulti = True Then
                Return True
            ElseIf Me.GLLRFinIncomeGP = True Then
                Return True
            ElseIf Me.GLLRFinIncomeMini = True Then
                Return True
            ElseIf Me.GLLRFinTrialBal = True Then
                Return True
            ElseIf Me.GLLRFinPerMovement = True Then
                Return True
            ElseIf Me.GLLRFinMultiCompany = True Then
                Return True
            ElseIf Me.GLLRTran = True Then
                Return True
            ElseIf Me.GLLRTranLedger = True Then
                Return True
            ElseIf Me.GLLRTranEntryType = True Then
                Return True
            ElseIf Me.GLLRTranCashBook = True Then
                Return True
            ElseIf Me.GLLRTranTax = True Then
                Return True
            ElseIf Me.GLLRTranDocTran = True Then
                Return True
            ElseIf Me.GLLRBudgets = True Then
                Return True
            ElseIf Me.GLLRBudgetsAmounts = True Then
                Return True
            ElseIf Me.GLLRBudgetsCompIncome = True Then
                Return True
            ElseIf Me.GLLRBudgetsCompIncomeF = True Then
                Return True
            ElseIf Me.GLLRBudgetsCompBalSheet = True Then
                Return True
            ElseIf Me.GLLRDept = True Then
                Return True
            ElseIf Me.GLLRDeptBalSheetStd = True Then
                Return True
            ElseIf Me.GLLRDeptIncomeStd = True Then
                Return True
            ElseIf Me.GLLRDeptIncomeComp = True Then
                Return True
            ElseIf Me.GLLRDeptTrialBal = True Then
                Return True
            ElseIf Me.GLLRDeptLedger = True Then
                Return True
            ElseIf Me.GLLRDeptBudgetAmounts = True Then
                Return True
            ElseIf Me.GLLRDeptCompIncome = True Then
                Return True
            ElseIf Me.GLLRLists = True Then
                Return True
            ElseIf Me.GLLRListsAccounts = True Then
                Return True
            ElseIf Me.GLLRListsAccountSets = True Then
                Return True
            ElseIf Me.GLLRListsJournalCodes = True Then
                Return True
            Else
                ' Reached only for a non-admin with all 35 tested flags False.
                Return False
            End If
        End Get
    End Property

#End Region
#Region "GL Center Reports"

    Private m_GLCR As Boolean
    ''' <summary>
    ''' First test in HasAnyGLCenterReports.
    ''' </summary>
    Friend Property GLCR() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLCR
            End If
        End Get
        Set(value As Boolean)
            m_GLCR = value
        End Set
    End Property

    Private m_GLCRFin As Boolean
    ''' <summary>
    ''' Second test in HasAnyGLCenterReports.
    ''' </summary>
    Friend Property GLCRFin() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLCRFin
            End If
        End Get
        Set(value As Boolean)
            m_GLCRFin = value
        End Set
    End Property

    Private m_GLCRFinIncome As Boolean
    ''' <summary>
    ''' HasAnyGLCenterReports tests this property.
    ''' </summary>
    Friend Property GLCRFinIncome() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLCRFinIncome
            End If
        End Get
        Set(value As Boolean)
            m_GLCRFinIncome = value
        End Set
    End Property
    Private m_GLCRFinIncomeMulti As Boolean
    ''' <summary>
    ''' HasAnyGLCenterReports tests this property.
    ''' </summary>
    Friend Property GLCRFinIncomeMulti() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLCRFinIncomeMulti
            End If
        End Get
        Set(value As Boolean)
            m_GLCRFinIncomeMulti = value
        End Set
    End Property

    Private m_GLCRTran As Boolean
    ''' <summary>
    ''' HasAnyGLCenterReports tests this property.
    ''' </summary>
    Friend Property GLCRTran() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLCRTran
            End If
        End Get
        Set(value As Boolean)
            m_GLCRTran = value
        End Set
    End Property

    Private m_GLCRTranAlloc As Boolean
    ''' <summary>
    ''' HasAnyGLCenterReports tests this property.
    ''' </summary>
    Friend Property GLCRTranAlloc() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLCRTranAlloc
            End If
        End Get
        Set(value As Boolean)
            m_GLCRTranAlloc = value
        End Set
    End Property

    Private m_GLCRTranAllocMissing As Boolean
    ''' <summary>
    ''' HasAnyGLCenterReports tests this property.
    ''' </summary>
    Friend Property GLCRTranAllocMissing() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLCRTranAllocMissing
            End If
        End Get
        Set(value As Boolean)
            m_GLCRTranAllocMissing = value
        End Set
    End Property

    Private m_GLCRBudget As Boolean
    ''' <summary>
    ''' HasAnyGLCenterReports tests this property.
    ''' </summary>
    Friend Property GLCRBudget() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLCRBudget
            End If
        End Get
        Set(value As Boolean)
            m_GLCRBudget = value
        End Set
    End Property

    Private m_GLCRBudgetCompBudget As Boolean
    ''' <summary>
    ''' HasAnyGLCenterReports tests this property.
    ''' </summary>
    Friend Property GLCRBudgetCompBudget() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLCRBudgetCompBudget
            End If
        End Get
        Set(value As Boolean)
            m_GLCRBudgetCompBudget = value
        End Set
    End Property

    Private m_GLCRLists As Boolean
    ''' <summary>
    ''' HasAnyGLCenterReports tests this property.
    ''' </summary>
    Friend Property GLCRLists() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLCRLists
            End If
        End Get
        Set(value As Boolean)
            m_GLCRLists = value
        End Set
    End Property
    Private m_GLCRListsProfitCenters As Boolean
    ''' <summary>
    ''' Last test in HasAnyGLCenterReports.
    ''' </summary>
    Friend Property GLCRListsProfitCenters() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLCRListsProfitCenters
            End If
        End Get
        Set(value As Boolean)
            m_GLCRListsProfitCenters = value
        End Set
    End Property
    ''' <summary>
    ''' Covers all eleven GL Center report flags declared above, in declaration order. An admin
    ''' returns at GLCR.
    ''' </summary>
    Friend ReadOnly Property HasAnyGLCenterReports() As Boolean
        Get
            If Me.GLCR = True Then
                Return True
            ElseIf Me.GLCRFin = True Then
                Return True
            ElseIf Me.GLCRFinIncome = True Then
                Return True
            ElseIf Me.GLCRFinIncomeMulti = True Then
                Return True
            ElseIf Me.GLCRTran = True Then
                Return True
            ElseIf Me.GLCRTranAlloc = True Then
                Return True
            ElseIf Me.GLCRTranAllocMissing = True Then
                Return True
            ElseIf Me.GLCRBudget = True Then
                Return True
            ElseIf Me.GLCRBudgetCompBudget = True Then
                Return True
            ElseIf Me.GLCRLists = True Then
                Return True
            ElseIf Me.GLCRListsProfitCenters = True Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

#End Region
#Region "GL"
    Private m_GLJournalReports As Boolean
    ''' <summary>
    ''' Not tested by HasAnyGL or any report aggregate.
    ''' </summary>
    Friend Property GLJournalReports() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLJournalReports
            End If
        End Get
        Set(value As Boolean)
            m_GLJournalReports = value
        End Set
    End Property
    Private m_GLTransactionReports As Boolean
    ''' <summary>
    ''' Not tested by any aggregate.
    ''' </summary>
    Friend Property GLTransactionReports() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_GLTransactionReports
            End If
        End Get
        Set(value As Boolean)
            m_GLTransactionReports = value
        End Set
    End Property
#End Region

#Region "AP Reports"

    Private m_APPR As Boolean
    ''' <summary>
    ''' First test in HasAnyPayablesReports.
    ''' </summary>
    Friend Property APPR() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APPR
            End If
        End Get
        Set(value As Boolean)
            m_APPR = value
        End Set
    End Property

    Private m_APPRFin As Boolean
    ''' <summary>
    ''' Second test in HasAnyPayablesReports.
    ''' </summary>
    Friend Property APPRFin() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APPRFin
            End If
        End Get
        Set(value As Boolean)
            m_APPRFin = value
        End Set
    End Property


    Private m_APPRFinVendorAged As Boolean
    ''' <summary>
    ''' HasAnyPayablesReports tests this property.
    ''' </summary>
    Friend Property APPRFinVendorAged() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APPRFinVendorAged
            End If
        End Get
        Set(value As Boolean)
            m_APPRFinVendorAged = value
        End Set
    End Property

    Private m_APPRTran As Boolean
    ''' <summary>
    ''' HasAnyPayablesReports tests this property.
    ''' </summary>
    Friend Property APPRTran() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APPRTran
            End If
        End Get
        Set(value As Boolean)
            m_APPRTran = value
        End Set
    End Property

    Private m_APPRTranVendorPurchases As Boolean
    ''' <summary>
    ''' HasAnyPayablesReports tests this property.
    ''' </summary>
    Friend Property APPRTranVendorPurchases() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APPRTranVendorPurchases
            End If
        End Get
        Set(value As Boolean)
            m_APPRTranVendorPurchases = value
        End Set
    End Property

    Private m_APPRTranPendingPurchaseOrders As Boolean
    ''' <summary>
    ''' HasAnyPayablesReports tests this property.
    ''' </summary>
    Friend Property APPRTranPendingPurchaseOrders() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APPRTranPendingPurchaseOrders
            End If
        End Get
        Set(value As Boolean)
            m_APPRTranPendingPurchaseOrders = value
        End Set
    End Property

    Private m_APPRTranPendingPurchaseReq As Boolean
    ''' <summary>
    ''' HasAnyPayablesReports tests this property.
    ''' </summary>
    Friend Property APPRTranPendingPurchaseReq() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APPRTranPendingPurchaseReq
            End If
        End Get
        Set(value As Boolean)
            m_APPRTranPendingPurchaseReq = value
        End Set
    End Property

    Private m_APPRTranVendorTran As Boolean
    ''' <summary>
    ''' HasAnyPayablesReports tests this property.
    ''' </summary>
    Friend Property APPRTranVendorTran() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APPRTranVendorTran
            End If
        End Get
        Set(value As Boolean)
            m_APPRTranVendorTran = value
        End Set
    End Property

    ''' <summary>
    ''' The field keeps the APPR prefix but the property is APETIMSPurchasesTrans. Searches must use
    ''' both names.
    ''' </summary>
    Private m_APPRETIMSPurchasesTrans As Boolean
    Friend Property APETIMSPurchasesTrans() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APPRETIMSPurchasesTrans
            End If
        End Get
        Set(value As Boolean)
            m_APPRETIMSPurchasesTrans = value
        End Set
    End Property

    Private m_APPRTranVendAccrual As Boolean
    ''' <summary>
    ''' HasAnyPayablesReports tests this property.
    ''' </summary>
    Friend Property APPRTranVendAccrual() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APPRTranVendAccrual
            End If
        End Get
        Set(value As Boolean)
            m_APPRTranVendAccrual = value
        End Set
    End Property
    Private m_APPRTranBulkRFQ As Boolean
    ''' <summary>
    ''' HasAnyPayablesReports tests this property.
    ''' </summary>
    Friend Property APPRTranBulkRFQ() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APPRTranBulkRFQ
            End If
        End Get
        Set(value As Boolean)
            m_APPRTranBulkRFQ = value
        End Set
    End Property

    Private m_APPRLists As Boolean
    ''' <summary>
    ''' HasAnyPayablesReports tests this property.
    ''' </summary>
    Friend Property APPRLists() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APPRLists
            End If
        End Get
        Set(value As Boolean)
            m_APPRLists = value
        End Set
    End Property

    Private m_APPRListsVendors As Boolean
    ''' <summary>
    ''' HasAnyPayablesReports tests this property.
    ''' </summary>
    Friend Property APPRListsVendors() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APPRListsVendors
            End If
        End Get
        Set(value As Boolean)
            m_APPRListsVendors = value
        End Set
    End Property

    Private m_APPRListsContacts As Boolean
    ''' <summary>
    ''' HasAnyPayablesReports tests this property.
    ''' </summary>
    Friend Property APPRListsContacts() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APPRListsContacts
            End If
        End Get
        Set(value As Boolean)
            m_APPRListsContacts = value
        End Set
    End Property

    Private m_APPRPendingPayments As Boolean
    ''' <summary>
    ''' HasAnyPayablesReports tests this property.
    ''' </summary>
    Friend Property APPRPendingPayments() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APPRPendingPayments
            End If
        End Get
        Set(value As Boolean)
            m_APPRPendingPayments = value
        End Set
    End Property
    Private m_APPRTranPurchaseTargets As Boolean
    ''' <summary>
    ''' HasAnyPayablesReports tests this property.
    ''' </summary>
    Friend Property APPRTranPurchaseTargets() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APPRTranPurchaseTargets
            End If
        End Get
        Set(value As Boolean)
            m_APPRTranPurchaseTargets = value
        End Set
    End Property
    Private m_APBudgetAnalysis As Boolean
    ''' <summary>
    ''' Seventeenth test in HasAnyPayablesReports.
    ''' </summary>
    Friend Property APBudgetAnalysis() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APBudgetAnalysis
            End If
        End Get
        Set(value As Boolean)
            m_APBudgetAnalysis = value
        End Set
    End Property

    ''' <summary>
    ''' Tests eighteen flags. The first seventeen are the report flags above; the last is
    ''' APPRBudOnPRApproval from the Accounts Payable region. APPaymentsReports,
    ''' APTransactionsReports and APPRTranInvoiceDocs are not tested.
    ''' </summary>
    Friend ReadOnly Property HasAnyPayablesReports() As Boolean
        Get

            If Me.APPR = True Then
                Return True
            ElseIf Me.APPRFin = True Then
                Return True
            ElseIf Me.APPRFinVendorAged = True Then
                Return True
            ElseIf Me.APPRTran = True Then
                Return True
            ElseIf Me.APPRTranVendorPurchases = True Then
                Return True
            ElseIf Me.APPRTranPendingPurchaseOrders = True Then
                Return True
            ElseIf Me.APPRTranPendingPurchaseReq = True Then
                Return True
            ElseIf Me.APPRTranVendorTran = True Then
                Return True
            ElseIf Me.APETIMSPurchasesTrans = True Then
                Return True
            ElseIf Me.APPRTranVendAccrual = True Then
                Return True
            ElseIf Me.APPRTranBulkRFQ = True Then
                Return True
            ElseIf Me.APPRLists = True Then
                Return True
            ElseIf Me.APPRListsVendors = True Then
                Return True
            ElseIf Me.APPRListsContacts = True Then
                Return True
            ElseIf Me.APPRPendingPayments = True Then
                Return True
            ElseIf Me.APPRTranPurchaseTargets = True Then
                Return True
            ElseIf Me.APBudgetAnalysis = True Then
                Return True
            ElseIf Me.APPRBudOnPRApproval = True Then
                ' APPRBudOnPRApproval, so one stored right counts toward both this aggregate and
                ' HasAnyAP.
                Return True

            Else
                ' Reached only for a non-admin with all eighteen tested flags False.
                Return False
            End If
        End Get
    End Property


    Private m_APPaymentsReports As Boolean
    ''' <summary>
    ''' Not tested by HasAnyPayablesReports.
    ''' </summary>
    Friend Property APPaymentsReports() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APPaymentsReports
            End If
        End Get
        Set(value As Boolean)
            m_APPaymentsReports = value
        End Set
    End Property

    Private m_APTransactionsReports As Boolean
    ''' <summary>
    ''' Not tested by any aggregate.
    ''' </summary>
    Friend Property APTransactionsReports() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_APTransactionsReports
            End If

        End Get
        Set(value As Boolean)
            m_APTransactionsReports = value
        End Set
    End Property

#End Region
#Region "AR Reports"

    Private m_ARRR As Boolean
    ''' <summary>
    ''' First test in HasAnyReceivablesReports.
    ''' </summary>
    Friend Property ARRR() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARRR
            End If
        End Get
        Set(value As Boolean)
            m_ARRR = value
        End Set
    End Property

    Private m_ARRRFin As Boolean
    ''' <summary>
    ''' HasAnyReceivablesReports tests this property.
    ''' </summary>
    Friend Property ARRRFin() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARRRFin
            End If
        End Get
        Set(value As Boolean)
            m_ARRRFin = value
        End Set
    End Property

    Private m_ARRRFinCustAged As Boolean
    ''' <summary>
    ''' HasAnyReceivablesReports tests this property.
    ''' </summary>
    Friend Property ARRRFinCustAged() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARRRFinCustAged
            End If
        End Get
        Set(value As Boolean)
            m_ARRRFinCustAged = value
        End Set
    End Property

    Private m_ARRRFinCallSheet As Boolean
    ''' <summary>
    ''' HasAnyReceivablesReports tests this property.
    ''' </summary>
    Friend Property ARRRFinCallSheet() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARRRFinCallSheet
            End If
        End Get
        Set(value As Boolean)
            m_ARRRFinCallSheet = value
        End Set
    End Property

    Private m_ARRRFinCustStatements As Boolean
    ''' <summary>
    ''' HasAnyReceivablesReports tests this property.
    ''' </summary>
    Friend Property ARRRFinCustStatements() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARRRFinCustStatements
            End If
        End Get
        Set(value As Boolean)
            m_ARRRFinCustStatements = value
        End Set
    End Property

    Private m_ARRRFinSalesStatements As Boolean
    ''' <summary>
    ''' HasAnyReceivablesReports tests this property.
    ''' </summary>
    Friend Property ARRRFinSalesStatements() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARRRFinSalesStatements
            End If
        End Get
        Set(value As Boolean)
            m_ARRRFinSalesStatements = value
        End Set
    End Property


    Private m_ARRRFinInvoiceGP As Boolean
    ''' <summary>
    ''' HasAnyReceivablesReports tests this property.
    ''' </summary>
    Friend Property ARRRFinInvoiceGP() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARRRFinInvoiceGP
            End If
        End Get
        Set(value As Boolean)
            m_ARRRFinInvoiceGP = value
        End Set
    End Property
    Private m_ARRRFinCustProfiability As Boolean
    ''' <summary>
    ''' Name used as it stands in both field and property. HasAnyReceivablesReports tests it under
    ''' this spelling.
    ''' </summary>
    Friend Property ARRRFinCustProfiability() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARRRFinCustProfiability
            End If
        End Get
        Set(value As Boolean)
            m_ARRRFinCustProfiability = value
        End Set
    End Property

    Private m_ARRRFinCustSalesTargets As Boolean
    ''' <summary>
    ''' HasAnyReceivablesReports tests this property.
    ''' </summary>
    Friend Property ARRRFinCustSalesTargets() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARRRFinCustSalesTargets
            End If
        End Get
        Set(value As Boolean)
            m_ARRRFinCustSalesTargets = value
        End Set
    End Property

    Private m_ARRRFinCustSalesTrends As Boolean
    ''' <summary>
    ''' HasAnyReceivablesReports tests this property.
    ''' </summary>
    Friend Property ARRRFinCustSalesTrends() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARRRFinCustSalesTrends
            End If
        End Get
        Set(value As Boolean)
            m_ARRRFinCustSalesTrends = value
        End Set
    End Property

    Private m_ARRRFinSPPerf As Boolean
    ''' <summary>
    ''' HasAnyReceivablesReports tests this property.
    ''' </summary>
    Friend Property ARRRFinSPPerf() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARRRFinSPPerf
            End If
        End Get
        Set(value As Boolean)
            m_ARRRFinSPPerf = value
        End Set
    End Property

    Private m_ARRRFinSPTargets As Boolean
    ''' <summary>
    ''' Twelfth test in HasAnyReceivablesReports, the last of the Fin group there.
    ''' </summary>
    Friend Property ARRRFinSPTargets() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARRRFinSPTargets
            End If
        End Get
        Set(value As Boolean)
            m_ARRRFinSPTargets = value
        End Set
    End Property

    Private m_ARRRTran As Boolean
    ''' <summary>
    ''' HasAnyReceivablesReports tests this property, the first of the Tran group.
    ''' </summary>
    Friend Property ARRRTran() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARRRTran
            End If
        End Get
        Set(value As Boolean)
            m_ARRRTran = value
        End Set
    End Property

    Private m_ARRRTranCustSales As Boolean
    ''' <summary>
    ''' HasAnyReceivablesReports tests this property.
    ''' </summary>
    Friend Property ARRRTranCustSales() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARRRTranCustSales
            End If
        End Get
        Set(value As Boolean)
            m_ARRRTranCustSales = value
        End Set
    End Property

    Private m_ARRRTranSalesSummary As Boolean
    ''' <summary>
    ''' HasAnyReceivablesReports tests this property.
    ''' </summary>
    Friend Property ARRRTranSalesSummary() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARRRTranSalesSummary
            End If
        End Get
        Set(value As Boolean)
            m_ARRRTranSalesSummary = value
        End Set
    End Property

    Private m_ARRRTranSPSales As Boolean
    ''' <summary>
    ''' HasAnyReceivablesReports tests this property.
    ''' </summary>
    Friend Property ARRRTranSPSales() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARRRTranSPSales
            End If
        End Get
        Set(value As Boolean)
            m_ARRRTranSPSales = value
        End Set
    End Property

    Private m_ARRRTranSPMissing As Boolean
    ''' <summary>
    ''' HasAnyReceivablesReports tests this property.
    ''' </summary>
    Friend Property ARRRTranSPMissing() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARRRTranSPMissing
            End If
        End Get
        Set(value As Boolean)
            m_ARRRTranSPMissing = value
        End Set
    End Property

    Private m_ARRRTranInvoiceDocs As Boolean
    ''' <summary>
    ''' HasAnyReceivablesReports tests this property.
    ''' </summary>
    Friend Property ARRRTranInvoiceDocs() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARRRTranInvoiceDocs
            End If
        End Get
        Set(value As Boolean)
            m_ARRRTranInvoiceDocs = value
        End Set
    End Property

    Private m_ARRRTranCashUp As Boolean
    ''' <summary>
    ''' HasAnyReceivablesReports tests this property.
    ''' </summary>
    Friend Property ARRRTranCashUp() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARRRTranCashUp
            End If
        End Get
        Set(value As Boolean)
            m_ARRRTranCashUp = value
        End Set
    End Property

    Private m_ARRRTranPendingSalesOrders As Boolean
    ''' <summary>
    ''' HasAnyReceivablesReports tests this property.
    ''' </summary>
    Friend Property ARRRTranPendingSalesOrders() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARRRTranPendingSalesOrders
            End If
        End Get
        Set(value As Boolean)
            m_ARRRTranPendingSalesOrders = value
        End Set
    End Property

    Private m_ARRRTranClosedSalesOrders As Boolean
    ''' <summary>
    ''' HasAnyReceivablesReports tests this property.
    ''' </summary>
    Friend Property ARRRTranClosedSalesOrders() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARRRTranClosedSalesOrders
            End If
        End Get
        Set(value As Boolean)
            m_ARRRTranClosedSalesOrders = value
        End Set
    End Property

    Private m_ARRRTranCredits As Boolean
    ''' <summary>
    ''' HasAnyReceivablesReports tests this property.
    ''' </summary>
    Friend Property ARRRTranCredits() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARRRTranCredits
            End If
        End Get
        Set(value As Boolean)
            m_ARRRTranCredits = value
        End Set
    End Property

    Private m_ARRRTranCustTran As Boolean
    ''' <summary>
    ''' HasAnyReceivablesReports tests this property.
    ''' </summary>
    Friend Property ARRRTranCustTran() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARRRTranCustTran
            End If
        End Get
        Set(value As Boolean)
            m_ARRRTranCustTran = value
        End Set
    End Property

    Private m_ARRRTranOpenQuotes As Boolean
    ''' <summary>
    ''' HasAnyReceivablesReports tests this property.
    ''' </summary>
    Friend Property ARRRTranOpenQuotes() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARRRTranOpenQuotes
            End If
        End Get
        Set(value As Boolean)
            m_ARRRTranOpenQuotes = value
        End Set
    End Property

    Private m_ARRRTranMatrixTypeChangeLog As Boolean
    ''' <summary>
    ''' HasAnyReceivablesReports tests this property.
    ''' </summary>
    Friend Property ARRRTranMatrixTypeChangeLog() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARRRTranMatrixTypeChangeLog
            End If
        End Get
        Set(value As Boolean)
            m_ARRRTranMatrixTypeChangeLog = value
        End Set
    End Property
    Private m_ARRRTranRecurringInvoice As Boolean
    ''' <summary>
    ''' HasAnyReceivablesReports tests this property near the end of its chain, after the list
    ''' flags.
    ''' </summary>
    Friend Property ARRRTranRecurringInvoice() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARRRTranRecurringInvoice
            End If
        End Get
        Set(value As Boolean)
            m_ARRRTranRecurringInvoice = value
        End Set
    End Property

    Private m_ARRRTranContractExpiry As Boolean
    ''' <summary>
    ''' HasAnyReceivablesReports tests this property.
    ''' </summary>
    Friend Property ARRRTranContractExpiry() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARRRTranContractExpiry
            End If
        End Get
        Set(value As Boolean)
            m_ARRRTranContractExpiry = value
        End Set
    End Property


    Private m_ARRRTranContractReconciliation As Boolean
    ''' <summary>
    ''' HasAnyReceivablesReports tests this property.
    ''' </summary>
    Friend Property ARRRTranContractReconciliation() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARRRTranContractReconciliation
            End If
        End Get
        Set(value As Boolean)
            m_ARRRTranContractReconciliation = value
        End Set
    End Property

    Private m_ARRRLists As Boolean
    ''' <summary>
    ''' HasAnyReceivablesReports tests this property, the first of the Lists group.
    ''' </summary>
    Friend Property ARRRLists() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARRRLists
            End If
        End Get
        Set(value As Boolean)
            m_ARRRLists = value
        End Set
    End Property

    Private m_ARRRListsPricelist As Boolean
    ''' <summary>
    ''' HasAnyReceivablesReports tests this property.
    ''' </summary>
    Friend Property ARRRListsPricelist() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARRRListsPricelist
            End If
        End Get
        Set(value As Boolean)
            m_ARRRListsPricelist = value
        End Set
    End Property

    Private m_ARRRListsCustomers As Boolean
    ''' <summary>
    ''' HasAnyReceivablesReports tests this property.
    ''' </summary>
    Friend Property ARRRListsCustomers() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARRRListsCustomers
            End If
        End Get
        Set(value As Boolean)
            m_ARRRListsCustomers = value
        End Set
    End Property

    Private m_ARRRListsSalesPersons As Boolean
    ''' <summary>
    ''' HasAnyReceivablesReports tests this property.
    ''' </summary>
    Friend Property ARRRListsSalesPersons() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARRRListsSalesPersons
            End If
        End Get
        Set(value As Boolean)
            m_ARRRListsSalesPersons = value
        End Set
    End Property

    Private m_ARRRListsContactsList As Boolean
    ''' <summary>
    ''' HasAnyReceivablesReports tests this property.
    ''' </summary>
    Friend Property ARRRListsContactsList() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARRRListsContactsList
            End If
        End Get
        Set(value As Boolean)
            m_ARRRListsContactsList = value
        End Set
    End Property

    Private m_ARRRTranCustAccrual As Boolean
    ''' <summary>
    ''' HasAnyReceivablesReports tests this property.
    ''' </summary>
    Friend Property ARRRTranCustAccrual() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARRRTranCustAccrual
            End If
        End Get
        Set(value As Boolean)
            m_ARRRTranCustAccrual = value
        End Set
    End Property

    Private m_ARRRFinOrderStatement As Boolean
    ''' <summary>
    ''' HasAnyReceivablesReports tests this property.
    ''' </summary>
    Friend Property ARRRFinOrderStatement() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARRRFinOrderStatement
            End If
        End Get
        Set(value As Boolean)
            m_ARRRFinOrderStatement = value
        End Set
    End Property

    Private m_ARRRTranCancelSalesDocs As Boolean
    ''' <summary>
    ''' Last test in HasAnyReceivablesReports.
    ''' </summary>
    Friend Property ARRRTranCancelSalesDocs() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARRRTranCancelSalesDocs
            End If
        End Get
        Set(value As Boolean)
            m_ARRRTranCancelSalesDocs = value
        End Set
    End Property

    ''' <summary>
    ''' Tests 36 report flags. Its order is not declaration order: the recurring invoice, contract,
    ''' accrual, order statement and cancelled document flags come after the Lists group.
    ''' ARReceiptsReports and ARTransactionsReports are not tested.
    ''' </summary>
    Friend ReadOnly Property HasAnyReceivablesReports() As Boolean
        Get

            If Me.ARRR = True Then
                Return True
            ElseIf Me.ARRRFin = True Then
                Return True
            ElseIf Me.ARRRFinCustAged = True Then
                Return True
            ElseIf Me.ARRRFinCallSheet = True Then
                Return True
            ElseIf Me.ARRRFinCustStatements = True Then
                Return True
            ElseIf Me.ARRRFinSalesStatements = True Then
                Return True
            ElseIf Me.ARRRFinInvoiceGP = True Then
                Return True
            ElseIf Me.ARRRFinCustProfiability = True Then
                Return True
            ElseIf Me.ARRRFinCustSalesTargets = True Then
                Return True
            ElseIf Me.ARRRFinCustSalesTrends = True Then
                Return True
            ElseIf Me.ARRRFinSPPerf = True Then
                Return True
            ElseIf Me.ARRRFinSPTargets = True Then
                Return True
            ElseIf Me.ARRRTran = True Then
                Return True
            ElseIf Me.ARRRTranCustSales = True Then
                Return True
            ElseIf Me.ARRRTranSalesSummary = True Then
                Return True
            ElseIf Me.ARRRTranSPSales = True Then
                Return True
            ElseIf Me.ARRRTranSPMissing = True Then
                Return True
            ElseIf Me.ARRRTranInvoiceDocs = True Then
                Return True
            ElseIf Me.ARRRTranCashUp = True Then
                Return True
            ElseIf Me.ARRRTranPendingSalesOrders = True Then
                Return True
            ElseIf Me.ARRRTranClosedSalesOrders = True Then
                Return True
            ElseIf Me.ARRRTranCredits = True Then
                Return True
            ElseIf Me.ARRRTranCustTran = True Then
                Return True
            ElseIf Me.ARRRTranOpenQuotes = True Then
                Return True
            ElseIf Me.ARRRTranMatrixTypeChangeLog = True Then
                Return True
            ElseIf Me.ARRRLists = True Then
                Return True
            ElseIf Me.ARRRListsPricelist = True Then
                Return True
            ElseIf Me.ARRRListsCustomers = True Then
                Return True
            ElseIf Me.ARRRListsSalesPersons = True Then
                Return True
            ElseIf Me.ARRRListsContactsList = True Then
                Return True
            ElseIf Me.ARRRTranCustAccrual = True Then
                Return True
            ElseIf Me.ARRRTranRecurringInvoice = True Then
                Return True
            ElseIf Me.ARRRTranContractExpiry = True Then
                Return True
            ElseIf Me.ARRRTranContractReconciliation = True Then
                Return True
            ElseIf Me.ARRRFinOrderStatement = True Then
                Return True
            ElseIf Me.ARRRTranCancelSalesDocs = True Then
                Return True
            Else
                ' Reached only for a non-admin with all 36 tested flags False.
                Return False
            End If
        End Get
    End Property

    Private m_ARReceiptsReports As Boolean
    ''' <summary>
    ''' Not tested by HasAnyReceivablesReports.
    ''' </summary>
    Friend Property ARReceiptsReports() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARReceiptsReports
            End If
        End Get
        Set(value As Boolean)
            m_ARReceiptsReports = value
        End Set
    End Property

    Private m_ARTransactionsReports As Boolean
    ''' <summary>
    ''' Not tested by any aggregate.
    ''' </summary>
    Friend Property ARTransactionsReports() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ARTransactionsReports
            End If
        End Get
        Set(value As Boolean)
            m_ARTransactionsReports = value
        End Set
    End Property


#End Region
#Region "Inventory Reports"

    Private m_IR As Boolean
    ''' <summary>
    ''' First test in HasAnyInventoryReports.
    ''' </summary>
    Friend Property IR() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IR
            End If
        End Get
        Set(value As Boolean)
            m_IR = value
        End Set
    End Property

    Private m_IRFin As Boolean
    ''' <summary>
    ''' HasAnyInventoryReports tests this property.
    ''' </summary>
    Friend Property IRFin() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IRFin
            End If
        End Get
        Set(value As Boolean)
            m_IRFin = value
        End Set
    End Property

    Private m_IRFinInvAged As Boolean
    ''' <summary>
    ''' HasAnyInventoryReports tests this property.
    ''' </summary>
    Friend Property IRFinInvAged() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IRFinInvAged
            End If
        End Get
        Set(value As Boolean)
            m_IRFinInvAged = value
        End Set
    End Property

    Private m_IRFinInvValuation As Boolean
    ''' <summary>
    ''' HasAnyInventoryReports tests this property.
    ''' </summary>
    Friend Property IRFinInvValuation() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IRFinInvValuation
            End If
        End Get
        Set(value As Boolean)
            m_IRFinInvValuation = value
        End Set
    End Property

    Private m_IRRepackaging As Boolean
    ''' <summary>
    ''' Not tested by HasAnyInventoryReports, unlike the report flags around it.
    ''' </summary>
    Friend Property IRRepackaging() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IRRepackaging
            End If
        End Get
        Set(value As Boolean)
            m_IRRepackaging = value
        End Set
    End Property

    Private m_IRFinLocSum As Boolean
    ''' <summary>
    ''' HasAnyInventoryReports tests this property.
    ''' </summary>
    Friend Property IRFinLocSum() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IRFinLocSum
            End If
        End Get
        Set(value As Boolean)
            m_IRFinLocSum = value
        End Set
    End Property

    Private m_IRFinInvLoc As Boolean
    ''' <summary>
    ''' HasAnyInventoryReports tests this property.
    ''' </summary>
    Friend Property IRFinInvLoc() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IRFinInvLoc
            End If

        End Get
        Set(value As Boolean)
            m_IRFinInvLoc = value
        End Set
    End Property

    Private m_IRFinQuantity As Boolean
    ''' <summary>
    ''' HasAnyInventoryReports tests this property.
    ''' </summary>
    Friend Property IRFinQuantity() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IRFinQuantity
            End If
        End Get
        Set(value As Boolean)
            m_IRFinQuantity = value
        End Set
    End Property
    Private m_IRFinQuantityLoc As Boolean
    ''' <summary>
    ''' HasAnyInventoryReports tests this property.
    ''' </summary>
    Friend Property IRFinQuantityLoc() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IRFinQuantityLoc
            End If
        End Get
        Set(value As Boolean)
            m_IRFinQuantityLoc = value
        End Set
    End Property

    Private m_IRFinInvSalesTargets As Boolean
    ''' <summary>
    ''' HasAnyInventoryReports tests this property.
    ''' </summary>
    Friend Property IRFinInvSalesTargets() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IRFinInvSalesTargets
            End If
        End Get
        Set(value As Boolean)
            m_IRFinInvSalesTargets = value
        End Set
    End Property

    Private m_IRFinInvCostAnalysis As Boolean
    ''' <summary>
    ''' HasAnyInventoryReports tests this property.
    ''' </summary>
    Friend Property IRFinInvCostAnalysis() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IRFinInvCostAnalysis
            End If
        End Get
        Set(value As Boolean)
            m_IRFinInvCostAnalysis = value
        End Set
    End Property

    Private m_IRTran As Boolean
    ''' <summary>
    ''' HasAnyInventoryReports tests this property.
    ''' </summary>
    Friend Property IRTran() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IRTran
            End If
        End Get
        Set(value As Boolean)
            m_IRTran = value
        End Set
    End Property

    Private m_IRTranInvSales As Boolean
    ''' <summary>
    ''' HasAnyInventoryReports tests this property.
    ''' </summary>
    Friend Property IRTranInvSales() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IRTranInvSales
            End If
        End Get
        Set(value As Boolean)
            m_IRTranInvSales = value
        End Set
    End Property

    Private m_IRTranInvTran As Boolean
    ''' <summary>
    ''' HasAnyInventoryReports tests this property.
    ''' </summary>
    Friend Property IRTranInvTran() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IRTranInvTran
            End If
        End Get
        Set(value As Boolean)
            m_IRTranInvTran = value
        End Set
    End Property

    Private m_IRTranInvLedger As Boolean
    ''' <summary>
    ''' HasAnyInventoryReports tests this property.
    ''' </summary>
    Friend Property IRTranInvLedger() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IRTranInvLedger
            End If
        End Get
        Set(value As Boolean)
            m_IRTranInvLedger = value
        End Set
    End Property

    Private m_IRTranInvLedgerLoc As Boolean
    ''' <summary>
    ''' HasAnyInventoryReports tests this property.
    ''' </summary>
    Friend Property IRTranInvLedgerLoc() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IRTranInvLedgerLoc
            End If
        End Get
        Set(value As Boolean)
            m_IRTranInvLedgerLoc = value
        End Set
    End Property

    Private m_IRTranNegInvCorrections As Boolean
    ''' <summary>
    ''' HasAnyInventoryReports tests this property.
    ''' </summary>
    Friend Property IRTranNegInvCorrections() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IRTranNegInvCorrections
            End If
        End Get
        Set(value As Boolean)
            m_IRTranNegInvCorrections = value
        End Set
    End Property

    Private m_IRTranPricelistChangeLog As Boolean
    ''' <summary>
    ''' HasAnyInventoryReports tests this property.
    ''' </summary>
    Friend Property IRTranPricelistChangeLog() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IRTranPricelistChangeLog
            End If
        End Get
        Set(value As Boolean)
            m_IRTranPricelistChangeLog = value
        End Set
    End Property

    Private m_IRTranSegInvMovement As Boolean
    ''' <summary>
    ''' HasAnyInventoryReports tests this property.
    ''' </summary>
    Friend Property IRTranSegInvMovement() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IRTranSegInvMovement
            End If
        End Get
        Set(value As Boolean)
            m_IRTranSegInvMovement = value
        End Set
    End Property

    Private m_IRTranSegInvSales As Boolean
    ''' <summary>
    ''' HasAnyInventoryReports tests this property.
    ''' </summary>
    Friend Property IRTranSegInvSales() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IRTranSegInvSales
            End If
        End Get
        Set(value As Boolean)
            m_IRTranSegInvSales = value
        End Set
    End Property

    Private m_IRTranSerializedItemTracking As Boolean
    ''' <summary>
    ''' HasAnyInventoryReports tests this property.
    ''' </summary>
    Friend Property IRTranSerializedItemTracking() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IRTranSerializedItemTracking
            End If
        End Get
        Set(value As Boolean)
            m_IRTranSerializedItemTracking = value
        End Set
    End Property

    Private m_IRTranLotNumMovement As Boolean
    ''' <summary>
    ''' HasAnyInventoryReports tests this property near the end, after the Lists group.
    ''' </summary>
    Friend Property IRTranLotNumMovement() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IRTranLotNumMovement
            End If
        End Get
        Set(value As Boolean)
            m_IRTranLotNumMovement = value
        End Set
    End Property

    Private m_IRTranBillOfMaterials As Boolean
    ''' <summary>
    ''' HasAnyInventoryReports tests this property.
    ''' </summary>
    Friend Property IRTranBillOfMaterials() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IRTranBillOfMaterials
            End If
        End Get
        Set(value As Boolean)
            m_IRTranBillOfMaterials = value
        End Set
    End Property

    Private m_IRTranInvEfficiency As Boolean
    ''' <summary>
    ''' HasAnyInventoryReports tests this property.
    ''' </summary>
    Friend Property IRTranInvEfficiency() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IRTranInvEfficiency
            End If
        End Get
        Set(value As Boolean)
            m_IRTranInvEfficiency = value
        End Set
    End Property

    Private m_IRLists As Boolean
    ''' <summary>
    ''' HasAnyInventoryReports tests this property.
    ''' </summary>
    Friend Property IRLists() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IRLists
            End If
        End Get
        Set(value As Boolean)
            m_IRLists = value
        End Set
    End Property

    Private m_IRListsPricing As Boolean
    ''' <summary>
    ''' HasAnyInventoryReports tests this property.
    ''' </summary>
    Friend Property IRListsPricing() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IRListsPricing
            End If
        End Get
        Set(value As Boolean)
            m_IRListsPricing = value
        End Set
    End Property

    Private m_IRListsInventory As Boolean
    ''' <summary>
    ''' HasAnyInventoryReports tests this property.
    ''' </summary>
    Friend Property IRListsInventory() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IRListsInventory
            End If
        End Get
        Set(value As Boolean)
            m_IRListsInventory = value
        End Set
    End Property

    Private m_IRListsStockCountSheets As Boolean
    ''' <summary>
    ''' HasAnyInventoryReports tests this property.
    ''' </summary>
    Friend Property IRListsStockCountSheets() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IRListsStockCountSheets
            End If
        End Get
        Set(value As Boolean)
            m_IRListsStockCountSheets = value
        End Set
    End Property

    Private m_IRListsAdjustments As Boolean
    ''' <summary>
    ''' HasAnyInventoryReports tests this property.
    ''' </summary>
    Friend Property IRListsAdjustments() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IRListsAdjustments
            End If
        End Get
        Set(value As Boolean)
            m_IRListsAdjustments = value
        End Set
    End Property
    Private m_IRListsInvIntReq As Boolean
    ''' <summary>
    ''' Not tested by HasAnyInventoryReports.
    ''' </summary>
    Friend Property IRListsInvIntReq() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IRListsInvIntReq
            End If
        End Get
        Set(value As Boolean)
            m_IRListsInvIntReq = value
        End Set
    End Property
    Private m_IRListsItemWhereUsed As Boolean
    ''' <summary>
    ''' HasAnyInventoryReports tests this property.
    ''' </summary>
    Friend Property IRListsItemWhereUsed() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IRListsItemWhereUsed
            End If
        End Get
        Set(value As Boolean)
            m_IRListsItemWhereUsed = value
        End Set
    End Property
    Private m_IRListsProductionSchedule As Boolean
    ''' <summary>
    ''' HasAnyInventoryReports tests this property.
    ''' </summary>
    Friend Property IRListsProductionSchedule() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IRListsProductionSchedule
            End If
        End Get
        Set(value As Boolean)
            m_IRListsProductionSchedule = value
        End Set
    End Property
    Private m_IRFinInvBin As Boolean
    ''' <summary>
    ''' HasAnyInventoryReports tests this property, just before the IBT report flag.
    ''' </summary>
    Friend Property IRFinInvBin() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_IRFinInvBin
            End If
        End Get
        Set(value As Boolean)
            m_IRFinInvBin = value
        End Set
    End Property

    ''' <summary>
    ''' Tests 32 flags: the report flags of this region except IRRepackaging, IRListsInvIntReq,
    ''' ISalesReports and ITransactionsReports, plus IBTGoodsInTransitReport from the Inventory
    ''' region as its last test.
    ''' </summary>
    Friend ReadOnly Property HasAnyInventoryReports() As Boolean
        Get
            If Me.IR = True Then
                Return True
            ElseIf Me.IRFin = True Then
                Return True
            ElseIf Me.IRFinInvAged = True Then
                Return True
            ElseIf Me.IRFinInvValuation = True Then
                Return True
            ElseIf Me.IRFinLocSum = True Then
                Return True
            ElseIf Me.IRFinInvLoc = True Then
                Return True
            ElseIf Me.IRFinQuantity = True Then
                Return True
            ElseIf Me.IRFinQuantityLoc = True Then
                Return True
            ElseIf Me.IRFinInvSalesTargets = True Then
                Return True
            ElseIf Me.IRFinInvCostAnalysis = True Then
                Return True
            ElseIf Me.IRTran = True Then
                Return True
            ElseIf Me.IRTranInvSales = True Then
                Return True
            ElseIf Me.IRTranInvTran = True Then
                Return True
            ElseIf Me.IRTranInvLedger = True Then
                Return True
            ElseIf Me.IRTranInvLedgerLoc = True Then
                Return True
            ElseIf Me.IRTranNegInvCorrections = True Then
                Return True
            ElseIf Me.IRTranPricelistChangeLog = True Then
                Return True
            ElseIf Me.IRTranSegInvMovement = True Then
                Return True
            ElseIf Me.IRTranSegInvSales = True Then
                Return True
            ElseIf Me.IRTranSerializedItemTracking = True Then
                Return True
            ElseIf Me.IRTranBillOfMaterials = True Then
                Return True
            ElseIf Me.IRTranInvEfficiency = True Then
                Return True
            ElseIf Me.IRLists = True Then
                Return True
            ElseIf Me.IRListsPricing = True Then
                Return True
            ElseIf Me.IRListsInventory = True Then
                Return True
            ElseIf Me.IRListsStockCountSheets = True Then
                Return True
            ElseIf Me.IRListsAdjustments = True Then
                Return True
            ElseIf Me.IRListsItemWhereUsed = True Then
                Return True
            ElseIf Me.IRListsProductionSchedule = True Then
                Return True
            ElseIf Me.IRTranLotNumMovement = True Then
                Return True
            ElseIf Me.IRFinInvBin = True Then
                Return True
            ElseIf Me.IBTGoodsInTransitReport = True Then
                Return True
            Else
                ' Reached only for a non-admin with all 32 tested flags False.
                Return False
            End If
        End Get
    End Property

    Private m_ISalesReports As Boolean
    ''' <summary>
    ''' Not tested by any aggregate.
    ''' </summary>
    Friend Property ISalesReports() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ISalesReports
            End If
        End Get
        Set(value As Boolean)
            m_ISalesReports = value
        End Set
    End Property

    Private m_ITransactionsReports As Boolean
    ''' <summary>
    ''' Not tested by any aggregate.
    ''' </summary>
    Friend Property ITransactionsReports() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_ITransactionsReports
            End If
        End Get
        Set(value As Boolean)
            m_ITransactionsReports = value
        End Set
    End Property

#End Region

#Region "Warehouse Reports"

    Private m_WR As Boolean
    ''' <summary>
    ''' First test in HasAnyWarehouseReports.
    ''' </summary>
    Friend Property WR() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WR
            End If
        End Get
        Set(value As Boolean)
            m_WR = value
        End Set
    End Property

    Private m_WROrders As Boolean
    ''' <summary>
    ''' Second test in HasAnyWarehouseReports.
    ''' </summary>
    Friend Property WROrders() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WROrders
            End If
        End Get
        Set(value As Boolean)
            m_WROrders = value
        End Set
    End Property

    Private m_WROrdersPendingPurchaseOrders As Boolean
    ''' <summary>
    ''' HasAnyWarehouseReports tests this property.
    ''' </summary>
    Friend Property WROrdersPendingPurchaseOrders() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WROrdersPendingPurchaseOrders
            End If
        End Get
        Set(value As Boolean)
            m_WROrdersPendingPurchaseOrders = value
        End Set
    End Property

    Private m_WROrdersPendingSalesOrders As Boolean
    ''' <summary>
    ''' HasAnyWarehouseReports tests this property.
    ''' </summary>
    Friend Property WROrdersPendingSalesOrders() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WROrdersPendingSalesOrders
            End If
        End Get
        Set(value As Boolean)
            m_WROrdersPendingSalesOrders = value
        End Set
    End Property

    ''' <summary>
    ''' Tests the four warehouse report flags above plus WRShipmentReport, which is declared in the
    ''' Workshop Reports region. A rename or move there has to keep this reference in step.
    ''' </summary>
    Friend ReadOnly Property HasAnyWarehouseReports() As Boolean
        Get
            If Me.WR = True Then
                Return True
            ElseIf Me.WROrders = True Then
                Return True
            ElseIf Me.WROrdersPendingPurchaseOrders = True Then
                Return True
            ElseIf Me.WROrdersPendingSalesOrders = True Then
                Return True
            ElseIf Me.WRShipmentReport = True Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property


#End Region
#Region "POS Reports"

    Private m_POSR As Boolean
    ''' <summary>
    ''' First test in HasAnyPOSReports.
    ''' </summary>
    Friend Property POSR() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_POSR
            End If
        End Get
        Set(value As Boolean)
            m_POSR = value
        End Set
    End Property

    Private m_POSRFin As Boolean
    ''' <summary>
    ''' HasAnyPOSReports tests this property.
    ''' </summary>
    Friend Property POSRFin() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_POSRFin
            End If
        End Get
        Set(value As Boolean)
            m_POSRFin = value
        End Set
    End Property

    Private m_POSRFinDrawerClosing As Boolean
    ''' <summary>
    ''' HasAnyPOSReports tests this property.
    ''' </summary>
    Friend Property POSRFinDrawerClosing() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_POSRFinDrawerClosing
            End If
        End Get
        Set(value As Boolean)
            m_POSRFinDrawerClosing = value
        End Set
    End Property

    Private m_POSRFinCashierVariance As Boolean
    ''' <summary>
    ''' HasAnyPOSReports tests this property.
    ''' </summary>
    Friend Property POSRFinCashierVariance() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_POSRFinCashierVariance
            End If
        End Get
        Set(value As Boolean)
            m_POSRFinCashierVariance = value
        End Set
    End Property

    Private m_POSRLists As Boolean
    ''' <summary>
    ''' HasAnyPOSReports tests this property.
    ''' </summary>
    Friend Property POSRLists() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_POSRLists
            End If
        End Get
        Set(value As Boolean)
            m_POSRLists = value
        End Set
    End Property

    Private m_POSRListsCashDrawers As Boolean
    ''' <summary>
    ''' Last test in HasAnyPOSReports.
    ''' </summary>
    Friend Property POSRListsCashDrawers() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_POSRListsCashDrawers
            End If
        End Get
        Set(value As Boolean)
            m_POSRListsCashDrawers = value
        End Set
    End Property

    ''' <summary>
    ''' Covers all six POS report flags, in declaration order.
    ''' </summary>
    Friend ReadOnly Property HasAnyPOSReports() As Boolean
        Get
            If Me.POSR = True Then
                Return True
            ElseIf Me.POSRFin = True Then
                Return True
            ElseIf Me.POSRFinDrawerClosing = True Then
                Return True
            ElseIf Me.POSRFinCashierVariance = True Then
                Return True
            ElseIf Me.POSRLists = True Then
                Return True
            ElseIf Me.POSRListsCashDrawers = True Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

#End Region
#Region "Business Reports"

    Private m_BR As Boolean
    ''' <summary>
    ''' First test in HasAnyBusinessReports.
    ''' </summary>
    Friend Property BR() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_BR
            End If
        End Get
        Set(value As Boolean)
            m_BR = value
        End Set
    End Property
    Private m_BRProj As Boolean
    ''' <summary>
    ''' HasAnyBusinessReports tests this property.
    ''' </summary>
    Friend Property BRProj() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_BRProj
            End If
        End Get
        Set(value As Boolean)
            m_BRProj = value
        End Set
    End Property
    Private m_BRProjTender As Boolean
    ''' <summary>
    ''' HasAnyBusinessReports tests this property.
    ''' </summary>
    Friend Property BRProjTender() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_BRProjTender
            End If
        End Get
        Set(value As Boolean)
            m_BRProjTender = value
        End Set
    End Property
    Private m_BRProjAlloc As Boolean
    ''' <summary>
    ''' HasAnyBusinessReports tests this property.
    ''' </summary>
    Friend Property BRProjAlloc() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_BRProjAlloc
            End If
        End Get
        Set(value As Boolean)
            m_BRProjAlloc = value
        End Set
    End Property
    Private m_BRProjMissingAllow As Boolean
    ''' <summary>
    ''' HasAnyBusinessReports tests this property.
    ''' </summary>
    Friend Property BRProjMissingAllow() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_BRProjMissingAllow
            End If
        End Get
        Set(value As Boolean)
            m_BRProjMissingAllow = value
        End Set
    End Property
    Private m_BRProjSalesMatrix As Boolean
    ''' <summary>
    ''' HasAnyBusinessReports tests this property.
    ''' </summary>
    Friend Property BRProjSalesMatrix() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_BRProjSalesMatrix
            End If
        End Get
        Set(value As Boolean)
            m_BRProjSalesMatrix = value
        End Set
    End Property
    Private m_BRProjPurchMatrix As Boolean
    ''' <summary>
    ''' HasAnyBusinessReports tests this property.
    ''' </summary>
    Friend Property BRProjPurchMatrix() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_BRProjPurchMatrix
            End If
        End Get
        Set(value As Boolean)
            m_BRProjPurchMatrix = value
        End Set
    End Property
    Private m_BRProjCombinedMatrix As Boolean
    ''' <summary>
    ''' HasAnyBusinessReports tests this property.
    ''' </summary>
    Friend Property BRProjCombinedMatrix() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_BRProjCombinedMatrix
            End If
        End Get
        Set(value As Boolean)
            m_BRProjCombinedMatrix = value
        End Set
    End Property
    Private m_BRProjActvsBudget As Boolean
    ''' <summary>
    ''' HasAnyBusinessReports tests this property.
    ''' </summary>
    Friend Property BRProjActvsBudget() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_BRProjActvsBudget
            End If
        End Get
        Set(value As Boolean)
            m_BRProjActvsBudget = value
        End Set
    End Property
    Private m_BRProjClaimStmnt As Boolean
    ''' <summary>
    ''' HasAnyBusinessReports tests this property.
    ''' </summary>
    Friend Property BRProjClaimStmnt() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_BRProjClaimStmnt
            End If
        End Get
        Set(value As Boolean)
            m_BRProjClaimStmnt = value
        End Set
    End Property

    Private m_BRAdmin As Boolean
    ''' <summary>
    ''' HasAnyBusinessReports tests this property.
    ''' </summary>
    Friend Property BRAdmin() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_BRAdmin
            End If
        End Get
        Set(value As Boolean)
            m_BRAdmin = value
        End Set
    End Property

    Private m_BRAdminHistory As Boolean
    ''' <summary>
    ''' HasAnyBusinessReports tests this property.
    ''' </summary>
    Friend Property BRAdminHistory() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_BRAdminHistory
            End If
        End Get
        Set(value As Boolean)
            m_BRAdminHistory = value
        End Set
    End Property
    Private m_BRProjResources As Boolean
    ''' <summary>
    ''' HasAnyBusinessReports tests this property.
    ''' </summary>
    Friend Property BRProjResources() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_BRProjResources
            End If
        End Get
        Set(value As Boolean)
            m_BRProjResources = value
        End Set
    End Property
    Private m_BRProjFinInfo As Boolean
    ''' <summary>
    ''' HasAnyBusinessReports tests this property.
    ''' </summary>
    Friend Property BRProjFinInfo() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_BRProjFinInfo
            End If
        End Get
        Set(value As Boolean)
            m_BRProjFinInfo = value
        End Set
    End Property
    Private m_BRProjChecklist As Boolean
    ''' <summary>
    ''' HasAnyBusinessReports tests this property.
    ''' </summary>
    Friend Property BRProjChecklist() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_BRProjChecklist
            End If
        End Get
        Set(value As Boolean)
            m_BRProjChecklist = value
        End Set
    End Property
    Private m_BRProjCashFlow As Boolean
    ''' <summary>
    ''' Last test in HasAnyBusinessReports, written without "= True".
    ''' </summary>
    Friend Property BRProjCashFlow() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_BRProjCashFlow
            End If
        End Get
        Set(value As Boolean)
            m_BRProjCashFlow = value
        End Set
    End Property
    ''' <summary>
    ''' Covers all sixteen Business Reports flags, in declaration order.
    ''' </summary>
    Friend ReadOnly Property HasAnyBusinessReports() As Boolean
        Get
            If Me.BR = True Then
                Return True
            ElseIf Me.BRProj = True Then
                Return True
            ElseIf Me.BRProjTender = True Then
                Return True
            ElseIf Me.BRProjAlloc = True Then
                Return True
            ElseIf Me.BRProjMissingAllow = True Then
                Return True
            ElseIf Me.BRProjSalesMatrix = True Then
                Return True
            ElseIf Me.BRProjPurchMatrix = True Then
                Return True
            ElseIf Me.BRProjCombinedMatrix = True Then
                Return True
            ElseIf Me.BRProjActvsBudget = True Then
                Return True
            ElseIf Me.BRProjClaimStmnt = True Then
                Return True
            ElseIf Me.BRAdmin = True Then
                Return True
            ElseIf Me.BRAdminHistory = True Then
                Return True
            ElseIf Me.BRProjResources = True Then
                Return True
            ElseIf Me.BRProjFinInfo = True Then
                Return True
            ElseIf Me.BRProjChecklist = True Then
                Return True
            ElseIf Me.BRProjCashFlow Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

#End Region
#Region "SMS Reports"

    Private m_SMSR As Boolean
    ''' <summary>
    ''' First test in HasAnySMSReports.
    ''' </summary>
    Friend Property SMSR() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_SMSR
            End If
        End Get
        Set(value As Boolean)
            m_SMSR = value
        End Set
    End Property

    Private m_SMSRLog As Boolean
    ''' <summary>
    ''' Second and last test in HasAnySMSReports.
    ''' </summary>
    Friend Property SMSRLog() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_SMSRLog
            End If
        End Get
        Set(value As Boolean)
            m_SMSRLog = value
        End Set
    End Property
    ''' <summary>
    ''' Declared Public where the other aggregates are Friend. The class is Friend, so callers
    ''' outside the assembly still cannot reach it.
    ''' </summary>
    Public ReadOnly Property HasAnySMSReports() As Boolean
        Get
            If Me.SMSR = True Then
                Return True
            ElseIf Me.SMSRLog = True Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

#End Region

#Region "Fixed Assets"

    ''' <summary>
    ''' Declared before the flags it reads, which VB allows. It covers all eight Fixed Assets flags,
    ''' not in declaration order. An admin returns at FADepreciateAsset.
    ''' </summary>
    Friend ReadOnly Property HasAnyFixedAssets() As Boolean
        Get
            If Me.FADepreciateAsset = True Then
                Return True
            ElseIf Me.FAAssetDisposal = True Then
                Return True
            ElseIf Me.FAAssets = True Then
                Return True
            ElseIf Me.FAAssetTypes = True Then
                Return True
            ElseIf Me.FADepreciationMethods = True Then
                Return True
            ElseIf Me.FACostTypes = True Then
                Return True
            ElseIf Me.FAAssetsBuilding = True Then
                Return True
            ElseIf Me.FADisposalMethods = True Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property
    ''' <summary>
    ''' Covers all ten Fixed Assets report flags. The order here differs from the declaration order
    ''' below.
    ''' </summary>
    Friend ReadOnly Property HasAnyFixedAssetsReports() As Boolean
        Get
            If Me.FAR = True Then
                Return True
            ElseIf Me.FARAssetEfficiency = True Then
                Return True
            ElseIf Me.FARAssetListing = True Then
                Return True
            ElseIf Me.FARAssetPurchases = True Then
                Return True
            ElseIf Me.FARAssetRegister = True Then
                Return True
            ElseIf Me.FARDepreciationListing = True Then
                Return True
            ElseIf Me.FARDisposals = True Then
                Return True
            ElseIf Me.FARLists = True Then
                Return True
            ElseIf Me.FARSummary = True Then
                Return True
            ElseIf Me.FARTran = True Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' The field is spelt Deprecate while the property is FADepreciateAsset. A rename has to follow
    ''' both spellings.
    ''' </summary>
    Private m_FADeprecateAsset As Boolean
    Friend Property FADepreciateAsset() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_FADeprecateAsset
            End If
        End Get
        Set(value As Boolean)
            m_FADeprecateAsset = value
        End Set
    End Property

    Private m_FAAssetDisposal As Boolean
    ''' <summary>
    ''' Second test in HasAnyFixedAssets.
    ''' </summary>
    Friend Property FAAssetDisposal() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_FAAssetDisposal
            End If
        End Get
        Set(value As Boolean)
            m_FAAssetDisposal = value
        End Set
    End Property

    Private m_FAAssets As Boolean
    ''' <summary>
    ''' Third test in HasAnyFixedAssets.
    ''' </summary>
    Friend Property FAAssets() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_FAAssets
            End If
        End Get
        Set(value As Boolean)
            m_FAAssets = value
        End Set
    End Property

    Private m_FAAssetTypes As Boolean
    ''' <summary>
    ''' Fourth test in HasAnyFixedAssets.
    ''' </summary>
    Friend Property FAAssetTypes() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_FAAssetTypes
            End If
        End Get
        Set(value As Boolean)
            m_FAAssetTypes = value
        End Set
    End Property

    ''' <summary>
    ''' The field is spelt Deprecation while the property is FADepreciationMethods.
    ''' </summary>
    Private m_FADeprecationMethods As Boolean
    Friend Property FADepreciationMethods() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_FADeprecationMethods
            End If
        End Get
        Set(value As Boolean)
            m_FADeprecationMethods = value
        End Set
    End Property

    Private m_FACostTypes As Boolean
    ''' <summary>
    ''' Sixth test in HasAnyFixedAssets.
    ''' </summary>
    Friend Property FACostTypes() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_FACostTypes
            End If
        End Get
        Set(value As Boolean)
            m_FACostTypes = value
        End Set
    End Property
    Private m_FADisposalMethods As Boolean
    ''' <summary>
    ''' Last test in HasAnyFixedAssets.
    ''' </summary>
    Friend Property FADisposalMethods() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_FADisposalMethods
            End If
        End Get
        Set(value As Boolean)
            m_FADisposalMethods = value
        End Set
    End Property

    Private m_FAAssetsBuilding As Boolean
    ''' <summary>
    ''' Seventh test in HasAnyFixedAssets.
    ''' </summary>
    Friend Property FAAssetsBuilding() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_FAAssetsBuilding
            End If
        End Get
        Set(value As Boolean)
            m_FAAssetsBuilding = value
        End Set
    End Property

    Private m_FAR As Boolean
    ''' <summary>
    ''' First test in HasAnyFixedAssetsReports.
    ''' </summary>
    Friend Property FAR() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_FAR
            End If
        End Get
        Set(value As Boolean)
            m_FAR = value
        End Set
    End Property

    Private m_FARTran As Boolean
    ''' <summary>
    ''' Last test in HasAnyFixedAssetsReports.
    ''' </summary>
    Friend Property FARTran() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_FARTran
            End If
        End Get
        Set(value As Boolean)
            m_FARTran = value
        End Set
    End Property

    Private m_FARLists As Boolean
    ''' <summary>
    ''' HasAnyFixedAssetsReports tests this property.
    ''' </summary>
    Friend Property FARLists() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_FARLists
            End If
        End Get
        Set(value As Boolean)
            m_FARLists = value
        End Set
    End Property
    Private m_FARSummary As Boolean
    ''' <summary>
    ''' HasAnyFixedAssetsReports tests this property.
    ''' </summary>
    Friend Property FARSummary() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_FARSummary
            End If
        End Get
        Set(value As Boolean)
            m_FARSummary = value
        End Set
    End Property
    Private m_FARAssetListing As Boolean
    ''' <summary>
    ''' HasAnyFixedAssetsReports tests this property.
    ''' </summary>
    Friend Property FARAssetListing() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_FARAssetListing
            End If
        End Get
        Set(value As Boolean)
            m_FARAssetListing = value
        End Set
    End Property

    Private m_FARDisposals As Boolean
    ''' <summary>
    ''' HasAnyFixedAssetsReports tests this property.
    ''' </summary>
    Friend Property FARDisposals() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_FARDisposals
            End If
        End Get
        Set(value As Boolean)
            m_FARDisposals = value
        End Set
    End Property
    Private m_FARDepreciationListing As Boolean
    ''' <summary>
    ''' HasAnyFixedAssetsReports tests this property.
    ''' </summary>
    Friend Property FARDepreciationListing() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_FARDepreciationListing
            End If
        End Get
        Set(value As Boolean)
            m_FARDepreciationListing = value
        End Set
    End Property

    Private m_FARAssetPurchases As Boolean
    ''' <summary>
    ''' HasAnyFixedAssetsReports tests this property.
    ''' </summary>
    Friend Property FARAssetPurchases() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_FARAssetPurchases
            End If
        End Get
        Set(value As Boolean)
            m_FARAssetPurchases = value
        End Set
    End Property


    Private m_FARAssetEfficiency As Boolean
    ''' <summary>
    ''' Second test in HasAnyFixedAssetsReports.
    ''' </summary>
    Friend Property FARAssetEfficiency() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_FARAssetEfficiency
            End If
        End Get
        Set(value As Boolean)
            m_FARAssetEfficiency = value
        End Set
    End Property

    Private m_FARAssetRegister As Boolean
    ''' <summary>
    ''' HasAnyFixedAssetsReports tests this property.
    ''' </summary>
    Friend Property FARAssetRegister() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_FARAssetRegister
            End If
        End Get
        Set(value As Boolean)
            m_FARAssetRegister = value
        End Set
    End Property
#End Region
#Region "Manufacturing Menu"
    ''' <summary>
    ''' Covers all sixteen Manufacturing Menu flags declared below. Every test reads a property, so
    ''' an admin returns at MFWorkOrders.
    ''' </summary>
    Friend ReadOnly Property HasAnyManufacturing() As Boolean
        Get
            If Me.MFWorkOrders = True Then
                Return True
            ElseIf Me.MFJobs = True Then
                Return True
            ElseIf Me.MFJobAdjustApproval = True Then
                Return True
            ElseIf Me.MFProductionSchedule = True Then
                Return True
            ElseIf Me.MFPostWIP = True Then
                Return True
            ElseIf Me.MFBillOfMaterial = True Then
                Return True
            ElseIf Me.MFBOMAdjustApproval = True Then
                Return True
            ElseIf Me.MFWorkCentres = True Then
                Return True
            ElseIf Me.MFLabour = True Then
                Return True
            ElseIf Me.MFMachinery = True Then
                Return True
            ElseIf Me.MFTransferJobs = True Then
                Return True
            ElseIf Me.MFCloseJobs = True Then
                Return True
            ElseIf Me.MFReverseJobs = True Then
                Return True
            ElseIf Me.MFReverseJobEditQty = True Then
                Return True
            ElseIf Me.MFBlockDescriptions = True Then
                Return True
            ElseIf Me.MFBOMProformaPickList = True Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' Covers all thirteen Manufacturing Reports flags, which are declared in the next region.
    ''' </summary>
    Friend ReadOnly Property HasAnyManufacturingReports() As Boolean
        Get
            If Me.MFR = True Then
                Return True
            ElseIf Me.MFRBillOfMaterial = True Then
                Return True
            ElseIf Me.MFRItemWhereUsed = True Then
                Return True
            ElseIf Me.MFRLists = True Then
                Return True
            ElseIf Me.MFRMRP = True Then
                Return True
            ElseIf Me.MFRResource = True Then
                Return True
            ElseIf Me.MFRSerialLotOutOfSeq = True Then
                Return True
            ElseIf Me.MFRTran = True Then
                Return True
            ElseIf Me.MFRProdVariance = True Then
                Return True
            ElseIf Me.MFRManVariance = True Then
                Return True
            ElseIf Me.MFRWCTransfer = True Then
                Return True
            ElseIf Me.MFRWorkInProgress = True Then
                Return True
            ElseIf Me.MFRJobStatus = True Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Private m_MFWorkOrders As Boolean
    ''' <summary>
    ''' First test in HasAnyManufacturing.
    ''' </summary>
    Friend Property MFWorkOrders() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_MFWorkOrders
            End If
        End Get
        Set(value As Boolean)
            m_MFWorkOrders = value
        End Set
    End Property

    Private m_MFJobs As Boolean
    ''' <summary>
    ''' Second test in HasAnyManufacturing.
    ''' </summary>
    Friend Property MFJobs() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_MFJobs
            End If
        End Get
        Set(value As Boolean)
            m_MFJobs = value
        End Set
    End Property

    Private m_MFJobAdjustApproval As Boolean
    ''' <summary>
    ''' HasAnyManufacturing tests this property, separately from MFJobs.
    ''' </summary>
    Friend Property MFJobAdjustApproval() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_MFJobAdjustApproval
            End If
        End Get
        Set(value As Boolean)
            m_MFJobAdjustApproval = value
        End Set
    End Property

    Private m_MFProductionSchedule As Boolean
    ''' <summary>
    ''' HasAnyManufacturing tests this property.
    ''' </summary>
    Friend Property MFProductionSchedule() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_MFProductionSchedule
            End If
        End Get
        Set(value As Boolean)
            m_MFProductionSchedule = value
        End Set
    End Property

    Private m_MFPostWIP As Boolean
    ''' <summary>
    ''' HasAnyManufacturing tests this property.
    ''' </summary>
    Friend Property MFPostWIP() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_MFPostWIP
            End If
        End Get
        Set(value As Boolean)
            m_MFPostWIP = value
        End Set
    End Property

    Private m_MFTransferJobs As Boolean
    ''' <summary>
    ''' HasAnyManufacturing tests this property.
    ''' </summary>
    Friend Property MFTransferJobs() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_MFTransferJobs
            End If
        End Get
        Set(value As Boolean)
            m_MFTransferJobs = value
        End Set
    End Property


    Private m_MFCloseJobs As Boolean
    ''' <summary>
    ''' HasAnyManufacturing tests this property.
    ''' </summary>
    Friend Property MFCloseJobs() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_MFCloseJobs
            End If
        End Get
        Set(value As Boolean)
            m_MFCloseJobs = value
        End Set
    End Property

    Private m_MFBillOfMaterial As Boolean
    ''' <summary>
    ''' HasAnyManufacturing tests this property.
    ''' </summary>
    Friend Property MFBillOfMaterial() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_MFBillOfMaterial
            End If
        End Get
        Set(value As Boolean)
            m_MFBillOfMaterial = value
        End Set
    End Property

    Private m_MFBOMAdjustApproval As Boolean
    ''' <summary>
    ''' HasAnyManufacturing tests this property.
    ''' </summary>
    Friend Property MFBOMAdjustApproval() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_MFBOMAdjustApproval
            End If
        End Get
        Set(value As Boolean)
            m_MFBOMAdjustApproval = value
        End Set
    End Property

    Private m_MFWorkCentres As Boolean
    ''' <summary>
    ''' HasAnyManufacturing tests this property.
    ''' </summary>
    Friend Property MFWorkCentres() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_MFWorkCentres
            End If
        End Get
        Set(value As Boolean)
            m_MFWorkCentres = value
        End Set
    End Property


    Private m_MFLabour As Boolean
    ''' <summary>
    ''' HasAnyManufacturing tests this property.
    ''' </summary>
    Friend Property MFLabour() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_MFLabour
            End If
        End Get
        Set(value As Boolean)
            m_MFLabour = value
        End Set
    End Property

    Private m_MFMachinery As Boolean
    ''' <summary>
    ''' HasAnyManufacturing tests this property.
    ''' </summary>
    Friend Property MFMachinery() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_MFMachinery
            End If
        End Get
        Set(value As Boolean)
            m_MFMachinery = value
        End Set
    End Property

    Private m_MFReverseJobs As Boolean
    ''' <summary>
    ''' HasAnyManufacturing tests this property. MFReverseJobEditQty is a separate flag.
    ''' </summary>
    Friend Property MFReverseJobs() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_MFReverseJobs
            End If
        End Get
        Set(value As Boolean)
            m_MFReverseJobs = value
        End Set
    End Property
    Private m_MFReverseJobEditQty As Boolean
    ''' <summary>
    ''' HasAnyManufacturing tests this property.
    ''' </summary>
    Friend Property MFReverseJobEditQty() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_MFReverseJobEditQty
            End If
        End Get
        Set(value As Boolean)
            m_MFReverseJobEditQty = value
        End Set
    End Property
    Private m_MFBlockDescriptions As Boolean
    ''' <summary>
    ''' HasAnyManufacturing tests this property.
    ''' </summary>
    Friend Property MFBlockDescriptions() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_MFBlockDescriptions
            End If
        End Get
        Set(value As Boolean)
            m_MFBlockDescriptions = value
        End Set
    End Property
    Private m_MFBOMProformaPickList As Boolean
    ''' <summary>
    ''' Last test in HasAnyManufacturing.
    ''' </summary>
    Friend Property MFBOMProformaPickList() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_MFBOMProformaPickList
            End If
        End Get
        Set(value As Boolean)
            m_MFBOMProformaPickList = value
        End Set
    End Property
#End Region
#Region "Manufacturing Reports"
    Private m_MFR As Boolean
    ''' <summary>
    ''' First test in HasAnyManufacturingReports.
    ''' </summary>
    Friend Property MFR() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_MFR
            End If
        End Get
        Set(value As Boolean)
            m_MFR = value
        End Set
    End Property

    Private m_MFRTran As Boolean
    ''' <summary>
    ''' HasAnyManufacturingReports tests this property.
    ''' </summary>
    Friend Property MFRTran() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_MFRTran
            End If
        End Get
        Set(value As Boolean)
            m_MFRTran = value
        End Set
    End Property
    Private m_MFRWorkInProgress As Boolean
    ''' <summary>
    ''' HasAnyManufacturingReports tests this property.
    ''' </summary>
    Friend Property MFRWorkInProgress() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_MFRWorkInProgress
            End If
        End Get
        Set(value As Boolean)
            m_MFRWorkInProgress = value
        End Set
    End Property
    Private m_MFRProdVariance As Boolean
    ''' <summary>
    ''' HasAnyManufacturingReports tests this property.
    ''' </summary>
    Friend Property MFRProdVariance() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_MFRProdVariance
            End If
        End Get
        Set(value As Boolean)
            m_MFRProdVariance = value
        End Set
    End Property
    Private m_MFRManVariance As Boolean
    ''' <summary>
    ''' HasAnyManufacturingReports tests this property.
    ''' </summary>
    Friend Property MFRManVariance() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_MFRManVariance
            End If
        End Get
        Set(value As Boolean)
            m_MFRManVariance = value
        End Set
    End Property
    Private m_MFRLists As Boolean
    ''' <summary>
    ''' HasAnyManufacturingReports tests this property.
    ''' </summary>
    Friend Property MFRLists() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_MFRLists
            End If
        End Get
        Set(value As Boolean)
            m_MFRLists = value
        End Set
    End Property
    Private m_MFRBillOfMaterial As Boolean
    ''' <summary>
    ''' Second test in HasAnyManufacturingReports.
    ''' </summary>
    Friend Property MFRBillOfMaterial() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_MFRBillOfMaterial
            End If
        End Get
        Set(value As Boolean)
            m_MFRBillOfMaterial = value
        End Set
    End Property

    Private m_MFRResource As Boolean
    ''' <summary>
    ''' HasAnyManufacturingReports tests this property.
    ''' </summary>
    Friend Property MFRResource() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_MFRResource
            End If
        End Get
        Set(value As Boolean)
            m_MFRResource = value
        End Set
    End Property

    Private m_MFRItemWhereUsed As Boolean
    ''' <summary>
    ''' HasAnyManufacturingReports tests this property.
    ''' </summary>
    Friend Property MFRItemWhereUsed() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_MFRItemWhereUsed
            End If
        End Get
        Set(value As Boolean)
            m_MFRItemWhereUsed = value
        End Set
    End Property

    Private m_MFRSerialLotOutOfSeq As Boolean
    ''' <summary>
    ''' HasAnyManufacturingReports tests this property.
    ''' </summary>
    Friend Property MFRSerialLotOutOfSeq() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_MFRSerialLotOutOfSeq
            End If
        End Get
        Set(value As Boolean)
            m_MFRSerialLotOutOfSeq = value
        End Set
    End Property
    Private m_MFRJobStatus As Boolean
    ''' <summary>
    ''' Last test in HasAnyManufacturingReports.
    ''' </summary>
    Friend Property MFRJobStatus() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_MFRJobStatus
            End If
        End Get
        Set(value As Boolean)
            m_MFRJobStatus = value
        End Set
    End Property
    Private m_MFRMRP As Boolean
    ''' <summary>
    ''' HasAnyManufacturingReports tests this property.
    ''' </summary>
    Friend Property MFRMRP() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_MFRMRP
            End If
        End Get
        Set(value As Boolean)
            m_MFRMRP = value
        End Set
    End Property
    Private m_MFRWCTransfer As Boolean
    ''' <summary>
    ''' HasAnyManufacturingReports tests this property.
    ''' </summary>
    Friend Property MFRWCTransfer() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_MFRWCTransfer
            End If
        End Get
        Set(value As Boolean)
            m_MFRWCTransfer = value
        End Set
    End Property


#End Region

    ''' <summary>
    ''' Get returns m_UserName as stored. Set assigns it only while m_IsInDatabase is False, and
    ''' after that flag is raised every assignment throws, even one repeating the current name. Code
    ''' that raises m_IsInDatabase must therefore assign the name first.
    ''' </summary>
    Friend Property UserName() As String
        Get
            Return m_UserName
        End Get
        Set(value As String)
            ' Checked on every assignment, not only the first.
            If Not m_IsInDatabase Then
                m_UserName = value
            Else
                ' Thrown before any change, so a caught failure leaves the previous name in place.
                Throw New InvalidOperationException("UserName can't be changed once saved.")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Hashes the entered text exactly as SetPasswordPlainText does (UTF-16 bytes, then SHA-384,
    ''' then Base64) and compares the result with m_Password. A match means the same text went
    ''' through SetPasswordPlainText, or an equal digest went through SetPasswordHashed.
    ''' </summary>
    Friend Function TestPasswordMatches(ByVal EnteredPassword As String) As Boolean
        ' UnicodeEncoding is UTF-16 little-endian, so ordinary characters take two bytes each: a
        ' five-character password becomes ten bytes. Changing the encoding here without the same
        ' change in SetPasswordPlainText makes every stored password fail.
        Dim ue As New UnicodeEncoding
        ' A Nothing password makes GetBytes throw ArgumentNullException, so callers must pass at
        ' least an empty string. An empty string still hashes to a full digest.
        Dim ByteEnteredPassword() As Byte = ue.GetBytes(EnteredPassword)

        ' SHA-384 always yields a 48-byte digest, whatever the input length.
        Dim sha384 As New SHA384Managed()

        Dim ByteHash() As Byte = sha384.ComputeHash(ByteEnteredPassword)
        ' 48 bytes encode to exactly 64 Base64 characters with no padding, so every digest made
        ' here or in SetPasswordPlainText is 64 characters long.
        Dim EnteredPasswordHashed As String = Convert.ToBase64String(ByteHash)

        ' The binary comparison is case-sensitive, which Base64 needs because upper- and
        ' lower-case letters stand for different values. A text comparison ignoring case could
        ' accept a different digest.
        If StrComp(EnteredPasswordHashed, m_Password, CompareMethod.Binary) = 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Exposes only the stored digest. Passing it to SetPasswordHashed on another instance
    ''' reproduces the same password check there.
    ''' </summary>
    Friend ReadOnly Property ReadHashedPassword() As String
        Get
            Return m_Password
        End Get
    End Property

    ''' <summary>
    ''' Write-only: the plain text is hashed at once and only the Base64 digest is kept. These steps
    ''' must match TestPasswordMatches, which repeats them for each check.
    ''' </summary>
    Friend WriteOnly Property SetPasswordPlainText() As String
        Set(value As String)
            Dim ue As New UnicodeEncoding
            ' Same UTF-16 conversion as TestPasswordMatches, and Nothing likewise throws here.
            Dim ByteSourceText() As Byte = ue.GetBytes(value)
            Dim sha384 As New SHA384Managed()
            Dim ByteHash() As Byte = sha384.ComputeHash(ByteSourceText)
            Dim Hash As String = Convert.ToBase64String(ByteHash)
            ' Replaces any earlier digest, so the old password stops matching immediately.
            m_Password = Hash
        End Set
    End Property

    ''' <summary>
    ''' Stores the value as given without checking it. It must already be a Base64 SHA-384 digest of
    ''' UTF-16 text, such as a value read from ReadHashedPassword, or no entered password will ever
    ''' match.
    ''' </summary>
    Friend WriteOnly Property SetPasswordHashed() As String
        Set(value As String)
            m_Password = value
        End Set
    End Property

#Region "Dashboards"
    ''' <summary>
    ''' Nested form of the same first-True search over DashMain, DashAccountsPayable, DashAR,
    ''' DashInventory, DashWarehouse and DashBusiness, in that order. POSDashboard is not tested, so
    ''' a user holding only that right gets False here.
    ''' </summary>
    Friend ReadOnly Property HasAnyDashboards() As Boolean
        Get
            ' DashMain is a property, so an admin returns at this first test.
            If Me.DashMain Then
                Return True
            Else
                If Me.DashAccountsPayable Then
                    Return True
                Else
                    If Me.DashAR Then
                        Return True
                    Else
                        If Me.DashInventory Then
                            Return True
                        Else
                            If Me.DashWarehouse Then
                                Return True
                            Else
                                If Me.DashBusiness Then
                                    Return True
                                Else
                                    ' Reached only for a non-admin with all six dashboard flags
                                    ' False.
                                    Return False
                                End If
                            End If

                        End If
                    End If
                End If
            End If
        End Get

    End Property
#End Region
#Region "Workshop Menu"
    ''' <summary>
    ''' Tests the 26 Workshop Menu flags in declaration order. workshop0 is declared in this region
    ''' but not tested here; HasAnyWorkshopReports counts it as its first test instead.
    ''' </summary>
    Friend ReadOnly Property HasAnyWS() As Boolean
        Get
            If Me.WSWorkshop = True Then
                Return True
            ElseIf Me.WSBrowser = True Then
                Return True
            ElseIf Me.WSInvoice = True Then
                Return True
            ElseIf Me.WSInvoiceAdjAllowed = True Then
                Return True
            ElseIf Me.WSPrintPreview = True Then
                Return True
            ElseIf Me.WSProcessJob = True Then
                Return True
            ElseIf Me.WSProcessJobRemove = True Then
                Return True
            ElseIf Me.WSProcessJobAdjAllowed = True Then
                Return True
            ElseIf Me.WSQuote = True Then
                Return True
            ElseIf Me.WSQuoteRemove = True Then
                Return True
            ElseIf Me.WSQuoteAdjAllowed = True Then
                Return True
            ElseIf Me.WSCreditNote = True Then
                Return True
            ElseIf Me.WSCNChangesAllowed = True Then
                Return True
            ElseIf Me.WSCNAdjAllowed = True Then
                Return True
            ElseIf Me.WSCreditRequest = True Then
                Return True
            ElseIf Me.WSCreditRequestsRemove = True Then
                Return True
            ElseIf Me.WSCRAdjAllowed = True Then
                Return True
            ElseIf Me.WSAllowCreditNotesAndRequestItems = True Then
                Return True
            ElseIf Me.WSReceipts = True Then
                Return True
            ElseIf Me.WSReceiptsReversal = True Then
                Return True
            ElseIf Me.WSServiceableItem = True Then
                Return True
            ElseIf Me.WSServiceableItemType = True Then
                Return True
            ElseIf Me.WSJobTemplate = True Then
                Return True
            ElseIf Me.WSSetupTechnician = True Then
                Return True
            ElseIf Me.WSSchedule = True Then
                Return True
            ElseIf Me.WSInventoryIssue = True Then
                Return True
            Else
                ' Reached only for a non-admin with all 26 tested flags False.
                Return False
            End If
        End Get
    End Property

    Private m_WSWorkshop As Boolean
    ''' <summary>
    ''' First test in HasAnyWS.
    ''' </summary>
    Friend Property WSWorkshop() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WSWorkshop
            End If
        End Get
        Set(value As Boolean)
            m_WSWorkshop = value
        End Set
    End Property


    Private m_WSBrowser As Boolean
    ''' <summary>
    ''' HasAnyWS tests this property.
    ''' </summary>
    Friend Property WSBrowser() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WSBrowser
            End If
        End Get
        Set(value As Boolean)
            m_WSBrowser = value
        End Set
    End Property

    Private m_WSInvoice As Boolean
    ''' <summary>
    ''' HasAnyWS tests this property.
    ''' </summary>
    Friend Property WSInvoice() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WSInvoice
            End If
        End Get
        Set(value As Boolean)
            m_WSInvoice = value
        End Set
    End Property

    Private m_WSInvoiceAdjAllowed As Boolean
    ''' <summary>
    ''' HasAnyWS tests this property, separately from WSInvoice.
    ''' </summary>
    Friend Property WSInvoiceAdjAllowed() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WSInvoiceAdjAllowed
            End If
        End Get
        Set(value As Boolean)
            m_WSInvoiceAdjAllowed = value
        End Set
    End Property

    Private m_WSPrintPreview As Boolean
    ''' <summary>
    ''' HasAnyWS tests this property.
    ''' </summary>
    Friend Property WSPrintPreview() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WSPrintPreview
            End If
        End Get
        Set(value As Boolean)
            m_WSPrintPreview = value
        End Set
    End Property

    Private m_WSProcessJob As Boolean
    ''' <summary>
    ''' HasAnyWS tests this property.
    ''' </summary>
    Friend Property WSProcessJob() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WSProcessJob
            End If
        End Get
        Set(value As Boolean)
            m_WSProcessJob = value
        End Set
    End Property

    Private m_WSProcessJobRemove As Boolean
    ''' <summary>
    ''' HasAnyWS tests this property.
    ''' </summary>
    Friend Property WSProcessJobRemove() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WSProcessJobRemove
            End If
        End Get
        Set(value As Boolean)
            m_WSProcessJobRemove = value
        End Set
    End Property

    Private m_WSProcessJobAdjAllowed As Boolean
    ''' <summary>
    ''' HasAnyWS tests this property.
    ''' </summary>
    Friend Property WSProcessJobAdjAllowed() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WSProcessJobAdjAllowed
            End If
        End Get
        Set(value As Boolean)
            m_WSProcessJobAdjAllowed = value
        End Set
    End Property

    Private m_WSQuote As Boolean
    ''' <summary>
    ''' HasAnyWS tests this property.
    ''' </summary>
    Friend Property WSQuote() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WSQuote
            End If
        End Get
        Set(value As Boolean)
            m_WSQuote = value
        End Set
    End Property

    Private m_WSQuoteRemove As Boolean
    ''' <summary>
    ''' HasAnyWS tests this property.
    ''' </summary>
    Friend Property WSQuoteRemove() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WSQuoteRemove
            End If
        End Get
        Set(value As Boolean)
            m_WSQuoteRemove = value
        End Set
    End Property

    Private m_WSQuoteAdjAllowed As Boolean
    ''' <summary>
    ''' HasAnyWS tests this property.
    ''' </summary>
    Friend Property WSQuoteAdjAllowed() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WSQuoteAdjAllowed
            End If
        End Get
        Set(value As Boolean)
            m_WSQuoteAdjAllowed = value
        End Set
    End Property
    Private m_WSCreditNote As Boolean
    ''' <summary>
    ''' HasAnyWS tests this property.
    ''' </summary>
    Friend Property WSCreditNote() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WSCreditNote
            End If
        End Get
        Set(value As Boolean)
            m_WSCreditNote = value
        End Set
    End Property
    Private m_WSCNChangesAllowed As Boolean
    ''' <summary>
    ''' HasAnyWS tests this property.
    ''' </summary>
    Friend Property WSCNChangesAllowed() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WSCNChangesAllowed
            End If
        End Get
        Set(value As Boolean)
            m_WSCNChangesAllowed = value
        End Set
    End Property

    Private m_WSCNAdjAllowed As Boolean
    ''' <summary>
    ''' HasAnyWS tests this property.
    ''' </summary>
    Friend Property WSCNAdjAllowed() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WSCNAdjAllowed
            End If
        End Get
        Set(value As Boolean)
            m_WSCNAdjAllowed = value
        End Set
    End Property
    Private m_WSCreditRequest As Boolean
    ''' <summary>
    ''' HasAnyWS tests this property.
    ''' </summary>
    Friend Property WSCreditRequest() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WSCreditRequest
            End If
        End Get
        Set(value As Boolean)
            m_WSCreditRequest = value
        End Set
    End Property
    Private m_WSCreditRequestsRemove As Boolean
    ''' <summary>
    ''' HasAnyWS tests this property.
    ''' </summary>
    Friend Property WSCreditRequestsRemove() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WSCreditRequestsRemove
            End If
        End Get
        Set(value As Boolean)
            m_WSCreditRequestsRemove = value
        End Set
    End Property
    Private m_WSCRAdjAllowed As Boolean
    ''' <summary>
    ''' HasAnyWS tests this property.
    ''' </summary>
    Friend Property WSCRAdjAllowed() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WSCRAdjAllowed
            End If
        End Get
        Set(value As Boolean)
            m_WSCRAdjAllowed = value
        End Set
    End Property
    Private m_WSAllowCreditNotesAndRequestItems As Boolean
    ''' <summary>
    ''' HasAnyWS tests this property.
    ''' </summary>
    Friend Property WSAllowCreditNotesAndRequestItems() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WSAllowCreditNotesAndRequestItems
            End If
        End Get
        Set(value As Boolean)
            m_WSAllowCreditNotesAndRequestItems = value
        End Set
    End Property

    Private m_WSReceipts As Boolean
    ''' <summary>
    ''' HasAnyWS tests this property.
    ''' </summary>
    Friend Property WSReceipts() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WSReceipts
            End If
        End Get
        Set(value As Boolean)
            m_WSReceipts = value
        End Set
    End Property

    Private m_WSReceiptsReversal As Boolean
    ''' <summary>
    ''' HasAnyWS tests this property.
    ''' </summary>
    Friend Property WSReceiptsReversal() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WSReceiptsReversal
            End If
        End Get
        Set(value As Boolean)
            m_WSReceiptsReversal = value
        End Set
    End Property
    Private m_WSServiceableItem As Boolean
    ''' <summary>
    ''' HasAnyWS tests this property.
    ''' </summary>
    Friend Property WSServiceableItem() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WSServiceableItem
            End If
        End Get
        Set(value As Boolean)
            m_WSServiceableItem = value
        End Set
    End Property

    Private m_WSServiceableItemType As Boolean
    ''' <summary>
    ''' HasAnyWS tests this property.
    ''' </summary>
    Friend Property WSServiceableItemType() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WSServiceableItemType
            End If
        End Get
        Set(value As Boolean)
            m_WSServiceableItemType = value
        End Set
    End Property

    Private m_WSJobTemplate As Boolean
    ''' <summary>
    ''' HasAnyWS tests this property.
    ''' </summary>
    Friend Property WSJobTemplate() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WSJobTemplate
            End If
        End Get
        Set(value As Boolean)
            m_WSJobTemplate = value
        End Set
    End Property

    Private m_WSSetupTechnician As Boolean
    ''' <summary>
    ''' HasAnyWS tests this property.
    ''' </summary>
    Friend Property WSSetupTechnician() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WSSetupTechnician
            End If
        End Get
        Set(value As Boolean)
            m_WSSetupTechnician = value
        End Set
    End Property

    Private m_WSSchedule As Boolean
    ''' <summary>
    ''' HasAnyWS tests this property.
    ''' </summary>
    Friend Property WSSchedule() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WSSchedule
            End If
        End Get
        Set(value As Boolean)
            m_WSSchedule = value
        End Set
    End Property

    Private m_WSInventoryIssue As Boolean
    ''' <summary>
    ''' Last test in HasAnyWS.
    ''' </summary>
    Friend Property WSInventoryIssue() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WSInventoryIssue
            End If
        End Get
        Set(value As Boolean)
            m_WSInventoryIssue = value
        End Set
    End Property

    Private m_workshop0 As Boolean
    ''' <summary>
    ''' Name used as it stands. Not tested by HasAnyWS; it is the first test in
    ''' HasAnyWorkshopReports.
    ''' </summary>
    Friend Property workshop0() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_workshop0
            End If
        End Get
        Set(value As Boolean)
            m_workshop0 = value
        End Set
    End Property


#End Region
#Region "Workshop Reports"
    Private m_WSTran As Boolean
    ''' <summary>
    ''' Second test in HasAnyWorkshopReports.
    ''' </summary>
    Friend Property WSTran() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WSTran
            End If
        End Get
        Set(value As Boolean)
            m_WSTran = value
        End Set
    End Property

    Private m_WSWorkInProgress As Boolean
    ''' <summary>
    ''' HasAnyWorkshopReports tests this property.
    ''' </summary>
    Friend Property WSWorkInProgress() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WSWorkInProgress
            End If
        End Get
        Set(value As Boolean)
            m_WSWorkInProgress = value
        End Set
    End Property
    Private m_WSJobProfitability As Boolean
    ''' <summary>
    ''' HasAnyWorkshopReports tests this property.
    ''' </summary>
    Friend Property WSJobProfitability() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WSJobProfitability
            End If
        End Get
        Set(value As Boolean)
            m_WSJobProfitability = value
        End Set
    End Property
    Private m_WSResourceUsage As Boolean
    ''' <summary>
    ''' HasAnyWorkshopReports tests this property.
    ''' </summary>
    Friend Property WSResourceUsage() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WSResourceUsage
            End If
        End Get
        Set(value As Boolean)
            m_WSResourceUsage = value
        End Set
    End Property
    Private m_WSJobCostVariance As Boolean
    ''' <summary>
    ''' HasAnyWorkshopReports tests this property.
    ''' </summary>
    Friend Property WSJobCostVariance() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WSJobCostVariance
            End If
        End Get
        Set(value As Boolean)
            m_WSJobCostVariance = value
        End Set
    End Property

    Private m_WSLists As Boolean
    ''' <summary>
    ''' HasAnyWorkshopReports tests this property.
    ''' </summary>
    Friend Property WSLists() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WSLists
            End If
        End Get
        Set(value As Boolean)
            m_WSLists = value
        End Set
    End Property

    Private m_WSJobTemplateList As Boolean
    ''' <summary>
    ''' HasAnyWorkshopReports tests this property.
    ''' </summary>
    Friend Property WSJobTemplateList() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WSJobTemplateList
            End If
        End Get
        Set(value As Boolean)
            m_WSJobTemplateList = value
        End Set
    End Property
    Private m_WSServiceHistory As Boolean
    ''' <summary>
    ''' Last test in HasAnyWorkshopReports.
    ''' </summary>
    Friend Property WSServiceHistory() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WSServiceHistory
            End If
        End Get
        Set(value As Boolean)
            m_WSServiceHistory = value
        End Set
    End Property
    Private m_WRShipmentReport As Boolean
    ''' <summary>
    ''' Declared here but tested by HasAnyWarehouseReports, as its last test, not by
    ''' HasAnyWorkshopReports.
    ''' </summary>
    Friend Property WRShipmentReport() As Boolean
        Get
            If Me.IsAdmin Then
                Return True
            Else
                Return m_WRShipmentReport
            End If
        End Get
        Set(value As Boolean)
            m_WRShipmentReport = value
        End Set
    End Property

    ''' <summary>
    ''' Tests nine flags: workshop0 and the eight workshop report flags above.
    ''' </summary>
    Friend ReadOnly Property HasAnyWorkshopReports() As Boolean
        Get
            If Me.workshop0 = True Then
                Return True
            ElseIf Me.WSTran = True Then
                Return True
            ElseIf Me.WSWorkInProgress = True Then
                Return True
            ElseIf Me.WSJobProfitability = True Then
                Return True
            ElseIf Me.WSResourceUsage = True Then
                Return True
            ElseIf Me.WSJobCostVariance = True Then
                Return True
            ElseIf Me.WSLists = True Then
                Return True
            ElseIf Me.WSJobTemplateList = True Then
                Return True
            ElseIf Me.WSServiceHistory = True Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

#End Region
#Region "Mobile"
    Private m_blnMobSa As Boolean
    ''' <summary>
    ''' The Mobile getters test IsAdmin = True rather than Me.IsAdmin. Both read the same field and
    ''' give the same result. None of the Mobile flags feeds a HasAny aggregate.
    ''' </summary>
    Friend Property blnMobSa() As Boolean
        Get
            If IsAdmin = True Then
                Return True
            Else
                Return m_blnMobSa
            End If
        End Get
        Set(value As Boolean)
            m_blnMobSa = value
        End Set
    End Property

    Private m_blnMobSaOrdProcess As Boolean
    ''' <summary>
    ''' Independent of blnMobSa. Holding this flag does not require that one to be set.
    ''' </summary>
    Friend Property blnMobSaOrdProcess() As Boolean
        Get
            If IsAdmin = True Then
                Return True
            Else
                Return m_blnMobSaOrdProcess
            End If
        End Get
        Set(value As Boolean)
            m_blnMobSaOrdProcess = value
        End Set
    End Property
    Private m_blnMobSaGeoTrack As Boolean
    ''' <summary>
    ''' Same admin-override pattern, outside every aggregate.
    ''' </summary>
    Friend Property blnMobSaGeoTrack() As Boolean
        Get
            If IsAdmin = True Then
                Return True
            Else
                Return m_blnMobSaGeoTrack
            End If
        End Get
        Set(value As Boolean)
            m_blnMobSaGeoTrack = value
        End Set
    End Property
    Private m_blnMobPhDash As Boolean
    ''' <summary>
    ''' Stored apart from the individual mobile dashboard flags below. Setting it does not grant
    ''' them.
    ''' </summary>
    Friend Property blnMobPhDash() As Boolean
        Get
            If IsAdmin = True Then
                Return True
            Else
                Return m_blnMobPhDash
            End If
        End Get
        Set(value As Boolean)
            m_blnMobPhDash = value
        End Set
    End Property
    Private m_blnMobPhDashBankBal As Boolean
    ''' <summary>
    ''' Admin override only. No aggregate counts it.
    ''' </summary>
    Friend Property blnMobPhDashBankBal() As Boolean
        Get
            If IsAdmin = True Then
                Return True
            Else
                Return m_blnMobPhDashBankBal
            End If
        End Get
        Set(value As Boolean)
            m_blnMobPhDashBankBal = value
        End Set
    End Property
    Private m_blnMobPhDashSalesItemComp As Boolean
    ''' <summary>
    ''' Admin override only. No aggregate counts it.
    ''' </summary>
    Friend Property blnMobPhDashSalesItemComp() As Boolean
        Get
            If IsAdmin = True Then
                Return True
            Else
                Return m_blnMobPhDashSalesItemComp
            End If
        End Get
        Set(value As Boolean)
            m_blnMobPhDashSalesItemComp = value
        End Set
    End Property
    Private m_blnMobPhDashSalesCustCat As Boolean
    ''' <summary>
    ''' Admin override only. No aggregate counts it.
    ''' </summary>
    Friend Property blnMobPhDashSalesCustCat() As Boolean
        Get
            If IsAdmin = True Then
                Return True
            Else
                Return m_blnMobPhDashSalesCustCat
            End If
        End Get
        Set(value As Boolean)
            m_blnMobPhDashSalesCustCat = value
        End Set
    End Property
    Private m_blnMobPhDashOutCustCat As Boolean
    ''' <summary>
    ''' Admin override only. No aggregate counts it.
    ''' </summary>
    Friend Property blnMobPhDashOutCustCat() As Boolean
        Get
            If IsAdmin = True Then
                Return True
            Else
                Return m_blnMobPhDashOutCustCat
            End If
        End Get
        Set(value As Boolean)
            m_blnMobPhDashOutCustCat = value
        End Set
    End Property
    Private m_blnMobPhDashCustVendBal As Boolean
    ''' <summary>
    ''' Admin override only. No aggregate counts it.
    ''' </summary>
    Friend Property blnMobPhDashCustVendBal() As Boolean
        Get
            If IsAdmin = True Then
                Return True
            Else
                Return m_blnMobPhDashCustVendBal
            End If
        End Get
        Set(value As Boolean)
            m_blnMobPhDashCustVendBal = value
        End Set
    End Property
    Private m_blnMobPhDashInvQty As Boolean
    ''' <summary>
    ''' Admin override only. No aggregate counts it.
    ''' </summary>
    Friend Property blnMobPhDashInvQty() As Boolean
        Get
            If IsAdmin = True Then
                Return True
            Else
                Return m_blnMobPhDashInvQty
            End If
        End Get
        Set(value As Boolean)
            m_blnMobPhDashInvQty = value
        End Set
    End Property
    Private m_blnMobPhDashSalesPerf As Boolean
    ''' <summary>
    ''' Admin override only. No aggregate counts it.
    ''' </summary>
    Friend Property blnMobPhDashSalesPerf() As Boolean
        Get
            If IsAdmin = True Then
                Return True
            Else
                Return m_blnMobPhDashSalesPerf
            End If
        End Get
        Set(value As Boolean)
            m_blnMobPhDashSalesPerf = value
        End Set
    End Property
    Private m_blnMobPhPOApproval As Boolean
    ''' <summary>
    ''' Separate from ApprovePurchaseOrders. Setting one does not change the other.
    ''' </summary>
    Friend Property blnMobPhPOApproval() As Boolean
        Get
            If IsAdmin = True Then
                Return True
            Else
                Return m_blnMobPhPOApproval
            End If
        End Get
        Set(value As Boolean)
            m_blnMobPhPOApproval = value
        End Set
    End Property
    Private m_blnMobPhDashTimesheet As Boolean
    ''' <summary>
    ''' Last flag in the class. Like the other Mobile flags, it is read only through its own getter.
    ''' </summary>
    Friend Property blnMobPhDashTimesheet() As Boolean
        Get
            If IsAdmin = True Then
                Return True
            Else
                Return m_blnMobPhDashTimesheet
            End If
        End Get
        Set(value As Boolean)
            m_blnMobPhDashTimesheet = value
        End Set
    End Property
#End Region
End Class
End Namespace
