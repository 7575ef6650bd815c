' Gathers shared helpers for a Windows Forms accounting client: SQL lookups, GL segment and
' account-class tables, helper programs for GL serialization, FTP transfer of XML files, and
' drag-and-drop of documents. Each method is Shared and stands alone; the ones that take a DAL
' call it for data, and the ones that use a SqlConnection open it themselves when it is not
' already open. Most methods show failures in a MessageBox and then return a default or partial
' result. GetLocationCriteria, GetAllAccountsFromAccountNumberSegmentCode and
' GetAllAccountsFromAccountNumberClass rethrow instead, and FileDragEnter ignores errors.
' FileDragEnter and FileDragDrop are meant to be a pair, one accepting a drag and the other
' storing the dropped files.
Imports System.Data.SqlClient
Imports Palladium.Common
Imports Palladium.DAL
Imports System.Collections.Generic
Imports System.Reflection
Imports System.ComponentModel

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Every member is Shared, so callers use the class name and never need an instance.
''' </summary>
Public Class clCommonFunctions
    Inherits System.Collections.CollectionBase


    ''' <summary>
    ''' Returns the distinct values of locationHandle from the rows of detailTable whose detailField
    ''' equals detailValue, as one comma-joined string. For example, rows holding "A", "B" and "A"
    ''' give "A,B". When nothing matches the result is an empty string.
    ''' </summary>
    Public Shared Function GetLocationCriteria(ByVal detailTable As String, ByVal detailField As String, ByVal detailValue As String, ByVal locationHandle As String, ByRef cn As SqlConnection) As String
        Dim locationList As String = ""
        Try
            ' The connection is opened here when needed and left open afterward, so the caller
            ' owns closing it.
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cm As Object = New SqlCommand("", cn)
            ' Only the value is passed as a parameter. The table and column names are joined into
            ' the SQL text, so they must be valid identifiers for this database.
            cm.CommandText = "SELECT DISTINCT " & locationHandle & " FROM " & detailTable & " WHERE " & detailField & " = @SQDetailValue"
            cm.Parameters.AddWithValue("@SQDetailValue", detailValue)
            Using dr As SqlDataReader = cm.ExecuteReader()

                While dr.Read()
                    ' Each value is followed by a comma, so three rows give "A,B,C," before the
                    ' trim below.
                    locationList = locationList & dr(0) & ","
                End While
                dr.Close()
            End Using

            If locationList.Length() > 0 Then
                ' Removes the comma left after the last value. The length check means an empty
                ' result stays empty.
                locationList = locationList.TrimEnd(",")
            End If
        Catch ex As Exception
            ' The user sees a generic message, and the exception is then passed on, so callers
            ' must handle it too.
            MessageBox.Show("An error occurred while attempting to retrieve the Location Criteria", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Throw ex
        End Try

        Return locationList
    End Function

#Region "GL Serialization and Deserialization"
    ''' <summary>
    ''' Runs the external deserializer program and then, only if it exits with code 2, runs the
    ''' serializer with the same arguments. Returns 1 only when both programs exit with code 2. Any
    ''' other exit code, or any exception, gives 0.
    ''' </summary>
    Public Shared Function GLDeserializationSerialization(ByVal arguments As String) As Integer

        Try
            Dim objProcess As New Process()
            ' UseShellExecute must be False for output redirection to work. CreateNoWindow and
            ' Hidden keep the helper program from showing a console.
            objProcess.StartInfo.UseShellExecute = False
            objProcess.StartInfo.FileName = Application.StartupPath + "\GLSerialization\Deserialization\DeserializationApp.exe"
            objProcess.StartInfo.CreateNoWindow = True
            objProcess.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            objProcess.StartInfo.RedirectStandardOutput = True
            objProcess.StartInfo.RedirectStandardError = True

            ' The argument string is passed through unchanged, and the serializer later receives
            ' the same string.
            objProcess.StartInfo.Arguments = arguments


            objProcess.Start()
            ' The redirected output and error streams are read asynchronously, so a full pipe
            ' buffer cannot block the child while WaitForExit waits. No handlers are attached, so
            ' the lines are discarded.
            objProcess.BeginOutputReadLine()
            objProcess.BeginErrorReadLine()

            ' Blocks the calling thread, usually the UI thread, until the deserializer ends.
            objProcess.WaitForExit()

            'deserializer exited successfully

            If objProcess.HasExited = True AndAlso objProcess.ExitCode = 2 Then
                'start serializer

                Dim objSerializerProcess As New Process()
                ' Uses the same hidden, redirected setup as the deserializer so that it can run
                ' without a window.
                objSerializerProcess.StartInfo.UseShellExecute = False
                objSerializerProcess.StartInfo.FileName = Application.StartupPath + "\GLSerialization\Serialization\SerializationApp.exe"
                objSerializerProcess.StartInfo.CreateNoWindow = True
                objSerializerProcess.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                objSerializerProcess.StartInfo.RedirectStandardOutput = True
                objSerializerProcess.StartInfo.RedirectStandardError = True

                objSerializerProcess.StartInfo.Arguments = arguments

                objSerializerProcess.Start()
                objSerializerProcess.BeginOutputReadLine()
                objSerializerProcess.BeginErrorReadLine()

                ' A second blocking wait; the result depends only on this process's exit code.
                objSerializerProcess.WaitForExit()

                ' When the deserializer's exit code is not 2, control skips this whole block and
                ' the function ends without a Return, so the Integer result is 0.
                If objSerializerProcess.HasExited Then
                    If (objSerializerProcess.ExitCode = 2) Then
                        'serializer process successfully complete
                        Return 1
                    Else
                        ' A serializer exit code other than 2 counts as failure.
                        Return 0
                    End If
                End If
            End If

        Catch exSerializer As System.Runtime.Serialization.SerializationException
            ' Serialization errors and all other errors are handled the same way: show the message
            ' and report failure with 0.
            MessageBox.Show(exSerializer.Message)
            Return 0
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Counts how many of the ten GL segments in the first segment-format record are fully defined
    ''' and writes that count to totalSegmentCounts. It also hands the record back through
    ''' objGLSegmentFormatSetup. When no record exists, neither ByRef argument is touched.
    ''' </summary>
    Public Shared Sub GetTotalSegmentCounts(ByVal dal As DAL, ByRef objGLSegmentFormatSetup As GLSegmentFormatSetup, ByRef totalSegmentCounts As Integer)

        Try
            ' Only the first row of the result is used, so only one segment-format record is
            ' treated as the active setup.
            Dim lstGLSegmentFormatSetup As List(Of GLSegmentFormatSetup) = dal.GLSegmentFormatSetup_SelectAll()
            If lstGLSegmentFormatSetup.Count > 0 Then
                ' The record is returned to the caller through the ByRef argument, which saves a
                ' second database call.
                objGLSegmentFormatSetup = lstGLSegmentFormatSetup(0)
                Dim segmentCount As Integer = 0
                'check all 10 segments, count those with a name, a format >= 0 and length > 0
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg1Name) Then
                    ' A segment counts only when all three tests pass: a non-blank name, a format
                    ' of zero or more, and a length above zero. For example, a segment named
                    ' "Dept" with format 0 and length 3 counts. The same name with length 0 does
                    ' not.
                    If objGLSegmentFormatSetup.intSeg1Format >= 0 Then
                        If objGLSegmentFormatSetup.intSeg1Length > 0 Then
                            ' The ten blocks that follow are the same apart from the segment
                            ' number. They are independent, so a gap such as segment 2 blank and
                            ' segment 3 defined still counts segment 3.
                            segmentCount = segmentCount + 1
                        End If
                    End If
                End If
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg2Name) Then
                    If objGLSegmentFormatSetup.intSeg2Format >= 0 Then
                        If objGLSegmentFormatSetup.intSeg2Length > 0 Then
                            segmentCount = segmentCount + 1
                        End If
                    End If
                End If
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg3Name) Then
                    If objGLSegmentFormatSetup.intSeg3Format >= 0 Then
                        If objGLSegmentFormatSetup.intSeg3Length > 0 Then
                            segmentCount = segmentCount + 1
                        End If
                    End If
                End If
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg4Name) Then
                    If objGLSegmentFormatSetup.intSeg4Format >= 0 Then
                        If objGLSegmentFormatSetup.intSeg4Length > 0 Then
                            segmentCount = segmentCount + 1
                        End If
                    End If
                End If
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg5Name) Then
                    If objGLSegmentFormatSetup.intSeg5Format >= 0 Then
                        If objGLSegmentFormatSetup.intSeg5Length > 0 Then
                            segmentCount = segmentCount + 1
                        End If
                    End If
                End If
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg6Name) Then
                    If objGLSegmentFormatSetup.intSeg6Format >= 0 Then
                        If objGLSegmentFormatSetup.intSeg6Length > 0 Then
                            segmentCount = segmentCount + 1
                        End If
                    End If
                End If
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg7Name) Then
                    If objGLSegmentFormatSetup.intSeg7Format >= 0 Then
                        If objGLSegmentFormatSetup.intSeg7Length > 0 Then
                            segmentCount = segmentCount + 1
                        End If
                    End If
                End If
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg8Name) Then
                    If objGLSegmentFormatSetup.intSeg8Format >= 0 Then
                        If objGLSegmentFormatSetup.intSeg8Length > 0 Then
                            segmentCount = segmentCount + 1
                        End If
                    End If
                End If
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg9Name) Then
                    If objGLSegmentFormatSetup.intSeg9Format >= 0 Then
                        If objGLSegmentFormatSetup.intSeg9Length > 0 Then
                            segmentCount = segmentCount + 1
                        End If
                    End If
                End If
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg10Name) Then
                    If objGLSegmentFormatSetup.intSeg10Format >= 0 Then
                        If objGLSegmentFormatSetup.intSeg10Length > 0 Then
                            segmentCount = segmentCount + 1
                        End If
                    End If
                End If
                ' Assigned only in this branch. If the list is empty, or an exception is caught
                ' above, the caller keeps whatever value it passed in.
                totalSegmentCounts = segmentCount
            End If

        Catch ex As Exception
            ' Errors are only shown to the user, so the caller cannot tell a failure from a record
            ' that has no segments.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the name, format and length of one segment, numbered 1 to 10, from the first
    ''' segment-format record into the ByRef outputs.
    ''' </summary>
    Public Shared Sub GetSegmentFormatDetailsThroughSegmentId(ByVal dal As DAL, ByVal segmentId As Integer, ByRef objGLSegmentFormatSetup As GLSegmentFormatSetup, ByRef segmentName As String, ByRef segmentFormat As Integer, ByRef segmentLength As Integer)

        Try
            Dim lstGLSegmentFormatSetup As List(Of GLSegmentFormatSetup) = dal.GLSegmentFormatSetup_SelectAll()
            If lstGLSegmentFormatSetup.Count > 0 Then
                ' The record is handed back even when segmentId matches none of the cases below.
                objGLSegmentFormatSetup = lstGLSegmentFormatSetup(0)
                ' Values outside 1 to 10 match no case, so segmentName, segmentFormat and
                ' segmentLength keep what the caller passed in.
                Select Case segmentId
                    Case 1
                        segmentName = objGLSegmentFormatSetup.strSeg1Name
                        segmentFormat = objGLSegmentFormatSetup.intSeg1Format
                        segmentLength = objGLSegmentFormatSetup.intSeg1Length
                    Case 2
                        segmentName = objGLSegmentFormatSetup.strSeg2Name
                        segmentFormat = objGLSegmentFormatSetup.intSeg2Format
                        segmentLength = objGLSegmentFormatSetup.intSeg2Length
                    Case 3
                        segmentName = objGLSegmentFormatSetup.strSeg3Name
                        segmentFormat = objGLSegmentFormatSetup.intSeg3Format
                        segmentLength = objGLSegmentFormatSetup.intSeg3Length
                    Case 4
                        segmentName = objGLSegmentFormatSetup.strSeg4Name
                        segmentFormat = objGLSegmentFormatSetup.intSeg4Format
                        segmentLength = objGLSegmentFormatSetup.intSeg4Length
                    Case 5
                        segmentName = objGLSegmentFormatSetup.strSeg5Name
                        segmentFormat = objGLSegmentFormatSetup.intSeg5Format
                        segmentLength = objGLSegmentFormatSetup.intSeg5Length
                    Case 6
                        segmentName = objGLSegmentFormatSetup.strSeg6Name
                        segmentFormat = objGLSegmentFormatSetup.intSeg6Format
                        segmentLength = objGLSegmentFormatSetup.intSeg6Length
                    Case 7
                        segmentName = objGLSegmentFormatSetup.strSeg7Name
                        segmentFormat = objGLSegmentFormatSetup.intSeg7Format
                        segmentLength = objGLSegmentFormatSetup.intSeg7Length
                    Case 8
                        segmentName = objGLSegmentFormatSetup.strSeg8Name
                        segmentFormat = objGLSegmentFormatSetup.intSeg8Format
                        segmentLength = objGLSegmentFormatSetup.intSeg8Length
                    Case 9
                        segmentName = objGLSegmentFormatSetup.strSeg9Name
                        segmentFormat = objGLSegmentFormatSetup.intSeg9Format
                        segmentLength = objGLSegmentFormatSetup.intSeg9Length
                    Case 10
                        segmentName = objGLSegmentFormatSetup.strSeg10Name
                        segmentFormat = objGLSegmentFormatSetup.intSeg10Format
                        segmentLength = objGLSegmentFormatSetup.intSeg10Length
                End Select
            End If

        Catch ex As Exception
            ' A DAL failure is only shown to the user, and the outputs keep their incoming values.
            MessageBox.Show(ex.Message)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Looks up the label of an account class in the DataTable from LoadListData and returns column
    ''' index 1 of the first row whose intAcctClassID matches. For example, accountClass 13 runs the
    ''' filter "intAcctClassID = 13".
    ''' </summary>
    Public Shared Function GetAccountClassNameDBFromId(ByVal dal As DAL, ByVal accountClass As Integer) As String
        Dim segmentName As String = String.Empty
        Try
            ' When no row matches, the (0) index throws. The catch below then shows the message
            ' and returns an empty string.
            segmentName = dal.LoadListData().Select("intAcctClassID = " & accountClass)(0)(1)
            Return segmentName
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return segmentName
        End Try
    End Function

    ''' <summary>
    ''' Builds a dictionary from class id to strCustomLabel, covering only the classes in
    ''' LoadListData whose intAcctTypeID equals intAccountType. Used where
    ''' GetAccountClassWithClassId would use its fixed table, but this one reads labels from the
    ''' database.
    ''' </summary>
    Public Shared Function GetAccountClassWithClassIdDB(ByVal dal As DAL, ByVal isSelecteAdd As Boolean, ByVal intAccountType As Integer) As Dictionary(Of Integer, String)
        Dim dicGLSegmentFormat As New Dictionary(Of Integer, String)
        If isSelecteAdd Then
            ' This placeholder entry is added outside the Try, so it is present even when loading
            ' the data fails.
            dicGLSegmentFormat.Add(-1, "--Select--")
        End If
        Try
            Dim accountClass As DataTable = dal.LoadListData()
            If accountClass.Rows.Count > 0 Then
                For Each row As DataRow In accountClass.Rows
                    ' CInt raises an error on a DBNull type id. That error, or a duplicate class
                    ' id rejected by Dictionary.Add, stops the loop and returns only the entries
                    ' added so far.
                    If CInt(row("intAcctTypeID")) = intAccountType Then
                        dicGLSegmentFormat.Add(CInt(row("intAcctClassID")), CStr(row("strCustomLabel")))
                    End If
                Next
            End If
            Return dicGLSegmentFormat
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            ' The dictionary returned here may be partial, holding only the placeholder and the
            ' rows read before the failure.
            Return dicGLSegmentFormat
        End Try
    End Function

    ''' <summary>
    ''' Get Account Class(0,10,20...) name from Id
    ''' </summary>
    ''' <param name="accountClass"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetAccountClassNameFromId(ByVal accountClass As Integer) As String
        ' The ids run from 0 to 45, and any other value returns an empty string. The label "Cash"
        ' appears under ids 1, 11 and 22, so a label does not identify a single id.
        Dim segmentName As String = String.Empty
        Try
            ' These id and label pairs repeat the table in GetAccountClassWithClassId, so a change
            ' to one needs the same change in the other.
            Select Case accountClass
                Case 0
                    segmentName = "Asset"
                Case 1
                    segmentName = "Cash"
                Case 2
                    segmentName = "Bank"
                Case 3
                    segmentName = "Accounts Receivable"
                Case 4
                    segmentName = "Allowance for Bad Debts"
                Case 5
                    segmentName = "Inventory"
                Case 6
                    segmentName = "Investments"
                Case 7
                    segmentName = "Fixed Asset"
                Case 8
                    segmentName = "Accum. Amort. & Depreciation"
                Case 9
                    segmentName = "Other Asset"
                Case 10
                    segmentName = "Liability"
                Case 11
                    segmentName = "Cash"
                Case 12
                    segmentName = "Credit Card"
                Case 13
                    segmentName = "Accounts Payable"
                Case 14
                    segmentName = "Other Payable"
                Case 15
                    segmentName = "Sales Tax Payable"
                Case 16
                    segmentName = "Payroll Tax Payable"
                Case 17
                    segmentName = "Employee Deductions Payable"
                Case 18
                    segmentName = "Income Tax Payable"
                Case 19
                    segmentName = "Short Term Debt"
                Case 20
                    segmentName = "Long Term Debt"
                Case 21
                    segmentName = "Equity"
                Case 22
                    segmentName = "Cash"
                Case 23
                    segmentName = "Owner/Partner Contributions"
                Case 24
                    segmentName = "Owner/Partner Withdrawls"
                Case 25
                    segmentName = "Share Capital"
                Case 26
                    segmentName = "Dividends"
                Case 27
                    segmentName = "Retained Earnings"
                Case 28
                    segmentName = "Current Earnings"
                Case 29
                    segmentName = "Revenue (GP)"
                Case 30
                    segmentName = "Operating Revenue (GP)"
                Case 31
                    segmentName = "Non-Operating Revenue"
                Case 32
                    segmentName = "Other Revenue"
                Case 33
                    segmentName = "Gain"
                Case 34
                    segmentName = "Expense"
                Case 35
                    segmentName = "Cost of Goods Sold (GP)"
                Case 36
                    segmentName = "Operating Expense (GP)"
                Case 37
                    segmentName = "General & Admin Expense"
                Case 38
                    segmentName = "Amort. / Depreciation Expense"
                Case 39
                    segmentName = "Bad Debt Expense"
                Case 40
                    segmentName = "Employee Benefits"
                Case 41
                    segmentName = "Payroll Expense"
                Case 42
                    segmentName = "Interest Expense"
                Case 43
                    segmentName = "Income Tax Expense"
                Case 44
                    segmentName = "Non-Operating Expense"
                Case 45
                    segmentName = "Loss"
            End Select
            Return segmentName
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return segmentName
        End Try
    End Function

    ''' <summary>
    ''' Maps the account group id to its label. Only 1 and 2 are known, and any other value returns
    ''' an empty string.
    ''' </summary>
    Public Shared Function GetAccountGroupNameFromId(ByVal accountGroup As Integer) As String
        Dim segmentName As String = String.Empty
        Try
            Select Case accountGroup
                Case 1
                    segmentName = "Full Account (G)"
                Case 2
                    segmentName = "Sub Account (A)"
            End Select
            Return segmentName
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return segmentName
        End Try
    End Function

    ''' <summary>
    ''' Finds the group code, account type and account class for an account number by looking up its
    ''' first segment in the segment setup. For "1000-20-3", the code searched is "1000" with
    ''' segment id 1.
    ''' </summary>
    Public Shared Sub GetAccountGroupTypeClassFromSegmentSetup(ByVal dal As DAL, ByVal accountNumber As String, ByRef groupCode As Integer, ByRef AccountType As Integer, ByRef AccountClass As Integer)
        Try
            Dim accountGroupCode As String
            'split the account number as per format
            If accountNumber.Contains("-") Then
                ' Only the part before the first hyphen is kept, because the group, type and class
                ' are stored against segment 1.
                accountGroupCode = accountNumber.Split("-"c)(0)
            Else
                ' An account number without hyphens is used whole as the segment-1 code.
                accountGroupCode = accountNumber
            End If

            Dim objSegmentSetup As New GLSegmentSetup
            objSegmentSetup.strCode = accountGroupCode
            objSegmentSetup.intSegmentId = 1
            ' The search is made with strCode and intSegmentId filled in. How the DAL matches
            ' those fields decides which rows come back.
            Dim lstSegmentSetup As BindingList(Of GLSegmentSetup) = dal.GLSegmentSetup_Search(objSegmentSetup)

            If lstSegmentSetup IsNot Nothing AndAlso lstSegmentSetup.Count > 0 Then
                ' Only the first match is used. When nothing matches, the three ByRef outputs keep
                ' their incoming values.
                groupCode = lstSegmentSetup(0).intGroupCode
                AccountType = lstSegmentSetup(0).intAccType
                AccountClass = lstSegmentSetup(0).intAccClass
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the accounts whose intGLNumber has accountNumberSegmentCode as the part before its
    ''' first hyphen. The list passed in is searched when it is not empty; otherwise all accounts
    ''' are loaded through the DAL on the given connection and transaction.
    ''' </summary>
    Public Shared Function GetAllAccountsFromAccountNumberSegmentCode(ByVal dal As DAL, ByVal accountNumberSegmentCode As String, ByVal lstAccountNumberList As BindingList(Of Account), connection As SqlConnection, transaction As SqlTransaction) As List(Of Account)
        Dim lstAccount As New List(Of Account)
        Dim lstAccounts As New BindingList(Of Account)
        Try
            'if list is provided then no need to search from server
            If lstAccountNumberList IsNot Nothing AndAlso lstAccountNumberList.Count > 0 Then
                ' A non-empty list from the caller avoids a database round trip. An empty list is
                ' treated like Nothing and causes a load.
                lstAccounts = lstAccountNumberList
            Else
                lstAccounts = dal.Accounts_SelectAll(connection, transaction)
            End If
            For Each objAccount As Account In lstAccounts
                ' Splitting a value with no hyphen gives the whole value, so "1000" matches the
                ' code "1000" and so does "1000-05". A Nothing intGLNumber would throw here.
                If objAccount.intGLNumber.Split("-"c)(0) = accountNumberSegmentCode Then
                    lstAccount.Add(objAccount)
                End If
            Next
            Return lstAccount
        Catch ex As Exception
            ' Errors go back to the caller instead of being shown here, which lets a surrounding
            ' transaction decide what to do.
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the accounts from lstAccountNumberList whose intAccClass is not equal to
    ''' accountClass. For example, with classes 3, 5 and 3 and accountClass 3, only the class-5
    ''' account is returned.
    ''' </summary>
    Public Shared Function GetAllAccountsFromAccountNumberClass(ByVal accountClass As Integer, ByVal lstAccountNumberList As List(Of Account)) As List(Of Account)
        Dim lstAccount As New List(Of Account)
        Dim lstAccounts As New List(Of Account)

        Try
            'if list is provided then no need to search from server
            If lstAccountNumberList IsNot Nothing AndAlso lstAccountNumberList.Count > 0 Then
                ' Nothing is loaded from the server here. When the list is Nothing or empty,
                ' lstAccounts stays empty and the result is an empty list.
                lstAccounts = lstAccountNumberList
            End If
            For Each objAccount As Account In lstAccounts
                If objAccount.intAccClass <> accountClass Then
                    lstAccount.Add(objAccount)
                End If
            Next
            Return lstAccount
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds the fixed dictionary from class id to label for one account type, optionally with a
    ''' "--Select--" entry under -1 at the start. Account types 1 to 5 map to class ids 0–9, 10–20,
    ''' 21–28, 29–33 and 34–45.
    ''' </summary>
    Public Shared Function GetAccountClassWithClassId(ByVal isSelecteAdd As Boolean, ByVal intAccountType As Integer) As Dictionary(Of Integer, String)
        Dim dicGLSegmentFormat As New Dictionary(Of Integer, String)
        Try
            If isSelecteAdd Then
                ' Adding the placeholder first puts it first when callers enumerate the
                ' dictionary, for example when it is bound to a list control.
                dicGLSegmentFormat.Add(-1, "--Select--")
            End If

            ' Any other account type adds no classes, so the result is empty or holds only the
            ' placeholder.
            Select Case intAccountType
                Case 1
                    dicGLSegmentFormat.Add(0, "Asset")
                    dicGLSegmentFormat.Add(1, "Cash")
                    dicGLSegmentFormat.Add(2, "Bank")
                    dicGLSegmentFormat.Add(3, "Accounts Receivable")
                    dicGLSegmentFormat.Add(4, "Allowance for Bad Debts")
                    dicGLSegmentFormat.Add(5, "Inventory")
                    dicGLSegmentFormat.Add(6, "Investments")
                    dicGLSegmentFormat.Add(7, "Fixed Asset")
                    dicGLSegmentFormat.Add(8, "Accum. Amort. & Depreciation")
                    dicGLSegmentFormat.Add(9, "Other Asset")
                Case 2
                    dicGLSegmentFormat.Add(10, "Liability")
                    dicGLSegmentFormat.Add(11, "Cash")
                    dicGLSegmentFormat.Add(12, "Credit Card")
                    dicGLSegmentFormat.Add(13, "Accounts Payable")
                    dicGLSegmentFormat.Add(14, "Other Payable")
                    dicGLSegmentFormat.Add(15, "Sales Tax Payable")
                    dicGLSegmentFormat.Add(16, "Payroll Tax Payable")
                    dicGLSegmentFormat.Add(17, "Employee Deductions Payable")
                    dicGLSegmentFormat.Add(18, "Income Tax Payable")
                    dicGLSegmentFormat.Add(19, "Short Term Debt")
                    dicGLSegmentFormat.Add(20, "Long Term Debt")
                Case 3
                    dicGLSegmentFormat.Add(21, "Equity")
                    dicGLSegmentFormat.Add(22, "Cash")
                    dicGLSegmentFormat.Add(23, "Owner/Partner Contributions")
                    dicGLSegmentFormat.Add(24, "Owner/Partner Withdrawls")
                    dicGLSegmentFormat.Add(25, "Share Capital")
                    dicGLSegmentFormat.Add(26, "Dividends")
                    dicGLSegmentFormat.Add(27, "Retained Earnings")
                    dicGLSegmentFormat.Add(28, "Current Earnings")
                Case 4
                    dicGLSegmentFormat.Add(29, "Revenue (GP)")
                    dicGLSegmentFormat.Add(30, "Operating Revenue (GP)")
                    dicGLSegmentFormat.Add(31, "Non-Operating Revenue")
                    dicGLSegmentFormat.Add(32, "Other Revenue")
                    dicGLSegmentFormat.Add(33, "Gain")
                Case 5
                    dicGLSegmentFormat.Add(34, "Expense")
                    dicGLSegmentFormat.Add(35, "Cost of Goods Sold (GP)")
                    dicGLSegmentFormat.Add(36, "Operating Expense (GP)")
                    dicGLSegmentFormat.Add(37, "General & Admin Expense")
                    dicGLSegmentFormat.Add(38, "Amort. / Depreciation Expense")
                    dicGLSegmentFormat.Add(39, "Bad Debt Expense")
                    dicGLSegmentFormat.Add(40, "Employee Benefits")
                    dicGLSegmentFormat.Add(41, "Payroll Expense")
                    dicGLSegmentFormat.Add(42, "Interest Expense")
                    dicGLSegmentFormat.Add(43, "Income Tax Expense")
                    dicGLSegmentFormat.Add(44, "Non-Operating Expense")
                    dicGLSegmentFormat.Add(45, "Loss")
            End Select

            Return dicGLSegmentFormat
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return dicGLSegmentFormat
        End Try
    End Function

    ''' <summary>
    ''' Turns a list of Account objects into a DataTable that holds only six properties:
    ''' strOldGLNumber, intGLNumber, strDesc, intAccType, intGroupCode and intAccClass. Each account
    ''' becomes one row.
    ''' </summary>
    Public Shared Function GetAccountTable(ByVal listAccount As BindingList(Of Account)) As DataTable
        ' Property metadata is read once and used both to build the columns and to fill each row.
        Dim properties As PropertyDescriptorCollection = TypeDescriptor.GetProperties(GetType(Account))
        Dim table As Object = New DataTable()
        For Each prop As PropertyDescriptor In properties
            ' Columns are added in the order TypeDescriptor lists the properties, not in the order
            ' the names are written here.
            If prop.Name = "strOldGLNumber" Or prop.Name = "intGLNumber" Or prop.Name = "strDesc" Or prop.Name = "intAccType" Or prop.Name = "intGroupCode" Or prop.Name = "intAccClass" Then
                ' A DataTable column cannot have a Nullable(Of T) type, so a property such as
                ' Integer? gets a column of its underlying type Integer.
                table.Columns.Add(prop.Name, If(Nullable.GetUnderlyingType(prop.PropertyType), prop.PropertyType))
            End If
        Next
        For Each item As Account In listAccount
            Dim row As DataRow = table.NewRow()
            For Each prop As PropertyDescriptor In properties
                ' The name test must stay the same as the one above. A name added there but not
                ' here leaves the column empty, and a name added here but not there fails because
                ' the column does not exist.
                If prop.Name = "strOldGLNumber" Or prop.Name = "intGLNumber" Or prop.Name = "strDesc" Or prop.Name = "intAccType" Or prop.Name = "intGroupCode" Or prop.Name = "intAccClass" Then
                    ' A Nothing value becomes DBNull, which is how a DataRow stores missing
                    ' values.
                    row(prop.Name) = If(prop.GetValue(item), DBNull.Value)
                End If

            Next
            table.Rows.Add(row)
        Next
        Return table
    End Function

    ''' <summary>
    ''' Lists the names in an FTP directory and returns only those containing ".XML", ignoring case.
    ''' On any error it shows the exception text and ends without a Return, so the caller receives
    ''' Nothing.
    ''' </summary>
    Public Shared Function GetFileListFormFTP(ByVal strFTPPath As String, ByVal strFTPUserId As String, ByVal strFTPPassword As String) As List(Of String)
        Try
            Dim objFTPRequest As System.Net.FtpWebRequest
            objFTPRequest = CType(System.Net.WebRequest.Create(strFTPPath), System.Net.FtpWebRequest)
            objFTPRequest.Credentials = New System.Net.NetworkCredential(strFTPUserId, strFTPPassword)
            ' ListDirectory returns one bare name per line, which the loop below reads until the
            ' end of the stream.
            objFTPRequest.Method = System.Net.WebRequestMethods.Ftp.ListDirectory
            Dim lstXMLFiles As New List(Of String)
            Using lstFiles As New IO.StreamReader(objFTPRequest.GetResponse().GetResponseStream())
                Dim file As String = lstFiles.ReadLine()
                While (Not (file) Is Nothing)
                    ' Uppercasing makes the test ignore case, so "a.xml" and "A.XML" both pass. A
                    ' name that only has ".xml" inside it, such as "b.xml.bak", also passes.
                    If Not (file) Is Nothing And file.ToUpper().Contains(".XML") Then
                        lstXMLFiles.Add(file)
                    End If
                    file = lstFiles.ReadLine()
                End While

            End Using
            Return lstXMLFiles
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Function

    ''' <summary>
    ''' Saves xmlDataDoc as strFileNameXML under the user's AppData XML folder, uploads it to
    ''' strFTPPath, and then moves the local copy to the Uploaded folder when the upload works or to
    ''' the Error folder when it fails. Returns the Uploaded path on success and an empty string
    ''' otherwise.
    ''' </summary>
    Public Shared Function UploadFileToFTP(ByVal strFTPPath As String, ByVal strFTPUserId As String, ByVal strFTPPassword As String, ByVal strFileNameXML As String, ByVal xmlDataDoc As Xml.XmlDataDocument) As String
        Dim strFolderPath As String = String.Empty
        Dim xmlFullFileNameWithPath, xmlFullFileNameWithPathFTP As String
        xmlFullFileNameWithPath = String.Empty
        xmlFullFileNameWithPathFTP = ""
        Try
            ' All local work happens under the roaming AppData XML folder, with Uploaded and Error
            ' subfolders created below it as needed.
            strFolderPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\XML"

            Dim UploadedFolder As Object = strFolderPath + "\Uploaded"
            Dim ErrorFolder As Object = strFolderPath + "\Error"
            ' CreateDirectory raises UnauthorizedAccessException when the user lacks rights, and
            ' that case gets its own message in the outer catch.
            If Not IO.Directory.Exists(strFolderPath) Then
                IO.Directory.CreateDirectory(strFolderPath)
            End If
            If Not IO.Directory.Exists(UploadedFolder) Then
                IO.Directory.CreateDirectory(UploadedFolder)
            End If

            If Not IO.Directory.Exists(ErrorFolder) Then
                IO.Directory.CreateDirectory(ErrorFolder)
            End If

            'save Xml into temp file on local Machine
            xmlFullFileNameWithPath = String.Concat(strFolderPath, "\", strFileNameXML)
            ' A Nothing encoding lets XmlTextWriter use its default, which is UTF-8. The Using
            ' block closes the file before it is read back for the upload.
            Using xmlTextWriter As New Xml.XmlTextWriter(xmlFullFileNameWithPath, Nothing)

                ' Write the XML without indentation
                xmlTextWriter.Formatting = Xml.Formatting.None

                ' Write the file
                xmlDataDoc.Save(xmlTextWriter)
            End Using

            'upload files into Server and move them into local folder
            Try
                Dim objFTPRequest As System.Net.FtpWebRequest
                ' The remote name is the local file name added to the FTP path after a "/".
                objFTPRequest = CType(System.Net.WebRequest.Create(String.Concat(strFTPPath, "/", strFileNameXML)), System.Net.FtpWebRequest)
                ' An empty WebProxy replaces the default system proxy for this request.
                objFTPRequest.Proxy = New System.Net.WebProxy()

                objFTPRequest.Credentials = New System.Net.NetworkCredential(strFTPUserId, strFTPPassword)
                objFTPRequest.Method = System.Net.WebRequestMethods.Ftp.UploadFile

                Dim objFileInfo As New IO.FileInfo(xmlFullFileNameWithPath)

                'put the FileStream into reading mode
                Using objFileStream As IO.FileStream = objFileInfo.OpenRead()

                    'Break up in 2 K chunks
                    Dim objIntBufferLength As Integer = 2048 'your overall file buffer length
                    ' In VB the array bound is the last index, so 2047 gives a 2048-byte buffer.
                    Dim objByteBuffer(objIntBufferLength - 1) As Byte

                    'prepare to write into the request stream
                    Using objReqStream As IO.Stream = objFTPRequest.GetRequestStream()

                        'read and loop through using the Read method
                        Dim intContentLength As Integer = objFileStream.Read(objByteBuffer, 0, objIntBufferLength)
                        ' Read returns 0 only at end of file. Each pass writes only the bytes
                        ' actually read, so the last partial chunk is sent without padding.
                        While Not intContentLength = 0
                            objReqStream.Write(objByteBuffer, 0, intContentLength)
                            intContentLength = objFileStream.Read(objByteBuffer, 0, objIntBufferLength)
                        End While
                    End Using
                End Using
                ' The file is moved only after the request stream closes without an error, so
                ' anything left in the Uploaded folder went through that path.
                IO.File.Move(xmlFullFileNameWithPath, UploadedFolder + "\" + strFileNameXML)

                xmlFullFileNameWithPathFTP = UploadedFolder + "\" + strFileNameXML
            Catch ex As Exception
                ' An upload failure moves the local file to Error and leaves the return value
                ' empty. An error thrown by this move goes to the outer catch.
                IO.File.Move(xmlFullFileNameWithPath, ErrorFolder + "\" + strFileNameXML)
                MessageBox.Show(ex.ToString)
            End Try

        Catch ex1 As UnauthorizedAccessException
            MessageBox.Show("Your operating system reported you don’t have sufficient permissions to create folder(s). Please check with your system administrator to have appropriate permissions assigned to you.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

        Return xmlFullFileNameWithPathFTP

    End Function

    ''' <summary>
    ''' copy file User create on Server . we just place a copy of file
    ''' </summary>
    ''' <param name="strFTPPath"></param>
    ''' <param name="strFTPUserId"></param>
    ''' <param name="strFTPPassword"></param>
    ''' <param name="strFileNameXML"></param>
    ''' <param name="strCopyFileNameXML"></param>
    ''' <remarks></remarks>
    Public Shared Sub UploadCopyFileToFTP(ByVal strFTPPath As String, ByVal strFTPUserId As String, ByVal strFTPPassword As String, ByVal strFileNameXML As String, ByVal strCopyFileNameXML As String)
        ' Uploads an existing local file, strCopyFileNameXML, to the PalladiumDownload folder
        ' under strFTPPath using the name strFileNameXML. The local file is neither moved nor
        ' deleted.
        Try

            'upload file into Server
            Try
                Dim objFTPRequest As System.Net.FtpWebRequest
                ' The remote path is built as strFTPPath + "/PalladiumDownload/" + strFileNameXML,
                ' so the remote folder must already exist.
                objFTPRequest = CType(System.Net.WebRequest.Create(String.Concat(strFTPPath, "/PalladiumDownload/", strFileNameXML)), System.Net.FtpWebRequest)
                objFTPRequest.Proxy = New System.Net.WebProxy()

                objFTPRequest.Credentials = New System.Net.NetworkCredential(strFTPUserId, strFTPPassword)
                objFTPRequest.Method = System.Net.WebRequestMethods.Ftp.UploadFile

                Dim objFileInfo As New IO.FileInfo(strCopyFileNameXML)

                'put the FileStream into reading mode
                Using objFileStream As IO.FileStream = objFileInfo.OpenRead()

                    'Break up in 2 K chunks
                    Dim objIntBufferLength As Integer = 2048 'your overall file buffer length
                    ' The buffer is 2048 bytes, and the copy loop below matches the one in
                    ' UploadFileToFTP.
                    Dim objByteBuffer(objIntBufferLength - 1) As Byte

                    'prepare to write into the request stream
                    Using objReqStream As IO.Stream = objFTPRequest.GetRequestStream()

                        'read and loop through using the Read method
                        Dim intContentLength As Integer = objFileStream.Read(objByteBuffer, 0, objIntBufferLength)
                        ' Chunks are copied until Read returns 0, and only the bytes read are
                        ' written each time.
                        While Not intContentLength = 0
                            objReqStream.Write(objByteBuffer, 0, intContentLength)
                            intContentLength = objFileStream.Read(objByteBuffer, 0, objIntBufferLength)
                        End While
                    End Using
                End Using

            Catch ex As Exception
                ' Almost every failure, including a missing local file, is caught here, so the
                ' outer handlers see only errors raised outside this inner block.
                MessageBox.Show(ex.ToString)
            End Try

        Catch ex1 As UnauthorizedAccessException
            MessageBox.Show("Your operating system reported you don’t have sufficient permissions to create folder(s). Please check with your system administrator to have appropriate permissions assigned to you.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Drag Drop File into Palladium 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Shared Sub FileDragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs, strTempGuid As String, ByRef btnFiles As ToolStripButton)
        ' Any failure ends the drop and its message is shown. Documents saved before the failure
        ' stay saved.
        Try
            ' Collects the documents that will be saved to the database. In both branches a file
            ' whose name already exists in the AppData Palladium folder is left out.
            Dim lstDocuments As New List(Of Global.Palladium.Controls.DocumentFile)
            If e.Data.GetDataPresent(DataFormats.FileDrop, False) Then
                ' With FileDrop the data is an array of full paths to real files on disk.
                Dim paths As String() = e.Data.GetData(DataFormats.FileDrop)
                For Each path As String In paths
                    Dim objDocumentFile As New Global.Palladium.Controls.DocumentFile()
                    objDocumentFile.FullPathWithName = path
                    ' The bytes are read here to fill varFile, and the save loop below reads the
                    ' file again from FullPathWithName.
                    Dim droppedFileBytes As Byte() = System.IO.File.ReadAllBytes(path)
                    objDocumentFile.varFile = droppedFileBytes
                    ' Compares only the file name against the AppData Palladium folder. A name
                    ' already there leaves this file unsaved.
                    If System.IO.File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\Palladium\" + objDocumentFile.FileName) = False Then
                        lstDocuments.Add(objDocumentFile)
                    End If
                Next

            ElseIf e.Data.GetDataPresent("FileGroupDescriptor") Then
                ' This format is used when the drag source supplies file data without a path on
                ' disk. The descriptor comes as a stream of bytes.
                Dim theStream As System.IO.Stream = e.Data.GetData("FileGroupDescriptor")
                If theStream IsNot Nothing Then
                    Dim fileGroupDescriptor As Byte() = New Byte(theStream.Length - 1) {}
                    theStream.Read(fileGroupDescriptor, 0, fileGroupDescriptor.Length)

                    Dim fileName = New Text.StringBuilder("")
                    Dim i As Integer = 76
                    ' Reads single-byte characters from offset 76 until a zero byte, which gives
                    ' the name of the first described file only.
                    While fileGroupDescriptor(i) <> 0
                        fileName.Append(Convert.ToChar(fileGroupDescriptor(i)))
                        i += 1
                    End While

                    theStream.Close()
                    Dim dropFolder As String = System.IO.Path.GetFullPath(String.Concat(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "\Palladium\"))
                    Dim path As String = System.IO.Path.GetFullPath(String.Concat(dropFolder, fileName.ToString()))
                    ' The full path is resolved and must still start with the drop folder and be
                    ' longer than it. A name that resolves outside the folder, or to the folder
                    ' itself, is skipped.
                    If path.StartsWith(dropFolder, StringComparison.OrdinalIgnoreCase) AndAlso path.Length > dropFolder.Length Then
                        ' The second argument asks for conversion to this type. Only the contents
                        ' of the first file are read.
                        Dim ms As System.IO.MemoryStream = e.Data.GetData("FileContents", True)
                        Dim fileBytes As Byte() = New Byte(ms.Length - 1) {}
                        ms.Position = 0
                        ms.Read(fileBytes, 0, ms.Length)
                        ' Recorded before the write, because FileMode.Create makes the file exist
                        ' whatever was there before.
                        Dim blnCached As Boolean = System.IO.File.Exists(path)
                        ' FileMode.Create overwrites any earlier file with the same name in the
                        ' drop folder.
                        Dim fs As New System.IO.FileStream(path, System.IO.FileMode.Create)
                        fs.Write(fileBytes, 0, fileBytes.Length)
                        fs.Close()

                        Dim objDocumentFile As New Global.Palladium.Controls.DocumentFile()
                        objDocumentFile.FullPathWithName = path
                        Dim savedFileBytes As Byte() = System.IO.File.ReadAllBytes(path)
                        objDocumentFile.varFile = savedFileBytes
                        ' A file that was already in the drop folder is overwritten but not added
                        ' again, so the same name dropped twice is saved once.
                        If blnCached = False Then
                            lstDocuments.Add(objDocumentFile)
                        End If
                    End If
                End If
            End If

            ' One DAL built from the current connection string saves every collected document.
            Dim objDAL As New DAL(Global.NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
            For Each objDoc As Global.Palladium.Controls.DocumentFile In lstDocuments
                Dim varFile As Byte() = System.IO.File.ReadAllBytes(objDoc.FullPathWithName)


                Dim objDocument As New Document()
                ' Every document from this drop is filed under strTempGuid, which SetExistingFiles
                ' also receives below.
                objDocument.strDocumentNumber = strTempGuid
                objDocument.strFileName = objDoc.FullPathWithName
                objDocument.strExtension = objDoc.FileExtension
                objDocument.dteModified = DateTime.Now
                objDocument.intSize = varFile.Length
                objDocument.bitEnc = False
                objDocument.strType = ""
                objDocument.varFile = varFile
                ' The documents are saved with no item line, line number 0, and unposted and
                ' unencrypted flags.
                objDocument.bitItemLine = 0
                objDocument.intLineNo = 0
                objDocument.bitPosted = False

                ' Each document is saved before the next is read. An error partway through leaves
                ' the earlier ones saved.
                objDAL.Documents_Save(objDocument)
                ' After the save, the temporary copy with the same file name is deleted from the
                ' drop folder.
                If System.IO.File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\" + System.IO.Path.GetFileName(objDocument.strFileName)) Then
                    System.IO.File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\" + System.IO.Path.GetFileName(objDocument.strFileName))
                End If
            Next

            ' Called once after all saves, with the temp guid, the connection string, the files
            ' button and two paperclip bitmaps.
            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, Global.NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap(), My.Resources.PaperclipHot.ToBitmap())
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the drag effect to Copy for real file drops and for descriptor-based drops, and to None
    ''' for anything else. This matches the two formats FileDragDrop can read.
    ''' </summary>
    Public Shared Sub FileDragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs)
        Try
            ' False means only the exact FileDrop format is checked, with no conversion from other
            ' formats.
            If e.Data.GetDataPresent(DataFormats.FileDrop, False) Then
                e.Effect = DragDropEffects.Copy
            Else
                If e.Data.GetDataPresent("FileGroupDescriptor") Then
                    e.Effect = DragDropEffects.Copy
                Else
                    e.Effect = DragDropEffects.None
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when tblInv has a row for partNumber, the first row's bitAutoBuild is
    ''' true, and partNumber is not Nothing. Any exception gives False.
    ''' </summary>
    Public Shared Function CheckItemIsBOM(partNumber As Object) As Boolean
        Dim IsBOM As Boolean = False
        Try
            ' cn is opened here when needed and is not closed by this method.
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Only bitAutoBuild is used in the decision, even though three columns are read.
            Dim cmd As New SqlClient.SqlCommand("SELECT  bitAutoBuild, bitAutoBuildSameLoc, bitAllowAdjustKitCompOnDoc FROM tblInv (NOLOCK) WHERE tblInv.strPartNumber = @SQPartNumber", cn)
            cmd.Parameters.AddWithValue("@SQPartNumber", partNumber)

            Using dr As SqlDataReader = cmd.ExecuteReader()
                If Not dr.HasRows Then
                    IsBOM = False
                Else


                    dr.Read()
                    ' A DBNull bitAutoBuild fails the Boolean conversion, and the catch then
                    ' returns False.
                    If dr("bitAutoBuild") Then
                        IsBOM = Not IsNothing(partNumber)
                    Else
                        IsBOM = False
                    End If
                    dr.Close()
                End If
            End Using

        Catch ex As Exception
            IsBOM = False
        End Try

        Return IsBOM
    End Function


    ''' <summary>
    ''' GUID
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetCurrenctUserSessionID() As Guid
        ' Returns the uidSessionID of the last tblUserSession row for the current user name and
        ' install key whose session id is not null. When no row matches, or an error is swallowed,
        ' oid keeps its default Guid value.
        Dim oid As Guid
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cm As New SqlClient.SqlCommand("SELECT strUserName, uidSessionID FROM tblUserSession WHERE strUserName = @SQUserName AND uidSessionID IS NOT NULL AND strInstallKey = @SQInstallKey", cn)
            cm.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
            cm.Parameters.AddWithValue("@SQInstallKey", Global.Palladium.Common.Shared.SystemVariables.InstallKey)
            Using dr As SqlDataReader = cm.ExecuteReader()
                ' Each matching row overwrites oid, so with several sessions the last row read
                ' wins, and the order is not fixed because the query has no ORDER BY.
                Do While dr.Read
                    oid = dr.Item(1)
                Loop
                dr.Close()
            End Using
        Catch ex As Exception

        Finally
            Try
                ' State is an enum and Closed is 0, so any other state converts to True and cn is
                ' closed. This differs from CheckItemIsBOM, which leaves cn open.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
        Return oid
    End Function

End Class
End Namespace
