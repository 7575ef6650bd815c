' A warehouse stock-pick form that lets the user open pick tickets, convert new ones and move
' between them. On load it reads company options and whether serial types exist, sets menu and
' label text from the configured record and customer names, and clears the grid. The Convert and
' Open handlers run a document picker and pass the chosen number to LoadDocumentForConversion or
' LoadStockPick. Previous and Next step through the same customer's picked, uncleared tickets.
' Each database handler opens the shared connection mSystemVariables.cn and closes it in Finally,
' and blnPosted decides whether closing discards work and whether navigation is allowed.
Imports Palladium.PalladiumEnterprise
Imports NorreLio.Palladium.Common.Settings
Imports C1
Imports C1.Win
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmWHStockPick
    Inherits System.Windows.Forms.Form

#Region " Declarations "

    'date to find documents between

#End Region


#Region " Form Events "

    Private Sub frmWHStockPick_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        Try
            ' Refreshes the files button each time the form is activated, keyed by strTempGuid; a
            ' failure is only logged, so activation never shows an error.
            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
        Catch ex As Exception
            Global.Palladium.Controls.InteropHelper.LogError(ex)
        End Try
    End Sub

    Private Sub frmWHStockPick_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim lngRow As Integer
        ' The tag is reset to an empty string below if the user cancels the close.
        Me.Tag = "Closing"

        If blnPosted = False Then
            ' Row 0 is skipped as the header row. The prompt appears at most once: the first row
            ' with text in column 1 triggers it, a Yes answer leaves the loop, and an empty grid
            ' closes with no prompt.
            For lngRow = 1 To flxSales.Rows.Count - 1
                If Len(CStr(flxSales.Item(lngRow, 1))) > 0 Then
                    If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                        Me.Tag = ""
                        e.Cancel = True
                        Exit Sub
                    Else
                        Exit For
                    End If
                End If
            Next
        End If

        ' Runs after a Yes answer or an empty grid, deleting every document record whose number
        ' equals strTempGuid, the same key the files button is refreshed with.
        If blnPosted = False Then
            Dim dal As New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            Dim docToSearch As New Global.Palladium.DAL.Document()
            docToSearch.strDocumentNumber = strTempGuid

            Dim docs = dal.Documents_Search(docToSearch)

            For Each doc In docs
                dal.Documents_Delete(doc.lngDocumentID.Value)
            Next
        End If
    End Sub

    Private Sub frmWHStockPick_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Created outside the Try, so it is set even if the option queries below fail.
        dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
        Dim cmd As SqlClient.SqlCommand
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            ' Default picker range runs from one month before the session date to the end of the
            ' current year; for example, a session date of 15 March gives a start of 15 February.
            dtePickerStartDate = DateAdd(DateInterval.Month, -1, mSysVariables.dteSessionDate)
            dtePickerEndDate = mSysVariables.dteCurrentYearEnds

            tslCoName.Text = mSysVariables.PL_CurrentCompanyName

            btnRecord.Text = mSystemVariables.PL_NameRecord
            mnuFileRecord.Text = mnuFileRecord.Text.Replace("#Rec#", CStr(IIf(mSystemVariables.PL_NameRecord.StartsWith("R"), "&" & mSystemVariables.PL_NameRecord, mSystemVariables.PL_NameRecord)))
            lblCust.Text = mSystemVariables.PL_NameCustomer & ":"
            mnuNavPrevious.Text = "&Previous Document (" & mSystemVariables.PL_NameCustomer & ")"
            mnuNavNext.Text = "&Next Document (" & mSystemVariables.PL_NameCustomer & ")"


            mnuFileFormsSetup.Enabled = mSystemVariables.PL_oCurrentUser.CompanySetup

            'Copies
            txtNoCopies.Text = CStr(mSysVariables.PL_UserSettings.NoSalesCopies)

            ' Only the first row of tblCoOpts is read. If the table is empty, the flags keep their
            ' prior values. ISNULL turns a missing over-picking value into 0, so the CInt below
            ' cannot fail on DBNull.
            cmd = New SqlClient.SqlCommand("SELECT bitWHAutoAssignPT, bitAPToMDaP, bitNegInv,intGPCalcLPP,intGPCalcInvLevel,ISNULL(intWHOverPicking,0) AS intWHOverPicking  FROM tblCoOpts", mSystemVariables.cn)
            Using rdr As SqlClient.SqlDataReader = cmd.ExecuteReader
                With rdr

                    If .HasRows Then
                        .Read()
                        blnAutoAssignPT = CBool(.Item(0))
                        blnAPToMDaP = CBool(.Item(1))
                        blnAllowNegInv = CBool(.Item(2))

                        GPCalcLPP = CType(.Item(3), mEntEnums.PL_GPCalcLPP)
                        GPCalcInvLevel = CType(.Item(4), mEntEnums.PL_GPCalcInvLevel)
                        mSystemVariables.PL_WHOverPicking = CInt(.Item("intWHOverPicking"))

                    End If
                    .Close()
                End With
            End Using

            'Serial types decide what to show
            Dim cmd2 As SqlClient.SqlCommand

            cmd2 = New SqlClient.SqlCommand("SELECT COUNT(strInvSerialType) FROM tblInvSerialTypes", mSystemVariables.cn)
            ' With no serial types, column 8 is hidden and columns 2, 4, 5 and 6 are widened to
            ' use the space.
            If CInt(cmd2.ExecuteScalar) = 0 Then
                flxSales.Cols(8).Visible = False
                flxSales.Cols(2).Width = 200
                flxSales.Cols(4).Width = 100
                flxSales.Cols(5).Width = 80
                flxSales.Cols(6).Width = 100
                blnSerialTypes = False
            Else
                blnSerialTypes = True
            End If
        Catch exp As Exception
            ' Execution continues after Me.Close: the Finally still closes the connection and
            ' ClearForm and the font check below still run.
            mSystemVariables.ErrorDialog.Show(exp, Me, False)
            Me.Close()
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
        ClearForm(True)

        ' Font size changes back to 8.25 when
        ' form initialized.  This code resets font.
        Dim form_autosize, font_autosize, font_manualsize As Integer
        Using gr As Graphics = Me.CreateGraphics
            form_autosize = CInt(gr.DpiX)
            font_autosize = CInt(gr.DpiY)
        End Using

        ' Only a horizontal DPI strictly between 100 and 125 triggers the resize. For example, 120
        ' DPI does, while 96 and 125 do not.
        If (form_autosize > 100 And form_autosize < 125) Then
            Dim s As New List(Of String)
            Dim ClassFontResize As New FontResize

            ClassFontResize.ChangeFontSize(Me, s)
        End If


    End Sub

