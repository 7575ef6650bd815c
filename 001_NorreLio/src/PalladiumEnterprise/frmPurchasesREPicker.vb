Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmPurchasesREPicker
    ''' <summary>
    ''' This holds the selected or typed entry name, and it is empty when neither exists.
    ''' </summary>
    Friend strPickedREName As String
    Private blnSaveMode As Boolean

    Sub New(ByVal ModeIsSave As Boolean)
        ' This constructor allows this form to hold a "Mode" variable:
        ' TRUE (saving name of the data entry) or FALSE (retrieving list
        ' of saved data entries)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Set the Mode variable globally for this form.
        blnSaveMode = ModeIsSave

    End Sub

    Private Sub frmJournalEntryPicker_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' If this form is opening in Retrieve mode, hide any irrelevant
        ' controls:
        If blnSaveMode = False Then
            ' The name panel is only used in save mode.
            pnlSave.Visible = False
            Me.Text = "Recall Saved Entry..."
        Else
            Me.Text = "Save Entry..."
        End If

        ' Update dynamic field labels:
        ColumnHeader3.Text = mSystemVariables.PL_NameVendors


        ' Fill our ListView with all stored entries:
        Me.RefreshForm()

        ' highlight the first item
        If blnSaveMode = False Then
            Me.txtSearch.TextBox.Select()
        Else
            Me.txtName.Select()
        End If

        'program makes comp crash if "Large Fonts" setting is picked
        '------------------------------------------------------
        Dim dX As Integer
        Using srvrResize As System.Drawing.Graphics = Me.CreateGraphics
            dX = CInt(srvrResize.DpiX)
            Dim dY As Integer = CInt(srvrResize.DpiY)
        End Using
        ' Only DPI values strictly between 100 and 125 are resized. For example, 120 (125%) is
        ' resized, while 96 and 144 are left alone.
        If dX > 100 And dX < 125 Then 'prevent font changes on 150%+ resolutions
            Dim dontFix As New List(Of String)
            Dim fontResizer As New FontResize
            FontResize.ChangeFontSize(Me, dontFix)
            fontResizer = Nothing
        End If
        '------------------------------------------------------

    End Sub

    ''' <summary>
    ''' On success OK starts disabled until a row is picked or a name is typed. On failure OK is
    ''' hidden, so the dialog can only be cancelled.
    ''' </summary>
    Private Sub RefreshForm()
        ' This sub will query the tblPurchRE table and load the ListView on our
        ' form with all items found therein.
        Try

            ' The connection is shared through mSystemVariables. It is opened here if needed and
            ' always closed in Finally, even if it was already open on entry.
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            ' Empty out the ListView control (and VIEW ONLY ITEMS copy) so we
            ' can fill it in again from scratch:
            lvwREEntries.BeginUpdate()
            lvwREEntries.Items.Clear()
            lvwREEntriesCopy.BeginUpdate()
            lvwREEntriesCopy.Items.Clear()

            Dim CmdREList As New SqlCommand

            ' assign connection
            CmdREList.Connection = mSystemVariables.cn

            Dim strSQL As String = ""
            strSQL = "SELECT tblPurchRE.strREName, tblPurchRE.dteLastProcDate, tblVendors.strVendName FROM tblPurchRE INNER JOIN tblVendors ON tblPurchRE.strVendName = tblVendors.strVendName"

            ' In BP Tools mode the category filter and its @SQUserName parameter are both skipped,
            ' so every entry is listed.
            If mSystemVariables.MainForm.blnBPToolsMode = False Then ' if NOT in BP Tools Mode... 
                ' Categories with no rows in tblVendorCatSec are visible to every user; categories
                ' with rows are visible only when one of those rows names the current user. The
                ' text starts with AND, so it extends the INNER JOIN's ON clause, and rows failing
                ' it are dropped.
                strSQL = strSQL & " AND (tblVendors.strVendCategory IN (SELECT tblVendorCat.strVendCategory FROM tblVendorCat LEFT JOIN tblVendorCatSec ON tblVendorCat.strVendCategory = tblVendorCatSec.strVendCategory WHERE ISNULL((SELECT COUNT(tblVendorCatSec.strVendCategory) FROM tblVendorCatSec WHERE tblVendorCatSec.strVendCategory = tblVendorCat.strVendCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblVendorCatSec.strVendCategory) FROM tblVendorCatSec WHERE tblVendorCatSec.strVendCategory = tblVendorCat.strVendCategory), 0) > 0 AND tblVendorCatSec.strUserName = @SQUserName)))"
                CmdREList.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
            End If

            strSQL = strSQL & " ORDER BY tblPurchRE.strREName"

            ' assign command text
            CmdREList.CommandText = strSQL

            ' execute the command within a datareader object
            Using dr As SqlDataReader = CmdREList.ExecuteReader

                While dr.Read()
                    ' add fields from record to ListView :
                    ' ------------------------------------
                    Dim lviItem As ListViewItem = Me.lvwREEntries.Items.Add(CStr(dr(0)))

                    ' A missing processing date shows as " --- ", and searching matches that text
                    ' as well.
                    If dr.IsDBNull(1) = True Then
                        lviItem.SubItems.Add(" --- ")
                    Else
                        ' The date is stored as locale-formatted text, so date searches match the
                        ' displayed form, not the stored value.
                        lviItem.SubItems.Add(Format(CDate(dr(1)), "GENERAL DATE"))
                    End If


                    lviItem.SubItems.Add(CStr(dr(2)))

                    ' The hidden copy is the master list that DoSearch filters from, so it must
                    ' keep the same three columns in the same order as the visible list.
                    Dim lviItemCopy As ListViewItem = Me.lvwREEntriesCopy.Items.Add(CStr(dr(0)))

                    If dr.IsDBNull(1) = True Then
                        lviItemCopy.SubItems.Add(" --- ")
                    Else
                        lviItemCopy.SubItems.Add(Format(CDate(dr(1)), "GENERAL DATE"))
                    End If

                    lviItemCopy.SubItems.Add(CStr(dr(2)))


                End While

                ' close the data reader
                dr.Close()
            End Using

            ' disable the "OK" button
            Me.OK_Button.Enabled = False

        Catch ex As Exception
            ' disable the "OK" button
            Me.OK_Button.Visible = False

            ' show any error message
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            ' update the controls on the form so 
            ' that it will display it
            Me.lvwREEntries.EndUpdate()
            Me.lvwREEntriesCopy.EndUpdate()
            Try
                ' close the database connection
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch

            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        If blnSaveMode = False Then
            ' simply check to see if any items have been selected
            If Me.lvwREEntries.SelectedItems.Count = 0 Then
                ' In recall mode, OK with no selection closes as Cancel rather than returning an
                ' empty pick.
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                Me.Close()
                Exit Sub
            End If

        Else
            ' we're in "save" mode:

            ' check to see if we have a name entered in our text field
            If Len(Me.txtName.Text) = 0 Then
                ' In save mode an empty name closes as Cancel.
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                Me.Close()
                Exit Sub
            End If

            ' Check to see if an entry already exists with the desired
            ' name for the entry we are saving currently:
            For Each lviFind As ListViewItem In lvwREEntriesCopy.Items
                ' The comparison ignores case, and every saved entry is checked, including rows
                ' hidden by the search text.
                If StrComp(lviFind.Text, Me.txtName.Text, vbTextCompare) = 0 Then
                    ' Answering No leaves the dialog open so the name can be changed.
                    If MessageBox.Show("Overwrite existing entry?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                        Exit Sub
                    End If
                End If
            Next

        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub lvwREEntries_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwREEntries.ItemActivate
        ' Double-clicking a row or pressing Enter on it acts as OK.
        OK_Button.PerformClick()
    End Sub

    Private Sub lvwREEntries_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwREEntries.SelectedIndexChanged
        If lvwREEntries.SelectedItems.Count = 0 Then
            Me.OK_Button.Enabled = False
            Me.strPickedREName = ""
            Me.txtName.Clear()
        Else
            Me.strPickedREName = Me.lvwREEntries.SelectedItems(0).Text
            Me.txtName.Text = Me.strPickedREName
            OK_Button.Enabled = True
        End If

    End Sub

    Private Sub txtName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtName.KeyPress
        ' Clearing the selection raises SelectedIndexChanged, which empties txtName before the
        ' typed character is inserted, so the text and caret are put back and a picked name can
        ' be edited.
        Dim intStart As Integer = Me.txtName.SelectionStart
        Dim intLength As Integer = Me.txtName.SelectionLength
        Dim strKeep As String = Me.txtName.Text
        Me.lvwREEntries.SelectedItems.Clear()
        Me.txtName.Text = strKeep
        Me.txtName.Select(intStart, intLength)
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        If Len(Me.txtName.Text) > 0 Then
            Me.strPickedREName = Me.txtName.Text
            Me.OK_Button.Enabled = True
        Else
            Me.strPickedREName = ""
            Me.OK_Button.Enabled = False
        End If
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        DoSearch()
    End Sub

    Private Sub DoSearch()
        Dim blnFound As Boolean = False
        Dim strSearch As String = ""
        strSearch = Me.txtSearch.Text

        ' Begin our search...

        Dim lvwData As System.Windows.Forms.ListView = Nothing
        lvwData = Me.lvwREEntriesCopy
        lvwREEntries.BeginUpdate()
        ' empty displayed listview
        lvwREEntries.Items.Clear()

        ' loop thru master listview and populate the 
        ' searched listview
        Try
            ' The visible list is rebuilt from the copy on every keystroke, so an empty search
            ' restores every row.
            For i As Integer = 0 To lvwData.Items.Count - 1
                blnFound = False

                Dim lviSource As System.Windows.Forms.ListViewItem = (lvwData.Items(i))

                ' check name, date, vendor
                If Len(strSearch) = 0 Then
                    blnFound = True
                Else
                    If InStr(lviSource.Text, strSearch, Microsoft.VisualBasic.CompareMethod.Text) > 0 Then 'name
                        blnFound = True
                    End If

                    If InStr(lviSource.SubItems(1).Text, strSearch, Microsoft.VisualBasic.CompareMethod.Text) > 0 Then 'date
                        blnFound = True
                    End If

                    If InStr(lviSource.SubItems(2).Text, strSearch, Microsoft.VisualBasic.CompareMethod.Text) > 0 Then 'vendor
                        blnFound = True
                    End If

                End If

                'finally copy to desired listview
                If blnFound = True Then
                    ' Only the three column texts are carried over; nothing else on the source
                    ' item is copied.
                    Dim lviDestination As System.Windows.Forms.ListViewItem = Me.lvwREEntries.Items.Add(lviSource.Text)
                    lviDestination.SubItems.Add(lviSource.SubItems(1).Text)
                    lviDestination.SubItems.Add(lviSource.SubItems(2).Text)
                End If
            Next

        Catch
        Finally
            ' Selecting the first match raises SelectedIndexChanged, which copies its name into
            ' strPickedREName and txtName and enables OK.
            If lvwREEntries.Items.Count > 0 Then
                'highlight first item
                lvwREEntries.Items.Item(0).Selected = True
            End If
            lvwREEntries.EndUpdate()
        End Try
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If lvwREEntries.SelectedItems.Count = 0 Then Exit Sub

        If MessageBox.Show("Delete " & Me.lvwREEntries.SelectedItems(0).Text & "?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Try
                If mSystemVariables.cn.State <> ConnectionState.Open Then
                    mSystemVariables.cn.Open()
                End If

                ' Execute our DELETE command:
                Dim cmdDEL As New SqlCommand("DELETE FROM tblPurchRE WHERE strREName = @SQREName", mSystemVariables.cn)
                ' The entry is deleted by name, so every tblPurchRE row with that name is removed.
                cmdDEL.Parameters.AddWithValue("@SQREName", Me.lvwREEntries.SelectedItems(0).Text)
                ' RefreshForm reopens and closes the connection itself, so the close in Finally
                ' below normally finds it already closed.
                cmdDEL.ExecuteNonQuery()

                ' Refresh the form:
                Me.RefreshForm()

            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)

            Finally
                Try
                    ' close the database connection
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then
                        mSystemVariables.cn.Close()
                    End If
                Catch
                End Try

            End Try
        End If


    End Sub

End Class
End Namespace
