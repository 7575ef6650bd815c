' Lets the user set up an inventory segment movement report: a date range, a set of customers and
' values for up to four item-number segments. The Load handler sets defaults, and RefreshForm
' fills the customer list and then calls RefreshFormSegments1 to 4, which fill the segment lists
' from tblInv. Every refresh opens the shared connection itself and closes it in its Finally
' block, so the refreshes can run one after another in any order. The radio buttons and check
' boxes re-run the matching refresh, and GoodToGo decides after every change whether OK may be
' pressed. OK selects every entry of any list whose "All" option is chosen, then closes the form
' with DialogResult.OK.
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptInvSegMovementSetup


  ''' <summary>
  ''' When set to True before the form loads, Load skips the default dates, the default options and
  ''' the first refresh, so the values already on the form are kept.
  ''' </summary>
  Friend blnIsRedo As Boolean = False
  ''' <summary>
  ''' Row count of tblInvNumConv from the last RefreshForm. Zero stops RefreshForm from loading the
  ''' segment lists, and only a count of exactly 1 loads the segment captions. The option handlers
  ''' still call the segment refreshes whatever this holds.
  ''' </summary>
  Private intUseItemNumConv As Integer = 0

  Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    ' do customer term updates
    GroupBox3.Text = "Filter " & mSystemVariables.PL_NameCustomer & "s"
    ' The two radio captions use the same configurable customer term as the group box caption.
    optAll.Text = "All " & mSystemVariables.PL_NameCustomer & "s"
    optSelected.Text = "Selected " & mSystemVariables.PL_NameCustomer & "s"

    ' set the dates for start and end running
    If Not blnIsRedo Then
      ' Start and finish both default to the session date, so the default range covers that one
      ' day. Neither picker may go past the end of the current year.
      dtpStart.Value = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate
      dtpStart.MaxDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds
      dtpFinish.Value = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate
      dtpFinish.MaxDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds
      ' If this changes the radio's state, optAll_CheckedChanged also runs and calls RefreshForm,
      ' so the customer list can load twice during Load.
      optAll.Checked = True
      ' If this changes the radio's state, optAllItems_CheckedChanged disables the segment
      ' controls and refreshes all four segment lists.
      optAllItems.Checked = True
      RefreshForm()
    End If

    'DPI code
    Dim dpi As Integer
    Dim dpiY As Integer
    Using g As Graphics = Me.CreateGraphics()
      dpi = g.DpiX
      dpiY = g.DpiY
    End Using
    ' The % suffix only makes 100 and 125 Integer literals. Font resizing runs only when the
    ' horizontal DPI is strictly between them, so exactly 100 or 125 is left alone.
    If 100% < dpi And dpi < 125% Then
      Dim controlList As New List(Of String)
      Dim fontResizer As New FontResize
      FontResize.ChangeFontSize(Me, controlList)
    End If
  End Sub

#Region "Form Methods"

  ''' <summary>
  ''' Fills lvwNames with customer name and description, filtered by search text, the inactive flag
  ''' and category security. Then, if a number conversion is set up, it loads the segment captions
  ''' and all four segment lists.
  ''' </summary>
  Private Sub RefreshForm()

    Try
      ' open connection, if necessary
      If Not mSystemVariables.cn.State = ConnectionState.Open Then mSystemVariables.cn.Open()

      Dim sqlCmd As New SqlClient.SqlCommand
      sqlCmd.Connection = mSystemVariables.cn

      ' BeginUpdate here is paired with EndUpdate in Finally, so the list redraws even if the
      ' query throws or the method exits early.
      lvwNames.BeginUpdate()
      lvwNames.Items.Clear()

      If optSearch.Checked Then
        ' match search criteria for names
        If Len(txtSearch.Text) > 2 Then
          If chkInactive.Checked Then
            sqlCmd.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers " & _
            "WHERE (strCustName LIKE @SQSearchBy OR strCustDesc LIKE @SQSearchBy)"
          Else
            sqlCmd.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers " & _
            "WHERE bitInactive = 0 AND (strCustName LIKE @SQSearchBy OR strCustDesc LIKE @SQSearchBy)"
          End If
          ' The search text goes in as a parameter, wrapped in % so it matches anywhere in the
          ' name or the description.
          sqlCmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
        Else
          Exit Sub
        End If
      Else
        If chkInactive.Checked Then
          sqlCmd.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers"
        Else
          sqlCmd.CommandText = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE bitInactive = 0"
        End If
      End If

      'filter by category
      If Not mSystemVariables.MainForm.blnBPToolsMode Then
        ' Appends AND when the text already has a WHERE, otherwise starts one. For example, the
        ' active-only query already has " WHERE bitInactive = 0" and gets AND, while the
        ' inactive-included query has none and gets WHERE. The subquery keeps categories that have
        ' no rows in tblCustomerCatSec, plus categories that have rows and a row for the current
        ' user.
        sqlCmd.CommandText &= IIf(sqlCmd.CommandText.Contains(" WHERE "), " AND", " WHERE") & _
                              " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat " & _
                              "LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory " & _
                              "= tblCustomerCatSec.strCustCategory WHERE " & _
                              "ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " & _
                              "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 " & _
                              "OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " & _
                              "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND " & _
                              "tblCustomerCatSec.strUserName = @SQUserName))"
        sqlCmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
      End If

      ' ORDER BY must be appended last, after any category filter, or the SQL would be out of
      ' order.
      sqlCmd.CommandText &= " ORDER BY strCustName"

      Using dr As SqlClient.SqlDataReader = sqlCmd.ExecuteReader
        While dr.Read
          ' The name goes through CStr and the description through ToString, so a null description
          ' shows as empty text. A null name would throw and land in the Catch block, which
          ' empties the list.
          lvwNames.Items.Add(CStr(dr(0))).SubItems.Add(dr(1).ToString())
        End While
        dr.Close()
      End Using

      ' Check if Item/Service Number Conv
      Dim cmdICDefault As New SqlClient.SqlCommand("SELECT COUNT(strInvNumConv) FROM tblInvNumConv", cn)
      ' The count becomes the form-level flag. It decides whether segment captions and lists are
      ' loaded below.
      intUseItemNumConv = cmdICDefault.ExecuteScalar

      If intUseItemNumConv > 0 Then
        ' Captions come from tblInvNumConv only when it has exactly one row. With more rows the
        ' group boxes keep their designer captions, but the lists are still loaded.
        If intUseItemNumConv = 1 Then
          Dim cmdLoadHeaders As New SqlClient.SqlCommand("SELECT strSeg1Name, strSeg2Name, strSeg3Name, strSeg4Name " & _
                                                         "FROM tblInvNumConv", cn)
          Using drInvNumConv As SqlClient.SqlDataReader = cmdLoadHeaders.ExecuteReader
            If drInvNumConv.HasRows Then
              drInvNumConv.Read()
              ' An empty or null segment name leaves that group box's caption unchanged.
              If Len(drInvNumConv(0).ToString()) > 0 Then gbSegment1.Text = drInvNumConv(0)
              If Len(drInvNumConv(1).ToString()) > 0 Then gbSegment2.Text = drInvNumConv(1)
              If Len(drInvNumConv(2).ToString()) > 0 Then gbSegment3.Text = drInvNumConv(2)
              If Len(drInvNumConv(3).ToString()) > 0 Then gbSegment4.Text = drInvNumConv(3)
            End If
            drInvNumConv.Close()
          End Using
        End If

        ' Add Segments
        RefreshFormSegments1()
        RefreshFormSegments2()
        RefreshFormSegments3()
        RefreshFormSegments4()
      End If

    Catch ex As Exception
      ' there was a problem
      lvwNames.Items.Clear()
      ' The list is cleared so partial results are not shown next to the error.
      ErrorDialog.Show(ex, Me, False)
    Finally
      lvwNames.EndUpdate()
      GoodToGo()
      ' ConnectionState converts to Boolean here: Closed is 0 and so False, and any other state
      ' closes the connection. Errors on close are swallowed so Finally always completes.
      Try : If cn.State Then cn.Close()
      Catch : End Try
    End Try

  End Sub

  ''' <summary>
  ''' Lists each distinct non-empty strItemSegment1 among tblInv rows with bitItemNumConvUsed = 1.
  ''' The inactive check box and the item-type radios pick one of six query variants.
  ''' RefreshFormSegments2 to 4 follow the same pattern for their own segment column, check box,
  ''' list and group box.
  ''' </summary>
  Private Sub RefreshFormSegments1()
    Try
      ' open connection, if necessary
      If Not mSystemVariables.cn.State = ConnectionState.Open Then mSystemVariables.cn.Open()

      lvwSegment1.BeginUpdate()
      lvwSegment1.Items.Clear()

      Dim sqlCmd As New SqlClient.SqlCommand
      sqlCmd.Connection = mSystemVariables.cn

      Dim sqlCmdText As String = ""
      ' Unchecked means only active rows are listed. Checked drops the bitInactive filter, so
      ' active and inactive items both appear.
      If chkInactiveSeg1.Checked = False Then
        ' Buyout keeps only rows whose intType is 11, All Items applies no type filter, and any
        ' other radio (item or service) excludes intType 11.
        If optBuyoutItems.Checked = True Then
          sqlCmdText = "SELECT DISTINCT strItemSegment1 FROM tblInv WHERE bitItemNumConvUsed = 1 " & _
                        "AND bitInactive = 0 AND ISNULL(strItemSegment1,'') <> '' AND intType = 11 " & _
                        "ORDER BY strItemSegment1;"
        ElseIf optAllItems.Checked = True Then
          sqlCmdText = "SELECT DISTINCT strItemSegment1 FROM tblInv WHERE bitItemNumConvUsed = 1 " & _
                       "AND bitInactive = 0 AND ISNULL(strItemSegment1,'') <> '' " & _
                       " ORDER BY strItemSegment1;"
        Else
          sqlCmdText = "SELECT DISTINCT strItemSegment1 FROM tblInv WHERE bitItemNumConvUsed = 1 " & _
                       "AND bitInactive = 0 AND ISNULL(strItemSegment1,'') <> '' AND intType <> 11 " & _
                       "ORDER BY strItemSegment1;"
        End If
      Else
        If optBuyoutItems.Checked = True Then
          sqlCmdText = "SELECT DISTINCT strItemSegment1 FROM tblInv WHERE bitItemNumConvUsed = 1 " & _
                       "AND ISNULL(strItemSegment1,'') <> '' AND intType = 11 ORDER BY strItemSegment1;"
        ElseIf optAllItems.Checked = True Then
          sqlCmdText = "SELECT DISTINCT strItemSegment1 FROM tblInv WHERE bitItemNumConvUsed = 1 " & _
                       "AND ISNULL(strItemSegment1,'') <> '' ORDER BY strItemSegment1;"
        Else
          sqlCmdText = "SELECT DISTINCT strItemSegment1 FROM tblInv WHERE bitItemNumConvUsed = 1 " & _
                       "AND ISNULL(strItemSegment1,'') <> '' AND intType <> 11 ORDER BY strItemSegment1;"
        End If
      End If
      sqlCmd.CommandText = sqlCmdText

      Using dr As SqlClient.SqlDataReader = sqlCmd.ExecuteReader
        While dr.Read
          ' CStr cannot meet a null here, because the query drops null and empty segment values
          ' through ISNULL.
          Me.lvwSegment1.Items.Add(CStr(dr(0)))
        End While
        dr.Close()
      End Using

      ' The group box is only ever enabled here, never disabled. A refresh that returns no rows
      ' leaves it in whatever state it had before.
      If Me.lvwSegment1.Items.Count > 0 Then
        gbSegment1.Enabled = True
      End If

    Catch ex As Exception
      ' there was a problem
      lvwSegment1.Items.Clear()
      ErrorDialog.Show(ex, Me, False)
    Finally
      lvwSegment1.EndUpdate()
      ' Selection counts change when the list is cleared, so the OK button state is worked out
      ' again.
      GoodToGo()
      Try : If cn.State Then cn.Close()
      Catch : End Try
    End Try
  End Sub

  ''' <summary>
  ''' Same as RefreshFormSegments1, but for strItemSegment2, chkInactiveSeg2, lvwSegment2 and
  ''' gbSegment2.
  ''' </summary>
  Private Sub RefreshFormSegments2()
    Try
      ' open connection, if necessary
      If Not mSystemVariables.cn.State = ConnectionState.Open Then mSystemVariables.cn.Open()

      lvwSegment2.BeginUpdate()
      lvwSegment2.Items.Clear()

      Dim sqlCmd As New SqlClient.SqlCommand
      sqlCmd.Connection = mSystemVariables.cn

      Dim sqlCmdText As String = ""
      If chkInactiveSeg2.Checked = False Then
        If optBuyoutItems.Checked = True Then
          sqlCmdText = "SELECT DISTINCT strItemSegment2 FROM tblInv WHERE bitItemNumConvUsed = 1 " & _
                        "AND bitInactive = 0 AND ISNULL(strItemSegment2,'') <> '' AND intType = 11 " & _
                        "ORDER BY strItemSegment2;"
        ElseIf optAllItems.Checked = True Then
          sqlCmdText = "SELECT DISTINCT strItemSegment2 FROM tblInv WHERE bitItemNumConvUsed = 1 " & _
                       "AND bitInactive = 0 AND ISNULL(strItemSegment2,'') <> '' " & _
                       "ORDER BY strItemSegment2;"
        Else
          sqlCmdText = "SELECT DISTINCT strItemSegment2 FROM tblInv WHERE bitItemNumConvUsed = 1 " & _
                       "AND bitInactive = 0 AND ISNULL(strItemSegment2,'') <> '' AND intType <> 11 " & _
                       "ORDER BY strItemSegment2;"
        End If
      Else
        If optBuyoutItems.Checked = True Then
          sqlCmdText = "SELECT DISTINCT strItemSegment2 FROM tblInv WHERE bitItemNumConvUsed = 1 " & _
                       "AND ISNULL(strItemSegment2,'') <> '' AND intType = 11 ORDER BY strItemSegment2;"
        ElseIf optAllItems.Checked = True Then
          sqlCmdText = "SELECT DISTINCT strItemSegment2 FROM tblInv WHERE bitItemNumConvUsed = 1 " & _
                       "AND ISNULL(strItemSegment2,'') <> '' ORDER BY strItemSegment2;"
        Else
          sqlCmdText = "SELECT DISTINCT strItemSegment2 FROM tblInv WHERE bitItemNumConvUsed = 1 " & _
                       "AND ISNULL(strItemSegment2,'') <> '' AND intType <> 11 ORDER BY strItemSegment2;"
        End If
      End If
      sqlCmd.CommandText = sqlCmdText

      Using dr As SqlClient.SqlDataReader = sqlCmd.ExecuteReader
        While dr.Read
          Me.lvwSegment2.Items.Add(CStr(dr(0)))
        End While
        dr.Close()
      End Using

      If Me.lvwSegment2.Items.Count > 0 Then
        gbSegment2.Enabled = True
      End If

    Catch ex As Exception
      ' there was a problem
      lvwSegment2.Items.Clear()
      ErrorDialog.Show(ex, Me, False)
    Finally
      lvwSegment2.EndUpdate()
      GoodToGo()
      Try : If cn.State Then cn.Close()
      Catch : End Try
    End Try

  End Sub

  ''' <summary>
  ''' Same as RefreshFormSegments1, but for strItemSegment3, chkInactiveSeg3, lvwSegment3 and
  ''' gbSegment3.
  ''' </summary>
  Private Sub RefreshFormSegments3()
    Try
      ' open connection, if necessary
      If Not mSystemVariables.cn.State = ConnectionState.Open Then mSystemVariables.cn.Open()

      lvwSegment3.BeginUpdate()
      lvwSegment3.Items.Clear()

      Dim sqlCmd As New SqlClient.SqlCommand
      sqlCmd.Connection = mSystemVariables.cn

      Dim sqlCmdText As String = ""
      If chkInactiveSeg3.Checked = False Then
        If optBuyoutItems.Checked = True Then
          sqlCmdText = "SELECT DISTINCT strItemSegment3 FROM tblInv WHERE bitItemNumConvUsed = 1 " & _
                        "AND bitInactive = 0 AND ISNULL(strItemSegment3,'') <> '' AND intType = 11 " & _
                        "ORDER BY strItemSegment3;"
        ElseIf optAllItems.Checked = True Then
          sqlCmdText = "SELECT DISTINCT strItemSegment3 FROM tblInv WHERE bitItemNumConvUsed = 1 " & _
                       "AND bitInactive = 0 AND ISNULL(strItemSegment3,'') <> '' " & _
                       "ORDER BY strItemSegment3;"
        Else
          sqlCmdText = "SELECT DISTINCT strItemSegment3 FROM tblInv WHERE bitItemNumConvUsed = 1 " & _
                       "AND bitInactive = 0 AND ISNULL(strItemSegment3,'') <> '' AND intType <> 11 " & _
                       "ORDER BY strItemSegment3;"
        End If
      Else
        If optBuyoutItems.Checked = True Then
          sqlCmdText = "SELECT DISTINCT strItemSegment3 FROM tblInv WHERE bitItemNumConvUsed = 1 " & _
                       "AND ISNULL(strItemSegment3,'') <> '' AND intType = 11 ORDER BY strItemSegment3;"
        ElseIf optAllItems.Checked = True Then
          sqlCmdText = "SELECT DISTINCT strItemSegment3 FROM tblInv WHERE bitItemNumConvUsed = 1 " & _
                       "AND ISNULL(strItemSegment3,'') <> '' ORDER BY strItemSegment3;"
        Else
          sqlCmdText = "SELECT DISTINCT strItemSegment3 FROM tblInv WHERE bitItemNumConvUsed = 1 " & _
                       "AND ISNULL(strItemSegment3,'') <> '' AND intType <> 11 ORDER BY strItemSegment3;"
        End If
      End If
      sqlCmd.CommandText = sqlCmdText

      Using dr As SqlClient.SqlDataReader = sqlCmd.ExecuteReader
        While dr.Read
          Me.lvwSegment3.Items.Add(CStr(dr(0)))
        End While
        dr.Close()
      End Using

      If Me.lvwSegment3.Items.Count > 0 Then
        gbSegment3.Enabled = True
      End If

    Catch ex As Exception
      ' there was a problem
      lvwSegment3.Items.Clear()
      ErrorDialog.Show(ex, Me, False)
    Finally
      lvwSegment3.EndUpdate()
      GoodToGo()
      Try : If cn.State Then cn.Close()
      Catch : End Try
    End Try

  End Sub

  ''' <summary>
  ''' Same as RefreshFormSegments1, but for strItemSegment4, chkInactiveSeg4, lvwSegment4 and
  ''' gbSegment4.
  ''' </summary>
  Private Sub RefreshFormSegments4()
    Try
      ' open connection, if necessary
      If Not mSystemVariables.cn.State = ConnectionState.Open Then mSystemVariables.cn.Open()

      lvwSegment4.BeginUpdate()
      lvwSegment4.Items.Clear()

      Dim sqlCmd As New SqlClient.SqlCommand
      sqlCmd.Connection = mSystemVariables.cn

      Dim sqlCmdText As String = ""
      If chkInactiveSeg4.Checked = False Then
        If optBuyoutItems.Checked = True Then
          sqlCmdText = "SELECT DISTINCT strItemSegment4 FROM tblInv WHERE bitItemNumConvUsed = 1 " & _
                        "AND bitInactive = 0 AND ISNULL(strItemSegment4,'') <> '' AND intType = 11 " & _
                        "ORDER BY strItemSegment4;"
        ElseIf optAllItems.Checked = True Then
          sqlCmdText = "SELECT DISTINCT strItemSegment4 FROM tblInv WHERE bitItemNumConvUsed = 1 " & _
                       "AND bitInactive = 0 AND ISNULL(strItemSegment4,'') <> '' " & _
                       "ORDER BY strItemSegment4;"
        Else
          sqlCmdText = "SELECT DISTINCT strItemSegment4 FROM tblInv WHERE bitItemNumConvUsed = 1 " & _
                       "AND bitInactive = 0 AND ISNULL(strItemSegment4,'') <> '' AND intType <> 11 " & _
                       "ORDER BY strItemSegment4;"
        End If
      Else
        If optBuyoutItems.Checked = True Then
          sqlCmdText = "SELECT DISTINCT strItemSegment4 FROM tblInv WHERE bitItemNumConvUsed = 1 " & _
                       "AND ISNULL(strItemSegment4,'') <> '' AND intType = 11 ORDER BY strItemSegment4;"
        ElseIf optAllItems.Checked = True Then
          sqlCmdText = "SELECT DISTINCT strItemSegment4 FROM tblInv WHERE bitItemNumConvUsed = 1 " & _
                       "AND ISNULL(strItemSegment4,'') <> '' ORDER BY strItemSegment4;"
        Else
          sqlCmdText = "SELECT DISTINCT strItemSegment4 FROM tblInv WHERE bitItemNumConvUsed = 1 " & _
                       "AND ISNULL(strItemSegment4,'') <> '' AND intType <> 11 ORDER BY strItemSegment4;"
        End If
      End If
      sqlCmd.CommandText = sqlCmdText

      Using dr As SqlClient.SqlDataReader = sqlCmd.ExecuteReader
        While dr.Read
          Me.lvwSegment4.Items.Add(CStr(dr(0)))
        End While
        dr.Close()
      End Using

      If Me.lvwSegment4.Items.Count > 0 Then
        gbSegment4.Enabled = True
      End If
    Catch ex As Exception
      ' there was a problem
      lvwSegment4.Items.Clear()
      ErrorDialog.Show(ex, Me, False)
    Finally
      lvwSegment4.EndUpdate()
      GoodToGo()
      Try : If cn.State Then cn.Close()
      Catch : End Try

    End Try

  End Sub

