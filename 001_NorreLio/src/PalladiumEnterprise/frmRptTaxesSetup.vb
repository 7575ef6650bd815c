' A dialog that collects a report date range, a layout (summary, detail or grouped) and which tax
' codes to include (all, selected, or matched by a search). On load it reads the earliest and
' latest journal dates from tblTax to set the date pickers, opening the shared connection cn and
' closing it again after the query. Changing a layout or selection option enables or disables the
' dependent controls, then calls RefreshForm to reload the tax code list and GoodToGo to decide
' whether OK is allowed. OK checks the date order before returning DialogResult.OK.
#Region "Imports"
Imports System.Data
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common
#End Region

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptTaxesSetup

#Region "Class variables"
    ''' <summary>
    ''' Earliest tax journal date, or the session date when tblTax has no dated rows; it becomes the
    ''' lower bound of both pickers.
    ''' </summary>
    Private dteMin As Date
    ''' <summary>
    ''' Latest tax journal date, or the session date; it is the starting value of both pickers on
    ''' first load.
    ''' </summary>
    Private dteMax As Date

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Equal dates pass, so a single-day range is accepted.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", _
                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Leaving without setting DialogResult keeps the dialog open so the dates can be
            ' corrected.
            Exit Sub
        End If
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
#End Region

#Region "Form Events"
    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        chkDisplayNames.Text = String.Format("Display {0}/{1} Names", PL_NameVendors, PL_NameCustomer)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' get min/max dates
            Dim SQL As New SqlClient.SqlCommand("SELECT MIN(dteJournalDate), MAX(dteJournalDate) FROM tblTax", cn)
            Try
                Using rdr As SqlDataReader = SQL.ExecuteReader
                    ' A MIN/MAX query returns one row even on an empty table, with both columns
                    ' NULL, so testing column 0 for NULL is what selects the session-date
                    ' fallback.
                    If rdr.HasRows AndAlso rdr.Read() AndAlso Not rdr.IsDBNull(0) Then
                        dteMin = rdr(0)
                        dteMax = rdr(1)
                    Else
                        dteMin = Settings.mSysVariables.dteSessionDate
                        dteMax = Settings.mSysVariables.dteSessionDate
                    End If
                    rdr.Close()
                End Using
                ' Lower bounds come from the data and upper bounds from the current year end; if
                ' an assignment throws, the remaining bounds are skipped.
                dtpStart.MinDate = dteMin
                dtpFinish.MinDate = dteMin
                dtpStart.MaxDate = Settings.mSysVariables.dteCurrentYearEnds
                dtpFinish.MaxDate = Settings.mSysVariables.dteCurrentYearEnds
            Catch
            End Try
        Catch
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' Defaults are applied only when no layout option is checked yet, so a reused form keeps
        ' its earlier choices.
        If optSummary.Checked = False And optDetail.Checked = False And optGrouped.Checked = False Then
            optSummary.Checked = True ' initialisation
            optAll.Checked = True ' initialisation
            Try
                ' A DateTimePicker rejects values outside its Min/MaxDate, so the Try leaves the
                ' pickers unchanged when dteMax falls after the year end.
                dtpStart.Value = dteMax
                dtpFinish.Value = dteMax
            Catch
            End Try
        End If

        Dim iDPI As Integer
        'sets dialog font to default settings.
        ' Create a Graphics object to retrieve information about the screen.
        Using PcGraphics As Graphics = Me.CreateGraphics
            Dim YPerInch, XPerInch As Integer
            ' Create variables to store information about the screen resolution.
            XPerInch = PcGraphics.DpiX
            YPerInch = PcGraphics.DpiY
            iDPI = XPerInch

        End Using
        ' Fonts are resized only for a horizontal DPI strictly between 100 and 125; for example,
        ' 120 qualifies, while 96 and 144 do not.
        If 100 < iDPI And 125 > iDPI Then
            Dim ExceptionsList As New List(Of String)
            Dim p As New FontResize
            p.ChangeFontSize(Me, ExceptionsList)
        End If

    End Sub
#End Region