#End Region


#Region " Form Menu "

    Private Sub mnuFileNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click, mnuFileNew.Click
        ClearForm(False)
    End Sub

    Private Sub mnuFileConvert_Click(sender As Object, e As System.EventArgs) Handles btnConvert.Click, mnuFileConvert.Click
        ' A False result from ClearForm aborts before the picker opens.
        If ClearForm(False) = False Then Exit Sub

        Dim frmFind As New frmSalesDocPicker(frmSalesDocPicker.TypeToFind.PickTicketsNew, dtePickerStartDate, dtePickerEndDate, False, False, False, "", False, "")
        ' The picker's dates are kept whether or not a document was chosen, so the next picker
        ' opens on the same range.
        If frmFind.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            dtePickerStartDate = frmFind.dtpStart.Value
            dtePickerEndDate = frmFind.dtpEnd.Value
            Exit Sub
        Else
            dtePickerStartDate = frmFind.dtpStart.Value
            dtePickerEndDate = frmFind.dtpEnd.Value

            ' The Convert menu searches new pick tickets and Open searches picked ones, and each
            ' sends the result to a different loader.
            LoadDocumentForConversion(frmFind.strPickedDocNumber)
        End If
    End Sub

    Private Sub mnuFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click, mnuFileOpen.Click
        If ClearForm(False) = False Then Exit Sub

        Dim frmFind As New frmSalesDocPicker(frmSalesDocPicker.TypeToFind.PickTicketsPicked, dtePickerStartDate, dtePickerEndDate, False, False, False, "", False, "")
        If frmFind.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            dtePickerStartDate = frmFind.dtpStart.Value
            dtePickerEndDate = frmFind.dtpEnd.Value
            Exit Sub
        Else
            dtePickerStartDate = frmFind.dtpStart.Value
            dtePickerEndDate = frmFind.dtpEnd.Value

            LoadStockPick(frmFind.strPickedDocNumber)
        End If
    End Sub

#End Region

#Region " Navigation "

    Private Sub mnuNavPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNavPrevious.Click
        ' Navigation is only possible from a posted document.
        If blnPosted = False Then Exit Sub
        'open the document we loaded or the last one saved and create the query to search for the previous
        Dim cmd As SqlClient.SqlCommand
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            ' MAX of the numbers below the current one gives the nearest earlier ticket in string
            ' order. For example, from "PT0005" it returns "PT0004" if that exists. If none
            ' matches, MAX yields NULL, CStr of DBNull throws, and the Catch shows the message
            ' without clearing the form.
            cmd = New SqlClient.SqlCommand("SELECT MAX(strPkTkDocID) FROM tblPickTickets WHERE strCustName = @SQCustomer AND strPkTkDocID < @SQDocNumber AND bitCleared = 0 AND bitPicked = 1", mSystemVariables.cn)
            ' The customer name column is matched against the customer number text box.
            cmd.Parameters.AddWithValue("@SQCustomer", txtCustNumber.Text)
            cmd.Parameters.AddWithValue("@SQDocNumber", txtPTNumber.Text)
            Dim sql As String = CStr(cmd.ExecuteScalar)
            ClearForm(True)
            LoadStockPick(sql)
            ' Refreshes the files button for the newly loaded ticket.
            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
        Catch
            ' Any exception, including one raised inside ClearForm or LoadStockPick, ends up in
            ' this same message.
            MessageBox.Show("No further documents found for this " & mSystemVariables.PL_NameCustomer & ".", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub mnuNavNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNavNext.Click
        If blnPosted = False Then Exit Sub
        'open the document we loaded or the last one saved and create the query to search for the next
        Dim cmd As SqlClient.SqlCommand
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            ' MIN of the numbers above the current one picks the nearest later ticket in string
            ' order. An absence of matches fails through DBNull to the message, as in the Previous
            ' handler.
            cmd = New SqlClient.SqlCommand("SELECT MIN(strPkTkDocID) FROM tblPickTickets WHERE strCustName = @SQCustomer AND strPkTkDocID > @SQDocNumber AND bitCleared = 0 AND bitPicked = 1", mSystemVariables.cn)
            cmd.Parameters.AddWithValue("@SQCustomer", txtCustNumber.Text)
            cmd.Parameters.AddWithValue("@SQDocNumber", txtPTNumber.Text)
            Dim sql As String = CStr(cmd.ExecuteScalar)
            ClearForm(True)
            LoadStockPick(sql)
            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
        Catch
            MessageBox.Show("No further documents found for this " & mSystemVariables.PL_NameCustomer & ".", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

#End Region

End Class
End Namespace
