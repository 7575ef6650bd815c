' Sets up a report dialog that lists customers with cleared orders of document type 1 and lets the
' user choose a date range and summary or detail mode. On first load it defaults to summary over
' the current year start through the session date, fills the list and rescales fonts on 120 dpi
' screens. The OK button stays enabled only while at least one customer is selected, and OK
' returns DialogResult.OK once the dates are in order.
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptClosedSOSet

    Private Sub frmRptIncomeSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Defaults and the list load only when neither option is checked, so a form shown again
        ' with a choice made keeps its selections and list.
        If optDetail.Checked = False And optSummary.Checked = False Then
            optSummary.Checked = True
            dtpStart.Value = mSysVariables.dteCurrentYearBegan
            dtpFinish.Value = mSysVariables.dteSessionDate
            RefreshForm()
        End If
        Dim currentDPI As Integer
        Using graphics As Graphics = Me.CreateGraphics()
            currentDPI = CInt(graphics.DpiX)
            Dim dpiY As Integer = CInt(graphics.DpiY)
        End Using

        ' Only DPI strictly between 100 and 125 triggers rescaling: 120 rescales, while 96 or 144
        ' do not. The empty skip list means no control is exempt.
        If 100 < currentDPI And 125 > currentDPI Then 'user is on a "large font" windows setting.  This indicates 120 dpi.
            Dim m_oControlsToSkip As New List(Of String)
            Dim resizer As New FontResize
            resizer.ChangeFontSize(Me, m_oControlsToSkip)
        End If
    End Sub
    Private Sub RefreshForm()
        Dim cmdTemp As SqlClient.SqlCommand

        Try
            ' The shared connection is opened only if needed and is closed again in Finally, even
            ' after an error.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()

            cmdTemp = New SqlClient.SqlCommand
            cmdTemp.Connection = mSystemVariables.cn
            cmdTemp.CommandText = "SELECT DISTINCT tblOrderDoc.strCustName, strCustDesc FROM tblOrderDoc INNER JOIN tblCustomers ON tblCustomers.strCustName = tblOrderDoc.strCustName WHERE (intDocType = 1) AND (bitCleared = 1)"
            If mSystemVariables.MainForm.blnBPToolsMode = False Then
                ' A customer qualifies when its category has no security rows at all, or has a row
                ' for the current user. AND is chosen because the base query already holds a
                ' WHERE.
                cmdTemp.CommandText &= IIf(cmdTemp.CommandText.Contains(" WHERE "), " AND", " WHERE") & " strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory AND tblCustomerCatSec.strUserName = @SQUserName), 0) > 0 ))"
                cmdTemp.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
            End If
            cmdTemp.CommandText &= " ORDER BY tblOrderDoc.strCustName"


            Using rsTemp As SqlClient.SqlDataReader = cmdTemp.ExecuteReader
                While rsTemp.Read
                    ' Column 0 is the customer name and column 1 its description, shown as a
                    ' subitem.
                    lvwNames.Items.Add(CStr(rsTemp(0))).SubItems.Add(CStr(rsTemp(1)))
                End While
                rsTemp.Close()
            End Using

            ' The list was just cleared and nothing is selected, so this disables OK.
            GoodToGo()

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)

        Finally
            ' EndUpdate sits in Finally so the list redraws even if the query fails.
            lvwNames.EndUpdate()
            Try
                ' Errors while closing are ignored so they cannot hide the result.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch

            End Try

        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Equal start and finish dates pass this check.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSelectAll.Click
        If lvwNames.Items.Count = 0 Then Exit Sub
        ' Acts as a toggle: when every item is selected it clears all of them, otherwise it
        ' selects all.
        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
            For Each li As ListViewItem In lvwNames.Items
                li.Selected = False
            Next
        Else
            For Each li As ListViewItem In lvwNames.Items
                li.Selected = True
            Next
            lvwNames.Focus()
        End If
        GoodToGo()
    End Sub

    Private Sub lvwAccounts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Keeps OK usable only when the report has at least one customer to cover.
    ''' </summary>
    Private Sub GoodToGo()
        If lvwNames.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
            Exit Sub
        End If
        OK_Button.Enabled = True
    End Sub
    Private Sub Grid_Doubleclick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwNames.DoubleClick
        ' Double-click goes through the same date check as OK, and only when a selection exists.
        If OK_Button.Enabled = True Then
            OK_Button_Click(sender, e)
        End If
    End Sub
End Class
End Namespace