#Region "Search Events"
    ''' <summary>
    ''' Shared by the three layout options: it first resets every dependent control to enabled or
    ''' unchecked, then narrows them down for the chosen layout.
    ''' </summary>
    Private Sub optSummary_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSummary.CheckedChanged, optDetail.CheckedChanged, optGrouped.CheckedChanged
        chkTaxCodes.Checked = False
        chkShowUnallocOnly.Checked = False
        chkShowUnallocOnly.Enabled = False
        optAll.Enabled = True
        optSelected.Enabled = True
        optSearch.Enabled = True
        txtSearch.Enabled = True
        lvwNames.Enabled = True
        cmdSelectAll.Enabled = True
        If optSummary.Checked Then
            chkTaxCodes.Enabled = True
            chkDisplayNames.Enabled = False
        Else
            ' Detail always includes tax codes, so the box is forced on and then locked by the
            ' next line.
            If optDetail.Checked Then
                chkTaxCodes.Checked = True
            End If
            chkTaxCodes.Enabled = False
            chkDisplayNames.Enabled = True
        End If
        ' Grouped covers every code, so selection is switched off and forced to All; checking
        ' optAll also fires optAll_CheckedChanged.
        If optGrouped.Checked Then
            chkShowUnallocOnly.Enabled = True
            optAll.Enabled = False
            optSelected.Enabled = False
            optSearch.Enabled = False
            txtSearch.Enabled = False
            lvwNames.Enabled = False
            cmdSelectAll.Enabled = False
            ' reload with all
            txtSearch.Text = ""
            optAll.Checked = True
        End If
        If optAll.Checked Then
            txtSearch.Enabled = False
            lvwNames.Enabled = False
            cmdSelectAll.Enabled = False
            ' reload with all
            txtSearch.Text = ""
        End If
        RefreshForm()
    End Sub
    ''' <summary>
    ''' Shared by the three selection options; the list is rebuilt before lvwNames and txtSearch are
    ''' enabled or disabled.
    ''' </summary>
    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged, optSearch.CheckedChanged, optSelected.CheckedChanged
        RefreshForm()
        If optAll.Checked Then
            lvwNames.Enabled = False
        Else
            lvwNames.Enabled = True
        End If
        If optSearch.Checked Then
            txtSearch.Enabled = True
        Else
            txtSearch.Enabled = False
        End If
        ' Clearing non-empty text raises TextChanged, which reloads the list again.
        txtSearch.Text = ""
    End Sub
    Private Sub RefreshForm()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim SQLCmd As New SqlClient.SqlCommand
            SQLCmd.Connection = cn
            lvwNames.BeginUpdate()

            lvwNames.Items.Clear()

            Dim strSQL As String
            strSQL = "SELECT strTaxCode, strDescription FROM tblTaxCodes "
            ' The filter applies only from two characters onward; for example, "VA" becomes the
            ' pattern "%VA%" and matches either the code or the description.
            If optSearch.Checked And txtSearch.Text.Length > 1 Then
                strSQL &= "WHERE strTaxCode LIKE @SQSearch OR strDescription LIKE @SQSearch "
                SQLCmd.Parameters.AddWithValue("@SQSearch", String.Format("%{0}%", txtSearch.Text))
            End If
            strSQL &= "ORDER BY strTaxCode"
            SQLCmd.CommandText = strSQL

            Using rdr As SqlDataReader = SQLCmd.ExecuteReader
                Do While rdr.Read()
                    ' Each row adds an item with the code as its text and the description as its
                    ' first subitem.
                    lvwNames.Items.Add(CStr(rdr(0))).SubItems.Add(CStr(rdr(1)))
                Loop
                rdr.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' EndUpdate sits in Finally so list redrawing resumes even when the query fails.
            lvwNames.EndUpdate()
            GoodToGo()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        GoodToGo()
    End Sub
    ''' <summary>
    ''' OK is allowed when All is chosen, or when at least one listed code is selected.
    ''' </summary>
    Public Sub GoodToGo()
        If lvwNames.SelectedItems.Count = 0 And optAll.Checked = False Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub
    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        RefreshForm()
    End Sub
    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub
    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        If lvwNames.Items.Count = 0 Then
            Exit Sub
        End If
        ' Acts as a toggle: a fully selected list is cleared, and any other state selects every
        ' item.
        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
            For Each liX As ListViewItem In lvwNames.Items
                liX.Selected = False
            Next
        Else
            For Each liX As ListViewItem In lvwNames.Items
                liX.Selected = True
            Next
            lvwNames.Focus()
        End If
        GoodToGo()
    End Sub
#End Region

End Class
End Namespace
