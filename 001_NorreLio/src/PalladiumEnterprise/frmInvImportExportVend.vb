' Lets the user list vendor price rows from tblInvVend in a FlexGrid, save them to an Excel file,
' load an Excel file back and write its rows into tblInvVend. The grid layout is the same for
' every path: row 0 holds the headers, column 0 is a fixed row-number column, and columns 1 to 10
' hold the ten vendor fields in a fixed order. Loading a file checks its headers against ten
' header-name fields, which a per-vendor row in tblInvVendMapping can replace when the form was
' opened for one vendor. Import then runs inside one transaction over the loaded rows. After a
' committed import the form's result becomes OK, and FormClosing hands that result to the caller.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Public Class frmInvImportExportVend

    ''' <summary>
    ''' Vendor the form works on. Empty means every vendor is read and the mapping step on file load
    ''' is skipped.
    ''' </summary>
    Private strVendorName As String
    ''' <summary>
    ''' Header text expected in grid column 1 of a loaded file. This and the nine fields below start
    ''' as the tblInvVend column names and are overwritten by a stored mapping row.
    ''' </summary>
    Private strPartNumber As String = "strPartNumber"
    Private strVendName As String = "strVendName"
    Private strItemCode As String = "strItemCode"
    Private strItemDesc As String = "strItemDesc"
    ''' <summary>
    ''' Holds a header caption string like its neighbours, not a number.
    ''' </summary>
    Private intWarrantyDays As String = "intWarrantyDays"
    Private decPrice As String = "decPrice"
    Private decLocalPrice As String = "decLocalPrice"
    Private decDiscPerc As String = "decDiscPerc"
    Private decLandedCostFactor As String = "decLandedCostFactor"
    Private bitPreferred As String = "bitPreferred"

    ''' <summary>
    ''' Stays Cancel unless an import commits; FormClosing copies it into DialogResult so the caller
    ''' can tell whether data changed.
    ''' </summary>
    Private result As DialogResult = DialogResult.Cancel
    Private strVendCurrencyCode As String
    ''' <summary>
    ''' An empty currency code makes the import look up each row's rate through that row's vendor
    ''' instead of one fixed currency.
    ''' </summary>
    Friend Sub New(Optional strVendName As String = "", Optional strCurrencyCode As String = "")

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        strVendorName = strVendName
        strVendCurrencyCode = strCurrencyCode
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        Call clCommon.BackToHome(Me)
    End Sub

    Private Sub frmInvImportExportVend_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        tslCoName.Text = Settings.mSysVariables.PL_CurrentCompanyName
        Me.Text = "Import & Export Inventory " & mSystemVariables.PL_NameVendors & "s"
        Label1.Text = Label1.Text.Replace("#Vend#", mSystemVariables.PL_NameVendors)

        ' Fonts are resized only when the horizontal DPI lies strictly between 100 and 125, for
        ' example 120; at 96 or at 144 the designer fonts are kept.
        Dim dpiX As Int32
        Using AppGraphics As Graphics = Me.CreateGraphics
            dpiX = AppGraphics.DpiX
            Dim dpiY As Int32 = AppGraphics.DpiY
        End Using
        If 100 < dpiX And 125 > dpiX Then
            Dim F1 As New List(Of String)
            Dim FSR As New FontResize
            FontResize.ChangeFontSize(Me, F1)
        End If
    End Sub
    Private Sub frm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        Me.DialogResult = result
    End Sub

    Private Sub btnGetData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetData.Click
        Dim dlgProgress As New frmProgressDialog
        Try
            Me.flxImportExport.Redraw = False
            ' One row and one column leave only the header row and the fixed number column, so the
            ' reader can add the data columns behind them.
            Me.flxImportExport.Rows.Count = 1
            Me.flxImportExport.Cols.Count = 1
            If cn.State <> ConnectionState.Open Then cn.Open()

            dlgProgress.proStatusBar.Value = 0
            ' The row count only sets the progress bar maximum; it uses the same vendor filter as
            ' the data query so the bar ends full.
            Dim strCountQuery As String = "SELECT COUNT(strVendName) FROM tblInvVend"
            If (Me.strVendorName.Length > 0) Then
                strCountQuery = "SELECT COUNT(strVendName) FROM tblInvVend WHERE strVendName = @SQVendName"
            End If
            Dim cmd As SqlCommand = New SqlCommand(strCountQuery, cn)
            If Me.strVendName.Length > 0 Then cmd.Parameters.AddWithValue("@SQVendName", Me.strVendorName)

            Dim VendCount As Integer = CType(cmd.ExecuteScalar, Integer)

            dlgProgress.proStatusBar.Maximum = VendCount
            dlgProgress.Show()

            Dim strQuerry As String = "SELECT strPartNumber, strVendName, strItemCode, strItemDesc, " & _
               "intWarrantyDays, decPrice, decLocalPrice, decDiscPerc, decLandedCostFactor, bitPreferred FROM tblInvVend ORDER BY strPartNumber, bitPreferred DESC, strVendName"
            If (Me.strVendorName.Length > 0) Then
                strQuerry = "SELECT strPartNumber, strVendName, strItemCode, strItemDesc, " & _
                 "intWarrantyDays, decPrice, decLocalPrice, decDiscPerc, decLandedCostFactor, bitPreferred FROM tblInvVend WHERE strVendName = @SQVendName ORDER BY strPartNumber, bitPreferred DESC, strVendName"
            End If
            cmd = New SqlCommand(strQuerry, cn)
            If Me.strVendName.Length > 0 Then cmd.Parameters.AddWithValue("@SQVendName", Me.strVendorName)

            Using reader As SqlDataReader = cmd.ExecuteReader

                ' Grid column i gets reader field i-1 because column 0 is taken by the number
                ' column; each header caption is the database field name, so an export can be
                ' loaded back without mapping.
                For i As Integer = 1 To reader.FieldCount
                    Me.flxImportExport.Cols.Add()(0) = reader.GetName(i - 1)
                Next
                While reader.Read

                    dlgProgress.proStatusBar.Value += 1
                    dlgProgress.lblStatus.Text = "Reading Items (" & dlgProgress.proStatusBar.Value & ") of (" & dlgProgress.proStatusBar.Maximum & ")"
                    ' Lets the progress dialog repaint while the UI thread is busy reading.
                    Application.DoEvents()
                    With Me.flxImportExport.Rows.Add()
                        ' The fixed column shows the row's own index, which is the row number
                        ' later reported by the import.
                        .Item(0) = .Index
                        For i As Integer = 1 To reader.FieldCount
                            .Item(i) = reader(i - 1)
                        Next
                    End With


                End While

                reader.Close()

            End Using

        Catch ex As Exception
            dlgProgress.Close()
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Runs after success or failure. Columns 0 to 4 (number, part number, vendor name,
            ' item code, description) are left-aligned and the numeric columns after them are
            ' right-aligned.
            Me.flxImportExport.Redraw = True
            For i As Integer = 0 To Me.flxImportExport.Cols.Count - 1
                If i <= 4 Then
                    Me.flxImportExport.Cols(i).TextAlignFixed = TextAlignEnum.LeftCenter
                    Me.flxImportExport.Cols(i).TextAlign = TextAlignEnum.LeftCenter
                Else
                    Me.flxImportExport.Cols(i).TextAlignFixed = TextAlignEnum.RightCenter
                    Me.flxImportExport.Cols(i).TextAlign = TextAlignEnum.RightCenter
                End If

            Next
            Me.flxImportExport.AutoSizeCols()
            dlgProgress.Close()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        ' With only the header row or only the number column there is nothing to save.
        If Me.flxImportExport.Rows.Count <= 1 Or Me.flxImportExport.Cols.Count <= 1 Then Exit Sub

        Try
            ' Making column 0 non-fixed and hidden lets VisibleOnly drop the row numbers while
            ' IncludeFixedCells still writes row 0 as the header line.
            Me.flxImportExport.Cols.Fixed = 0
            Me.flxImportExport.Cols(0).Visible = False
            sfdExcel.FileName = Me.Text & ".xlsx"
            ' Exit Sub here still runs the Finally block, so the grid layout is restored on cancel
            ' too.
            If sfdExcel.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
            Dim filePath As String = sfdExcel.FileName
            If Len(filePath) = 0 Then Exit Sub
            Me.flxImportExport.SaveExcel(filePath, $"Preferred {PL_NameVendors}s", C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells Or C1.Win.C1FlexGrid.FileFlags.VisibleOnly)

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Puts back the fixed, visible number column that the rest of the form expects.
            Me.flxImportExport.Cols.Fixed = 1
            Me.flxImportExport.Cols(0).Visible = True

        End Try
    End Sub

    Private Sub btnLoadFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadFile.Click

        Try
            ' The mapping button is shown again only when a vendor-specific mapping is used below.
            Me.tssMapping.Visible = False : Me.tsbMapping.Visible = False
            ' Clearing every column lets LoadExcel build the columns straight from the file.
            Me.flxImportExport.Rows.Count = 1 : Me.flxImportExport.Cols.Count = 0 : Me.flxImportExport.Cols.Fixed = 0 'reset columns

            If ofdExcel.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
            Dim filePath As String = ofdExcel.FileName
            If Len(filePath) = 0 Then Exit Sub

            ' With IncludeFixedCells the file's first row lands in row 0 and serves as the header
            ' row checked below.
            Me.flxImportExport.LoadExcel(filePath, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
            If Me.flxImportExport.Cols.Count = 0 Then Throw New Settings.ImportArgumentException("Excel sheet appears to be blank and is therefore rejected.")
            ' Inserting the number column shifts the file's columns to 1 and up, matching the
            ' layout used by Get Data and Import.
            Me.flxImportExport.Cols.Insert(0) 'Insert Select Col
            Me.flxImportExport.Cols.Fixed = 1 '1 fixed col
            Me.flxImportExport.Cols(0).Width = 24
            Me.flxImportExport.Rows(0).Height = -1

            For row As Integer = 1 To Me.flxImportExport.Rows.Count - 1
                'set select number
                Me.flxImportExport(row, 0) = row 'create fixed number column
                Me.flxImportExport.Rows(row).Height = -1
            Next

            ' The mapping path runs only for a single-vendor form whose file does not already
            ' start with the current part-number header.
            If Me.strVendorName.Length > 0 And Me.flxImportExport.Cols(1).Caption <> Me.strPartNumber Then

                Me.tssMapping.Visible = True : Me.tsbMapping.Visible = True
                Try
                    Dim colList As List(Of String)
                    colList = New List(Of String)
                    ' The file's own header captions are offered to the mapping dialog.
                    For i As Integer = 1 To Me.flxImportExport.Cols.Count - 1
                        colList.Add(Me.flxImportExport.Cols(i).Caption)
                    Next

                    Dim isMapped As Boolean = False
                    Dim frmMap As frmInvVendFieldMapping
                    ' Reads the stored mapping for the vendor; if none exists the mapping dialog
                    ' is shown and the lookup repeats while the dialog returns OK. Cancelling
                    ' leaves the header names as they were, and the checks below then run against
                    ' them.
                    Do
100:                    If cn.State <> ConnectionState.Open Then cn.Open()
                        Dim cmd As New SqlCommand("SELECT * FROM tblInvVendMapping WHERE strVendorName = @SQstrVendName", cn)
                        cmd.Parameters.AddWithValue("@SQstrVendName", Me.strVendorName)
                        Using reader As SqlDataReader = cmd.ExecuteReader
                            With reader
                                isMapped = .HasRows
                                If isMapped Then
                                    .Read()
                                    ' Mapping columns 1 to 10 supply the ten header names in grid
                                    ' order; column 0 of the mapping row is not read.
                                    Me.strPartNumber = .Item(1)
                                    Me.strVendName = .Item(2)
                                    Me.strItemCode = .Item(3)
                                    Me.strItemDesc = .Item(4)
                                    Me.intWarrantyDays = .Item(5)
                                    Me.decPrice = .Item(6)
                                    Me.decLocalPrice = .Item(7)
                                    Me.decDiscPerc = .Item(8)
                                    Me.decLandedCostFactor = .Item(9)
                                    Me.bitPreferred = .Item(10)
                                    .Close()
                                End If
                            End With
                        End Using
                        If isMapped = True Then Exit Do
                        frmMap = New frmInvVendFieldMapping(colList)
                        frmMap.txtNumber.Text = strVendorName
                    Loop While frmMap.ShowDialog(Me) = Windows.Forms.DialogResult.OK


                Catch ex As Exception
                    ErrorDialog.Show(ex, Me, False)
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch

                    End Try
                End Try
            End If

            ' StrComp returns 0 on a match, ignoring case with CompareMethod.Text, and any other
            ' value counts as True and rejects the file. For example "partnumber" against
            ' "PartNumber" passes, while a swapped column order fails on the first header that
            ' differs.
            If StrComp(Me.strPartNumber, Me.flxImportExport(0, 1), CompareMethod.Text) Then Throw New Settings.ImportArgumentException("(Inventory Part Number): Import file is missing header (top row) and is therefore rejected.")
            If StrComp(Me.strVendName, Me.flxImportExport(0, 2), CompareMethod.Text) Then Throw New Settings.ImportArgumentException("(" & mSystemVariables.PL_NameVendors & " Name): Import file is missing header (top row) and is therefore rejected.")
            If StrComp(Me.strItemCode, Me.flxImportExport(0, 3), CompareMethod.Text) Then Throw New Settings.ImportArgumentException("(" & mSystemVariables.PL_NameVendors & " Item Code): Import file is missing header (top row) and is therefore rejected.")
            If StrComp(Me.strItemDesc, Me.flxImportExport(0, 4), CompareMethod.Text) Then Throw New Settings.ImportArgumentException("(" & mSystemVariables.PL_NameVendors & " Item Description): Import file is missing header (top row) and is therefore rejected.")
            If StrComp(Me.intWarrantyDays, Me.flxImportExport(0, 5), CompareMethod.Text) Then Throw New Settings.ImportArgumentException("(" & mSystemVariables.PL_NameVendors & " Warranty Days): Import file is missing header (top row) and is therefore rejected.")
            If StrComp(Me.decPrice, Me.flxImportExport(0, 6), CompareMethod.Text) Then Throw New Settings.ImportArgumentException("(" & mSystemVariables.PL_NameVendors & " Price): Import file is missing header (top row) and is therefore rejected.")
            If StrComp(Me.decLocalPrice, Me.flxImportExport(0, 7), CompareMethod.Text) Then Throw New Settings.ImportArgumentException("(Local Price): Import file is missing header (top row) and is therefore rejected.")
            If StrComp(Me.decDiscPerc, Me.flxImportExport(0, 8), CompareMethod.Text) Then Throw New Settings.ImportArgumentException("(" & mSystemVariables.PL_NameVendors & " Discount Percentage): Import file is missing header (top row) and is therefore rejected.")
            If StrComp(Me.decLandedCostFactor, Me.flxImportExport(0, 9), CompareMethod.Text) Then Throw New Settings.ImportArgumentException("(Landed Cost Factor Percentage): Import file is missing header (top row) and is therefore rejected.")
            If StrComp(Me.bitPreferred, Me.flxImportExport(0, 10), CompareMethod.Text) Then Throw New Settings.ImportArgumentException("(Preferred " & mSystemVariables.PL_NameVendors & "): Import file is missing header (top row) and is therefore rejected.")

            Me.flxImportExport.AutoSizeRows()
            ' Drops every column after column 10, so a file with 12 data columns (count 13) loses
            ' columns 12 and 11. Walking downward keeps the remaining indexes valid.
            For i As Integer = Me.flxImportExport.Cols.Count - 1 To 11 Step -1
                Me.flxImportExport.Cols.Remove(i)
            Next
        Catch ex As Exception
            ' Any load failure leaves only the header row and number column, so Import's guard
            ' stops until a valid file is loaded.
            Me.flxImportExport.Rows.Count = 1 : Me.flxImportExport.Cols.Count = 1 : Me.flxImportExport.Cols.Fixed = 1
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click

        If Me.flxImportExport.Rows.Count <= 1 Or Me.flxImportExport.Cols.Count <= 1 Then Exit Sub
        If Windows.Forms.MessageBox.Show("This action cannot be undone. Please make sure you have a backup before you continue. Do you wish to continue and import data?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub
        ' Empty cells become "", so the string conversions below get text. An empty cell in a
        ' numeric column still fails its conversion, and that rolls back the whole import.
        For j As Integer = 1 To Me.flxImportExport.Cols.Count - 1
            For k As Integer = 1 To Me.flxImportExport.Rows.Count - 1
                If Me.flxImportExport(k, j) Is Nothing Then Me.flxImportExport(k, j) = "" 'replace nulls with empty strings.
            Next
        Next

        Dim trnsaction As SqlTransaction = Nothing
        Dim rUpd As Integer = 0 : Dim rAdd As Integer = 0
        Dim dlgProgress As New frmProgressDialog
        Dim I As Integer

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            ' One transaction covers every row, the preferred-flag changes and the final update,
            ' so either all of them are written or none.
            trnsaction = mSystemVariables.cn.BeginTransaction

            Dim currencyRate As Decimal

            dlgProgress.proStatusBar.Value = 0
            dlgProgress.proStatusBar.Maximum = Me.flxImportExport.Rows.Count - 1
            btnLoadFile.Enabled = False
            btnGetData.Enabled = False
            dlgProgress.Show()

            For I = 1 To Me.flxImportExport.Rows.Count - 1

                ' The rate resets to 1 for each row, so when no rate is found the local price
                ' equals the vendor price.
                currencyRate = 1
                Dim cmd As SqlCommand = Nothing
                If strVendCurrencyCode.Length = 0 Then
                    ' Picks the rate of the vendor's currency with the latest dteDate not after
                    ' the session date. If two rates exist and the later one is after the session
                    ' date, the earlier one is used.
                    cmd = New SqlCommand("SELECT decRate FROM tblCurrencyExc WHERE strCurrency = (SELECT strCurrency FROM tblVendors WHERE strVendName = @SQVendName) AND dteDate = (SELECT MAX(dteDate) FROM tblCurrencyExc WHERE strCurrency = (SELECT strCurrency FROM tblVendors WHERE strVendName = @SQVendName) AND dteDate <= @SQTransDate)", mSystemVariables.cn, trnsaction)
                    cmd.Parameters.AddWithValue("@SQVendName", CStr(Me.flxImportExport(I, 2)))
                Else
                    cmd = New SqlCommand("SELECT decRate FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate = (SELECT MAX(dteDate) FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate <= @SQTransDate)", mSystemVariables.cn, trnsaction)
                    cmd.Parameters.AddWithValue("@SQCurrency", Me.strVendCurrencyCode)
                End If
                cmd.Parameters.AddWithValue("@SQTransDate", Settings.mSysVariables.dteSessionDate)
                Dim currencyRow As Object = cmd.ExecuteScalar
                If Not IsNothing(currencyRow) Then currencyRate = CType(currencyRow, Decimal)

                dlgProgress.proStatusBar.Value += 1
                dlgProgress.lblStatus.Text = "Importing Items (" & dlgProgress.proStatusBar.Value & ") of (" & dlgProgress.proStatusBar.Maximum & ")"
                Application.DoEvents()
                Dim objRes As Object
                ' Rows with an empty part number are skipped and counted neither as updated nor
                ' added.
                If Len(CStr(Me.flxImportExport(I, 1))) > 0 Then

                    cmd = New SqlCommand("SELECT intType FROM tblInv WHERE strPartNumber = @SQstrPartNumber", mSystemVariables.cn, trnsaction)
                    cmd.Parameters.AddWithValue("@SQstrPartNumber", CStr(Me.flxImportExport(I, 1)))
                    objRes = cmd.ExecuteScalar
                    ' A part number not found in tblInv defaults to Stock, so it is still
                    ' imported; existing items of other types than Stock or Kit_Container are
                    ' skipped.
                    Dim invType As Settings.mEnums.PL_InvItemType = Settings.mEnums.PL_InvItemType.PL_Stock
                    If Not IsNothing(objRes) Then invType = CType(objRes, Settings.mEnums.PL_InvItemType)

                    If invType = Settings.mEnums.PL_InvItemType.PL_Stock Or invType = Settings.mEnums.PL_InvItemType.Kit_Container Then
                        cmd = New SqlCommand("UPDATE tblInvVend SET strItemCode = @SQstrItemCode, strItemDesc = @SQstrItemDesc, intWarrantyDays = @SQintWarrentyDays, decPrice = @SQdecPrice, bitPreferred = @SQbitPreferred, decDiscPerc = @SQdecDiscPerc, decLocalPrice = @SQdecLocalPrice, decLandedCostFactor = @SQdecLandedCostFactor WHERE strPartNumber = @SQstrPartNumber AND strVendName = @SQstrVendName", mSystemVariables.cn, trnsaction)
                        cmd.Parameters.AddWithValue("@SQstrItemCode", CStr(Me.flxImportExport(I, 3)))
                        cmd.Parameters.AddWithValue("@SQstrItemDesc", CStr(Me.flxImportExport(I, 4)))
                        cmd.Parameters.AddWithValue("@SQintWarrentyDays", CInt(Me.flxImportExport(I, 5)))
                        cmd.Parameters.AddWithValue("@SQdecPrice", CDec(Me.flxImportExport(I, 6)))
                        cmd.Parameters.AddWithValue("@SQbitPreferred", CBool(Me.flxImportExport(I, 10)))
                        cmd.Parameters.AddWithValue("@SQstrPartNumber", CStr(Me.flxImportExport(I, 1)))
                        cmd.Parameters.AddWithValue("@SQstrVendName", CStr(Me.flxImportExport(I, 2)))
                        cmd.Parameters.AddWithValue("@SQdecDiscPerc", CDec(Me.flxImportExport(I, 8)))
                        ' The local price is always recalculated as price × rate, for example 10 ×
                        ' 1.5 = 15, and column 7 of the file is ignored.
                        Dim d As Decimal = CDec(Me.flxImportExport(I, 6)) * currencyRate : cmd.Parameters.AddWithValue("@SQdecLocalPrice", d)
                        cmd.Parameters.AddWithValue("@SQdecLandedCostFactor", CDec(Me.flxImportExport(I, 9)))

                        ' A preferred row first clears the flag on every vendor row of the part,
                        ' so after the update this vendor is the part's preferred one.
                        If Me.flxImportExport(I, 10) Then
                            Dim cmd2 As New SqlCommand("UPDATE tblInvVend SET bitPreferred = 0 WHERE strPartNumber = @SQstrPartNumber", mSystemVariables.cn, trnsaction)
                            cmd2.Parameters.AddWithValue("@SQstrPartNumber", CStr(Me.flxImportExport(I, 1)))
                            cmd2.ExecuteNonQuery()
                        End If

                        ' The affected-row count adds to the updated total; zero means no row
                        ' exists for this part and vendor yet, so one is inserted.
                        Dim tr As Integer = cmd.ExecuteNonQuery
                        rUpd += tr

                        If tr = 0 Then

                            ' New rows start with on-hand, available and bitOtherCmp set to 0.
                            cmd = New SqlCommand("INSERT INTO tblInvVend (strPartNumber,strVendName,strItemCode,strItemDesc,intWarrantyDays,decPrice,bitPreferred,decDiscPerc,decLandedCostFactor,decLocalPrice,decOnHand,decAvail,bitOtherCmp) VALUES (@SQstrPartNumber,@SQstrVendName,@SQstrItemCode,@SQstrItemDesc,@SQintWarrentyDays,@SQdecPrice,@SQbitPreferred,@SQdecDiscPerc,@SQdecLandedCostFactor,@SQdecLocalPrice,0,0,0)", mSystemVariables.cn, trnsaction)
                            cmd.Parameters.AddWithValue("@SQstrItemCode", CStr(Me.flxImportExport(I, 3)))
                            cmd.Parameters.AddWithValue("@SQstrItemDesc", CStr(Me.flxImportExport(I, 4)))
                            cmd.Parameters.AddWithValue("@SQintWarrentyDays", CInt(Me.flxImportExport(I, 5)))
                            cmd.Parameters.AddWithValue("@SQdecPrice", CDec(Me.flxImportExport(I, 6)))
                            cmd.Parameters.AddWithValue("@SQbitPreferred", CBool(Me.flxImportExport(I, 10)))
                            cmd.Parameters.AddWithValue("@SQstrPartNumber", CStr(Me.flxImportExport(I, 1)))
                            cmd.Parameters.AddWithValue("@SQstrVendName", CStr(Me.flxImportExport(I, 2)))
                            cmd.Parameters.AddWithValue("@SQdecDiscPerc", CDec(Me.flxImportExport(I, 8)))
                            d = CDec(Me.flxImportExport(I, 6)) * currencyRate : cmd.Parameters.AddWithValue("@SQdecLocalPrice", d)
                            cmd.Parameters.AddWithValue("@SQdecLandedCostFactor", CDec(Me.flxImportExport(I, 9)))

                            If Me.flxImportExport(I, 10) Then
                                Dim cmd2 As New SqlCommand("UPDATE tblInvVend SET bitPreferred = 0 WHERE strPartNumber = @SQstrPartNumber", mSystemVariables.cn, trnsaction)
                                cmd2.Parameters.AddWithValue("@SQstrPartNumber", CStr(Me.flxImportExport(I, 1)))
                                cmd2.ExecuteNonQuery()
                            End If

                            cmd.ExecuteNonQuery()
                            rAdd += 1

                        End If
                    End If
                End If

            Next

            'if there is only 1 Vendor Name make that the preferred Vendor.
            Dim cmd3 As New SqlCommand("UPDATE tblInvVend SET bitPreferred = 1 WHERE (SELECT COUNT(DISTINCT strVendName) FROM tblInvVend) = 1", mSystemVariables.cn, trnsaction)
            cmd3.ExecuteNonQuery()

            trnsaction.Commit()

            ' Other open forms are refreshed only after the commit, so they show the imported
            ' data.
            mSystemVariables.MainForm.RefreshAllForms()
        Catch sqlEx As SqlException When sqlEx.Number = 8152
            dlgProgress.Close()

            Try
                If trnsaction IsNot Nothing Then
                    trnsaction.Rollback()
                End If
            Catch

            End Try
            Windows.Forms.MessageBox.Show("Text length limit exceeded on row: " & I & vbCrLf & "Import Cancelled", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Leaving here skips the summary and keeps the result at Cancel; the Finally block
            ' still re-enables the buttons and closes the connection.
            Exit Sub
        Catch ex As Exception
            dlgProgress.Close()
            Try
                If trnsaction IsNot Nothing Then
                    trnsaction.Rollback()
                End If
            Catch

            End Try
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            ' The load and read buttons are disabled during the import so the grid cannot change
            ' while rows are written.
            btnLoadFile.Enabled = True
            btnGetData.Enabled = True
            dlgProgress.Close()

            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try


        ' Reached only after a commit, so closing the form now reports OK.
        result = DialogResult.OK
        Windows.Forms.MessageBox.Show("Updated: " & rUpd & " Added: " & rAdd, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub flxImportExport_AfterDeleteRow(sender As Object, e As RowColEventArgs) Handles flxImportExport.AfterDeleteRow
        ' Renumbers the fixed column after a row is deleted so the numbers keep matching row
        ' indexes and the row reported by a failed import.
        For i As Integer = 1 To Me.flxImportExport.Rows.Count - 1
            Me.flxImportExport(i, 0) = i
        Next
    End Sub

    Private Sub tsbMapping_Click(sender As Object, e As EventArgs) Handles tsbMapping.Click

        Dim colList As List(Of String)
        colList = New List(Of String)
        For i As Integer = 1 To Me.flxImportExport.Cols.Count - 1
            colList.Add(Me.flxImportExport.Cols(i).Caption)
        Next

        ' Opens the mapping dialog for the vendor with the loaded file's header captions.
        Dim frmMap As New frmInvVendFieldMapping(colList)
        frmMap.txtNumber.Text = strVendorName
        ' The stored mapping is read again only when the dialog returns OK.
        If frmMap.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim cmd As New SqlCommand("SELECT * FROM tblInvVendMapping WHERE strVendorName = @SQstrVendName", cn)
                cmd.Parameters.AddWithValue("@SQstrVendName", Me.strVendorName)
                Using reader As SqlDataReader = cmd.ExecuteReader
                    With reader
                        If .HasRows Then
                            .Read()
                            ' The reloaded names do not check the grid already loaded; they take
                            ' effect the next time a file is loaded.
                            Me.strPartNumber = .Item(1)
                            Me.strVendName = .Item(2)
                            Me.strItemCode = .Item(3)
                            Me.strItemDesc = .Item(4)
                            Me.intWarrantyDays = .Item(5)
                            Me.decPrice = .Item(6)
                            Me.decLocalPrice = .Item(7)
                            Me.decDiscPerc = .Item(8)
                            Me.decLandedCostFactor = .Item(9)
                            Me.bitPreferred = .Item(10)
                            .Close()
                        End If
                    End With
                End Using
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch

                End Try
            End Try
        End If
    End Sub
End Class
End Namespace
