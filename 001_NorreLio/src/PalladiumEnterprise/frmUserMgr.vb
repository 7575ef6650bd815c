' Shows the application's user accounts in a details list that is split into Administrators, Users
' and POS Cashiers groups. The designer part builds the list, its three columns, a toolbar and a
' two-image list. On Load the form creates a data access object from the current connection string
' and then calls RefreshForm, which rebuilds every row from a fresh clUsers collection. The
' btnShowInactive toggle decides whether locked-out accounts are left out or listed with image 1.
' RefreshForm also recounts administrators into intAdminCnt and puts back the previous selection
' by row position.
Option Explicit On

Imports Palladium.DAL


Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmUserMgr
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components is created at the start of InitializeComponent, and ImageList1 is registered
        ' in that container, so disposing the container also disposes the image list.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUserMgr))
        Me.lvwUsers = New System.Windows.Forms.ListView()
        Me.clhUName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clhName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clhLastLogin = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.btnEdit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnCopyUser = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnShowInactive = New System.Windows.Forms.ToolStripButton()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvwUsers
        '
        Me.lvwUsers.BackColor = System.Drawing.SystemColors.Window
        Me.lvwUsers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clhUName, Me.clhName, Me.clhLastLogin})
        Me.lvwUsers.FullRowSelect = True
        Me.lvwUsers.HideSelection = False
        Me.lvwUsers.Location = New System.Drawing.Point(12, 37)
        Me.lvwUsers.MultiSelect = False
        Me.lvwUsers.Name = "lvwUsers"
        Me.lvwUsers.Size = New System.Drawing.Size(441, 316)
        Me.lvwUsers.SmallImageList = Me.ImageList1
        Me.lvwUsers.TabIndex = 0
        Me.lvwUsers.UseCompatibleStateImageBehavior = False
        Me.lvwUsers.View = System.Windows.Forms.View.Details
        '
        'clhUName
        '
        Me.clhUName.Text = "User Name"
        Me.clhUName.Width = 91
        '
        'clhName
        '
        Me.clhName.Text = "Name"
        Me.clhName.Width = 154
        '
        'clhLastLogin
        '
        Me.clhLastLogin.Text = "Last Login"
        Me.clhLastLogin.Width = 153
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnEdit, Me.ToolStripSeparator1, Me.btnDelete, Me.ToolStripSeparator2, Me.btnCopyUser, Me.ToolStripSeparator3, Me.btnShowInactive})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(467, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnNew
        '
        Me.btnNew.Image = My.Resources.Resources._New
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(51, 22)
        Me.btnNew.Text = "New"
        '
        'btnEdit
        '
        Me.btnEdit.Image = My.Resources.Resources.Edit_Pen
        Me.btnEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(47, 22)
        Me.btnEdit.Text = "Edit"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnDelete
        '
        Me.btnDelete.Image = My.Resources.Resources.Delete
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(60, 22)
        Me.btnDelete.Text = "Delete"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnCopyUser
        '
        Me.btnCopyUser.Image = My.Resources.Resources.Copy
        Me.btnCopyUser.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCopyUser.Name = "btnCopyUser"
        Me.btnCopyUser.Size = New System.Drawing.Size(81, 22)
        Me.btnCopyUser.Text = "Copy User"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'btnShowInactive
        '
        Me.btnShowInactive.BackColor = System.Drawing.Color.Transparent
        Me.btnShowInactive.CheckOnClick = True
        Me.btnShowInactive.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnShowInactive.Image = CType(resources.GetObject("btnShowInactive.Image"), System.Drawing.Image)
        Me.btnShowInactive.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnShowInactive.Name = "btnShowInactive"
        Me.btnShowInactive.Size = New System.Drawing.Size(23, 22)
        Me.btnShowInactive.Tag = ""
        Me.btnShowInactive.ToolTipText = "Show Locked Out Users"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "User Group Diverse (3).png")
        Me.ImageList1.Images.SetKeyName(1, "User Group Diverse Security (2).png")
        '
        'frmUserMgr
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(467, 365)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.lvwUsers)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUserMgr"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "User Manager"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ''' <summary>
    ''' Declaring these fields WithEvents lets handlers attach to them through Handles clauses. The
    ''' list and its column headers are Public, so code outside the form can reach them directly.
    ''' </summary>
    Public WithEvents lvwUsers As System.Windows.Forms.ListView
    Public WithEvents clhUName As System.Windows.Forms.ColumnHeader
    Public WithEvents clhName As System.Windows.Forms.ColumnHeader
    Public WithEvents clhLastLogin As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnCopyUser As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnShowInactive As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList

    ''' <summary>
    ''' Holds the number of administrator rows listed by the last RefreshForm. For example, with one
    ''' active admin, one locked-out admin and one cashier, it is 1 when the toggle is off and 2
    ''' when it is on.
    ''' </summary>
    Private intAdminCnt As Integer
    ''' <summary>
    ''' Stays Nothing until Load runs.
    ''' </summary>
    Private objDal As Global.Palladium.DAL.DAL
    Private objGLSegmentFormatSetup As New Global.Palladium.DAL.GLSegmentFormatSetup

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' RefreshForm reads accounts through clUsers, not through objDal, so the first fill does not
    ''' depend on the object created here.
    ''' </summary>
    Private Sub frmUserMgr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        objDal = New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
        RefreshForm()
    End Sub
    ''' <summary>
    ''' Returns the position in listV.Items of the item whose Tag, read as a string, matches
    ''' tagString, so the result can index listV.Items directly.
    ''' </summary>
    Private Function FindItemIndexByTag(ByVal tagString As String, ByVal listV As System.Windows.Forms.ListView) As Integer
        For Each lvwitm As ListViewItem In listV.Items
            ' Text comparison ignores case, and the first matching item wins. When nothing
            ' matches, the function returns 0, the default Integer value.
            If StrComp(CStr(lvwitm.Tag), tagString, CompareMethod.Text) = 0 Then
                FindItemIndexByTag = lvwitm.Index
                Exit For
            End If
        Next lvwitm
    End Function
    ''' <summary>
    ''' Rebuilds the whole list on each call: it saves the selected position, clears rows and
    ''' groups, recreates the groups, fills rows from clUsers according to the toggle, and then
    ''' restores the selection.
    ''' </summary>
    Private Sub RefreshForm()
        Dim lastSelectedIndex As Integer = -1
        Dim listItemH As System.Windows.Forms.ListViewItem
        ' Reset on every refresh so the count covers only the rows listed this time.
        intAdminCnt = 0

        ' The index must be read before Items.Clear, because clearing drops the selection. The
        ' selection is restored by position, not by account, so if rows were added or removed
        ' above it, the row at that index now belongs to a different user.
        If lvwUsers.SelectedItems.Count > 0 Then
            lastSelectedIndex = lvwUsers.SelectedItems(0).Index
        End If

        lvwUsers.Items.Clear()
        ' Groups are cleared after the items, so no remaining row still points to a group that is
        ' being removed.
        lvwUsers.Groups.Clear()

        Dim lvwAdmn As System.Windows.Forms.ListViewGroup
        Dim lvwUser As System.Windows.Forms.ListViewGroup
        Dim lvwCashiers As System.Windows.Forms.ListViewGroup

        ' Groups are rebuilt on each refresh after the items are cleared, so each new item is
        ' assigned to a fresh group.
        lvwAdmn = lvwUsers.Groups.Add("Admn", "Administrators")
        lvwUser = lvwUsers.Groups.Add("User", "Users")
        lvwCashiers = lvwUsers.Groups.Add("Cashiers", "POS Cashiers")

        Try
            ' A new collection is built on every refresh. Any exception from loading it or from
            ' reading its entries is handled by the Catch below.
            Dim usersCol As New clUsers()
            ' When the toggle is off, locked-out accounts are left out. When it is on, every
            ' account is listed and the image index tells locked-out accounts apart.
            If Not btnShowInactive.Checked Then
                For index As Integer = 0 To usersCol.Count - 1
                    ' The branch order sets precedence: an account flagged both admin and cashier
                    ' lands only in Administrators. Locked-out accounts are skipped entirely here.
                    If usersCol.Item(index).IsAdmin And Not usersCol.Item(index).IsLockedOut Then
                        listItemH = lvwUsers.Items.Add(usersCol.Item(index).UserName)
                        listItemH.SubItems.Add(usersCol.Item(index).Name)
                        listItemH.SubItems.Add(CStr(usersCol.Item(index).LastLogon))
                        listItemH.Group = lvwAdmn
                        listItemH.ImageIndex = 0
                        intAdminCnt += 1
                    ElseIf usersCol.Item(index).POSCashier And Not usersCol.Item(index).IsLockedOut Then
                        listItemH = lvwUsers.Items.Add(usersCol.Item(index).UserName)
                        listItemH.SubItems.Add(usersCol.Item(index).Name)
                        listItemH.SubItems.Add(CStr(usersCol.Item(index).LastLogon))
                        listItemH.Group = lvwCashiers
                        listItemH.ImageIndex = 0
                    ElseIf Not usersCol.Item(index).IsLockedOut Then
                        listItemH = lvwUsers.Items.Add(usersCol.Item(index).UserName)
                        listItemH.SubItems.Add(usersCol.Item(index).Name)
                        listItemH.SubItems.Add(CStr(usersCol.Item(index).LastLogon))
                        listItemH.Group = lvwUser
                        listItemH.ImageIndex = 0
                    End If
                Next
            Else
                ' Only the Else branch reaches this line, and it runs only when the toggle is
                ' checked, so this test always holds.
                If btnShowInactive.Checked = True Then
                    For index As Integer = 0 To usersCol.Count - 1
                        ' The branches are checked in the same order as in the unchecked case, so
                        ' an account that is both admin and cashier again appears only under
                        ' Administrators.
                        If usersCol.Item(index).IsAdmin = True Then
                            listItemH = lvwUsers.Items.Add(usersCol.Item(index).UserName)
                            listItemH.SubItems.Add(usersCol.Item(index).Name)
                            listItemH.SubItems.Add(CStr(usersCol.Item(index).LastLogon))
                            listItemH.Group = lvwAdmn
                            If Not usersCol.Item(index).IsLockedOut Then
                                listItemH.ImageIndex = 0
                            Else
                                ' Image 1 marks a locked-out account, and image 0 marks every
                                ' other account.
                                listItemH.ImageIndex = 1
                            End If
                            ' With locked-out accounts shown, they are counted in intAdminCnt too,
                            ' so the count depends on the toggle state.
                            intAdminCnt += 1
                        ElseIf usersCol.Item(index).POSCashier Then
                            listItemH = lvwUsers.Items.Add(usersCol.Item(index).UserName)
                            listItemH.SubItems.Add(usersCol.Item(index).Name)
                            listItemH.SubItems.Add(CStr(usersCol.Item(index).LastLogon))
                            listItemH.Group = lvwCashiers
                            If Not usersCol.Item(index).IsLockedOut Then
                                listItemH.ImageIndex = 0
                            Else
                                listItemH.ImageIndex = 1
                            End If
                        Else
                            listItemH = lvwUsers.Items.Add(usersCol.Item(index).UserName)
                            listItemH.SubItems.Add(usersCol.Item(index).Name)
                            listItemH.SubItems.Add(CStr(usersCol.Item(index).LastLogon))
                            listItemH.Group = lvwUser
                            If Not usersCol.Item(index).IsLockedOut Then
                                listItemH.ImageIndex = 0
                            Else
                                listItemH.ImageIndex = 1
                            End If
                        End If
                    Next
                End If

            End If



        Catch Exp As Exception
            ' Drop any partly filled list after a failure. The selection step below then exits
            ' because there are no items.
            lvwUsers.Items.Clear()
            ' The form is passed as the owner of the error dialog. Execution then continues to the
            ' selection step, which finds an empty list.
            mSystemVariables.ErrorDialog.Show(Exp, Me, False)
        End Try
        Try
            ' -1 means that no row was selected before the refresh, so nothing is reselected.
            If lastSelectedIndex = -1 Then Exit Try
            If lvwUsers.Items.Count = 0 Then Exit Try
            ' Clamp to the last row when the list has shrunk. For example, a saved index of 7 with
            ' 5 rows becomes 4.
            If lastSelectedIndex > lvwUsers.Items.Count - 1 Then lastSelectedIndex = lvwUsers.Items.Count - 1
            ' MultiSelect is False, so selecting this row replaces any other selection.
            lvwUsers.Items(lastSelectedIndex).Selected = True
            ' Scrolling to the last row first and then back to the selected row leaves the
            ' selected row near the top of the view. EnsureVisible scrolls only as far as needed,
            ' so it stops once the row comes into view from below.
            lvwUsers.EnsureVisible(lvwUsers.Items.Count - 1)
            lvwUsers.EnsureVisible(lastSelectedIndex)

        Catch
        End Try


    End Sub

End Class
End Namespace
