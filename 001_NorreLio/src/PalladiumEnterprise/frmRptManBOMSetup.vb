' Lets the user pick inventory locations for a report, filling a list view from the database
' either unfiltered or by search text. Load sets default options, and checking optSelected raises
' its CheckedChanged handler, which calls RefreshForm to fill the list. Selection changes and
' Select All go through GoodToGo, which keeps OK in step with the choice. RefreshForm uses the
' shared connection cn, opening it if needed and closing it on every exit path.
Imports System.Data.SqlClient
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptManBOMSetup

    Private Sub frmRptManBOMSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Defaults apply only when neither list mode is already on; turning optSelected on from
        ' off raises its CheckedChanged handler, which performs the first fill of the list.
        If optSelected.Checked = False And optSearch.Checked = False Then
            optSummary.Checked = True
            optSelected.Checked = True
        End If

        'font resize code
        Dim screenDpiX As Integer
        Dim screenDpiY As Integer
        Using g As Graphics = Me.CreateGraphics
            screenDpiX = CInt(g.DpiX)
            screenDpiY = CInt(g.DpiY)
        End Using

        ' Only DPI strictly between 100 and 125 resizes fonts, so 120 does while 96 and 144 do
        ' not; the empty skip list means no control is left out.
        If screenDpiX > 100 And screenDpiX < 125 Then
            Dim lItemsToSkip As New List(Of String)
            Dim oFontResize As New FontResize

            FontResize.ChangeFontSize(Me, lItemsToSkip)
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub chkInactive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RefreshForm()
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        ' A nonzero count reads as True, so an empty list does nothing. The button toggles: when
        ' every item is already selected it clears them all, otherwise it selects every item.
        If lvwLocations.Items.Count Then
            If lvwLocations.SelectedItems.Count = lvwLocations.Items.Count Then
                For Each liItem As ListViewItem In lvwLocations.Items
                    liItem.Selected = False
                Next
            Else
                For Each liItem As ListViewItem In lvwLocations.Items
                    liItem.Selected = True
                Next
                lvwLocations.Focus()
            End If
            GoodToGo()
        End If
    End Sub

    Private Sub lvwLocations_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwLocations.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub optSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearch.CheckedChanged
        ' The search box is usable only in search mode; a search runs at once with whatever text
        ' is already there.
        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked Then RefreshForm()
    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked Then
            ' This must run while cmdSelectAll is still enabled. Select All toggles, so it runs
            ' only when not every item is already selected.
            If lvwLocations.SelectedItems.Count <> lvwLocations.Items.Count Then cmdSelectAll.PerformClick()
            lvwLocations.Enabled = False
            cmdSelectAll.Enabled = False
        Else
            lvwLocations.Enabled = True
            cmdSelectAll.Enabled = True
        End If
    End Sub

    Private Sub optSelected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged
        If optSelected.Checked Then RefreshForm()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        RefreshForm()
    End Sub

    Private Sub GoodToGo()
        ' OK stays enabled with nothing selected only when the "all" option is on.
        If lvwLocations.SelectedItems.Count = 0 And optAll.Checked = False Then
            Me.OK_Button.Enabled = False
        Else
            Me.OK_Button.Enabled = True
        End If
    End Sub

    Private Sub RefreshForm()

        Try
            'make sure connection is open
            If cn.State <> ConnectionState.Open Then cn.Open()

            lvwLocations.BeginUpdate()
            lvwLocations.Items.Clear()

            Dim cmdTemp As New SqlClient.SqlCommand

            With cmdTemp
                .Connection = cn
                If optSearch.Checked Then
                    ' Search text must be over two characters, so "ab" leaves the list cleared.
                    ' Exit Sub still runs the Finally block, so EndUpdate and closing cn still
                    ' happen.
                    If Len(txtSearch.Text) > 2 Then
                        .CommandText = "SELECT tblInvLoc.strLocName, tblInvLoc.strDesc , " & _
                                       "ISNULL((SELECT COUNT(tblInvLocSec.strLocName) " & _
                                       "FROM tblInvLocSec " & _
                                       "WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName),0), ISNULL(tblInvLocSec.strUserName,'') " & _
                                       "FROM tblInvLoc " & _
                                       "LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName " & _
                                       "AND tblInvLocSec.strUserName = @SQUserName " & _
                                       "WHERE (tblInvLoc.strLocName LIKE @SQSearchBy OR strDesc LIKE @SQSearchBy) " & _
                                       "ORDER BY tblInvLoc.strLocName"
                        ' The % wildcards on both sides match the text anywhere in the location
                        ' name or its description.
                        .Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                    Else
                        Exit Sub
                    End If
                Else
                    .CommandText = "SELECT tblInvLoc.strLocName, tblInvLoc.strDesc , " & _
                                   "ISNULL((SELECT COUNT(tblInvLocSec.strLocName) " & _
                                   "FROM tblInvLocSec " & _
                                   "WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName),0), ISNULL(tblInvLocSec.strUserName,'') " & _
                                   "FROM tblInvLoc " & _
                                   "LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName " & _
                                   "AND tblInvLocSec.strUserName = @SQUserName " & _
                                   "ORDER BY tblInvLoc.strLocName"
                End If
                ' Both queries use this user name in the LEFT JOIN, so column 3 is non-empty only
                ' when the current user has a security row for that location.
                .Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
            End With

            Using drTemp As SqlDataReader = cmdTemp.ExecuteReader
                While drTemp.Read
                    ' And binds tighter than Or, so a location shows when it has no security rows
                    ' at all, or when it has some and one belongs to the current user. A location
                    ' with two security rows, neither for this user, is hidden.
                    If CType(drTemp.Item(2), Integer) = 0 Or CType(drTemp.Item(2), Integer) > 0 And CType(drTemp.Item(3), String) <> "" Then
                        lvwLocations.Items.Add(CType(drTemp.Item(0), String)).SubItems.Add(CType(drTemp.Item(1), String))
                    End If
                End While
                drTemp.Close()
            End Using

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            ' This is in Finally so BeginUpdate is always paired, even after an early exit or an
            ' error.
            lvwLocations.EndUpdate()

            Try
                ' A nonzero State reads as True, so any state other than Closed closes cn, and
                ' errors from the close are ignored.
                If cn.State Then cn.Close()
            Catch
            End Try

        End Try

    End Sub
End Class
End Namespace
