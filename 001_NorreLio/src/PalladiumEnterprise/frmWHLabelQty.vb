' A dialog that collects label printing choices: the quantity, whether to print item or serial/lot
' labels, which label layout to use and, for inventory printing, a stock location and an optional
' pricelist and price date range. The caller sets the Friend fields and txtItem before the form
' loads. Load reads them to pick the label mode, hide or fill the location controls through the
' shared connection cn, and list the available label layouts. Ticking the price box loads
' pricelists, and choosing a pricelist binds its date ranges. OK validates the choices and closes
' with DialogResult.OK, leaving the selections in the controls.
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Obberen.BusinessService.Settings
Imports NorreLio.Obberen.Entities.FormSettings
Imports NorreLio.Obberen.ViewModels.FormSettings
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmWHLabelQty

    ''' <summary>
    ''' When False, Load shrinks the form and hides the price, location and date controls. When
    ''' True, OK requires a location.
    ''' </summary>
    Friend blnInvPrint As Boolean = False
    ''' <summary>
    ''' Preselects a location by exact text match. Empty leaves none selected.
    ''' </summary>
    Friend strLocName As String = ""

    ''' <summary>
    ''' Must be set before Load, because Load checks an option from it and that fires the option's
    ''' CheckedChanged handler.
    ''' </summary>
    Friend blnLabelSerialLot As Boolean = False
    Friend blnSerialLotExists As Boolean = False
    ''' <summary>
    ''' Read by optSerialLot_CheckedChanged, so it must hold the serials whenever serial/lot mode
    ''' can be chosen.
    ''' </summary>
    Friend oSerialUserData As clSerialNumbers = Nothing

    Friend oFormLabelDocSets As clFormLabelDocSets

    Private Sub frmWHLabelQty_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Setting Checked raises the matching CheckedChanged handler, which resizes the form and,
        ' for serial/lot, fills the grid right away.
        If blnLabelSerialLot = True Then
            optSerialLot.Checked = True
        Else
            optItem.Checked = True
        End If

        ' This runs after the check above, so a serial/lot default with no serials stays checked
        ' but disabled.
        If blnSerialLotExists = False Then
            optSerialLot.Enabled = False
        End If

        If blnInvPrint = False Then
            ' This height is set after the option handler sized the form, so it overrides the 334
            ' or 550 set there.
            Me.Height = 221
            chkPrintPrice.Visible = False
            lblPricelist.Visible = False
            cboPricelist.Visible = False
            chkPrintPrice.Checked = False
            cboPricelist.SelectedIndex = -1
            lblLocation.Visible = False
            cboLocation.Visible = False
            lblDate.Visible = False
            cboPricelistDate.Visible = False
        Else
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                ' Returns each active stock location of the item in txtItem, the number of
                ' security rows for that location, and the current user's name if that user has a
                ' row there.
                Dim Com As New SqlCommand("SELECT tblInvLoc.strLocName, ISNULL((SELECT COUNT(tblInvLocSec.strLocName) FROM tblInvLocSec WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName),0), ISNULL(tblInvLocSec.strUserName,'') FROM tblInvExt INNER JOIN tblInvLoc ON tblInvExt.strLocName = tblInvLoc.strLocName LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName AND tblInvLocSec.strUserName = @SQUserName WHERE (tblInvExt.strPartNumber = @SQPartNo) AND (tblInvExt.bitInactive = 0)", cn)
                Com.Parameters.AddWithValue("@SQPartNo", txtItem.Text)
                Com.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)

                Using Reader As SqlDataReader = Com.ExecuteReader
                    Do While Reader.Read()
                        ' Locations with no security rows are open to everyone. Otherwise the user
                        ' must be listed. For example, a count of 2 with an empty name skips the
                        ' location.
                        If CInt(Reader(1)) = 0 Or (CInt(Reader(1)) > 0 And CStr(Reader(2)) <> "") Then
                            cboLocation.Items.Add(CStr(Reader(0)))
                        End If
                    Loop
                    Reader.Close()
                End Using

                If strLocName = "" Then
                    cboLocation.SelectedIndex = -1
                Else
                    ' FindStringExact returns -1 when nothing matches, so an unknown name leaves
                    ' no location selected.
                    cboLocation.SelectedIndex = cboLocation.FindStringExact(strLocName)
                End If

            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                ' A failed location lookup closes the dialog instead of showing it partly filled.
                Close()
            Finally
                ' Errors from closing are swallowed so that they cannot hide the original outcome.
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        End If

        With Me
            .oFormLabelDocSets = New clFormLabelDocSets(False, True, False)
            Dim NeedToAddInit As Boolean = False
            Dim intScaling As Integer
            Dim intScalingY As Integer
            'get labels stored by user
            For i As Integer = 0 To .oFormLabelDocSets.Count - 1
                ' The user's own layouts (GlobalDoc 0) are always listed. Global ones (-1) are
                ' added only until the first user layout appears: for the order global A, user B,
                ' global C, the list holds A and B. The last default seen sets the text.
                If .oFormLabelDocSets(i).GlobalDoc = 0 Then
                    .cboLabels.Items.Add(.oFormLabelDocSets(i).Name)
                    If .oFormLabelDocSets(i).DocDefault = True Then .cboLabels.Text = .oFormLabelDocSets(i).Name
                    If NeedToAddInit = False Then NeedToAddInit = True
                ElseIf .oFormLabelDocSets(i).GlobalDoc = -1 And NeedToAddInit = False Then
                    .cboLabels.Items.Add(.oFormLabelDocSets(i).Name)
                    If .oFormLabelDocSets(i).DocDefault = True Then .cboLabels.Text = .oFormLabelDocSets(i).Name
                End If
            Next

            Using g As Graphics = Me.CreateGraphics
                intScaling = CInt(g.DpiX)
                intScalingY = CInt(g.DpiY)
            End Using

            ' Fonts are resized only for a DPI strictly between 100 and 125, such as 120. Both 96
            ' and 144 skip it.
            If intScaling > 100 And intScaling < 125 Then
                Call New FontResize().ChangeFontSize(Me, New List(Of String))
            End If
        End With

    End Sub
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click

        Try

            ' Each failed check throws, the Catch shows the message, and Exit Sub keeps the dialog
            ' open without setting DialogResult.
            If chkPrintPrice.Checked = True And cboPricelist.SelectedIndex = -1 Then
                Throw New InvalidUserOperationException("Pricelist cannot be blank.")
            End If

            If chkPrintPrice.Checked = True And cboPricelistDate.SelectedIndex = -1 Then
                Throw New InvalidUserOperationException("PricelistDate cannot be blank.")
            End If

            If blnInvPrint = True Then
                If cboLocation.SelectedIndex = -1 Then
                    Throw New InvalidUserOperationException("Location cannot be blank.")
                End If
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        End Try

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub nudQty_Enter(sender As Object, e As EventArgs) Handles nudQty.Enter
        ' Selects all the digits so that typing replaces the value.
        nudQty.Select(0, 1000)
    End Sub

    Private Sub chkPrintPrice_CheckedChanged(sender As Object, e As EventArgs) Handles chkPrintPrice.CheckedChanged
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            If chkPrintPrice.Checked = True Then
                Try
                    ' Pricelists are appended each time the box is ticked. Unticking clears them,
                    ' so they do not pile up.
                    Dim Com As New SqlCommand("SELECT strPricelist FROM tblPriceData ORDER BY strPricelist", cn)
                    Using Reader As SqlDataReader = Com.ExecuteReader
                        Do While Reader.Read()
                            cboPricelist.Items.Add(CStr(Reader(0)))
                        Loop
                        Reader.Close()
                    End Using
                    ' A match changes the index and fires SelectedIndexChanged, which binds the
                    ' date ranges while cn is open. With no REGULAR entry the index stays -1 and
                    ' no dates load.
                    cboPricelist.SelectedIndex = cboPricelist.FindStringExact("REGULAR")
                    ' Raises EnabledChanged, which enables the date combo as well.
                    cboPricelist.Enabled = True
                Catch ex As Exception
                    ErrorDialog.Show(ex, Me, False)
                    Exit Sub
                End Try
            Else
                cboPricelist.Enabled = False
                cboPricelist.Items.Clear()
                cboPricelist.SelectedIndex = -1
                ' Runs after the clear and reset, so the date combo ends up disabled even if those
                ' steps re-enabled it through SelectedIndexChanged.
                cboPricelistDate.Enabled = False
                ' Binding an empty list removes the previous date ranges.
                cboPricelistDate.DataSource = New List(Of PriceListByDate)
                cboPricelistDate.SelectedIndex = -1
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Loads the date ranges of the pricelist named in cboPricelist.Text, ordered by start date,
    ''' and binds them in place of any earlier list.
    ''' </summary>
    Private Sub BindPriceListByDate()
        Dim priceListsByDate As New List(Of PriceListByDate)
        Dim priceListByDate As New PriceListByDate
        cboPricelistDate.Text = String.Empty

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim Com As New SqlCommand("SELECT uidPriceBasedID,dteStartDate,dteFinishDate FROM tblPriceListsByDate WHERE strPricelist = @SQstrPricelist order by dteStartDate", cn)
            Com.Parameters.AddWithValue("@SQstrPricelist", cboPricelist.Text)

            Using Reader As SqlDataReader = Com.ExecuteReader
                Do While Reader.Read()
                    priceListByDate = New PriceListByDate
                    priceListByDate.uidPriceBasedID = Convert.ToString(Reader(0))
                    ' The display text is the start and finish dates, each formatted dd-MMM-yy and
                    ' joined by " - ". The value member is the ID as a string.
                    priceListByDate.strPricelist = Convert.ToDateTime(Reader(1)).ToString("dd-MMM-yy") + " - " + Convert.ToDateTime(Reader(2)).ToString("dd-MMM-yy")
                    priceListsByDate.Add(priceListByDate)
                Loop
                Reader.Close()
            End Using
            cboPricelistDate.DataSource = priceListsByDate
            cboPricelistDate.DisplayMember = "strPricelist"
            cboPricelistDate.ValueMember = "uidPriceBasedID"
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' Exit Sub still runs Finally, so the connection is closed.
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub cboPricelist_EnabledChanged(sender As Object, e As EventArgs) Handles cboPricelist.EnabledChanged
        ' Keeps the date combo's enabled state tied to the pricelist combo.
        cboPricelistDate.Enabled = cboPricelist.Enabled

    End Sub

    Private Sub cboPricelist_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPricelist.SelectedIndexChanged
        ' Every pricelist index change rebinds the dates, including a change to none, which
        ' queries with empty text.
        cboPricelistDate.Enabled = True
        BindPriceListByDate()

    End Sub

    Private Sub optItem_CheckedChanged(sender As Object, e As EventArgs) Handles optItem.CheckedChanged
        If optItem.Checked = True Then
            flxLabels.Visible = False
            nudQty.Enabled = True
            Me.Size = New Drawing.Size(343, 334)
        End If
    End Sub

    Private Sub optSerialLot_CheckedChanged(sender As Object, e As EventArgs) Handles optSerialLot.CheckedChanged
        If optSerialLot.Checked = True Then
            flxLabels.Visible = True
            ' The quantity is fixed at 1 because each serial's count lives in the grid.
            nudQty.Value = 1
            nudQty.Enabled = False
            Me.Size = New Drawing.Size(343, 550)

            ' Keeping only the header row drops rows from earlier toggles, so serials are not
            ' duplicated.
            flxLabels.Rows.Count = 1

            For i As Integer = 1 To oSerialUserData.Count
                With flxLabels.Rows.Add
                    ' Column 1 holds the serial number and column 2 its label count, starting at
                    ' 1.
                    .Item(1) = oSerialUserData(i - 1).SerialNumber
                    .Item(2) = 1
                End With
            Next

            flxLabels.Focus()
            If flxLabels.Rows.Count - 1 > 0 Then
                ' Puts the cursor on the first serial's count cell only when at least one serial
                ' row exists.
                flxLabels.Select(1, 2, True)
            End If
        End If
    End Sub

    Private Sub flxLabels_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxLabels.AfterEdit
        If e.Col = 2 Then
            ' A negative count is reset to 1. Zero is accepted as entered.
            If flxLabels(e.Row, e.Col) < 0 Then
                flxLabels(e.Row, e.Col) = 1
            End If
        End If
    End Sub
End Class
End Namespace
