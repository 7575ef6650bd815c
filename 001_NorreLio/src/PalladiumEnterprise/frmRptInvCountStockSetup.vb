' Shows a dialog where the user picks an inventory location, a date range and a journal filter,
' then lists matching inventory tracking journals and allows OK only for a valid selection. Load
' fills the location combo using per-user location security. It then calls RefreshFormStockCounts,
' which queries the journals. Option, date and location change handlers re-run that query only
' after blnIsFromLoad is cleared. GoodToGo sets whether OK is enabled. Each query opens the shared
' connection cn and closes it again in a Finally block.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptInvCountStockSetup
    ''' <summary>
    ''' While True, change events raised as Load sets dates, the combo and the options do not run
    ''' queries. Load clears it only after that setup is done.
    ''' </summary>
    Public blnIsFromLoad As Boolean = True

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        blnIsFromLoad = True
    End Sub

    Private Sub frmRptInvCountStockSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim oCmd As SqlCommand
        Dim intRes As Integer
        Dim intResY As Integer

        ' Setup runs only when no location is selected yet. If the form is loaded again with a
        ' selection still in place, the combo is not refilled and the dates keep their values.
        If cboLocation.SelectedIndex < 0 Then
            dtpStart.Value = mSysVariables.dteSessionDate
            dtpFinish.Value = mSysVariables.dteSessionDate

            'Load Location Combo
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()

                ' Returns each type-0 location, how many security rows it has, and the current
                ' user's name from a matching security row. Because the join is limited to the
                ' current user, the third column is empty when the user has no row for that
                ' location.
                oCmd = New SqlCommand("SELECT tblInvLoc.strLocName, " & _
                                      "ISNULL((SELECT COUNT(tblInvLocSec.strLocName) " & _
                                      "FROM tblInvLocSec " & _
                                      "WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName),0), " & _
                                      "ISNULL(tblInvLocSec.strUserName,'') " & _
                                      "FROM tblInvLoc LEFT JOIN tblInvLocSec " & _
                                      "ON tblInvLoc.strLocName = tblInvLocSec.strLocName " & _
                                      "AND tblInvLocSec.strUserName = @SQUserName " & _
                                      "WHERE tblInvLoc.intType = 0 " & _
                                      "ORDER BY tblInvLoc.strLocName", cn)
                oCmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                Using oRd As SqlDataReader = oCmd.ExecuteReader
                    While oRd.Read
                        ' A location is listed when it has no security rows, so anyone can use it,
                        ' or when the current user has a row. For example, a location with 2
                        ' security rows, neither for this user, gives a count of 2 and an empty
                        ' name, so it is skipped.
                        If CInt(oRd(1)) = 0 Or (CInt(oRd(1)) > 0 And CStr(oRd(2)) <> "") Then
                            cboLocation.Items.Add(CStr(oRd(0)))
                        End If
                    End While
                    oRd.Close()
                End Using

                ' FindStringExact returns -1 when the user's default location is not in the list,
                ' so nothing is selected and GoodToGo keeps OK disabled.
                cboLocation.SelectedIndex = cboLocation.FindStringExact(PL_oCurrentUser.DefaultInvLocation)
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    ' Errors while closing are swallowed so they do not replace the error already
                    ' reported.
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch ex As Exception
                End Try
            End Try

            ' This is set while blnIsFromLoad is still True, so opt_CheckedChanged does not
            ' trigger an extra query here.
            optBoth.Checked = True
        End If

        ' Clearing the flag first lets the explicit refresh below, and every later change handler,
        ' run the query.
        blnIsFromLoad = False

        'Load Stock Count List
        RefreshFormStockCounts()

        '*****************************************************************************
        'GET SCREEN SIZE IN DPI AND RESIZE ACCORDINGLY
        '*****************************************************************************
        Using oGr As Graphics = Me.CreateGraphics()
            intRes = oGr.DpiX
            intResY = oGr.DpiY
        End Using
        ' Fonts are resized only when horizontal DPI is strictly between 100 and 125. For example,
        ' 120 DPI qualifies, while 96 and 144 do not.
        If intRes > 100 And intRes < 125 Then
            Dim arQControlNames As New List(Of String)
            '===Change Font Size of controls with font.size 8.25
            Dim oFontResize As New FontResize
            FontResize.ChangeFontSize(Me, arQControlNames)
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The caller reads the chosen location, dates and selected rows after this OK result.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

	Private Sub opt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSCVariances.CheckedChanged, optInvAdjustments.CheckedChanged, optBoth.CheckedChanged
		If blnIsFromLoad = False Then RefreshFormStockCounts()
	End Sub

	''' <summary>
	''' Rebuilds the list from Adjustments-module journals whose location and journal date fall in
	''' the chosen range, newest first, with ties broken by highest ID. It ends by calling GoodToGo;
	''' clearing the list removes any selection, so OK is disabled until the user picks rows again.
	''' </summary>
	Private Sub RefreshFormStockCounts()
		Dim oCmd As SqlCommand
		Dim lstLI As ListViewItem

		Try
			If cn.State <> ConnectionState.Open Then cn.Open()

			' BeginUpdate is paired with the EndUpdate in Finally, so the list view repaints even
			' when the query fails.
			lvwStockCounts.BeginUpdate()

			'Clear List
			lvwStockCounts.Items.Clear()

			oCmd = New SqlCommand
			oCmd.Connection = cn
			If optSCVariances.Checked = True Then
				' A journal's location is taken from one of its detail rows, chosen by TOP 1 with
				' no ORDER BY. This variant keeps only journals whose source is 'Stock Count'.
				oCmd.CommandText = "SELECT SC.lngInvTrackID, " & _
				"SC.strSource, " & _
				"SC.dteJournalDate, " & _
				"SC.strComment " & _
				"FROM (SELECT lngInvTrackID, " & _
				" strSource, " & _
				"dteJournalDate, " & _
				"strComment, " & _
				"ISNULL((SELECT TOP 1 strLocName " & _
				"FROM tblInvTrackingDT " & _
				"WHERE tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID),'') AS strLocName " & _
				"FROM tblInvTracking " & _
				"WHERE intModule = @SQModule " & _
				"AND strSource = 'Stock Count') SC " & _
				"WHERE SC.strLocName = @SQLocName " & _
				"AND SC.dteJournalDate >= @SQStartDate " & _
				"AND SC.dteJournalDate <= @SQEndDate " & _
				"ORDER BY SC.dteJournalDate DESC, " & _
				"SC.lngInvTrackID DESC"
			ElseIf optInvAdjustments.Checked = True Then
				' Same query as above, but it keeps every source except 'Stock Count'.
				oCmd.CommandText = "SELECT SC.lngInvTrackID, " & _
				"SC.strSource, " & _
				"SC.dteJournalDate, " & _
				"SC.strComment " & _
				"FROM (SELECT lngInvTrackID, " & _
				" strSource, " & _
				"dteJournalDate, " & _
				"strComment, " & _
				"ISNULL((SELECT TOP 1 strLocName " & _
				"FROM tblInvTrackingDT " & _
				"WHERE tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID),'') AS strLocName " & _
				"FROM tblInvTracking " & _
				"WHERE intModule = @SQModule " & _
				"AND strSource <> 'Stock Count') SC " & _
				"WHERE SC.strLocName = @SQLocName " & _
				"AND SC.dteJournalDate >= @SQStartDate " & _
				"AND SC.dteJournalDate <= @SQEndDate " & _
				"ORDER BY SC.dteJournalDate DESC, " & _
				"SC.lngInvTrackID DESC"
			Else
				' Same query with no source filter, used when optBoth is checked.
				oCmd.CommandText = "SELECT SC.lngInvTrackID, " & _
				"SC.strSource, " & _
				"SC.dteJournalDate, " & _
				"SC.strComment " & _
				"FROM (SELECT lngInvTrackID, " & _
				" strSource, " & _
				"dteJournalDate, " & _
				"strComment, " & _
				"ISNULL((SELECT TOP 1 strLocName " & _
				"FROM tblInvTrackingDT " & _
				"WHERE tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID),'') AS strLocName " & _
				"FROM tblInvTracking " & _
				"WHERE intModule = @SQModule) SC " & _
				"WHERE SC.strLocName = @SQLocName " & _
				"AND SC.dteJournalDate >= @SQStartDate " & _
				"AND SC.dteJournalDate <= @SQEndDate " & _
				"ORDER BY SC.dteJournalDate DESC, " & _
				"SC.lngInvTrackID DESC"
			End If
			' The location comes from the combo text, and the module is fixed to the Adjustments
			' type for all three queries.
			oCmd.Parameters.AddWithValue("@SQLocName", cboLocation.Text).SqlDbType = SqlDbType.NVarChar
			oCmd.Parameters.AddWithValue("@SQModule", mEnums.PL_InvTrackingModuleTypes.Adjustments).SqlDbType = SqlDbType.Int
			' Both date bounds are inclusive and include whatever time of day the pickers hold.
			oCmd.Parameters.AddWithValue("@SQStartDate", dtpStart.Value)
			oCmd.Parameters.AddWithValue("@SQEndDate", dtpFinish.Value)
			Using oRd As SqlDataReader = oCmd.ExecuteReader
				While oRd.Read
					' Column order is journal ID, source, journal date, then comment, matching the
					' SELECT list.
					lstLI = lvwStockCounts.Items.Add(CStr(oRd(0)))
					lstLI.SubItems.Add(CStr(oRd(1)))
					lstLI.SubItems.Add(CStr(oRd(2)))
					lstLI.SubItems.Add(CStr(oRd(3)))
				End While
				oRd.Close()
			End Using

			'Check if we can go or not
			Call GoodToGo()
		Catch ex As Exception
			ErrorDialog.Show(ex, Me, False)
		Finally
			lvwStockCounts.EndUpdate()
			Try
				If cn.State <> ConnectionState.Closed Then cn.Close()
			Catch ex As Exception
			End Try
		End Try
	End Sub

	Private Sub lvwStockCounts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwStockCounts.SelectedIndexChanged
		Call GoodToGo()
	End Sub

	''' <summary>
	''' OK is enabled only when the finish date is not before the start date, at least one row is
	''' selected and a location is selected.
	''' </summary>
	Private Sub GoodToGo()
		If dtpFinish.Value < dtpStart.Value Then
			OK_Button.Enabled = False
		Else
			If lvwStockCounts.SelectedItems.Count = 0 Then
				OK_Button.Enabled = False
			ElseIf cboLocation.SelectedIndex < 0 Then
				OK_Button.Enabled = False
			Else
				OK_Button.Enabled = True
			End If
		End If
	End Sub

	Private Sub dtpStart_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpStart.ValueChanged, dtpFinish.ValueChanged
		' Pushes the finish date forward instead of allowing an inverted range. Setting dtpFinish
		' here raises this same handler again before the refresh below runs.
		If dtpStart.Value > dtpFinish.Value Then dtpFinish.Value = dtpStart.Value
		If blnIsFromLoad = False Then RefreshFormStockCounts()
	End Sub

	Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
		Dim lstLI As ListViewItem
		Dim cnt As Integer

		cnt = lvwStockCounts.Items.Count
		If cnt = 0 Then Exit Sub

		' Works as a toggle. If every row is selected, all rows are deselected; otherwise all rows
		' are selected. For example, with 3 rows and 2 selected, all 3 become selected.
		If lvwStockCounts.SelectedItems.Count = lvwStockCounts.Items.Count Then
			For Each lstLI In lvwStockCounts.Items
				lstLI.Selected = False
			Next
		Else
			For Each lstLI In lvwStockCounts.Items
				lstLI.Selected = True
			Next
			lvwStockCounts.Focus()
		End If

		' Re-checks OK, because changing Selected in code may not have updated the button state
		' yet.
		Call GoodToGo()
	End Sub

	Private Sub cboLocation_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLocation.SelectedIndexChanged
		' Guarded like the other handlers, so the SelectedIndex set during Load does not start a
		' query.
		If blnIsFromLoad = False Then RefreshFormStockCounts()
	End Sub

End Class
End Namespace
