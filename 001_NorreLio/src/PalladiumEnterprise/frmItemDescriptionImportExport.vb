' Lets users view, export, edit and re-import the descriptive attribute values of inventory items
' through a grid, with the database connection cn opened and closed by each handler. The grid
' layout is a row-number column 0, then Number, Description, one column per attribute listed in
' tblInvDescription, and finally New Description. Data reaches the grid either from the database
' (btnGetData) or from an Excel sheet (btnLoadFile), and btnExport writes it out so the sheet
' keeps the header captions that btnLoadFile checks. GenerateDescription rebuilds New Description
' from the attribute cells after every load and edit. btnImport writes the grid back in one
' transaction.
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.DataAccess.Repository
Imports NorreLio.Palladium.DAL.WrapperClasses
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.DAL
Imports NorreLio.Palladium.Views
Imports System.ComponentModel
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.BusinessService.Services.Description
Namespace NorreLio.PalladiumEnterprise
Public Class frmItemDescriptionImportExport

    ''' <summary>
    ''' Rebuilds the grid from the database in three stages: attribute names become columns,
    ''' distinct part numbers that already have attribute rows become grid rows, and then one query
    ''' per row fills that part's attribute values.
    ''' </summary>
    Private Sub btnGetData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetData.Click
        Dim ProgressForm As New frmProgressDialog
        Try
            Dim dt As DataTable = New DataTable
            ' Repainting is suspended while columns and rows are added; the Finally block turns it
            ' back on even after an error.
            flxImportExport.Redraw = False
            ' One row and one column are kept so the header row and the fixed row-number column
            ' survive the reset.
            flxImportExport.Rows.Count = 1
            flxImportExport.Cols.Count = 1

            If cn.State <> ConnectionState.Open Then cn.Open()
            ProgressForm.proStatusBar.Value = 0

            Dim Column0 = flxImportExport.Cols.Add
            Column0.Caption = "Number"
            Column0.Name = "PartNumber"
            Column0.TextAlignFixed = 1
            Column0.TextAlign = 1
            Column0.AllowEditing = False
            Column0.AllowSorting = False

            Dim Column0a = flxImportExport.Cols.Add
            Column0a.Caption = "Description"
            Column0a.Name = "PartDescription"
            Column0a.TextAlignFixed = 1
            Column0a.TextAlign = 1
            Column0a.AllowEditing = False
            Column0a.AllowSorting = False

            '*********************add Columns****************
            Dim SQdesc As New SqlClient.SqlCommand("Select strDescription,intOrder from tblInvDescription order by intOrder,strDescription", cn)
            Using read As SqlClient.SqlDataReader = SQdesc.ExecuteReader()
                Do While read.Read()
                    Dim Column As C1.Win.C1FlexGrid.Column = flxImportExport.Cols.Add
                    Column.Caption = CStr(read("strDescription"))
                    Dim Included As String = Regex.Replace(Convert.ToString(read("strDescription")), "[^0-9a-zA-Z]+", "")
                    Column.Name = Included.Replace(" ", "_")
                    Column.TextAlignFixed = 1
                    Column.TextAlign = 1
                Loop

                read.Close()
            End Using
            '*********************add Columns****************

            Dim Column0b = flxImportExport.Cols.Add
            Column0b.Caption = "New Description"
            Column0b.Name = "NewPartDescription"
            Column0b.TextAlignFixed = 1
            Column0b.TextAlign = 1
            Column0b.AllowEditing = False
            Column0b.AllowSorting = False
            Column0b.Width = 200

            '**************add rows*******************
            Dim SQS As New SqlClient.SqlCommand("Select distinct tblInvDescriptionList.strPartNumber,tblInv.strDesc from tblInvDescriptionList inner join tblInv  on tblInvDescriptionList.strPartNumber=tblInv.strPartNumber " & _
                                                "Order by tblInvDescriptionList.strPartNumber", cn)
            Using read As SqlClient.SqlDataReader = SQS.ExecuteReader()
                Do While read.Read()
                    Dim R As C1.Win.C1FlexGrid.Row = flxImportExport.Rows.Add
                    R("PartNumber") = Convert.ToString(read("strPartNumber"))
                    R("PartDescription") = Convert.ToString(read("strDesc"))
                Loop
                read.Close()
            End Using
            '**************add rows************************

            ProgressForm.proStatusBar.Maximum = flxImportExport.Rows.Count
            ProgressForm.Show()

            ' Each grid row runs its own query against tblInvDescriptionList filtered by that
            ' row's part number.
            For i = 1 To flxImportExport.Rows.Count - 1
                Dim SQS2 As New SqlClient.SqlCommand("Select strPartNumber,strDescription,strDescriptionValue,intDescriptionOrder from tblInvDescriptionList where strPartNumber=@SQPartNumber", cn)
                SQS2.Parameters.AddWithValue("@SQPartNumber", flxImportExport.Item(i, "PartNumber"))
                Using Readers As SqlClient.SqlDataReader = SQS2.ExecuteReader()
                    ProgressForm.proStatusBar.Value += 1
                    ProgressForm.lblStatus.Text = "Reading Description Items (" & CStr(ProgressForm.proStatusBar.Value) & ") of (" & CStr(ProgressForm.proStatusBar.Maximum) & ")"
                    ' DoEvents lets the progress dialog repaint during the long loop.
                    Application.DoEvents()
                    Do While Readers.Read()
                        ' A stored description with no matching grid column would fail here. Any
                        ' error drops to the Catch, which leaves the rows filled so far in place.
                        Dim Included As String = Regex.Replace(Convert.ToString(Readers("strDescription")), "[^0-9a-zA-Z]+", "").Replace(" ", "_")
                        flxImportExport.Item(i, Included) = Convert.ToString(Readers("strDescriptionValue"))
                    Loop

                    ' Runs after this row's values are placed, so New Description reflects them.
                    GenerateDescription(i)

                    Readers.Close()
                End Using
            Next

        Catch ex As Exception
            ProgressForm.Close()
            ErrorDialog.Show(ex, Me, False)
        Finally
            flxImportExport.Redraw = True
            ProgressForm.Close()
            Try
                ' ConnectionState.Closed is 0, so any nonzero state converts to True and the
                ' connection is closed. Errors while closing are ignored.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Exports the grid to an .xlsx file chosen by the user.
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        If flxImportExport.Cols.Count >= 1 Then
            Try
                ' The row-number column is unfixed and hidden so that VisibleOnly leaves it out of
                ' the file. IncludeFixedCells keeps header row 0, whose captions btnLoadFile later
                ' checks. The Finally block restores column 0 whether or not the save succeeds.
                flxImportExport.Cols.Fixed = 0
                flxImportExport.Cols(0).Visible = False
                ' The default file name comes from the form title set in the Load handler.
                sfdExcel.FileName = MyBase.Text & ".xlsx"
                If sfdExcel.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                Dim path As String = sfdExcel.FileName
                If Len(path) = 0 Then Exit Sub
                flxImportExport.SaveExcel(path, "Import Export Item Descriptions", C1.Win.C1FlexGrid.FileFlags.VisibleOnly Or C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)

            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            Finally
                flxImportExport.Cols.Fixed = 1
                flxImportExport.Cols(0).Visible = True
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Loads an Excel sheet into the grid, validates its header row against the expected layout and
    ''' the known attributes, then refreshes each part's current description and regenerates New
    ''' Description.
    ''' </summary>
    Private Sub btnLoadFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadFile.Click
        Try
            ' The grid is emptied before the dialog opens, so cancelling the dialog leaves it
            ' blank.
            flxImportExport.Rows.Count = 1
            flxImportExport.Cols.Count = 0
            flxImportExport.Cols.Fixed = 0

            If ofdExcel.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            Dim path As String = ofdExcel.FileName
            If Len(path) = 0 Then Exit Sub

            ' IncludeFixedCells loads the sheet's first row as grid row 0, the header row tested
            ' below.
            flxImportExport.LoadExcel(path, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
            ' A new column 0 is inserted after loading to serve as the row-number column, matching
            ' the layout btnGetData builds.
            flxImportExport.Cols.Insert(0)
            flxImportExport.Cols.Fixed = 1
            flxImportExport.Cols(0).Width = 24
            ' A height of -1 returns each row to the default height.
            flxImportExport.Rows(0).Height = -1
            For i = 1 To flxImportExport.Rows.Count - 1
                flxImportExport.Item(i, 0) = i
                flxImportExport.Rows(i).Height = -1
            Next

            ' Columns with blank headers are removed. The loop runs backwards so each removal
            ' cannot shift a column that has not been checked yet.
            For i = flxImportExport.Cols.Count - 1 To 1 Step -1
                If flxImportExport.Item(0, i) Is Nothing OrElse String.IsNullOrWhiteSpace(Convert.ToString(flxImportExport.Item(0, i))) Then
                    flxImportExport.Cols.Remove(i)
                End If
            Next

            ' If only the row-number column is left, no column had a header.
            If flxImportExport.Cols.Count <= 1 Then
                Throw New ImportArgumentException("Excel sheet appears to be blank and is therefore rejected.")
            End If
            If cn.State <> ConnectionState.Open Then cn.Open()

            For i = 1 To flxImportExport.Cols.Count - 1
                If Not String.IsNullOrWhiteSpace(Convert.ToString(flxImportExport.Item(0, i))) Then
                    ' The three positional checks sit inside the loop, so a wrong layout is
                    ' rejected on the first column. Number must be column 1, Description column 2
                    ' and New Description the last column; the comparisons ignore case.
                    If StrComp("Number", CStr(flxImportExport.Item(0, 1)), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Number): Import file is missing header (top row) and is therefore rejected.")
                    End If

                    If StrComp("Description", CStr(flxImportExport.Item(0, 2)), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(Description): Import file is missing header (top row) and is therefore rejected.")
                    End If

                    If StrComp("New Description", CStr(flxImportExport.Item(0, flxImportExport.Cols.Count - 1)), CompareMethod.Text) <> 0 Then
                        Throw New ImportArgumentException("(New Description): Import file is missing header (top row) and is therefore rejected.")
                    End If
                    ' Only the three fixed columns get Names. Attribute columns stay unnamed,
                    ' because GenerateDescription and btnImport find them by position and read
                    ' their header text.
                    If StrComp("Number", Convert.ToString(flxImportExport.Item(0, i)), CompareMethod.Text) = 0 Then
                        flxImportExport.Cols(i).Name = "PartNumber"
                        flxImportExport.Cols(i).TextAlignFixed = 1
                        flxImportExport.Cols(i).TextAlign = 1
                        flxImportExport.Cols(i).AllowEditing = False
                        flxImportExport.Cols(i).AllowSorting = False
                    ElseIf StrComp("Description", Convert.ToString(flxImportExport.Item(0, i)), CompareMethod.Text) = 0 Then
                        flxImportExport.Cols(i).Name = "PartDescription"
                        flxImportExport.Cols(i).TextAlignFixed = 1
                        flxImportExport.Cols(i).TextAlign = 1
                        flxImportExport.Cols(i).AllowEditing = False
                        flxImportExport.Cols(i).AllowSorting = False
                    ElseIf StrComp("New Description", Convert.ToString(flxImportExport.Item(0, i)), CompareMethod.Text) = 0 Then
                        flxImportExport.Cols(i).Name = "NewPartDescription"
                        flxImportExport.Cols(i).TextAlignFixed = 1
                        flxImportExport.Cols(i).TextAlign = 1
                        flxImportExport.Cols(i).AllowEditing = False
                        flxImportExport.Cols(i).AllowSorting = False
                        flxImportExport.Cols(i).Width = 200
                    Else
                        ' Any other header must match an existing strDescription in
                        ' tblInvDescription, otherwise the whole file is rejected.
                        Dim SQS As New SqlClient.SqlCommand("Select Count(strDescription) AS Count from tblInvDescription where strDescription=@SQDescription", cn)
                        SQS.Parameters.AddWithValue("@SQDescription", flxImportExport.Item(0, i))
                        If CInt(SQS.ExecuteScalar) <= 0 Then
                            Throw New ImportArgumentException("(" & Convert.ToString(flxImportExport.Item(0, i)) & "): Import file is missing header (top row) and is therefore rejected.")
                        End If
                    End If
                Else
                    Throw New ImportArgumentException("Import file is missing header (top row) and is therefore rejected.")
                End If
            Next

            ' Each row's Description is replaced with the part's current strDesc from tblInv. If
            ' the part is not found, the value from the file stays.
            For i = 1 To flxImportExport.Rows.Count - 1
                If Not String.IsNullOrWhiteSpace(Convert.ToString(flxImportExport.Item(i, "PartNumber"))) Then
                    Dim SQS As New SqlClient.SqlCommand("Select tblInv.strPartNumber,tblInv.strDesc from  tblInv  where tblInv.strPartNumber=@SQPartNumber", cn)
                    SQS.Parameters.AddWithValue("@SQPartNumber", flxImportExport.Item(i, "PartNumber"))
                    Using read As SqlClient.SqlDataReader = SQS.ExecuteReader()
                        Do While read.Read()
                            flxImportExport.Item(i, "PartDescription") = Convert.ToString(read("strDesc"))
                        Loop
                        read.Close()
                    End Using
                    ' GenerateDescription overwrites whatever New Description the file carried
                    ' with one built from the row's attribute cells.
                    GenerateDescription(i)
                End If
            Next
        Catch ex As Exception
            ' On any failure the grid is reduced to an empty header row and the fixed column, so a
            ' half-validated sheet cannot be imported.
            flxImportExport.Rows.Count = 1
            flxImportExport.Cols.Count = 1
            flxImportExport.Cols.Fixed = 1

            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Writes the grid to the database after a confirmation. First every part number is checked to
    ''' exist. Then, inside one transaction, each row's attribute rows are replaced, values are
    ''' added to tblInvDescriptionAutoComplete, and tblInv.strDesc is set from New Description.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Dim i As Integer
        Try
            If flxImportExport.Rows.Count <= 1 Or flxImportExport.Cols.Count <= 1 Then Exit Sub

            If MessageBox.Show("This action cannot be undone. Please make sure you have a backup before you continue. Do you wish to continue and import data?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
            Dim sr As SqlCommand
            ' Empty cells become "" so the later CStr and Len calls see a string for every data
            ' cell.
            For i = 1 To flxImportExport.Cols.Count - 1
                For c = 1 To flxImportExport.Rows.Count - 1
                    If flxImportExport.Item(c, i) Is Nothing Then
                        flxImportExport.Item(c, i) = ""
                    End If
                Next
            Next
            If cn.State <> ConnectionState.Open Then cn.Open()

            For i = 1 To flxImportExport.Rows.Count - 1
                ' Rows with a blank part number are skipped here and in the write loop.
                If Len(CStr(flxImportExport.Item(i, "PartNumber"))) > 0 Then
                    Dim SQS As New SqlClient.SqlCommand("Select Count(strPartNumber) AS Count from tblInv where strPartNumber=@SQPartNumber", cn)
                    SQS.Parameters.AddWithValue("@SQPartNumber", flxImportExport.Item(i, "PartNumber"))
                    If CInt(SQS.ExecuteScalar) <= 0 Then
                        ' The first unknown part number stops the import before any write. i is
                        ' the grid row, which matches the number shown in column 0.
                        Throw New InvalidUserOperationException("Number not found on Row: " & CStr(i) & vbNewLine & "Import Cancelled")
                    End If
                End If
            Next

            Dim sr2 As SqlTransaction = Nothing
            Dim CountUpdate As Integer = 0
            Dim Count As Integer = 0
            Dim ii As Integer = 0
            Dim ProgressForm As New frmProgressDialog()
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()

                ' Every command below is passed this transaction, so either all rows are written
                ' or, after a rollback, none are.
                sr2 = cn.BeginTransaction
                ProgressForm.proStatusBar.Value = 0
                ProgressForm.proStatusBar.Maximum = flxImportExport.Rows.Count - 1
                btnLoadFile.Enabled = False
                btnGetData.Enabled = False
                ProgressForm.Show()
                For i = 1 To flxImportExport.Rows.Count - 1
                    ProgressForm.proStatusBar.Value += 1
                    ProgressForm.lblStatus.Text = "Importing Items (" & CStr(ProgressForm.proStatusBar.Value) & ") of (" & CStr(ProgressForm.proStatusBar.Maximum) & ")"
                    Application.DoEvents()
                    Dim intDeleteCount As Integer = 0

                    If Len(CStr(flxImportExport.Item(i, "PartNumber"))) > 0 Then
                        ' All existing attribute rows for the part are deleted first. An attribute
                        ' cell left empty in the grid therefore removes that attribute from the
                        ' part.
                        sr = New SqlCommand("Delete from tblInvDescriptionList where strPartNumber=@SQPartNumber", cn, sr2)
                        sr.Parameters.AddWithValue("@SQPartNumber", CStr(flxImportExport.Item(i, "PartNumber")))
                        intDeleteCount = sr.ExecuteNonQuery()
                        If intDeleteCount >= 1 Then
                            CountUpdate += 1
                        End If
                    End If

                    Dim intInsertCount As Integer = 0

                    For ii = 1 To flxImportExport.Cols.Count - 1
                        If Len(CStr(flxImportExport.Item(i, ii))) > 0 AndAlso Len(CStr(flxImportExport.Item(i, "PartNumber"))) > 0 Then
                            ' Attribute columns are the ones strictly between Description and New
                            ' Description. For example, with Description at 2 and New Description
                            ' at 6, columns 3, 4 and 5 are written.
                            If flxImportExport.Cols("PartDescription").Index < ii AndAlso flxImportExport.Cols("NewPartDescription").Index > ii Then
                                'only add if the row has a value and the column is not partnumber or partdescription

                                Dim cmdau As SqlCommand = New SqlCommand("Update tblInvDescriptionAutoComplete set strValue=@SQValue where strDescription=@SQDescription and strValue=@SQValue", cn, sr2)
                                cmdau.Parameters.AddWithValue("@SQDescription", CStr(flxImportExport.Item(0, ii)))
                                cmdau.Parameters.AddWithValue("@SQValue", CStr(flxImportExport.Item(i, ii)))
                                Dim intUpdateau As Integer = cmdau.ExecuteNonQuery()
                                If intUpdateau = 0 Then
                                    Dim cmdauInsert As SqlCommand = New SqlCommand("Insert into tblInvDescriptionAutoComplete(strDescription,strValue) Values (@SQDescription,@SQValue)", cn, sr2)
                                    cmdauInsert.Parameters.AddWithValue("@SQDescription", CStr(flxImportExport.Item(0, ii)))
                                    cmdauInsert.Parameters.AddWithValue("@SQValue", CStr(flxImportExport.Item(i, ii)))
                                    cmdauInsert.ExecuteNonQuery()
                                End If
                                ' intDescriptionOrder copies the attribute's intOrder from
                                ' tblInvDescription. ISNULL gives 0 when no row matches.
                                sr = New SqlCommand("Insert into tblInvDescriptionList(strPartNumber,strDescription,strDescriptionValue,intDescriptionOrder) Values " & _
                                                    "(@SQPartNumber,@SQDescription,@SQDescriptionValue,ISNULL((Select tblInvDescription.intOrder from tblInvDescription where tblInvDescription.strDescription=@SQDescription),0))", cn, sr2)
                                sr.Parameters.AddWithValue("@SQPartNumber", CStr(flxImportExport.Item(i, "PartNumber")))
                                sr.Parameters.AddWithValue("@SQDescription", CStr(flxImportExport.Item(0, ii)))
                                sr.Parameters.AddWithValue("@SQDescriptionValue", CStr(flxImportExport.Item(i, ii)))
                                ' intInsertCount is only assigned by an insert, so after the loop
                                ' it is nonzero when at least one attribute row was inserted for
                                ' this part.
                                intInsertCount = sr.ExecuteNonQuery()
                            End If
                        End If
                    Next

                    ' Example: a part with 3 old rows and 2 new values counts as updated (delete
                    ' 3). A part with no old rows and 1 new value counts as added. A part whose
                    ' old rows were deleted but whose cells are all empty counts as updated and
                    ' keeps its strDesc, because no insert ran.
                    If intDeleteCount = 0 And intInsertCount >= 1 Then
                        Count += 1
                    End If

                    If intInsertCount <> 0 Then
                        ' ii is pointed at New Description so that an SQL error from the following
                        ' update reports that column.
                        ii = flxImportExport.Cols("NewPartDescription").Index
                        Dim cmdUpdateDescription As SqlCommand = New SqlCommand("Update tblInv set strDesc=@SQNewDescription where strPartNumber=@SQPartNumber", cn, sr2)
                        cmdUpdateDescription.Parameters.AddWithValue("@SQNewDescription", CStr(flxImportExport.Item(i, "NewPartDescription")).Trim)
                        cmdUpdateDescription.Parameters.AddWithValue("@SQPartNumber", CStr(flxImportExport.Item(i, "PartNumber")))
                        cmdUpdateDescription.ExecuteNonQuery()
                    End If
                Next
                ' The commit happens only after every row succeeds.
                sr2.Commit()
                MainForm.RefreshAllForms()
            Catch foreignkey As SqlException When foreignkey.Number = 547
                ProgressForm.Close()
                Try
                    If sr2 IsNot Nothing Then sr2.Rollback()
                Catch
                End Try
                MessageBox.Show("Description not found on row: " & CStr(i) & " and column:" & CStr(ii) & vbNewLine & "Import Cancelled", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            Catch toolong As SqlException When toolong.Number = 8152
                ProgressForm.Close()
                Try
                    If sr2 IsNot Nothing Then sr2.Rollback()
                Catch
                End Try
                MessageBox.Show("Text length limit exceeded on row: " & CStr(i) & " and column:" & CStr(ii) & vbNewLine & "Import Cancelled", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            Catch ex As Exception
                ProgressForm.Close()
                Try
                    If sr2 IsNot Nothing Then sr2.Rollback()
                Catch
                End Try
                ErrorDialog.Show(ex, Me, False)
                Exit Sub
            Finally
                btnLoadFile.Enabled = True
                btnGetData.Enabled = True
                ProgressForm.Close()
                Try
                    If cn.State Then cn.Close()
                Catch
                End Try
            End Try

            ' The summary shows the counts from the committed transaction, Updated being parts
            ' that had rows deleted and Added being parts that had none before.
            MessageBox.Show("Updated: " & CStr(CountUpdate) & " Added: " & CStr(Count), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            ErrorDialog.ShowDialog(ex, Me, False)
        End Try
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        Try
            Call clCommon.BackToHome(Me)
        Catch ex As Exception
            ErrorDialog.ShowDialog(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the company label and form title, then resizes fonts only when the horizontal DPI is
    ''' strictly between 100 and 125, e.g. 120 DPI. The standard 96 DPI is left alone.
    ''' </summary>
    Private Sub frmItemDescriptionImportExport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        tslCoName.Text = Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
        MyBase.Text = "Import & Export Item Descriptions"
        Dim DisplaySize As Integer
        Using g As Graphics = Me.CreateGraphics()
            DisplaySize = CInt(g.DpiX)
            Dim DPIy As Integer = CInt(g.DpiY)
        End Using

        If DisplaySize > 100 And
           DisplaySize < 125 Then '125%

            Dim AddressList As New List(Of String)
            Dim chg As New FontResize
            chg.ChangeFontSize(Me, AddressList)
        End If
    End Sub

    ''' <summary>
    ''' After a row is deleted, column 0 is renumbered so the numbers match the grid row indexes
    ''' used in import error messages.
    ''' </summary>
    Private Sub flxImportExport_AfterDeleteRow(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxImportExport.AfterDeleteRow
        For i = 1 To flxImportExport.Rows.Count - 1
            flxImportExport.Item(i, 0) = i
        Next
    End Sub

    ''' <summary>
    ''' Attribute columns stay editable, so each edit rebuilds that row's New Description.
    ''' </summary>
    Private Sub flxImportExport_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxImportExport.AfterEdit
        GenerateDescription(e.Row)
    End Sub

    ''' <summary>
    ''' Joins the row's non-blank attribute cells, those strictly between Description and New
    ''' Description, left to right with single spaces. For example, "Red", "" and "10mm" give "Red
    ''' 10mm". The result is stored in New Description.
    ''' </summary>
    Public Sub GenerateDescription(ByVal row As Integer)
        Dim newDescription As String = ""
        For i = 1 To flxImportExport.Cols.Count - 1
            If flxImportExport.Cols("PartDescription").Index < i AndAlso flxImportExport.Cols("NewPartDescription").Index > i Then
                If Not flxImportExport.Item(row, i) Is Nothing AndAlso Not String.IsNullOrWhiteSpace(CStr(flxImportExport.Item(row, i))) Then
                    newDescription &= Convert.ToString(flxImportExport.Item(row, i)) & " "
                End If
            End If
        Next
        ' Trim drops the trailing space left by the last appended value; a row with no attribute
        ' values gets "".
        flxImportExport.Item(row, "NewPartDescription") = newDescription.Trim()
    End Sub
End Class
End Namespace
