' Handles closing and loading of this inventory count form. On close, while the record button is
' enabled, the user confirms discarding a grid with entries, and then documents saved under the
' temporary number are deleted. On load, it sets the company name and date range, and runs the bin
' mismatch check with the shared connection opened. That connection is closed in a Finally block
' before LoadTheForm runs and fonts are adjusted for certain DPI values.
Imports System.Data.SqlClient
Imports System
Imports Palladium.DAL
Imports C1.Win.C1FlexGrid
Imports C1.C1Excel
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvCountNew
    Inherits System.Windows.Forms.Form


#Region "Form Properties Procedures"

    Private Sub frmInvStockCount_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Tag = "Closing"
        If btnRecord.Enabled = True Then
            ' With one row or fewer, closing goes ahead without asking.
            If flxAdjustment.Rows.Count > 1 Then
                If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                    ' The form stays open, so the "Closing" marker is cleared.
                    Me.Tag = ""
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        Else
            ' With recording disabled, other forms are refreshed and no temporary documents are
            ' deleted.
            mSystemVariables.MainForm.RefreshAllForms()
        End If


        If btnRecord.Enabled = True Then
            Dim DAL As DAL = New DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
            Dim doc As Document = New Document
            doc.strDocumentNumber = strTempGuid
            ' Every document matching the temporary number is removed.
            Dim list As List(Of Document) = DAL.Documents_Search(doc)

            For Each doc In list
                DAL.Documents_Delete(doc.lngDocumentID.Value)
            Next
        End If

    End Sub


    Private Sub frmInvStockCount_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.tslCoName.Text = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
        btnRecord.Text = mSystemVariables.PL_NameRecord

        Me.blnFormLoading = True

        ' A session date of 15 March gives a start date of 15 February.
        Me.dtePickerStartDate = DateAdd(DateInterval.Month, -1, NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate)
        Me.dtePickerEndDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds

        Try
            CheckBinMismatch()

            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()


            End If

        Catch ex As Exception
            ' The error is shown but not rethrown, so LoadTheForm still runs.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Me.blnFormLoading = False
            Try
                If Not (mSystemVariables.cn.State = ConnectionState.Closed) Then
                    mSystemVariables.cn.Close()
                End If
            Catch ex As Exception
            End Try
        End Try

        Call LoadTheForm()

        Dim iHorzPerCent As Integer
        Dim iVertPerCent As Integer

        Using grfx As Graphics = CreateGraphics()
            iHorzPerCent = CInt(grfx.DpiX)
            iVertPerCent = CInt(grfx.DpiY)
        End Using
        ' Only a DPI strictly between 100 and 125, such as 120, resizes fonts; 96 and 144 skip it.
        If (100 < iHorzPerCent And iHorzPerCent < 125) Then
            Dim lstStrings As New List(Of String)
            Dim ctrlFontResize As New FontResize
            FontResize.ChangeFontSize(Me, lstStrings)
        End If
    End Sub
#End Region


End Class
End Namespace
