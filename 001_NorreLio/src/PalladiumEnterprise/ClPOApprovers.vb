' Reads and writes the SQL Server tables behind document approvals for purchase orders, inventory
' requisitions and credit requests. It covers approver document limits, vendor and employee
' monthly limits, default notification texts, company option flags and approval tracking status.
' Most queries go through GetDBRecordsasDataset or ExecuteNonQuery. The grid insert, update and
' delete methods build their own commands. Each call opens a new connection from
' mSysVariables.PL_CurrentConnectionString. Rows for different approver kinds share tables and are
' told apart by intApproverType: the queries use 0 for purchase orders and 1 for inventory, the
' values of ApproverType.PurchaseOrder and ApproverType.Inventory. Database errors are shown in a
' message box and swallowed, not rethrown.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class ClPOApprovers

#Region "ENUMS"

    ''' <summary>
    ''' How a set of approvers is notified: all at once, or one after another.
    ''' </summary>
    Friend Enum PQApproverNotificationOrder
        Notify_Approvers_Simultaneously = 1
        Notify_Approvers_Consecutively = 2
    End Enum

    ''' <summary>
    ''' Per-user approval states. ApprovalRequired (3) is separate from Pending (0).
    ''' </summary>
    Friend Enum PQUserApprovalStatus
        Pending = 0
        Approved = 1
        Rejected = 2
        ApprovalRequired = 3
    End Enum

    Friend Enum PQApprovalType
        Approve = 1
    End Enum

    ''' <summary>
    ''' Values match the intApproverType column used in the queries below. For example, 0 selects
    ''' purchase order rows and 1 selects inventory requisition rows in tblApprovalsDocLimit and
    ''' tblApproversVendEmpLimits.
    ''' </summary>
    Friend Enum ApproverType
        PurchaseOrder = 0
        Inventory = 1
        CreditRequest = 2
        GeneralLedger = 3
    End Enum

    ''' <summary>
    ''' Selects which message from tblApprovalsNotifications is sent: the request to approve, or the
    ''' response after a decision.
    ''' </summary>
    Friend Enum ApproverNotificationType
        None = 0
        Request_Message = 1
        Response_Message = 2
    End Enum

#End Region

#Region "CONSTRUCTORS"


#End Region

#Region "MEMBER VARIABLES"
    ''' <summary>
    ''' Backing fields are public, so callers can set them directly and skip the properties.
    ''' </summary>
    Public m_strUserName As String
    Public m_strIntDept As Integer
    Public m_DeclimitValueIncl As Decimal
    Public m_DecMonthlylimitValueIncl As Decimal
    Public m_PreferredNotification As String
    Public m_StrVendorName As String
    Public m_blnUseVendorLimit As Boolean
    Public m_blnUseDocLimit As Boolean
#End Region