#End Region

  Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
    ' Equal dates are allowed, because only a start later than the finish is rejected.
    If dtpStart.Value > Me.dtpFinish.Value Then
      MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      Exit Sub
    End If
    ' With All chosen, every customer row is selected, so the selected items cover the whole list
    ' when the form closes.
    If optAll.Checked Then
      For Each tmp As ListViewItem In lvwNames.Items
        tmp.Selected = True
      Next
    End If

    ' With All Items chosen, every value in all four segment lists is selected, including lists
    ' left empty when no number conversion exists.
    If optAllItems.Checked Then
      For Each tmp As ListViewItem In Me.lvwSegment1.Items
        tmp.Selected = True
      Next
      For Each tmp As ListViewItem In Me.lvwSegment2.Items
        tmp.Selected = True
      Next
      For Each tmp As ListViewItem In Me.lvwSegment3.Items
        tmp.Selected = True
      Next
      For Each tmp As ListViewItem In Me.lvwSegment4.Items
        tmp.Selected = True
      Next
    End If

    DialogResult = Windows.Forms.DialogResult.OK
    Close()
  End Sub

#Region "Close All Buttons"

  Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
    DialogResult = Windows.Forms.DialogResult.Cancel
    Close()
  End Sub

#End Region

  ''' <summary>
  ''' Runs on every keystroke. While the text is shorter than three characters, the name list is
  ''' cleared and stays empty.
  ''' </summary>
  Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
    RefreshForm()
  End Sub

  ''' <summary>
  ''' Toggles the selection: if every row is already selected, it clears them all, otherwise it
  ''' selects all of them. For example, with 3 of 5 selected it selects all 5, and with 5 of 5
  ''' selected it clears them.
  ''' </summary>
  Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
    If lvwNames.Items.Count = 0 Then Exit Sub

    If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
      For Each tmp As ListViewItem In lvwNames.Items
        tmp.Selected = False
      Next
    Else
      For Each tmp As ListViewItem In lvwNames.Items
        tmp.Selected = True
      Next
      ' focus list
      lvwNames.Focus()
    End If
    GoodToGo()
  End Sub

  ''' <summary>
  ''' Same toggle as cmdSelectAll, applied to lvwSegment1. The next three handlers do the same for
  ''' segment lists 2 to 4.
  ''' </summary>
  Private Sub cmdAllSegment1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAllSegment1.Click
    If Me.lvwSegment1.Items.Count = 0 Then Exit Sub

    If Me.lvwSegment1.SelectedItems.Count = Me.lvwSegment1.Items.Count Then
      For Each tmp As ListViewItem In Me.lvwSegment1.Items
        tmp.Selected = False
      Next
    Else
      For Each tmp As ListViewItem In Me.lvwSegment1.Items
        tmp.Selected = True
      Next
      ' focus list
      Me.lvwSegment1.Focus()
    End If
    GoodToGo()
  End Sub

  Private Sub cmdAllSegment2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAllSegment2.Click
    If Me.lvwSegment2.Items.Count = 0 Then Exit Sub

    If Me.lvwSegment2.SelectedItems.Count = Me.lvwSegment2.Items.Count Then
      For Each tmp As ListViewItem In Me.lvwSegment2.Items
        tmp.Selected = False
      Next
    Else
      For Each tmp As ListViewItem In Me.lvwSegment2.Items
        tmp.Selected = True
      Next
      ' focus list
      Me.lvwSegment2.Focus()
    End If
    GoodToGo()
  End Sub

  Private Sub cmdAllSegment3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAllSegment3.Click
    If Me.lvwSegment3.Items.Count = 0 Then Exit Sub

    If Me.lvwSegment3.SelectedItems.Count = Me.lvwSegment3.Items.Count Then
      For Each tmp As ListViewItem In Me.lvwSegment3.Items
        tmp.Selected = False
      Next
    Else
      For Each tmp As ListViewItem In Me.lvwSegment3.Items
        tmp.Selected = True
      Next
      ' focus list
      Me.lvwSegment3.Focus()
    End If
    GoodToGo()
  End Sub

  Private Sub cmdAllSegment4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAllSegment4.Click
    If Me.lvwSegment4.Items.Count = 0 Then Exit Sub

    If Me.lvwSegment4.SelectedItems.Count = Me.lvwSegment4.Items.Count Then
      For Each tmp As ListViewItem In Me.lvwSegment4.Items
        tmp.Selected = False
      Next
    Else
      For Each tmp As ListViewItem In Me.lvwSegment4.Items
        tmp.Selected = True
      Next
      ' focus list
      Me.lvwSegment4.Focus()
    End If
    GoodToGo()
  End Sub

  ''' <summary>
  ''' Any selection change in the name list or a segment list re-runs GoodToGo, so the OK button
  ''' follows the current selections.
  ''' </summary>
  Private Sub lvwNames_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
    GoodToGo()
  End Sub

  Private Sub lvwSegment2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSegment1.SelectedIndexChanged
    GoodToGo()
  End Sub

  Private Sub lvwSegment3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSegment2.SelectedIndexChanged
    GoodToGo()
  End Sub

  Private Sub lvwSegment4_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSegment3.SelectedIndexChanged
    GoodToGo()
  End Sub

  Private Sub lvwSegment1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSegment4.SelectedIndexChanged
    GoodToGo()
  End Sub

  ''' <summary>
  ''' OK is enabled only when the customer rule and the segment rule both hold. A customer must be
  ''' selected unless All is chosen. At least one value in any of the four segment lists must be
  ''' selected unless All Items is chosen. For example, one customer and one segment-3 value is
  ''' enough.
  ''' </summary>
  Private Sub GoodToGo()
    ' And does not short-circuit, so both counts are read every time.
    If lvwNames.SelectedItems.Count = 0 And Not optAll.Checked Then
      OK_Button.Enabled = False
      Exit Sub
    End If

    If Me.lvwSegment1.SelectedItems.Count = 0 And Me.lvwSegment2.SelectedItems.Count = 0 And Me.lvwSegment3.SelectedItems.Count = 0 And Me.lvwSegment4.SelectedItems.Count = 0 And Not optAllItems.Checked Then
      OK_Button.Enabled = False
      Exit Sub
    End If

    OK_Button.Enabled = True
  End Sub

  Private Sub optSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearch.CheckedChanged
    ' The search box is usable only under this option. Its list is refreshed only when the option
    ' becomes checked, not when it is cleared.
    txtSearch.Enabled = optSearch.Checked
    If optSearch.Checked Then RefreshForm()
  End Sub

  Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
    ' Under All the name list and its controls are disabled, because OK will select every row
    ' anyway. The list is still refreshed so those rows exist to be selected.
    If optAll.Checked Then
      lvwNames.Enabled = False
      cmdSelectAll.Enabled = False
      chkInactive.Enabled = False
      RefreshForm()
    Else
      lvwNames.Enabled = True
      cmdSelectAll.Enabled = True
      chkInactive.Enabled = True
    End If
  End Sub

  Private Sub optAllItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAllItems.CheckedChanged
    If optAllItems.Checked Then
      Me.lvwSegment1.Enabled = False
      Me.lvwSegment2.Enabled = False
      Me.lvwSegment3.Enabled = False
      Me.lvwSegment4.Enabled = False
      Me.cmdAllSegment1.Enabled = False
      Me.cmdAllSegment2.Enabled = False
      Me.cmdAllSegment3.Enabled = False
      Me.cmdAllSegment4.Enabled = False
      ' The customer inactive check box follows the customer All option, not the item option, in
      ' both branches.
      Me.chkInactive.Enabled = Not optAll.Checked
      Me.chkInactiveSeg1.Enabled = False
      Me.chkInactiveSeg2.Enabled = False
      Me.chkInactiveSeg3.Enabled = False
      Me.chkInactiveSeg4.Enabled = False
      ' The lists are refreshed only when All Items becomes checked. Unchecking it just re-enables
      ' the controls and leaves the lists as they are.
      RefreshFormSegments1()
      RefreshFormSegments2()
      RefreshFormSegments3()
      RefreshFormSegments4()
    Else
      Me.lvwSegment1.Enabled = True
      Me.lvwSegment2.Enabled = True
      Me.lvwSegment3.Enabled = True
      Me.lvwSegment4.Enabled = True
      Me.cmdAllSegment1.Enabled = True
      Me.cmdAllSegment2.Enabled = True
      Me.cmdAllSegment3.Enabled = True
      Me.cmdAllSegment4.Enabled = True
      Me.chkInactive.Enabled = Not optAll.Checked
      Me.chkInactiveSeg1.Enabled = True
      Me.chkInactiveSeg2.Enabled = True
      Me.chkInactiveSeg3.Enabled = True
      Me.chkInactiveSeg4.Enabled = True
    End If
  End Sub

  Private Sub optSelected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged
    If optSelected.Checked Then RefreshForm()
  End Sub

  ''' <summary>
  ''' Item, service and buyout each refresh all four segment lists when chosen, because the type
  ''' filter in every segment query depends on which radio is checked.
  ''' </summary>
  Private Sub optItem_checkedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optItem.CheckedChanged
    If optItem.Checked Then
      RefreshFormSegments1()
      RefreshFormSegments2()
      RefreshFormSegments3()
      RefreshFormSegments4()
    End If
  End Sub

  Private Sub optServiceItem_checkedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optService.CheckedChanged
    If optService.Checked Then
      RefreshFormSegments1()
      RefreshFormSegments2()
      RefreshFormSegments3()
      RefreshFormSegments4()
    End If
  End Sub

  Private Sub optBuyoutItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBuyoutItems.CheckedChanged
    If optBuyoutItems.Checked Then
      RefreshFormSegments1()
      RefreshFormSegments2()
      RefreshFormSegments3()
      RefreshFormSegments4()
    End If
  End Sub

  ''' <summary>
  ''' Each inactive check box refreshes only the list its flag filters: the customer box reloads
  ''' names and segments through RefreshForm, and each segment box reloads only its own list.
  ''' </summary>
  Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
    Call RefreshForm()
  End Sub

  Private Sub chkInactiveSeg1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactiveSeg1.CheckedChanged
    Call RefreshFormSegments1()
  End Sub

  Private Sub chkInactiveSeg2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactiveSeg2.CheckedChanged
    Call RefreshFormSegments2()
  End Sub

  Private Sub chkInactiveSeg3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactiveSeg3.CheckedChanged
    Call RefreshFormSegments3()
  End Sub

  Private Sub chkInactiveSeg4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactiveSeg4.CheckedChanged
    Call RefreshFormSegments4()
  End Sub
End Class
End Namespace
