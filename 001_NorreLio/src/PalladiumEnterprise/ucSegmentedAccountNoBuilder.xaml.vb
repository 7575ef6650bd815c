' Walks the user through choosing one code per general-ledger segment to build a hyphen-joined
' account number and a space-joined description. On load it creates the DAL, fills the per-type
' account class lists and puts only the first segment name in cboSegment. Selecting a combo item
' trims the items after it, rebuilds the number prefix in strTemp and loads that segment's codes
' into dgItems. Double-clicking a row records its code, adds the next segment name and selects it,
' so selecting and double-clicking alternate until the last segment, where OK is enabled. OK
' rejects a zero main code or a number already in tblAccounts, and otherwise sets Result before
' closing; the raw SQL helpers share mSystemVariables.cn, each opening it if needed and closing it
' when done.
Imports System.ComponentModel
Imports System.Data
Imports System.Windows
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Grid
Imports Palladium.DAL
Imports System.Windows.Controls

Namespace NorreLio.PalladiumEnterprise
Public Class ucSegmentedAccountNoBuilder

        ''' <summary>
        ''' Owner passed to ErrorDialog.Show in the catch blocks; it is a new, separate WinForms
        ''' form.
        ''' </summary>
        Private parentForm As New Windows.Forms.Form
        ''' <summary>
        ''' Assigned in UserControl_Loaded, so every DAL-backed method below depends on Loaded
        ''' having run first.
        ''' </summary>
        Private objDAL As Global.Palladium.DAL.DAL

        ''' <summary>
        ''' Read by the host after closing: True only when btnOk_Click passes all of its checks, and
        ''' Cancel sets it back to False.
        ''' </summary>
        Public Result As Boolean = False

        ''' <summary>
        ''' One-based number of the segment being edited, set in cboSegment_SelectionChanged as
        ''' SelectedIndex plus one. It decides which codes load into the grid and which part a
        ''' double-click fills.
        ''' </summary>
        Private selectedSegmentId As Int32
        Private segmentedAccountNo As String
        Private segmentedAccountDesc As String

        ''' <summary>
        ''' Replaced by the first row of GLSegmentFormatSetup_SelectAll each time
        ''' FillSegmentComboboxWithParm finds one; it holds the per-segment names, format codes and
        ''' lengths.
        ''' </summary>
        Private objSegmentFormatSetup As New GLSegmentFormatSetup
        ''' <summary>
        ''' segmentFormatString is the stored strGLAccountSegment template. The two copies below
        ''' start equal to it and are reset to it by FillSegmentComboboxWithParm, so between picks
        ''' their hyphen-separated part count is what tells the double-click handler how many
        ''' segments exist.
        ''' </summary>
        Private segmentFormatString As String = String.Empty
        Private segmentFormatStringWithValues As String = String.Empty
        Private segmentFormatStringWithDesc As String = String.Empty

        ''' <summary>
        ''' Codes of the current segment from tblGLSegmentSetup, refilled by
        ''' AllCombinationOfSegmentNumber; only grid rows whose strCode appears here are shown.
        ''' </summary>
        Dim lstAllCombination As New List(Of String)
        Dim lstAllAccountIntGLNumber As New List(Of String)

        ''' <summary>
        ''' Codes chosen so far, joined with "-" with one part per completed segment, e.g.
        ''' "1000-20". It feeds txtAccountNo and is cut back when an earlier segment is reselected.
        ''' </summary>
        Private strTemp As String
        ''' <summary>
        ''' Class and group labels of the row picked for segment 1, or for the only segment when the
        ''' template has no hyphen; picks in later segments never change them.
        ''' </summary>
        Public strAccountClass As String
        Public strAccountGroup As String

        ''' <summary>
        ''' Account class labels per account type, kept in the order GetGLSegmentSetup reads them by
        ''' intAccClass offset. lstAccountGroup holds the two group labels, read by intGroupCode
        ''' minus one. These lists are only ever appended to.
        ''' </summary>
        Dim lstAssets As New List(Of String)
        Dim lstLiab As New List(Of String)
        Dim lstEquit As New List(Of String)
        Dim lstRev As New List(Of String)
        Dim lstExp As New List(Of String)
        Dim lstAccountGroup As New List(Of String)

        ''' <summary>
        ''' Ten slots, indexes 0 to 9, one description per segment. String.Join over all ten always
        ''' inserts nine spaces, so segments not yet picked leave empty gaps in the description.
        ''' </summary>
        Dim arraySegmentDesc(9) As String

        ''' <summary>
        ''' Rows of the current segment bound to dgItems; txtSearch filters from this full list
        ''' rather than from the rows currently displayed.
        ''' </summary>
        Dim lstGLSegmentSetups As New BindingList(Of GLSegmentSetup)


        ''' <summary>
        ''' Starts at segment 1: the combo box gets only the first segment name, and setting index 0
        ''' raises the selection change that loads segment 1's codes into the grid.
        ''' </summary>
        Private Sub RefreshForm()
            Try
                FillSegmentComboboxWithParm(1)
                cboSegment.SelectedIndex = 0
            Catch ex As Exception
                ErrorDialog.Show(ex, parentForm, False)
            End Try
        End Sub

        ''' <summary>
        ''' Counts how many of the ten strSegNName columns in the first row of
        ''' tblGLSegmentFormatSetup are neither NULL nor zero-length; names in columns 1 to 3 only
        ''' give 3. When no row comes back the result stays 0. A name made only of spaces has a
        ''' nonzero DATALENGTH and is counted here, although FillSegmentComboboxWithParm skips it.
        ''' </summary>
        Private Function GetMaxSegmentNumber() As Int32
            Dim ieTotalSegmentNumber As Int32
            ' The connection is opened only if it is not already open, but it is closed
            ' unconditionally at the end, so a caller that had the shared connection open finds it
            ' closed afterwards.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim sqlcmd As New SqlClient.SqlCommand("select (case when strSeg1Name is null or (DATALENGTH(strSeg1Name) = 0) then 0 else 1 end) + (case when strSeg2Name is null or (DATALENGTH(strSeg2Name) = 0) then 0 else 1 end) + (case when strSeg3Name is null or (DATALENGTH(strSeg3Name) = 0) then 0 else 1 end) + (case when strSeg4Name is null or (DATALENGTH(strSeg4Name) = 0) then 0 else 1 end) + (case when strSeg5Name is null or (DATALENGTH(strSeg5Name) = 0) then 0 else 1 end) + (case when strSeg6Name is null or (DATALENGTH(strSeg6Name) = 0) then 0 else 1 end) + (case when strSeg7Name is null or (DATALENGTH(strSeg7Name) = 0) then 0 else 1 end) + (case when strSeg8Name is null or (DATALENGTH(strSeg8Name) = 0) then 0 else 1 end) + (case when strSeg9Name is null or (DATALENGTH(strSeg9Name) = 0) then 0 else 1 end) + (case when strSeg10Name is null or (DATALENGTH(strSeg10Name) = 0) then 0 else 1 end) FROM tblGLSegmentFormatSetup", mSystemVariables.cn)
            Using sqlDr As SqlClient.SqlDataReader = sqlcmd.ExecuteReader
                ' Read returns False on an empty result; the HasRows check guards the read of
                ' column 0, so the count then keeps its default of 0.
                sqlDr.Read()
                If sqlDr.HasRows Then
                    ieTotalSegmentNumber = CInt(sqlDr(0))
                End If
                sqlDr.Close()
            End Using
            mSystemVariables.cn.Close()
            Return ieTotalSegmentNumber
        End Function

        ''' <summary>
        ''' Clears cboSegment and adds the names of segments 1 through intSegmentLimitation from the
        ''' first format row, in order. Blank names are skipped, so later names move down: with
        ''' limit 3 and names "A", "", "C" the items are "A" and "C". With no format row the combo
        ''' box stays empty. It also resets the format strings, which the double-click handler uses
        ''' for the segment count.
        ''' </summary>
        Private Sub FillSegmentComboboxWithParm(ByVal intSegmentLimitation As Int32)
            Try
                cboSegment.Items.Clear()

                ' Only the first returned row is used; any others are ignored.
                Dim GLSegmentFormatSetup As List(Of GLSegmentFormatSetup) = objDAL.GLSegmentFormatSetup_SelectAll()

                If GLSegmentFormatSetup.Count > 0 Then
                    Dim objGLSegmentFormatSetup As GLSegmentFormatSetup = GLSegmentFormatSetup(0)
                    objSegmentFormatSetup = objGLSegmentFormatSetup
                    segmentFormatString = objSegmentFormatSetup.strGLAccountSegment
                    segmentFormatStringWithValues = segmentFormatString
                    segmentFormatStringWithDesc = segmentFormatString

                    ' Limits above 10 add nothing, because the Select Case has no branch past 10.
                    For i As Int32 = 1 To intSegmentLimitation
                        Select Case i
                            Case 1
                                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg1Name) Then
                                    cboSegment.Items.Add(objGLSegmentFormatSetup.strSeg1Name)
                                End If
                            Case 2
                                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg2Name) Then
                                    cboSegment.Items.Add(objGLSegmentFormatSetup.strSeg2Name)
                                End If
                            Case 3
                                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg3Name) Then
                                    cboSegment.Items.Add(objGLSegmentFormatSetup.strSeg3Name)
                                End If

                            Case 4
                                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg4Name) Then
                                    cboSegment.Items.Add(objGLSegmentFormatSetup.strSeg4Name)
                                End If
                            Case 5
                                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg5Name) Then
                                    cboSegment.Items.Add(objGLSegmentFormatSetup.strSeg5Name)
                                End If
                            Case 6
                                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg6Name) Then
                                    cboSegment.Items.Add(objGLSegmentFormatSetup.strSeg6Name)
                                End If
                            Case 7
                                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg7Name) Then
                                    cboSegment.Items.Add(objGLSegmentFormatSetup.strSeg7Name)
                                End If
                            Case 8
                                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg8Name) Then
                                    cboSegment.Items.Add(objGLSegmentFormatSetup.strSeg8Name)
                                End If
                            Case 9
                                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg9Name) Then
                                    cboSegment.Items.Add(objGLSegmentFormatSetup.strSeg9Name)
                                End If
                            Case 10
                                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg10Name) Then
                                    cboSegment.Items.Add(objGLSegmentFormatSetup.strSeg10Name)
                                End If
                        End Select
                    Next
                End If
            Catch ex As Exception
                ErrorDialog.Show(ex, parentForm, False)
            End Try
        End Sub

        ''' <summary>
        ''' Builds a composite format string with a numbered placeholder for each configured
        ''' segment. A segment counts when its name is not blank, its format code is at least 0 and
        ''' its length is positive, and each placeholder keeps its segment index across gaps. With
        ''' segments 1 and 3 set and 2 blank the result is "{0}-{2}". With segment 1 blank and
        ''' segment 2 set it is "-{1}", because every segment after the first adds its own leading
        ''' hyphen.
        ''' </summary>
        Private Function GetSegmentWiseFormat() As String
            Dim strSegmentsFormat As String = String.Empty

            Select Case True
                Case Not String.IsNullOrWhiteSpace(objSegmentFormatSetup.strSeg1Name)
                    Select Case True
                        Case objSegmentFormatSetup.intSeg1Format >= 0
                            If objSegmentFormatSetup.intSeg1Length > 0 Then strSegmentsFormat &= "{0}"
                    End Select
            End Select

            Select Case True
                Case Not String.IsNullOrWhiteSpace(objSegmentFormatSetup.strSeg2Name)
                    Select Case True
                        Case objSegmentFormatSetup.intSeg2Format >= 0
                            If objSegmentFormatSetup.intSeg2Length > 0 Then
                                strSegmentsFormat &= "-"
                                strSegmentsFormat &= "{1}"
                            End If
                    End Select
            End Select

            Select Case True
                Case Not String.IsNullOrWhiteSpace(objSegmentFormatSetup.strSeg3Name)
                    Select Case True
                        Case objSegmentFormatSetup.intSeg3Format >= 0
                            If objSegmentFormatSetup.intSeg3Length > 0 Then
                                strSegmentsFormat &= "-"
                                strSegmentsFormat &= "{2}"
                            End If
                    End Select
            End Select

            Select Case True
                Case Not String.IsNullOrWhiteSpace(objSegmentFormatSetup.strSeg4Name)
                    Select Case True
                        Case objSegmentFormatSetup.intSeg4Format >= 0
                            If objSegmentFormatSetup.intSeg4Length > 0 Then
                                strSegmentsFormat &= "-"
                                strSegmentsFormat &= "{3}"
                            End If
                    End Select
            End Select

            Select Case True
                Case Not String.IsNullOrWhiteSpace(objSegmentFormatSetup.strSeg5Name)
                    Select Case True
                        Case objSegmentFormatSetup.intSeg5Format >= 0
                            If objSegmentFormatSetup.intSeg5Length > 0 Then
                                strSegmentsFormat &= "-"
                                strSegmentsFormat &= "{4}"
                            End If
                    End Select
            End Select

            Select Case True
                Case Not String.IsNullOrWhiteSpace(objSegmentFormatSetup.strSeg6Name)
                    Select Case True
                        Case objSegmentFormatSetup.intSeg6Format >= 0
                            If objSegmentFormatSetup.intSeg6Length > 0 Then
                                strSegmentsFormat &= "-"
                                strSegmentsFormat &= "{5}"
                            End If
                    End Select
            End Select

            Select Case True
                Case Not String.IsNullOrWhiteSpace(objSegmentFormatSetup.strSeg7Name)
                    Select Case True
                        Case objSegmentFormatSetup.intSeg7Format >= 0
                            If objSegmentFormatSetup.intSeg7Length > 0 Then
                                strSegmentsFormat &= "-"
                                strSegmentsFormat &= "{6}"
                            End If
                    End Select
            End Select

            Select Case True
                Case Not String.IsNullOrWhiteSpace(objSegmentFormatSetup.strSeg8Name)
                    Select Case True
                        Case objSegmentFormatSetup.intSeg8Format >= 0
                            If objSegmentFormatSetup.intSeg8Length > 0 Then
                                strSegmentsFormat &= "-"
                                strSegmentsFormat &= "{7}"
                            End If
                    End Select
            End Select

            Select Case True
                Case Not String.IsNullOrWhiteSpace(objSegmentFormatSetup.strSeg9Name)
                    Select Case True
                        Case objSegmentFormatSetup.intSeg9Format >= 0
                            If objSegmentFormatSetup.intSeg9Length > 0 Then
                                strSegmentsFormat &= "-"
                                strSegmentsFormat &= "{8}"
                            End If
                    End Select
            End Select

            Select Case True
                Case Not String.IsNullOrWhiteSpace(objSegmentFormatSetup.strSeg10Name)
                    Select Case True
                        Case objSegmentFormatSetup.intSeg10Format >= 0
                            If objSegmentFormatSetup.intSeg10Length > 0 Then
                                strSegmentsFormat &= "-"
                                strSegmentsFormat &= "{9}"
                            End If
                    End Select
            End Select


            Return strSegmentsFormat
        End Function

        ''' <summary>
        ''' Fills the per-type class lists from objDAL.LoadListData, sending each row's
        ''' strCustomLabel to a list by its strAcctType; rows of any other type are ignored. Row
        ''' order matters because GetGLSegmentSetup looks labels up by position. The lists are not
        ''' cleared first, so a second call would append duplicates after the existing entries.
        ''' </summary>
        Private Sub LoadListDataDB()

            Dim dt As DataTable = objDAL.LoadListData()
            If dt.Rows.Count > 0 Then
                For i As Int32 = 0 To dt.Rows.Count - 1
                    If dt(i)("strAcctType") = "Assets" Then
                        lstAssets.Add(CStr((dt(i)("strCustomLabel"))))
                    ElseIf dt(i)("strAcctType") = "Liability" Then
                        lstLiab.Add(dt(i)("strCustomLabel"))
                    ElseIf dt(i)("strAcctType") = "Equity" Then
                        lstEquit.Add(dt(i)("strCustomLabel"))
                    ElseIf dt(i)("strAcctType") = "Revenue" Then
                        lstRev.Add(dt(i)("strCustomLabel"))
                    ElseIf dt(i)("strAcctType") = "Expense" Then
                        lstExp.Add(dt(i)("strCustomLabel"))
                    End If
                Next
            End If

            '// Account Group
            lstAccountGroup.Add("Full Account (G)")
            lstAccountGroup.Add("Sub Account (A)")

        End Sub

        ''' <summary>
        ''' Built-in label set laid out to match the offsets in GetGLSegmentSetup: Assets covers
        ''' classes 0 to 9, Liability 10 to 20, Equity 21 to 28, Revenue 29 to 33 and Expense 34 to
        ''' 45. Inserting or removing an entry moves the class number of every later entry in that
        ''' list.
        ''' </summary>
        Private Sub LoadListData()

            '// Account
            lstAssets.Add("Asset")
            lstAssets.Add("Cash")
            lstAssets.Add("Bank")
            lstAssets.Add("Accounts Receivable")
            lstAssets.Add("Allowance for Bad Debts")
            lstAssets.Add("Inventory")
            lstAssets.Add("Investments")
            lstAssets.Add("Fixed Asset")
            lstAssets.Add("Accum. Amort. & Depreciation")
            lstAssets.Add("Other Asset")

            lstLiab.Add("Liability")
            lstLiab.Add("Cash")
            lstLiab.Add("Credit Card")
            lstLiab.Add("Accounts Payable")
            lstLiab.Add("Other Payable")
            lstLiab.Add("Sales Tax Payable")
            lstLiab.Add("Payroll Tax Payable")
            lstLiab.Add("Employee Deductions Payable")
            lstLiab.Add("Income Tax Payable")
            lstLiab.Add("Short Term Debt")
            lstLiab.Add("Long Term Debt")

            lstEquit.Add("Equity")
            lstEquit.Add("Cash")
            lstEquit.Add("Owner/Partner Contributions")
            lstEquit.Add("Owner/Partner Withdrawls")
            lstEquit.Add("Share Capital")
            lstEquit.Add("Dividends")
            lstEquit.Add("Retained Earnings")
            lstEquit.Add("Current Earnings")

            lstRev.Add("Revenue (GP)")
            lstRev.Add("Operating Revenue (GP)")
            lstRev.Add("Non-Operating Revenue")
            lstRev.Add("Other Revenue")
            lstRev.Add("Gain")

            lstExp.Add("Expense")
            lstExp.Add("Cost of Goods Sold (GP)")
            lstExp.Add("Operating Expense (GP)")
            lstExp.Add("General & Admin Expense")
            lstExp.Add("Amort. / Depreciation Expense")
            lstExp.Add("Bad Debt Expense")
            '// Employee related expense
            lstExp.Add("Employee Benefits")
            lstExp.Add("Payroll Expense")

            lstExp.Add("Interest Expense")
            lstExp.Add("Income Tax Expense")
            lstExp.Add("Non-Operating Expense")
            lstExp.Add("Loss")

            '// Account Group
            lstAccountGroup.Add("Full Account (G)")
            lstAccountGroup.Add("Sub Account (A)")

        End Sub

        ''' <summary>
        ''' Sets strAccountClass and strAccountGroup in place on each passed row by turning
        ''' intAccClass into a list index. Assets use the class directly, and Liability through
        ''' Expense subtract 10, 21, 29 or 34. With the built-in lists, type 2 with class 13 reads
        ''' lstLiab(3), "Accounts Payable". A type outside 1 to 5 throws ArgumentException, and a
        ''' class outside its list's range throws on indexing; either error aborts the caller's
        ''' whole selection change.
        ''' </summary>
        Private Sub GetGLSegmentSetup(ByVal lstGLSegmentSetups As BindingList(Of GLSegmentSetup))
            For Each objGLSegmentSetup As GLSegmentSetup In lstGLSegmentSetups


                Select Case True
                    Case objGLSegmentSetup.intAccType = 1
                        objGLSegmentSetup.strAccountClass = lstAssets(objGLSegmentSetup.intAccClass)
                    Case objGLSegmentSetup.intAccType = 2
                        objGLSegmentSetup.strAccountClass = lstLiab(objGLSegmentSetup.intAccClass - 10)
                    Case objGLSegmentSetup.intAccType = 3
                        objGLSegmentSetup.strAccountClass = lstEquit(objGLSegmentSetup.intAccClass - 21)
                    Case objGLSegmentSetup.intAccType = 4
                        objGLSegmentSetup.strAccountClass = lstRev(objGLSegmentSetup.intAccClass - 29)
                    Case objGLSegmentSetup.intAccType = 5
                        objGLSegmentSetup.strAccountClass = lstExp(objGLSegmentSetup.intAccClass - 34)
                    Case Else
                        Throw New ArgumentException("Account type is invalid or can't be changed. Type: " & objGLSegmentSetup.intAccType)
                End Select

                ' Group codes 1 and 2 map to indexes 0 and 1 of lstAccountGroup; any other code
                ' leaves strAccountGroup as it was.
                Select Case True
                    Case objGLSegmentSetup.intGroupCode = 1
                        objGLSegmentSetup.strAccountGroup = lstAccountGroup(objGLSegmentSetup.intGroupCode - 1)
                    Case objGLSegmentSetup.intGroupCode = 2
                        objGLSegmentSetup.strAccountGroup = lstAccountGroup(objGLSegmentSetup.intGroupCode - 1)
                End Select
            Next
        End Sub
        ''' <summary>
        ''' Order matters here. The DAL must exist before LoadListDataDB and RefreshForm use it, and
        ''' the class lists must be filled before selecting segment 1 runs GetGLSegmentSetup.
        ''' Clearing strTemp starts a fresh number, and OK stays disabled until the last segment has
        ''' been picked.
        ''' </summary>
        Private Sub UserControl_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded

            strTemp = String.Empty
            btnOk.IsEnabled = False

            objDAL = New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
            LoadListDataDB()

            AllCombinationOfSegmentNumber(1)
            RefreshForm()
            txtSearch.Focus()
        End Sub


        ''' <summary>
        ''' Checks the assembled number before accepting it. The part before the first hyphen, or
        ''' the whole text when there is no hyphen, must not convert to 0, and no tblAccounts row
        ''' may already carry the number. Any conversion or database error is caught and shown
        ''' instead of closing.
        ''' </summary>
        Private Sub btnOk_Click(sender As Object, e As RoutedEventArgs) Handles btnOk.Click
            Try
                If IsNothing(Me) Then Return

                Dim strSelectedAccountNo As String = txtAccountNo.Text
                If String.IsNullOrEmpty(strSelectedAccountNo) Then
                    Exit Sub
                End If

                If strSelectedAccountNo.Contains("-") Then
                    ' The first part converts implicitly to Int32, so "0-20" and "000-20" are both
                    ' rejected while "1000-20" passes; non-numeric text throws and lands in the
                    ' catch.
                    Dim intMainCode As Int32 = strSelectedAccountNo.Split("-")(0)
                    If intMainCode = 0 Then
                        MessageBox.Show("Please select Main Account No.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                        Exit Sub
                    End If
                Else
                    If CInt(strSelectedAccountNo) = 0 Then
                        MessageBox.Show("Please select Main Account No.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                        Exit Sub
                    End If
                End If

                ' A count above zero means the number is already in use, and the user stays on
                ' this control to pick again.
                If AllAccountIntGLNumber(strSelectedAccountNo) > 0 Then
                    MessageBox.Show("This Account Number already Exists. Please select a New Account Number to Continue.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                    Exit Sub
                End If

                ' Result is set before closing so the host can tell acceptance from cancellation.
                Result = True
                Me.Close()
            Catch ex As Exception
                ErrorDialog.Show(ex, parentForm, False)
            End Try

        End Sub
        Private Sub btnCancel_Click(sender As Object, e As RoutedEventArgs) Handles btnCancel.Click
            If Not IsNothing(Me) Then
                Result = False
                Me.Close()
            End If
        End Sub

        ''' <summary>
        ''' Runs whenever cboSegment's selection changes, whether the user or code sets
        ''' SelectedIndex. It first drops every item after the selected one, so returning to an
        ''' earlier segment discards the later segment names; with four items and index 1 selected,
        ''' items 2 and 3 are removed. OK is disabled because the number is no longer complete.
        ''' </summary>
        Private Sub cboSegment_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
            Try
                btnOk.IsEnabled = False
                While cboSegment.SelectedIndex < (cboSegment.Items.Count - 1)
                    cboSegment.Items.RemoveAt(cboSegment.Items.Count - 1)
                End While
                btnBack.IsEnabled = True

                ' Combo index n means segment n+1. Back is disabled only on the first segment, so
                ' btnBack_Click never moves below index 0.
                Select Case cboSegment.SelectedIndex
                    Case 0
                        selectedSegmentId = 1
                        btnBack.IsEnabled = False
                    Case 1 : selectedSegmentId = 2
                    Case 2 : selectedSegmentId = 3
                    Case 3 : selectedSegmentId = 4
                    Case 4 : selectedSegmentId = 5
                    Case 5 : selectedSegmentId = 6
                    Case 6 : selectedSegmentId = 7
                    Case 7 : selectedSegmentId = 8
                    Case 8 : selectedSegmentId = 9
                    Case 9 : selectedSegmentId = 10
                End Select

                ' Rebuilds the prefix from the first selectedSegmentId-1 parts of the old strTemp
                ' and looks up a description for each part. With strTemp "1000-20-300" and segment
                ' 2 selected, only "1000" is kept. With segment 1 the loop does not run, and both
                ' text boxes become empty.
                Dim arr() As String = strTemp.Split("-")
                strTemp = String.Empty
                Dim strDescription As String = String.Empty
                Dim intVal As Integer
                For intVal = 0 To selectedSegmentId - 2 Step 1
                    If Not String.IsNullOrEmpty(strTemp) Then
                        strTemp &= "-"
                        strDescription &= " "
                    End If
                    strTemp &= arr(intVal)

                    Dim objGLSegmentSetup As New GLSegmentSetup
                    objGLSegmentSetup.strCode = arr(intVal)
                    ' Only strCode is set on the search object. When several rows come back, the
                    ' first row's description is used; when none come back, that part adds nothing
                    ' to the description.
                    Dim lstGLSegmentSetupByCode As BindingList(Of GLSegmentSetup) = objDAL.GLSegmentSetup_Search(objGLSegmentSetup)
                    If Not lstGLSegmentSetupByCode Is Nothing AndAlso lstGLSegmentSetupByCode.Count > 0 Then
                        strDescription &= lstGLSegmentSetupByCode(0).strDescription
                    End If
                Next

                txtAccountNo.Text = strTemp

                txtAccountDescription.Text = strDescription

                ' Refreshes lstAllCombination for this segment, and Distinct then drops duplicate
                ' codes before the list is used as the filter.
                AllCombinationOfSegmentNumber(selectedSegmentId)

                Dim lstAllCombinationNew As New List(Of String)
                lstAllCombinationNew = lstAllCombination.Distinct.ToList

                Dim objGLSegmentSetupSearch As New GLSegmentSetup
                objGLSegmentSetupSearch.intSegmentId = selectedSegmentId
                Dim lstGLSegmentSetupSearch As BindingList(Of GLSegmentSetup) = objDAL.GLSegmentSetup_Search(objGLSegmentSetupSearch)

                ' Only segment 1 rows carry account class and group, matching the two grid columns
                ' that are shown only for segment 1.
                If selectedSegmentId = 1 Then
                    '// Adding account type and sub-type data for the first segment
                    GetGLSegmentSetup(lstGLSegmentSetupSearch)
                End If


                ' A new list is created rather than the old one cleared, so the grid's previous
                ' ItemsSource is left intact until it is replaced below; rows whose code is not
                ' among this segment's codes are left out.
                lstGLSegmentSetups = New BindingList(Of GLSegmentSetup)
                If selectedSegmentId > 0 Then
                    For Each objGLSegmentSetup As GLSegmentSetup In lstGLSegmentSetupSearch
                        If lstAllCombinationNew.Contains(objGLSegmentSetup.strCode) Then
                            lstGLSegmentSetups.Add(objGLSegmentSetup)
                        End If
                    Next
                End If
                ' Clearing the search list removes only its own references; the rows already
                ' copied into lstGLSegmentSetups stay.
                lstGLSegmentSetupSearch.Clear()

                ' Segment 1 shows all four columns at narrower widths; the other segments hide
                ' class and group and widen code and description.
                If selectedSegmentId = 1 Then
                    dgItems.Columns.Item("strCode").Width = 150
                    dgItems.Columns.Item("strDescription").Width = 160
                    dgItems.Columns.Item("strAccountClass").Width = 120
                    dgItems.Columns.Item("strAccountGroup").Width = 105
                    dgItems.Columns.Item("strAccountClass").Visible = True
                    dgItems.Columns.Item("strAccountGroup").Visible = True
                Else
                    dgItems.Columns.Item("strCode").Width = 230
                    dgItems.Columns.Item("strDescription").Width = 310
                    dgItems.Columns.Item("strAccountClass").Width = 150
                    dgItems.Columns.Item("strAccountGroup").Width = 150
                    dgItems.Columns.Item("strAccountClass").Visible = False
                    dgItems.Columns.Item("strAccountGroup").Visible = False
                End If


                ' Clearing the selection means a row must be chosen again for the new segment.
                dgItems.ItemsSource = lstGLSegmentSetups
                dgItems.SelectedItem = Nothing
            Catch ex As Exception
                ErrorDialog.Show(ex, parentForm, False)
            End Try

        End Sub

        ''' <summary>
        ''' Replaces lstAllCombination with the codes of segment intSegId from tblGLSegmentSetup, in
        ''' ascending code order. GetMaxSegmentNumber closes the shared connection before returning,
        ''' which is why the open check follows it.
        ''' </summary>
        Public Sub AllCombinationOfSegmentNumber(ByVal intSegId As Integer)
            lstAllCombination = New List(Of String)
            Dim intCountSegment As Integer
            intCountSegment = GetMaxSegmentNumber()
            Dim strQuery As String = String.Empty

            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            strQuery = "select a.strCode " & _
                                        "from (select strCode from tblGLSegmentSetup where intSegmentId = @SegmentId) a " & _
                                        "order by a.strCode"

            If strQuery IsNot Nothing Then
                Dim sqlCmd As New SqlClient.SqlCommand(strQuery, mSystemVariables.cn)
                ' The segment id is sent as a parameter rather than concatenated into the query
                ' text.
                sqlCmd.Parameters.AddWithValue("@SegmentId", intSegId)
                Using sqlDr As SqlClient.SqlDataReader = sqlCmd.ExecuteReader
                    Do While sqlDr.Read
                        lstAllCombination.Add(CStr(sqlDr(0)))
                    Loop
                    sqlDr.Close()
                End Using
                mSystemVariables.cn.Close()
            End If


        End Sub

        ''' <summary>
        ''' Returns how many tblAccounts rows have intGLNumber equal to the given text, and
        ''' btnOk_Click treats any count above zero as a duplicate. Errors are rethrown with their
        ''' original stack trace, so the caller's catch shows them.
        ''' </summary>
        Public Function AllAccountIntGLNumber(ByVal strNewAccountNumber As String) As Integer
            Dim IntAccount As Integer

            Try
                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

                Dim sqlCmdselect As New SqlClient.SqlCommand("select Count(intGLNumber) from tblAccounts where intGLNumber=@SQAccNo", mSystemVariables.cn)

                sqlCmdselect.Parameters.AddWithValue("@SQAccNo", strNewAccountNumber)
                IntAccount = CInt(sqlCmdselect.ExecuteScalar)
                mSystemVariables.cn.Close()

                Return IntAccount

            Catch ex As Exception
                Throw
            End Try

        End Function


        Private Sub txtAccountNo_EditValueChanged(sender As Object, e As EditValueChangedEventArgs)

        End Sub

        Private Sub txtAccountDescription_TextChanged(sender As Object, e As TextChangedEventArgs)

        End Sub

        ''' <summary>
        ''' Filters the current segment's rows by a case-insensitive substring match of the trimmed
        ''' search text against code or description. Empty text matches every row, because any
        ''' string contains the empty string. Each change filters from the full lstGLSegmentSetups,
        ''' so deleting characters widens the result again.
        ''' </summary>
        Private Sub txtSearch_EditValueChanged(sender As Object, e As EditValueChangedEventArgs)
            Dim UserSearchClass As New BindingList(Of GLSegmentSetup)

            For Each objGLSegmentSetup As GLSegmentSetup In lstGLSegmentSetups
                If objGLSegmentSetup.strCode.ToLower.Contains(Convert.ToString(e.NewValue).Trim.ToLower) _
                OrElse objGLSegmentSetup.strDescription.ToLower.Contains(Convert.ToString(e.NewValue).Trim.ToLower) Then
                    UserSearchClass.Add(objGLSegmentSetup)
                End If
            Next
            dgItems.ItemsSource = UserSearchClass
            dgItems.SelectedItem = Nothing
        End Sub


        ''' <summary>
        ''' Records the double-clicked row as the value of the current segment and moves on to the
        ''' next one. The row's code goes into its part of segmentFormatStringWithValues and of
        ''' strTemp, and its description into arraySegmentDesc; for segment 1 only, its class and
        ''' group also go into the public fields.
        ''' </summary>
        Private Sub TableView_OnRowDoubleClick(ByVal sender As Object, ByVal e As RowDoubleClickEventArgs)
            Dim objGLSegmentSetup = DirectCast(dgItems.GetRow(e.HitInfo.RowHandle), GLSegmentSetup)
            dgItems.SelectedItem = objGLSegmentSetup
            If dgItems.SelectedItem IsNot Nothing Then
                Dim strNewValue As String = (TryCast(dgItems.SelectedItem, GLSegmentSetup)).strCode
                Dim strNewDescription As String = (TryCast(dgItems.SelectedItem, GLSegmentSetup)).strDescription
                Dim strNewAccountClass As String = (TryCast(dgItems.SelectedItem, GLSegmentSetup)).strAccountClass
                Dim strNewAccountGroup As String = (TryCast(dgItems.SelectedItem, GLSegmentSetup)).strAccountGroup
                Try

                    ' A hyphen in the template means several segments, and the part at
                    ' selectedSegmentId-1 is overwritten; with a three-part template and segment 2
                    ' active, part 1 gets the code. With no hyphen the template is a single
                    ' segment, and the row replaces it entirely.
                    If segmentFormatStringWithValues.Contains("-") Then

                        Dim arr() As String = segmentFormatStringWithValues.Split("-")
                        Select Case selectedSegmentId
                            Case 1
                                arr(0) = strNewValue
                                arraySegmentDesc(0) = strNewDescription
                                strAccountClass = strNewAccountClass
                                strAccountGroup = strNewAccountGroup
                            Case 2
                                arr(1) = strNewValue
                                arraySegmentDesc(1) = strNewDescription
                            Case 3
                                arr(2) = strNewValue
                                arraySegmentDesc(2) = strNewDescription
                            Case 4
                                arr(3) = strNewValue
                                arraySegmentDesc(3) = strNewDescription
                            Case 5
                                arr(4) = strNewValue
                                arraySegmentDesc(4) = strNewDescription
                            Case 6
                                arr(5) = strNewValue
                                arraySegmentDesc(5) = strNewDescription
                            Case 7
                                arr(6) = strNewValue
                                arraySegmentDesc(6) = strNewDescription
                            Case 8
                                arr(7) = strNewValue
                                arraySegmentDesc(7) = strNewDescription
                            Case 9
                                arr(8) = strNewValue
                                arraySegmentDesc(8) = strNewDescription
                            Case 10
                                arr(9) = strNewValue
                                arraySegmentDesc(9) = strNewDescription
                        End Select

                        segmentFormatStringWithValues = String.Join("-", arr)
                        segmentFormatStringWithDesc = String.Join(" ", arraySegmentDesc)
                    Else
                        segmentFormatStringWithValues = strNewValue
                        segmentFormatStringWithDesc = strNewDescription
                        strAccountClass = strNewAccountClass
                        strAccountGroup = strNewAccountGroup
                    End If

                    txtAccountDescription.Text = segmentFormatStringWithDesc

                    ' strTemp gains one part per pick. On the last segment it appends only while
                    ' strTemp has fewer parts than the template, and once it is full a new pick
                    ' replaces the last part. With three segments and strTemp "1000-20", picking
                    ' "300" gives "1000-20-300", and then picking "301" gives "1000-20-301".
                    If String.IsNullOrEmpty(strTemp) Then
                        strTemp = strNewValue
                    ElseIf cboSegment.SelectedIndex = segmentFormatStringWithValues.Split("-").Length - 1 Then
                        If strTemp.Split("-").Length <> segmentFormatStringWithValues.Split("-").Length Then
                            strTemp &= "-" & strNewValue
                        Else
                            Dim arr() As String = strTemp.Split("-")
                            arr(strTemp.Split("-").Length - 1) = strNewValue
                            strTemp = String.Join("-", arr)
                        End If
                    Else
                        strTemp &= "-" & strNewValue
                    End If

                    txtAccountNo.Text = strTemp

                    ' The last combo index is the template's part count minus one, and OK is
                    ' enabled only there.
                    Dim intLastcboSegmentSelectedIndex As Int32 = segmentFormatStringWithValues.Split("-").Length - 1


                    If cboSegment.SelectedIndex = intLastcboSegmentSelectedIndex Then
                        btnOk.IsEnabled = True
                    Else
                        btnOk.IsEnabled = False
                    End If

                    ' The handler is detached while the combo box is cleared and refilled with one
                    ' more segment name, so clearing the items does not run the selection logic in
                    ' the middle of the refill. It is reattached before the selection is moved.
                    If cboSegment.SelectedIndex <> intLastcboSegmentSelectedIndex Then
                        RemoveHandler cboSegment.SelectionChanged, New SelectionChangedEventHandler(AddressOf cboSegment_SelectionChanged)
                        FillSegmentComboboxWithParm(selectedSegmentId + 1)
                        AddHandler cboSegment.SelectionChanged, New SelectionChangedEventHandler(AddressOf cboSegment_SelectionChanged)
                    End If

                    txtSearch.Text = String.Empty

                    ' selectedSegmentId is one-based, so used as an index it points at the next
                    ' segment. This selection change loads that segment's codes and trims strTemp
                    ' to the parts picked so far.
                    cboSegment.SelectedIndex = selectedSegmentId

                    txtSearch.Focus()

                Catch ex As Exception
                    ErrorDialog.Show(ex, parentForm, False)
                End Try
            End If
        End Sub

        Private Sub TableView_PreviewMouseDown(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        End Sub

        ''' <summary>
        ''' Moving the selection back one segment raises the selection change, which discards the
        ''' later segment names and shortens the account number.
        ''' </summary>
        Private Sub btnBack_Click_1(sender As Object, e As RoutedEventArgs) Handles btnBack.Click

            cboSegment.SelectedIndex = cboSegment.SelectedIndex - 1

        End Sub

    End Class
End Namespace
