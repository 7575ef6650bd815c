' Shows one interest billing run read-only. On load it labels the customer field and then calls
' RefreshForm. RefreshForm fills the header controls from tblIntBillTracking for lngTrackID, then
' lists the run's documents from tblIntBillTrackingDT in the grid with summed totals. The shared
' connection cn is opened if needed and closed in Finally whatever happens.
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmSalesInterestView

    ''' <summary>
    ''' The caller must set this before the form loads, because Load calls RefreshForm, and both of
    ''' its queries filter on it.
    ''' </summary>
    Friend lngTrackID As Long = 0

    Private Sub frmSalesInterestView_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        lblCustName.Text = PL_NameCustomer & ":"

        Call RefreshForm()

        Dim currentDPI As Integer
        Using g As Graphics = Me.CreateGraphics()
            currentDPI = g.DpiX
            Dim currentDPI_Y As Integer = g.DpiY
        End Using

        ' Font resizing runs only when DPI is strictly between 100 and 125. For example, 120
        ' resizes, while 96 and 144 skip it.
        If (currentDPI > 100 And currentDPI < 125) Then
            Dim ctrlList As New List(Of String)
            Dim frFR = New FontResize

            Call FontResize.ChangeFontSize(Me, ctrlList)
        End If
    End Sub

    Private Sub RefreshForm()

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            'START: Load the Header Data
            Dim dscmd As New SqlCommand("SELECT dteSystemDate, ISNULL(dteIntFromDate,''), dteIntRunDate, strCustName, strUserName, decIntRate, strTaxCode, strPartNumber, bitInvDueDate, bitCompoundedInt, bitCustom, ISNULL((SELECT tblCustomers.strCustDesc FROM tblCustomers WHERE tblCustomers.strCustName = tblIntBillTracking.strCustName),'') AS strCustDesc FROM tblIntBillTracking WHERE lngIntBillTrackID = @SQTrackID", cn)
            dscmd.Parameters.AddWithValue("@SQTrackID", lngTrackID)

            Using rdr As SqlDataReader = dscmd.ExecuteReader
                ' If no row matches, the controls keep their designer values. If several rows
                ' matched, the last one read would win.
                Do While rdr.Read

                    'SystemDate
                    Me.dtpSystemDate.Value = CDate(rdr(0))
                    ' Value is set before MinDate and MaxDate so it always stays inside the range.
                    ' Setting both limits to that same date pins the picker so the user cannot
                    ' change it.
                    Me.dtpSystemDate.MinDate = CDate(rdr(0))
                    Me.dtpSystemDate.MaxDate = CDate(rdr(0))

                    'IsCustom

                    If CBool(rdr(10)) = True Then
                        Me.dtpFromDate.Value = CDate(rdr(1))
                        Me.dtpFromDate.MinDate = CDate(rdr(1))
                        Me.dtpFromDate.MaxDate = CDate(rdr(1))
                        Me.dtpFromDate.Visible = True
                    End If

                    'IntBillToDate
                    Me.dtpRunDate.Value = CDate(rdr(2))
                    Me.dtpRunDate.MinDate = CDate(rdr(2))
                    Me.dtpRunDate.MaxDate = CDate(rdr(2))

                    'CustomerName
                    Me.txtCustName.Text = CStr(rdr(3))

                    'UserName
                    Me.txtUserName.Text = CStr(rdr(4))

                    'IntRate
                    Me.nudIntRate.Value = CDec(rdr(5))

                    'TaxCode
                    Me.txtTaxCode.Text = CStr(rdr(6))

                    'PartNumber
                    Me.txtServiceItem.Text = CStr(rdr(7))

                    ' The three flags only choose display text here: the interest basis, the
                    ' method and how the from date was picked.
                    If CBool(rdr(8)) = True Then
                        Me.txtCalcInt.Text = "From Invoice Due Date"
                    Else
                        Me.txtCalcInt.Text = "From Invoice Date"
                    End If

                    If CBool(rdr(9)) = True Then
                        Me.txtMethod.Text = "Compounded Interest"
                    Else
                        Me.txtMethod.Text = "Standard Interest"
                    End If

                    If CBool(rdr(10)) = True Then
                        Me.txtFromDate.Text = "Custom"
                    Else
                        Me.txtFromDate.Text = "Last Run"
                    End If

                    Me.txtCustDesc.Text = CStr(rdr(11))

                Loop
                rdr.Close()
            End Using
            'END: Load the Header Data

            'Reset the Grid
            Me.flxRunTrans.Rows.Count = 1

            ' Redraw stays off while rows and totals are added and is turned back on after the
            ' totals are in, or in Finally if loading stops early.
            Me.flxRunTrans.Redraw = False

            Dim dsRun As New SqlCommand("SELECT strDocNumber, dteIntFromDate, decDocAmount, intIntDays, decIntAmtExcl, decIntAmtTax, decIntAmtIncl FROM tblIntBillTrackingDT WHERE lngIntBillTrackID = @SQTrackID", cn)
            dsRun.Parameters.AddWithValue("@SQTrackID", lngTrackID)

            Using rdrRun As SqlDataReader = dsRun.ExecuteReader
                Do While rdrRun.Read

                    ' Grid columns 0 to 6 follow the SELECT column order one for one.
                    Dim r As Row = Me.flxRunTrans.Rows.Add

                    r(0) = CStr(rdrRun(0)) '-- Document Number
                    r(1) = CDate(rdrRun(1)) '-- Document Date
                    r(2) = CDec(rdrRun(2)) '-- Invoice Amount
                    r(3) = CInt(rdrRun(3)) '-- Interest Days
                    r(4) = CDec(rdrRun(4)) '-- Interest Amount Exc
                    r(5) = CDec(rdrRun(5)) '-- Tax Amount
                    r(6) = CDec(rdrRun(6)) '-- Total Interest Incl

                Loop
                rdrRun.Close()
            End Using

            'Grand Total Settings
            Dim s2 As CellStyle = Me.flxRunTrans.Styles(CellStyleEnum.GrandTotal)
            s2.BackColor = Color.White
            s2.ForeColor = Color.Black
            s2.Font = New Font(Me.Font, FontStyle.Bold)

            'Totals
            Me.flxRunTrans.Subtotal(AggregateEnum.Sum, -1, -1, 4)
            Me.flxRunTrans.Subtotal(AggregateEnum.Sum, -1, -1, 5)
            Me.flxRunTrans.Subtotal(AggregateEnum.Sum, -1, -1, 6)

            Me.flxRunTrans.Redraw = True

        Catch ex As Exception
            ' Any failure shows the dialog, and the grid may be left partly filled.
            Call ErrorDialog.Show(ex, Me, False)

        Finally
            Me.flxRunTrans.Redraw = True
            'clean up  and  trap  close  errors
            Try
                ' Close errors are swallowed so they cannot raise a second error after the dialog.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try
    End Sub
End Class
End Namespace
