' Sets up a form for importing and exporting inventory, services or buyouts through a grid, with
' combos for item kind, category range, status and format. On load it creates the data access
' object, fills the two category combos from tblInvCat and reads the company options to decide
' whether the two item number buttons are shown. Changing the item kind or the format clears the
' grid down to its single fixed row and column. Each query opens the shared connection cn only if
' it is not already open, and closes it again in Finally.
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvImportExport
    Inherits System.Windows.Forms.Form

    Friend WithEvents flxImportExport As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cboFilter As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ofdExcel As System.Windows.Forms.OpenFileDialog
    Friend WithEvents sfdExcel As System.Windows.Forms.SaveFileDialog
    Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tssFormat As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblFormat As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cboFormat As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cboInvFromCat As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel4 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cboInvToCat As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cboStatus As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents btnGetImportedItemKenya As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnGetItemKenya As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' Created in the Load handler from the current company's connection string.
    ''' </summary>
    Private dal As Global.Palladium.DAL.DAL
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        clCommon.BackToHome(Me)
    End Sub

    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub

    Private Sub frmInvImportExport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dal = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)

        tslCoName.Text = Settings.mSysVariables.PL_CurrentCompanyName
        ' Giving cboFilter a selection here raises its SelectedIndexChanged handler, which clears
        ' the grid, sets the caption and enables the category combos before they are filled.
        cboFilter.SelectedIndex = 0
        SetCategoryFilterCombos()
        cboStatus.SelectedIndex = 0
        cboFormat.SelectedIndex = 0
        'Check if ESD is enabled in the company options
        Dim blnESDEnabled As Boolean = False
        ' Both values keep these defaults if tblCOOpts has no rows, which leaves the buttons
        ' hidden.
        Dim strESDCountry As String = ""
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            Dim cmdESD As New SqlClient.SqlCommand("SELECT ISNULL(bitESDEanbled,0) AS bitESDEanbled,ISNULL(strESDCountry,'') AS strESDCountry  FROM tblCOOpts", cn)
            Using oDataReader As SqlClient.SqlDataReader = cmdESD.ExecuteReader
                ' If tblCOOpts holds more than one row, the values from the last row read win.
                While oDataReader.Read
                    blnESDEnabled = oDataReader.Item("bitESDEanbled")
                    strESDCountry = oDataReader.Item("strESDCountry")
                End While
                oDataReader.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' Returning here still runs Finally, but it skips the visibility step below, so both
            ' buttons keep the visibility set in the designer.
            Return
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch ex As Exception

            End Try
        End Try

        ' Show the item number buttons only if the company's ESD is enabled and country is Kenya
        If blnESDEnabled = True Then
            ' The stored country text is compared with the enum member's name, so it must match
            ' "Kenya" as spelled by the enum.
            If strESDCountry = Global.Palladium.Common.Enums.CountryTeleCodesEnum.Kenya.ToString Then
                btnGetImportedItemKenya.Visible = True
                btnGetItemKenya.Visible = True
                ' Exit Sub keeps the hiding lines below from undoing the True settings.
                Exit Sub
            End If
        End If
        btnGetImportedItemKenya.Visible = False
        btnGetItemKenya.Visible = False
    End Sub
    Private Sub cboFilter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFilter.SelectedIndexChanged
        With flxImportExport
            ' The grid keeps only its header row and fixed column, so data loaded for one item
            ' kind is never shown under another.
            .Rows.Count = 1
            .Cols.Count = 1
            .Cols.Fixed = 1
        End With
        ' Only inventory (index 0) uses the category range; services and buyouts disable both
        ' category combos.
        If cboFilter.SelectedIndex = 0 Then
            Me.Text = "Import & Export Inventory"
            EnableDisableCategoryFilter(True)
        ElseIf cboFilter.SelectedIndex = 1 Then
            Me.Text = "Import & Export Services"
            EnableDisableCategoryFilter(False)
        ElseIf cboFilter.SelectedIndex = 2 Then
            Me.Text = "Import & Export Buyouts"
            EnableDisableCategoryFilter(False)
        End If
    End Sub

    Private Sub EnableDisableCategoryFilter(enabled As Boolean)
        cboInvFromCat.Enabled = enabled
        cboInvToCat.Enabled = enabled
    End Sub

    Private Sub SetCategoryFilterCombos()
        Dim strSQL As Object
        Try


            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            strSQL = "SELECT strCategory FROM tblInvCat ORDER BY strCategory"

            Dim cmdExport As New SqlClient.SqlCommand(strSQL, cn)
            Using oDataReader As SqlClient.SqlDataReader = cmdExport.ExecuteReader
                While oDataReader.Read
                    ' Each accepted category is added to both combos in the same order, so the
                    ' same index means the same category in each.
                    If oDataReader.Item(0) <> Nothing Then
                        cboInvFromCat.Items.Add(CStr(oDataReader.Item(0)))
                        cboInvToCat.Items.Add(CStr(oDataReader.Item(0)))
                    End If
                End While
                oDataReader.Close()
            End Using
            ' By default the range runs from the first category to the last, so every category is
            ' covered. With no categories, setting index 0 throws, and the Catch reports it.
            cboInvFromCat.SelectedIndex = 0
            cboInvToCat.SelectedIndex = cboInvToCat.Items.Count - 1
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Return
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch ex As Exception

            End Try
        End Try
    End Sub

#Region "Contros"

    Private Sub cboFormat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFormat.SelectedIndexChanged
        ' Format index 1 needs the item numbering convention to be active. Without it the user is
        ' warned and the format is set back to 0, which raises this handler again and clears the
        ' grid.
        If cboFormat.SelectedIndex = 1 And (PL_ItemNumConvention = False) Then
            MessageBox.Show("Item Numbering Convention Has Not Been Activated. Contact Your System Administrator.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            cboFormat.SelectedIndex = 0
            Exit Sub
        End If
        With flxImportExport
            ' A new format clears the grid, the same way a new item kind does.
            .Rows.Count = 1
            .Cols.Count = 1
            .Cols.Fixed = 1
        End With
    End Sub
#End Region
End Class
End Namespace
