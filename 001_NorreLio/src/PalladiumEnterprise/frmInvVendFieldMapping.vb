' Provides a dialog for choosing, for each column of tblInvVendMapping, which header from a
' supplied list feeds it, for the vendor named in txtNumber. On load, the vendor description is
' looked up first. A field-mapping control is then built for every mapping column after the first,
' and any saved row is loaded into those controls. Every selection change rechecks whether every
' field is mapped, and OK is enabled only then. OK inserts or updates the row in a transaction,
' choosing by whether a row was found at load time. Every method opens the shared connection cn
' itself and closes it in a Finally block.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmInvVendFieldMapping
    ''' <summary>
    ''' Items offered in every mapping combo; stays empty when the constructor receives Nothing.
    ''' </summary>
    Dim lstHeaderList As New List(Of String)
    ''' <summary>
    ''' Set only by RefreshForm when a saved row exists; OK_Button_Click uses it to choose between
    ''' UPDATE and INSERT.
    ''' </summary>
    Dim blnMappingExists As Boolean = False

    Friend Sub New(Optional ByVal HeaderList As List(Of String) = Nothing)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If Not IsNothing(HeaderList) Then lstHeaderList = HeaderList
    End Sub

    Private Sub frmFieldMapping_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Text = PL_NameVendors & " Price Mapping"

        lblLookup.Text = PL_NameVendors
        lblInfo.Text = lblInfo.Text.Replace("#Vend#", PL_NameVendors)

        ' Runs before RefreshForm because it may rewrite txtNumber with the stored vendor name,
        ' which RefreshForm and the save then use.
        GetVendorDesc()

        RefreshForm()

        Dim DPI_Y As Integer
        Dim DPI_X As Integer
        Using g As Graphics = Me.CreateGraphics
            DPI_X = g.DpiX
            DPI_Y = g.DpiY
        End Using
        ' Only a horizontal DPI strictly between 100 and 125 triggers resizing: 120 does, while 96
        ' and 144 do not.
        If DPI_X > 100 And DPI_X < 125 Then
            Dim ctlList As New List(Of String)
            Dim zFont As New FontResize
            zFont.ChangeFontSize(Me, ctlList)
        End If

    End Sub
    Private Sub GetVendorDesc()

        ' With no vendor name, the lookup is skipped and the description is left as it is.
        If txtNumber.Text.Length = 0 Then Exit Sub

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim vendorCMD = New SqlCommand("SELECT strVendName, strVendDesc FROM tblVendors WHERE strVendName = @SQstrVendName", cn)
            vendorCMD.Parameters.AddWithValue("@SQstrVendName", txtNumber.Text)

            Using vendorDR As SqlDataReader = vendorCMD.ExecuteReader
                ' Only the first matching row is read.
                If vendorDR.HasRows Then
                    vendorDR.Read()
                    txtNumber.Text = vendorDR.Item(0)
                    txtDescription.Text = vendorDR.Item(1)
                Else
                    txtDescription.Text = ""
                End If
                vendorDR.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' A failure while closing is swallowed so that the Finally block never throws.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception

            End Try
        End Try
    End Sub
    Private Sub RefreshForm()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim mappingCMD = New SqlCommand("SELECT TOP 1 * FROM tblInvVendMapping WHERE strVendorName = @SQstrVendName", cn)
            mappingCMD.Parameters.AddWithValue("@SQstrVendName", txtNumber.Text)

            Dim mappingDA = New SqlDataAdapter(mappingCMD)
            Dim mappingDT = New DataTable
            mappingDA.Fill(mappingDT)
            mappingDA.Dispose()

            Dim vendorCol As ctrlFieldMap

            ' Column 0 is skipped because the vendor name comes from txtNumber rather than a
            ' combo. Looping backwards means each new Top-docked control stacks above the previous
            ' one, so the controls read in column order.
            For intColIndex = mappingDT.Columns.Count - 1 To 1 Step -1
                vendorCol = New ctrlFieldMap
                ' The column caption becomes the control name, which later forms the SQL parameter
                ' name.
                vendorCol.Name = mappingDT.Columns(intColIndex).Caption
                vendorCol.lblFieldName.Text = mappingDT.Columns(intColIndex).Caption & ":"

                vendorCol.cboMappedFields.Items.AddRange(lstHeaderList.ToArray())

                vendorCol.Dock = DockStyle.Top
                AddHandler vendorCol.MapFieldSelectionChanged, AddressOf Fields_MapFieldSelectionChanged
                pnlDetail.Controls.Add(vendorCol)
            Next

            ' FindStringExact gives -1 when the saved header is no longer in lstHeaderList, which
            ' leaves that combo unselected.
            If mappingDT.Rows.Count = 1 Then
                For Each ctl As ctrlFieldMap In pnlDetail.Controls
                    For intColIndex = 1 To mappingDT.Columns.Count - 1
                        If mappingDT.Columns(intColIndex).Caption = ctl.Name Then
                            ctl.cboMappedFields.SelectedIndex = ctl.cboMappedFields.FindStringExact(mappingDT.Rows(0).Item(ctl.Name))
                        End If
                    Next
                Next
                blnMappingExists = True
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception

            End Try
        End Try
    End Sub
    Private Sub GoodToGo()
        Try
            Dim intMappedFields = 0
            Dim blnReady As Boolean = True

            For Each varFieldMap As ctrlFieldMap In pnlDetail.Controls
                If varFieldMap.cboMappedFields.SelectedIndex >= 0 Then
                    intMappedFields += 1
                End If
            Next
            ' OK is enabled only when every control has a selection: with 10 controls and 9
            ' selected, 9 ≠ 10, so OK stays disabled.
            blnReady = intMappedFields = pnlDetail.Controls.Count
            OK_Button.Enabled = blnReady
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Attached to each mapping control when RefreshForm creates it.
    ''' </summary>
    Private Sub Fields_MapFieldSelectionChanged(sender As Object, e As System.EventArgs)
        GoodToGo()
    End Sub
    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        Dim transaction As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            transaction = cn.BeginTransaction

            Dim mappingCMD As SqlCommand = Nothing
            If Not blnMappingExists Then
                ' The VALUES list relies on the table's column order, with the vendor name first.
                mappingCMD = New SqlCommand("INSERT INTO tblInvVendMapping VALUES (@SQstrVendorName, @SQstrPartNumber, @SQstrVendName, @SQstrItemCode, @SQstrItemDesc, @SQintWarrantyDays, @SQdecPrice, @SQdecLocalPrice, @SQdecDiscPerc, @SQdecLandedCostFactor, @SQbitPreferred)", cn, transaction)
            Else
                mappingCMD = New SqlCommand("UPDATE tblInvVendMapping SET strPartNumber = @SQstrPartNumber, strVendName = @SQstrVendName, strItemCode = @SQstrItemCode, strItemDesc = @SQstrItemDesc, intWarrantyDays = @SQintWarrantyDays, decPrice = @SQdecPrice, decLocalPrice = @SQdecLocalPrice, decDiscPerc = @SQdecDiscPerc, decLandedCostFactor = @SQdecLandedCostFactor, bitPreferred = @SQbitPreferred WHERE strVendorName = @SQstrVendorName", cn, transaction)
            End If

            For Each fieldCTL As ctrlFieldMap In pnlDetail.Controls
                ' A control named decPrice, for example, supplies @SQdecPrice. The value saved is
                ' the chosen header text, not its index.
                mappingCMD.Parameters.AddWithValue(String.Format("@SQ{0}", fieldCTL.Name), fieldCTL.cboMappedFields.Text)
            Next
            ' Added after the loop because no mapping control exists for this column; the order
            ' does not matter because parameters are matched by name.
            mappingCMD.Parameters.AddWithValue("@SQstrVendorName", txtNumber.Text)

            mappingCMD.ExecuteNonQuery()
            transaction.Commit()
            ' The dialog closes with OK only after the commit succeeds.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            ' OK_Button.DialogResult has already set OK; clear it so the dialog stays open.
            Me.DialogResult = Windows.Forms.DialogResult.None
            ErrorDialog.Show(ex, Me, False)
            Try
                ' A failed rollback is ignored, since the error has already been shown.
                If Not transaction Is Nothing Then transaction.Rollback()
            Catch
            End Try

        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception

            End Try
        End Try
    End Sub
    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

End Class
End Namespace