#Region "PROPERTIES"
    ''' <summary>
    ''' Queries tblCoOpts again on every read; nothing is cached.
    ''' </summary>
    Public ReadOnly Property POApprovalsSettings As Dictionary(Of String, String)
        Get
            Return GetPOApprovalsSettings()
        End Get
    End Property

    Public ReadOnly Property IRApprovalsSettings As Dictionary(Of String, String)
        Get
            Return GetIRApprovalsSettings()
        End Get
    End Property
    Public Property VendorName As String
        Get
            Return m_StrVendorName
        End Get
        Set(value As String)
            m_StrVendorName = value
        End Set
    End Property

    Public Property StrMonthlylimitValueIncl As Decimal
        Get
            Return m_DecMonthlylimitValueIncl
        End Get
        Set(value As Decimal)
            m_DecMonthlylimitValueIncl = value
        End Set
    End Property

    Public Property PreffererredNotificationMethod As String
        Get
            Return m_PreferredNotification
        End Get
        Set(value As String)
            m_PreferredNotification = value
        End Set
    End Property

    Public Property LimitLimitIncl As Decimal
        Get
            Return m_DeclimitValueIncl
        End Get
        Set(value As Decimal)
            m_DeclimitValueIncl = value
        End Set
    End Property
    Public Property IntDept As Integer
        Get
            Return m_strIntDept
        End Get
        Set(value As Integer)
            m_strIntDept = value
        End Set
    End Property

    Public Property Username As String
        Get
            Return m_strUserName
        End Get
        Set(value As String)
            m_strUserName = value
        End Set
    End Property

    Default Public Property GetGridDS(getall As Boolean) As DataSet
        Get
            If getall Then
                DsGetAllApproversforGridBind()
            End If
            Return Nothing
        End Get
        Set(Value As DataSet)
        End Set
    End Property
#End Region

#Region "MEMBER FUNCTIONS"

    Public Function GetCreditNoteReasonCodes() As DataTable
        ' The description column is returned as "code - description" so a lookup can show both.
        ' Inactive reasons are excluded.
        Return GetDBRecordsasDataset("select strCNReasonCode, (strCNReasonCode + ' - ' + strCNReasonDesc) AS strCNReasonDesc from tblCreditNoteReasons(NOLOCK) WHERE bitInactive = 0 ORDER BY strCNReasonCode")
    End Function

    Public Function CheckforStatus(strRequisiotionNO As String) As String
        ' The left join keeps the tracking row even when its decline code matches no reason row.
        Dim strStatus As DataTable = GetDBRecordsasDataset("SELECT * FROM tblPOApprovalTracking(NOLOCK) POT left  outer join tblRequisitionReasons(NOLOCK) RR ON POT.strDeclineReasonCodeText = RR.strIRReasonCode where POT.strReqQuoteDocID = @DocID", SqlValue("@DocID", strRequisiotionNO))
        Dim statusResult As String = String.Empty

        If strStatus.Rows.Count > 0 Then

            ' Only the first tracking row is examined. The decline-code column holds the literal
            ' "Approved" for an approval; any other value is treated as a rejection code.
            If strStatus.Rows(0)("strDeclineReasonCodeText") = "Approved" Then
                statusResult = "Approved"
            Else
                ' For example, code "PRICE" whose tblRequisitionReasons description is "Too
                ' expensive" gives "Rejected - Reason: Too expensive".
                statusResult = "Rejected - Reason: " & strStatus.Rows(0)("strIRReasonDesc")
            End If

        Else
            ' An empty result means the document has no tracking row yet, meaning no decision has
            ' been recorded.
            statusResult = String.Empty
        End If

        Return statusResult
    End Function
    Public Function CheckforIRStatus(strRequisiotionNO As String) As String
        ' Same as CheckforStatus, but for inventory requisitions. Reasons come from
        ' tblAuthorizeReasons instead of tblRequisitionReasons.
        Dim strStatus As DataTable = GetDBRecordsasDataset("SELECT * FROM tblIRApprovalTracking(NOLOCK) POT left  outer join tblAuthorizeReasons(NOLOCK) AR on POT.strDeclineReasonCodeText = AR.strAuthReasonCode where POT.strReqInvDocID = @DocID", SqlValue("@DocID", strRequisiotionNO))
        Dim statusResult As String = String.Empty

        If strStatus.Rows.Count > 0 Then

            If strStatus.Rows(0)("strDeclineReasonCodeText") = "Approved" Then
                statusResult = "Approved"
            Else
                statusResult = "Rejected - Reason: " & strStatus.Rows(0)("strAuthReasonDesc")
            End If

        Else
            statusResult = String.Empty
        End If

        Return statusResult
    End Function

    Public Function GetDefaultDocLimit() As Decimal
        Dim strDefLimit As DataTable = GetDBRecordsasDataset("select decPODefaultDocLimit from tblCoOpts(NOLOCK)")

        If strDefLimit.Rows.Count <= 0 Then
            Return "Error"
        Else
            Return strDefLimit.Rows(0)("decPODefaultDocLimit")
        End If
    End Function

    Public Function CheckRequisitionAlreadyApproved(rQnumber As String) As Boolean
        ' Returns True only when the first tracking row for the document carries "Approved". A
        ' missing row or any decline code gives False.
        Dim ApprovalStatus As DataTable = GetDBRecordsasDataset("SELECT strDeclineReasonCodeText  FROM tblPOApprovalTracking(NOLOCK) where strReqQuoteDocID = @DocID", SqlValue("@DocID", rQnumber))
        If ApprovalStatus.Rows.Count > 0 Then
            If ApprovalStatus.Rows(0)("strDeclineReasonCodeText") = "Approved" Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function


    Public Function CheckIRRequisitionAlreadyApproved(rQnumber As String) As Boolean
        ' Inventory requisition counterpart of CheckRequisitionAlreadyApproved, keyed on
        ' strReqInvDocID.
        Dim ApprovalStatus As DataTable = GetDBRecordsasDataset("SELECT strDeclineReasonCodeText  FROM tblIRApprovalTracking(NOLOCK) where strReqInvDocID = @DocID", SqlValue("@DocID", rQnumber))
        If ApprovalStatus.Rows.Count > 0 Then
            If ApprovalStatus.Rows(0)("strDeclineReasonCodeText") = "Approved" Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    Public Function CheckCreditRequestAlreadyApproved(crNumber As String) As Boolean
        ' Credit request counterpart, reading tblCNApprovalTracking keyed on strCreditReqDocID.
        Dim ApprovalStatus As DataTable = GetDBRecordsasDataset("SELECT strDeclineReasonCodeText  FROM tblCNApprovalTracking(NOLOCK) where strCreditReqDocID = @DocID", SqlValue("@DocID", crNumber))
        If ApprovalStatus.Rows.Count > 0 Then
            If ApprovalStatus.Rows(0)("strDeclineReasonCodeText") = "Approved" Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    Public Function GetDefaultIRDocLimit() As Decimal
        Dim strDefLimit As DataTable = GetDBRecordsasDataset("select decIRDefaultDocLimit from tblCoOpts(NOLOCK)")

        If strDefLimit.Rows.Count <= 0 Then
            Return "Error"
        Else
            Return strDefLimit.Rows(0)("decIRDefaultDocLimit")
        End If
    End Function

    Public Function GetDefaultIREmpLimit() As Decimal
        Dim strDefLimit As DataTable = GetDBRecordsasDataset("select decIRDefaultEmpLimit from tblCoOpts(NOLOCK)")

        If strDefLimit.Rows.Count <= 0 Then
            Return "Error"
        Else
            Return strDefLimit.Rows(0)("decIRDefaultEmpLimit")
        End If
    End Function

    Public Function GetDefaultVendorLimit() As Decimal
        Dim strDefLimit As DataTable = GetDBRecordsasDataset("select decPODefaultVenLimit from tblCoOpts(NOLOCK)")

        If strDefLimit.Rows.Count <= 0 Then
            Return "Error"
        Else
            Return strDefLimit.Rows(0)("decPODefaultVenLimit")
        End If
    End Function


    Public Function GetApproverNotificationMethod(strUsername As String, ApproverType As Integer) As String
        ' The approver type is concatenated into the text as a quoted number. SQL Server converts
        ' it to match intApproverType. Only the user name is parameterised.
        Dim strNotification As DataTable = GetDBRecordsasDataset("select PreferredNotification from tblApprovalsDocLimit(NOLOCK) where strUsername = @UserName and intApproverType = '" & ApproverType & "'", SqlValue("@UserName", strUsername))

        If strNotification.Rows.Count <= 0 Then
            ' "Error" is the sentinel for a user with no limit row of this type. Callers must
            ' compare against it before using the value as a method name.
            Return "Error"
        Else
            Return strNotification.Rows(0)("PreferredNotification")
        End If
    End Function

    Public Function GetApproverCellNumber(strUsername As String) As String
        ' Returns "Error" when the user name has no tblusers row. Otherwise it returns the first
        ' match's cell number.
        Dim strNumber As DataTable = GetDBRecordsasDataset("select strcellnumber from tblusers(NOLOCK) where strusername = @UserName", SqlValue("@UserName", strUsername))

        If strNumber.Rows.Count <= 0 Then
            Return "Error"
        Else
            Return strNumber.Rows(0)("strcellnumber")
        End If
    End Function

    Public Function GetApproverEmailAddress(strUsername As String) As String
        ' Same lookup as GetApproverCellNumber, returning strEmail instead.
        Dim strNumber As DataTable = GetDBRecordsasDataset("select strEmail from tblusers(NOLOCK) where strusername = @UserName", SqlValue("@UserName", strUsername))

        If strNumber.Rows.Count <= 0 Then
            Return "Error"
        Else
            Return strNumber.Rows(0)("strEmail")
        End If
    End Function

    Public Function GetNotificationMessages(ApproverType As Integer, NotificationType As Integer) As DataTable

        Dim MyDate As New DataTable

        ' Returns every message row for the approver type and notification type pair.
        ' NotificationType normally takes an ApproverNotificationType value.
        Return GetDBRecordsasDataset("select * from tblApprovalsNotifications(NOLOCK) WHERE intApproverType = '" & ApproverType & "' AND intNotificationType = '" & NotificationType & "'")


    End Function

    Public Function GetApproverDocLimit(strUsername As String, intApproverType As Integer) As Decimal
        ' Reads the first matching limit row. A user with no row of this type gets 0 rather than
        ' an error.
        Dim strDocLimit As DataTable = GetDBRecordsasDataset("SELECT DocLimitIncl FROM tblApprovalsDocLimit(NOLOCK) WHERE strUserName = @UserName and intApproverType = '" & intApproverType & "'", SqlValue("@UserName", strUsername))

        If strDocLimit.Rows.Count <= 0 Then
            Return 0
        Else
            Return strDocLimit.Rows(0)("DocLimitIncl")
        End If
    End Function

    Public Function GetCurrentUserLimitsNoVendor(ByVal Username As String) As DataTable

        ' Reads tblPOApprovers by user alone. All of that user's vendor rows come back, one per
        ' vendor.
        Return GetDBRecordsasDataset(" SELECT [DocLimitIncl]     ,[MonthlyDeptLimitIncl] ,[PreferredNotification] ,[strVendorName] FROM tblPOApprovers(NOLOCK) where Username = @UserName", SqlValue("@UserName", Username))

    End Function

    Public Function GetCurrentUserLimits(ByVal Username As String, ByVal Vendor As String) As DataTable

        ' Narrows GetCurrentUserLimitsNoVendor to a single vendor by name.
        Return GetDBRecordsasDataset(" SELECT [DocLimitIncl]     ,[MonthlyDeptLimitIncl] ,[PreferredNotification] ,[strVendorName] FROM tblPOApprovers(NOLOCK) where strvendorname = @Vendor and Username = @UserName", SqlValue("@Vendor", Vendor), SqlValue("@UserName", Username))

    End Function
    ''' <summary>
    ''' Only the first tblCoOpts row is read, so the table must hold at least one row. The Boolean
    ''' values are stored in a string dictionary as "True" or "False". Callers therefore compare
    ''' text or convert back.
    ''' </summary>
    Public Function GetPOApprovalsSettings() As Dictionary(Of String, String)
        Dim POsettings As DataTable = GetDBRecordsasDataset("select [blnPOApprovalsEnable], [blnPOApprovalsDocLimitEnable], [blnPOApprovalsVenLimitEnable],[bitIsCreditNoteApprovalsActivated], [bitIsGeneralLedgerJournalApprovalsActivated]  from tblCoOpts(NOLOCK)")
        ' The enable flag is exposed under "blnUseApprovals", the same key GetIRApprovalsSettings
        ' uses. Shared code can test either dictionary with one key.
        Return New Dictionary(Of String, String) From _
                                   {{"blnUseApprovals", CType(POsettings.Rows(0)("blnPOApprovalsEnable"), Boolean)},
                                    {"blnPOApprovalsDocLimit", CType(POsettings.Rows(0)("blnPOApprovalsDocLimitEnable"), Boolean)},
                                    {"blnPOApprovalsVenLimitEnable", CType(POsettings.Rows(0)("blnPOApprovalsVenLimitEnable"), Boolean)},
                                    {"bitIsCreditNoteApprovalsActivated", CType(POsettings.Rows(0)("bitIsCreditNoteApprovalsActivated"), Boolean)},
                                    {"bitIsGeneralLedgerJournalApprovalsActivated", CType(POsettings.Rows(0)("bitIsGeneralLedgerJournalApprovalsActivated"), Boolean)}
                                    }
    End Function

    Public Function GetIRApprovalsSettings() As Dictionary(Of String, String)
        ' Inventory counterpart of GetPOApprovalsSettings: three flags from the first tblCoOpts
        ' row, as "True" or "False" strings.
        Dim POsettings As DataTable = GetDBRecordsasDataset("select [blnIRApprovalsEnable], [blnIRApprovalsDocLimitEnable], [blnIRApprovalsEmpLimitEnable] from tblCoOpts(NOLOCK)")
        Return New Dictionary(Of String, String) From _
                                   {{"blnUseApprovals", CType(POsettings.Rows(0)("blnIRApprovalsEnable"), Boolean)},
                                    {"blnIRApprovalsDocLimitEnable", CType(POsettings.Rows(0)("blnIRApprovalsDocLimitEnable"), Boolean)},
                                    {"blnIRApprovalsEmpLimitEnable", CType(POsettings.Rows(0)("blnIRApprovalsEmpLimitEnable"), Boolean)}}
    End Function

    Public Function GetPOAppDocExists(DocID As String) As Boolean
        ' TOP 1 is enough: the method only asks whether any approver assignment exists for the
        ' order document.
        Dim ApprInfo As DataTable = GetDBRecordsasDataset("SELECT TOP 1 strSelectedApproverUserName FROM tblOrdersDocP_POApprovals(NOLOCK) WHERE strOrdPDocID = @DocID", SqlValue("@DocID", DocID))

        If ApprInfo.Rows.Count <= 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    Public Function GetUserApprover(Username As String) As Boolean
        ' True when the user has at least one purchase order (type 0) document limit row, meaning
        ' they are set up as a PO approver.
        Dim strApproverType As DataTable = GetDBRecordsasDataset("SELECT TOP 1 strUserName FROM tblApprovalsDocLimit(NOLOCK) WHERE strUserName = @UserName and intApproverType = 0", SqlValue("@UserName", Username))

        If strApproverType.Rows.Count <= 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    Public Function DsGetAllVendorsView() As DataTable
        ' Each vendor's monthly limit is formatted with its currency symbol. Converting to money
        ' and then to varchar with style 1 adds thousands separators and two decimals, so 12345.5
        ' becomes the symbol, a space and "12,345.50".
        Return GetDBRecordsasDataset("Select vmon.strVendorEmpName, vmon.strVendDesc, " & _
                                     " c.strCurrSymbol + ' ' + convert(varchar, convert(money, vmon.MonthlyDeptLimitIncl), 1) as [MonthlyDeptLimitIncl]" & _
                                     " from vw_PO_Vendor_Monthly VMON " & _
                                     " inner join tblVendors(NOLOCK) V on VMON.strVendorEmpName = V.strVendName" & _
                                     " inner join tblCurrency(NOLOCK) C on v.strCurrency = c.strCurrency")
    End Function

    Public Function DsGetAllEmployeesView() As DataTable
        ' Same formatting as DsGetAllVendorsView without a currency symbol. The view's
        ' vendor/employee key is aliased to strEmpNumber.
        Return GetDBRecordsasDataset("Select  vmon.strVendorEmpName as strEmpNumber, vmon.strEmpName as strEmpName, " & _
                                     "  convert(varchar, convert(money, vmon.MonthlyDeptLimitIncl), 1) as [MonthlyDeptLimitIncl]" & _
                                     " from vw_IR_Employee_Monthly VMON " & _
                                     " inner join tblEmployees(NOLOCK) E on VMON.strVendorEmpName = E.strEmpNumber")
    End Function


    Public Function DsGetDefPONotifications(ByVal approverType As PL_ApproverType) As DataTable
        ' The enum is cast to its integer and appended as an unquoted number. intNotificationType
        ' is returned so the caller can tell request and response texts apart.
        Return GetDBRecordsasDataset("SELECT NotificationSMS, NotificationEMAIL, intNotificationType FROM tblApprovalsNotifications(NOLOCK) WHERE intApproverType = " & CInt(approverType))
    End Function

    Public Function DsGetDefIRNotifications() As DataTable
        Return GetDBRecordsasDataset("SELECT NotificationSMS, NotificationEMAIL FROM tblApprovalsNotifications(NOLOCK) WHERE intApproverType = 1")
    End Function

    Public Function UpdateDefPONotifications(ByVal strDefEmail As String, ByVal strDefSMS As String, ByVal intNotificationType As Integer, ByVal approverType As PL_ApproverType) As DataTable

        ' Upsert keyed on approver type and notification type: an existing pair is updated in
        ' place, otherwise one row is inserted. The INSERT lists no columns, so the values must
        ' follow the table's column order: SMS text, email text, approver type, notification type.
        ExecuteNonQuery("IF (SELECT COUNT(*) from tblApprovalsNotifications(NOLOCK) WHERE intApproverType = " & CInt(approverType) & " and intNotificationType = '" & intNotificationType & "') > 0 BEGIN UPDATE tblApprovalsNotifications SET NotificationSMS = @SMS, NotificationEMAIL = @Email WHERE intApproverType = " & CInt(approverType) & " AND intNotificationType = '" & intNotificationType & "' END ELSE INSERT INTO tblApprovalsNotifications VALUES (@SMS,@Email," & CInt(approverType) & ",'" & intNotificationType & "') ", SqlValue("@SMS", strDefSMS), SqlValue("@Email", strDefEmail))
    End Function

    Public Function UpdateDefIRNotifications(ByVal strDefEmail As String, ByVal strDefSMS As String) As DataTable

        ' The update touches every type-1 row whatever its notification type. A first insert
        ' stores NULL as the notification type.
        ExecuteNonQuery("IF (SELECT COUNT(*) from tblApprovalsNotifications(NOLOCK) WHERE intApproverType = 1) > 0 BEGIN UPDATE tblApprovalsNotifications SET NotificationSMS = @SMS, NotificationEMAIL = @Email WHERE intApproverType = 1 END ELSE INSERT INTO tblApprovalsNotifications VALUES (@SMS,@Email,1, NULL) ", SqlValue("@SMS", strDefSMS), SqlValue("@Email", strDefEmail))
    End Function

    Public Function DsGetAllVendors() As DataTable

        ' Offers only active vendors that do not yet have a purchase order monthly limit, so a
        ' vendor cannot be added twice. The lookup text is "name | description".
        Return GetDBRecordsasDataset("Select strVendName, ('' + strvendname + ' | ' + strvenddesc) as lookupstr from tblVendors(NOLOCK) where bitinactive=0 and strVendname not in (select strVendorEmpName from tblApproversVendEmpLimits(NOLOCK) WHERE intApproverType = 0)")

    End Function

    Public Function DsGetAllEmployees() As DataTable

        ' Employee counterpart of DsGetAllVendors: active employees without an inventory (type 1)
        ' limit row, shown as "number | name".
        Return GetDBRecordsasDataset("Select strEmpNumber, ('' + strEmpNumber + ' | ' + strEmpName) as lookupstr from tblEmployees(NOLOCK) where bitinactive=0 and strEmpNumber not in (select strVendorEmpName from tblApproversVendEmpLimits(NOLOCK) WHERE intApproverType = 1)")

    End Function
    Public Function DsGetAllUsers() As DataTable

        Return GetDBRecordsasDataset("Select * from tblUsers(NOLOCK)")

    End Function

    Public Function DsGetAllPOApproversUsers() As DataTable

        ' Candidates for a new purchase order approver must have the setup flag, be able to
        ' approve purchase orders and not be locked out. Users who already have a type-0 limit row
        ' are excluded.
        Return GetDBRecordsasDataset("Select * from tblUsers(NOLOCK) where blnAPSetupPOApprovers = 1 AND (strUserName NOT IN (SELECT strUserName FROM tblApprovalsDocLimit(NOLOCK) WHERE intApproverType = 0)) AND (blnApprovePurchaseOrders = 1) AND blnIsLockedOut=0")

    End Function

    Public Function DsGetAllPQApprovers() As DataTable

        ' Same filter as DsGetAllPOApproversUsers but without excluding existing approvers, so it
        ' lists everyone eligible to approve.
        Return GetDBRecordsasDataset("Select * from tblUsers(NOLOCK) where blnAPSetupPOApprovers = 1 AND (blnApprovePurchaseOrders = 1) AND blnIsLockedOut=0")

    End Function

    Public Function DsGetAllCRGLApprovers() As DataTable

        ' Credit request and general ledger approver lists only exclude locked-out users; no
        ' approval permission flag is checked.
        Return GetDBRecordsasDataset("Select * from tblUsers(NOLOCK) where blnIsLockedOut=0")

    End Function

    Public Function DsGetAllApproveInventoryRequistionUsers() As DataTable

        ' Inventory approver candidates: users allowed to approve requisitions who have no type-1
        ' limit row yet. This query does not check lockout.
        Return GetDBRecordsasDataset("Select * from tblUsers(NOLOCK) where blnApproveInventoryRequistion = 1 AND strUserName NOT IN (SELECT strUserName FROM tblApprovalsDocLimit(NOLOCK) WHERE intApproverType = 1)")

    End Function
    Public Function DSGetUserNames() As DataTable

        ' Lighter candidate list than DsGetAllPOApproversUsers: it checks only the approve-PO flag
        ' and the absence of a type-0 row.
        Return GetDBRecordsasDataset("SELECT strName, strUserName FROM tblUsers(NOLOCK) WHERE (strUserName NOT IN (SELECT strUserName FROM tblApprovalsDocLimit(NOLOCK) WHERE intApproverType = 0)) AND (blnApprovePurchaseOrders = 1)")

    End Function

    Public Function DSGetUserNamesForIR() As DataTable

        Return GetDBRecordsasDataset("SELECT strName, strUserName FROM tblUsers(NOLOCK) WHERE strUserName NOT IN (SELECT strUserName FROM tblApprovalsDocLimit(NOLOCK) WHERE intApproverType = 1) AND blnApproveInventoryRequistion = 1")

    End Function

    Public Function DSGetUser(ByVal username As String) As DataTable

        Return GetDBRecordsasDataset("Select strname, strusername from tblUsers(NOLOCK) where strusername = @UserName", SqlValue("@UserName", username))

    End Function

    Public Function DSGetVendorNames() As DataTable

        Return GetDBRecordsasDataset("Select strVendName from tblVendors(NOLOCK) where strVendName not in (select strVendorEmpName from tblApproversVendEmpLimits(NOLOCK) where intApproverType = 0)")

    End Function

    Public Function DsGetAllIRApproversforGridBind() As DataTable

        ' Grid source for inventory approvers: each type-1 limit row joined to the user's display
        ' name. The inner join drops limit rows whose user no longer exists.
        Return GetDBRecordsasDataset("Select POD.ID, U.strName, POD.strUserName, POD.DocLimitIncl, POD.PreferredNotification  from tblApprovalsDocLimit(NOLOCK) POD Inner Join tblUsers(NOLOCK) U on U.strUserName = POD.strUserName where POD.intApproverType = 1")

    End Function

    Public Function DsGetAllApproversforGridBind() As DataTable

        ' Purchase order (type 0) version of DsGetAllIRApproversforGridBind.
        Return GetDBRecordsasDataset("Select POD.ID, U.strName, POD.strUserName, POD.DocLimitIncl, POD.PreferredNotification  from tblApprovalsDocLimit(NOLOCK) POD Inner Join tblUsers(NOLOCK) U on U.strUserName = POD.strUserName where POD.intApproverType = 0")

    End Function
    Public Function DsGetAllApproversGroups(ByVal approverType As PL_ApproverType) As DataTable

        Return GetDBRecordsasDataset("Select * from tblPQApprovalsGroup(NOLOCK) WHERE intApproverType = " & CInt(approverType))

    End Function

    Public Sub ToggleUsePoApprovals(ByVal UseApprovals As Boolean)
        Dim strsql As String
        ' The Boolean is written as 'True' or 'False', which SQL Server converts to a bit. There
        ' is no WHERE clause, so every tblCoOpts row is set.
        strsql = "Update tblCoOpts set blnUsePOApprovals = '" & UseApprovals & "'"
        ExecuteNonQuery(strsql)
    End Sub

    ''' <summary>
    ''' Runs one unparameterised statement on a new connection.
    ''' savePOApprovalsCompanyOptionsSettings and ToggleUsePoApprovals reach this overload because
    ''' they pass only the SQL text.
    ''' </summary>
    Sub ExecuteNonQuery(ByVal sqlstring As String)
        Dim conn As SqlConnection
        Dim strconn As String
        Dim cmd = New SqlCommand()

        Try
            strconn = mSysVariables.PL_CurrentConnectionString
            conn = New SqlConnection(strconn)


            cmd.CommandText = sqlstring
            cmd.Connection = conn
            conn.Open()
            cmd.ExecuteNonQuery()
            conn.Close()
            Return
        Catch ex As Exception
            ' Failures surface only as a message box. The exception is not rethrown, so the caller
            ' continues as if the statement ran.
            MsgBox(ex.Message)
        Finally
            cmd.Dispose()
            conn.Dispose()
            strconn = ""
        End Try

    End Sub

    ''' <summary>
    ''' Overload used by every call that passes SqlParameter values. Parameters are attached before
    ''' the connection opens.
    ''' </summary>
    Private Sub ExecuteNonQuery(ByVal sqlstring As String, ByVal ParamArray parameters As SqlParameter())
        Dim conn As SqlConnection = Nothing
        Dim cmd = New SqlCommand()

        Try
            conn = New SqlConnection(mSysVariables.PL_CurrentConnectionString)

            cmd.CommandText = sqlstring
            cmd.Parameters.AddRange(parameters)
            cmd.Connection = conn
            conn.Open()
            cmd.ExecuteNonQuery()
            conn.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            cmd.Dispose()
            If conn IsNot Nothing Then conn.Dispose()
        End Try

    End Sub

    Private Shared Function SqlValue(ByVal name As String, ByVal value As Object) As SqlParameter
        ' A Nothing value is sent as an empty string, not as NULL. Filtering on a missing user
        ' name therefore matches rows with '' rather than none.
        Return New SqlParameter(name, If(value, String.Empty))
    End Function


    ''' <summary>
    ''' Runs a SELECT and returns its rows as a DataTable. The connection is opened and closed again
    ''' before Fill, so the adapter opens and closes it itself during the fill.
    ''' </summary>
    Public Shared Function GetDBRecordsasDataset(ByVal sqlString As String) As DataTable
        Dim conn As SqlConnection
        Dim da As SqlDataAdapter
        Dim strConn As String
        Dim ds As DataTable = New DataTable()

        Try

            strConn = mSysVariables.PL_CurrentConnectionString

            conn = New SqlConnection(strConn)
            conn.Open()
            da = New SqlDataAdapter(sqlString, conn)
            conn.Close()
            da.Fill(ds)
            Return ds
        Catch ex As Exception
            ' After the message box the function ends without a Return, so a failed query yields
            ' Nothing.
            MsgBox(ex.Message)

        Finally
            ds.Dispose()
            conn.Dispose()
            strConn = ""
            If da IsNot Nothing Then da.Dispose()

            sqlString = ""

        End Try

    End Function

    ''' <summary>
    ''' Parameterised overload used by most lookups. On failure it shows the message and returns
    ''' Nothing, so callers get Nothing rather than an empty table.
    ''' </summary>
    Private Shared Function GetDBRecordsasDataset(ByVal sqlString As String, ByVal ParamArray parameters As SqlParameter()) As DataTable
        Dim conn As SqlConnection = Nothing
        Dim da As SqlDataAdapter = Nothing
        Dim ds As DataTable = New DataTable()

        Try
            conn = New SqlConnection(mSysVariables.PL_CurrentConnectionString)
            da = New SqlDataAdapter(sqlString, conn)
            da.SelectCommand.Parameters.AddRange(parameters)
            da.Fill(ds)
            Return ds
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        Finally
            If da IsNot Nothing Then da.Dispose()
            If conn IsNot Nothing Then conn.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Deletes all of the user's purchase order (type 0) limit rows, not a single grid row by ID.
    ''' </summary>
    Public Shared Sub DeleteGridRowPOApprovers(Username As String)
        Dim conn As SqlConnection
        Dim strConn As String
        Dim cmd = New SqlCommand
        Try

            strConn = mSysVariables.PL_CurrentConnectionString

            conn = New SqlConnection(strConn)



            cmd.CommandText = "delete from tblApprovalsDocLimit where strUsername = @UserName and intApproverType = 0"
            cmd.Parameters.Add(SqlValue("@UserName", Username))
            cmd.Connection = conn
            conn.Open()

            cmd.ExecuteScalar()

            conn.Close()

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            cmd.Dispose()
            conn.Dispose()
            strConn = ""

        End Try

    End Sub

    ''' <summary>
    ''' Writes one edited grid row back to tblPOApprovers, matched on its ID column. The user name
    ''' and notification are converted with ToString first, so a DBNull cell becomes an empty
    ''' string.
    ''' </summary>
    Public Shared Function UpdateGridRowPOAppovers(therow As DataRowView) As Boolean
        Dim conn As SqlConnection
        Dim strConn As String
        Dim cmd = New SqlCommand

        Try

            strConn = mSysVariables.PL_CurrentConnectionString
            conn = New SqlConnection(strConn)
            cmd.CommandText = "update tblPOApprovers set UserName = @UserName" _
                                & ", DocLimitIncl = @DocLimitIncl" _
                                & ", MonthlyDeptLimitIncl = @MonthlyDeptLimitIncl" _
                                & ", PreferredNotification = @PreferredNotification" _
                                & " where id = @ID"
            cmd.Parameters.Add(SqlValue("@UserName", therow("username").ToString))
            cmd.Parameters.Add(SqlValue("@DocLimitIncl", therow("DocLimitIncl")))
            cmd.Parameters.Add(SqlValue("@MonthlyDeptLimitIncl", therow("MonthlyDeptLimitIncl")))
            cmd.Parameters.Add(SqlValue("@PreferredNotification", therow("PreferredNotification").ToString))
            cmd.Parameters.Add(SqlValue("@ID", therow("ID")))

            cmd.Connection = conn
            conn.Open()

            Dim result As Integer = cmd.ExecuteNonQuery()
            conn.Close()
            ' True when at least one row had that ID. An ID that no longer exists gives False.
            Return result <> 0
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            cmd.Dispose()
            conn.Dispose()
            strConn = ""

        End Try

    End Function

    Public Shared Function InsertGridRowPOAppovers(theInsertOBject As clPOInsertApproversDocLimitsRow) As Integer


        Dim conn As SqlConnection
        Dim strConn As String

        Dim cmd = New SqlCommand

        Try

            strConn = mSysVariables.PL_CurrentConnectionString
            conn = New SqlConnection(strConn)
            ' The new row's approver type is fixed at 0, making it a purchase order approver. The
            ' document limit is written into the SQL text rather than passed as a parameter.
            cmd.CommandText = "insert into tblApprovalsDocLimit (strusername, DocLimitIncl, intApproverType) values (@UserName, " _
                & CStr(theInsertOBject.DocLimit) & ",0)"
            cmd.Parameters.Add(SqlValue("@UserName", theInsertOBject.UserName))

            cmd.Connection = conn
            conn.Open()
            cmd.ExecuteNonQuery()
            ' The identity query runs on the same open connection because @@IDENTITY is per
            ' session. It returns the last identity value created in that session, including by
            ' triggers.
            cmd.CommandText = "SELECT @@IDENTITY"
            ' The new row ID is kept in shared state as well as returned, so the grid can find the
            ' inserted row.
            mSystemVariables.POApprSetCurrentGridInsertIndex = cmd.ExecuteScalar()

            conn.Close()

            Return mSystemVariables.POApprSetCurrentGridInsertIndex

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            cmd.Dispose()
            conn.Dispose()
            strConn = ""

        End Try

    End Function

    Public Shared Function InsertGridRowPOVendors(theInsertOBject As clPOInsertApproversVendorLimitsRow) As Integer


        Dim conn As SqlConnection
        Dim strConn As String

        Dim cmd = New SqlCommand

        Try

            strConn = mSysVariables.PL_CurrentConnectionString
            conn = New SqlConnection(strConn)
            ' Vendor limit counterpart of InsertGridRowPOAppovers: one type-0 row in
            ' tblApproversVendEmpLimits, with its new identity stored in the same shared field.
            cmd.CommandText = "insert into tblApproversVendEmpLimits (strVendorName, MonthlyDeptLimitIncl, intApproverType) values (@VendorName, " _
                & CStr(theInsertOBject.MonthlyDeptLimitIncl) & ", 0)"
            cmd.Parameters.Add(SqlValue("@VendorName", theInsertOBject.VendorName))

            cmd.Connection = conn
            conn.Open()
            cmd.ExecuteNonQuery()
            cmd.CommandText = "SELECT @@IDENTITY"
            mSystemVariables.POApprSetCurrentGridInsertIndex = cmd.ExecuteScalar()

            conn.Close()

            Return mSystemVariables.POApprSetCurrentGridInsertIndex


        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            cmd.Dispose()
            conn.Dispose()
            strConn = ""

        End Try

    End Function


    Public Shared Function blnCanSetupApptovers(username As String) As Boolean
        Dim DSResult As DataTable

        ' Administrators are allowed without a database lookup.
        If mSystemVariables.PL_oCurrentUser.IsAdmin Then
            Return True
        End If
        DSResult = clPOApprovers.GetDBRecordsasDataset("Select blnAPSetupPOApprovers from tblUsers(NOLOCK) where strUsername = @UserName", SqlValue("@UserName", username))

        ' Reads the first matching user row, so the user name must exist in tblUsers.
        Return CBool(DSResult.Rows(0)("blnAPSetupPOApprovers"))
    End Function

    Public Sub InsertApproverAssignment(Docid As String, ApproverUsername As String, postatus As Integer)
        ' Positional insert: document ID, approver user name, then the status integer appended to
        ' the SQL text.
        Me.ExecuteNonQuery("insert into tblOrdersDocP_POApprovals  values (@DocID,@ApproverUserName," & postatus & ")", SqlValue("@DocID", Docid), SqlValue("@ApproverUserName", ApproverUsername))
    End Sub

    Public Sub InsertIRApproverAssignment(Docid As String, ApproverUsername As String, postatus As Integer)
        Me.ExecuteNonQuery("insert into tblInvIntReqDoc_IRApprovals values (@DocID,@ApproverUserName," & postatus & ")", SqlValue("@DocID", Docid), SqlValue("@ApproverUserName", ApproverUsername))
    End Sub
    Public Sub UpdateApproverAssignment(Docid As String, ApproverUsername As String)
        ' Reassigns the approver on every assignment row of the order document.
        Me.ExecuteNonQuery("UPDATE tblOrdersDocP_POApprovals SET strSelectedApproverUserName = @ApproverUserName WHERE strOrdPDocID = @DocID", SqlValue("@ApproverUserName", ApproverUsername), SqlValue("@DocID", Docid))
    End Sub

    Public Sub savePOApprovalsCompanyOptionsSettings(Useapprovals As Boolean, UsedocLimit As Boolean, UseVendorLinit As Boolean)

        ' Each flag is written as 'True' or 'False' to every tblCoOpts row. These are three of the
        ' columns GetPOApprovalsSettings reads back.
        Me.ExecuteNonQuery("Update tblCoOpts set blnPOApprovalsEnable = '" & Useapprovals.ToString & "', blnPOApprovalsDocLimitEnable = '" & UsedocLimit.ToString & "', blnPOApprovalsVenLimitEnable = '" & UseVendorLinit.ToString & "'")

    End Sub

    Public Function GetDeclineResaonCodes() As DataTable
        Return GetDBRecordsasDataset("SELECT strAuthReasonCode FROM tblAuthorizeReasons(NOLOCK) WHERE bitInactive = 0 ORDER BY strAuthReasonCode")
    End Function

    Public Function GetDeclineResaonCodesWithDescription() As DataTable
        Return GetDBRecordsasDataset("SELECT  strAuthReasonCode , (strAuthReasonCode + ' - ' + strAuthReasonDesc) as strAuthReasonDesc FROM tblAuthorizeReasons(NOLOCK) WHERE bitInactive = 0 ORDER BY strAuthReasonCode")
    End Function

    Public Function GetPurchaseRequisitionReasonCodes() As DataTable
        Return GetDBRecordsasDataset("SELECT strIRReasonCode FROM tblRequisitionReasons(NOLOCK) WHERE bitInactive = 0 ORDER BY strIRReasonCode")
    End Function

    Public Function GetUsersandDocLimits() As DataTable
        Return GetDBRecordsasDataset("select id, strUsername, DocLimitIncl, PreferredNotification from tblApprovalsDocLimit(NOLOCK) where intApproverType = 0 ")
    End Function

    Public Function GetVendorsandMothlyLimits() As DataTable
        Return GetDBRecordsasDataset("SELECT * FROM tblApproversVendEmpLimits(NOLOCK) WHERE intApproverType = 0")
    End Function

    Public Function GetVendorsandMothlyLimitsByVendorName(strVendorName As String) As DataTable
        ' The join matches the stored strVendorName against the vendor's description, while the
        ' filter uses the vendor's name. A caller passes the vendor name, and the limit row must
        ' store the description.
        Return GetDBRecordsasDataset("SELECT vl.id, vl.strVendorName, vl.MonthlyDeptLimitIncl, v.strVendName FROM tblApproversVendEmpLimits(NOLOCK) VL inner join tblVendors(NOLOCK) V on V.strVendDesc = vl.strVendorName where v.strVendName = @VendorName and intApproverType = 0", SqlValue("@VendorName", strVendorName))
    End Function

    Public Function GetApproverCount() As Integer
        ' COUNT(*) always returns exactly one row, so reading row 0 is safe even with no
        ' approvers. The result is the number of purchase order limit rows.
        Dim IntApproverCount As Integer = GetDBRecordsasDataset("select count(*) as [NoApprovers] from  tblApprovalsDocLimit(NOLOCK) where intApproverType = 0").Rows(0)("NoApprovers")

        Return IntApproverCount
    End Function
#End Region

End Class

''' <summary>
''' intApproverType of the approver groups frmSales offers for a document's approval. They are the
''' groups set up as credit note approvers (ClPOApprovers.ApproverType.CreditRequest), the same
''' groups frmSales lists for a credit request.
''' </summary>
Friend Enum EnumPQApprovalType
    SalesOrder = 2
End Enum
End Namespace
