' Shows a modal list of recorded vendor payments, one row per payment, from which the caller takes
' a single ID. The constructor fixes the bank account filter. Load applies any preset dates and
' then calls RefreshForm, which rebuilds the list from tblVendPay. Each row keeps its payment ID
' in Tag, and OK, clicked or reached by double-clicking a row, copies the selected Tag into
' lngPickedVendPayID. The shared connection cn is opened for the query and closed afterwards.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Modal picker of a recorded payment (tblVendPay, reversals left out) dated within From and To,
''' from the bank account the payments form names (all accounts when it names none). After OK,
''' lngPickedVendPayID holds the picked payment; the caller reads the dates back from dtpStart and
''' dtpEnd whatever the result.
''' </summary>
Public Class frmPaymentPicker

    ''' <summary>
    ''' Set once in the constructor; Nothing is sent as an empty string.
    ''' </summary>
    Private ReadOnly strBankAccount As String
    ''' <summary>
    ''' Date.MinValue, the value of an unset Date, keeps the control's own date; the same applies to
    ''' dtePickerEndDate.
    ''' </summary>
    Friend dtePickerStartDate As Date
    Friend dtePickerEndDate As Date
    ''' <summary>
    ''' Stays 0 unless OK is clicked with a row selected.
    ''' </summary>
    Friend lngPickedVendPayID As Long = 0

    Friend Sub New(ByVal strAccount As String)
        InitializeComponent()
        strBankAccount = strAccount
    End Sub

    Private Sub frmPaymentPicker_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If dtePickerStartDate <> Date.MinValue Then dtpStart.Value = dtePickerStartDate
        If dtePickerEndDate <> Date.MinValue Then dtpEnd.Value = dtePickerEndDate
        RefreshForm()
    End Sub

    Friend Sub RefreshForm()
        lvwPicker.BeginUpdate()
        lvwPicker.Items.Clear()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' intBankAcct is converted to text to match the string parameter, and an empty
            ' parameter matches every account. A null reversal flag counts as not a reversal.
            Dim cmd As New SqlCommand("SELECT lngVendPayID, strSource, dteJournalDate, strVendName, decAmount, strReference FROM tblVendPay " &
                                      "WHERE dteJournalDate >= @SQStart AND dteJournalDate < @SQEnd AND ISNULL(bitReversal, 0) = 0 AND (@SQBank = '' OR CONVERT(nvarchar(50), intBankAcct) = @SQBank) " &
                                      "ORDER BY dteJournalDate, strSource", cn)
            cmd.Parameters.AddWithValue("@SQStart", dtpStart.Value.Date)
            ' The end bound is exclusive and set to the next midnight, so payments at any time on
            ' the To day are included.
            cmd.Parameters.AddWithValue("@SQEnd", dtpEnd.Value.Date.AddDays(1))
            cmd.Parameters.AddWithValue("@SQBank", If(strBankAccount, ""))
            Using rdr As SqlDataReader = cmd.ExecuteReader()
                While rdr.Read()
                    ' The first column shows strSource; a null becomes empty text through
                    ' Convert.ToString.
                    Dim item As ListViewItem = lvwPicker.Items.Add(Convert.ToString(rdr(1)))
                    ' The ID is kept as a Long so OK reads it without parsing.
                    item.Tag = CLng(rdr(0))
                    item.SubItems.Add(Format(CDate(rdr(2)), "SHORT DATE"))
                    item.SubItems.Add(Convert.ToString(rdr(3)))
                    ' A null amount shows as 0.00.
                    item.SubItems.Add(Format(If(IsDBNull(rdr(4)), 0D, CDec(rdr(4))), "#,##0.00"))
                    item.SubItems.Add(Convert.ToString(rdr(5)))
                End While
            End Using
        Catch ex As Exception
            ' After an error, the list keeps whatever rows were read before the failure.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            ' EndUpdate sits in Finally so the list repaints even when the query fails.
            lvwPicker.EndUpdate()
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
        ' The first row is preselected so OK works at once; an empty list leaves OK doing nothing.
        If lvwPicker.Items.Count > 0 Then lvwPicker.Items(0).Selected = True
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        RefreshForm()
    End Sub

    Private Sub lvwPicker_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwPicker.DoubleClick
        ' Goes through OK_Button so a double-click gets the same selection check.
        OK_Button.PerformClick()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' With no selection, the dialog stays open and the ID is unchanged.
        If lvwPicker.SelectedItems.Count = 0 Then Exit Sub
        lngPickedVendPayID = CLng(lvwPicker.SelectedItems(0).Tag)
        ' Setting DialogResult on a form shown modally ends the dialog with that result.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
End Namespace
