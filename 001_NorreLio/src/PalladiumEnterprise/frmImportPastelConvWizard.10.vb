' Validates the inventory import step of the Pastel conversion wizard, with two grids of inventory
' items and services. Each grid's BeforeEdit and AfterEdit handlers share a flag, so that the
' first value typed into column 3 is copied down to every other row where that column is blank.
' After any edit, CheckWizardImportInventoryCompleted turns the Next button on or off. When called
' with blnSave, it also warns about duplicate store codes found on the open shared connection,
' which it closes again in every case.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmImportPastelConvWizard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Arms the fill-down only when editing column 3 and the current cell text has no tab character
    ''' (InStr returns 0). The flag stays set until AfterEdit uses it.
    ''' </summary>
    Private Sub flxImportInvItem_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxImportInvItem.BeforeEdit
        If e.Col = 3 AndAlso (InStr(flxImportInvItem(e.Row, e.Col), vbTab) = 0) Then
            blnInvAccSet = True
        End If
    End Sub

    Private Sub flxImportInvItem_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxImportInvItem.AfterEdit
        Try
            If e.Col = 3 Then
                ' The fill-down runs only if the edit left a non-empty value and BeforeEdit armed
                ' the flag. Other rows' existing values are never overwritten.
                If flxImportInvItem(e.Row, 3) <> "" And blnInvAccSet = True Then

                    For i = 1 To flxImportInvItem.Rows.Count - 1
                        If i <> e.Row And flxImportInvItem(i, 3) = "" Then
                            flxImportInvItem(i, 3) = flxImportInvItem(e.Row, 3)
                        End If
                    Next

                    ' Clearing the flag here means that editing a tab-free cell again re-arms it,
                    ' so each such edit can fill whatever rows are still blank.
                    blnInvAccSet = False
                End If
            End If

            ' Revalidation runs after edits to every column, so filling columns 3 and 4 can enable
            ' Next.
            CheckWizardImportInventoryCompleted()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub flxImportInvService_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxImportInvService.BeforeEdit
        If e.Col = 3 AndAlso (InStr(flxImportInvService(e.Row, e.Col), vbTab) = 0) Then
            blnServAccSet = True
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the item grid's fill-down for the service grid, using its own flag.
    ''' </summary>
    Private Sub flxImportInvService_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxImportInvService.AfterEdit
        Try
            If e.Col = 3 Then
                If flxImportInvService(e.Row, 3) <> "" And blnServAccSet = True Then

                    For i = 1 To flxImportInvService.Rows.Count - 1
                        If i <> e.Row And flxImportInvService(i, 3) = "" Then
                            flxImportInvService(i, 3) = flxImportInvService(e.Row, 3)
                        End If
                    Next

                    blnServAccSet = False
                End If
            End If

            CheckWizardImportInventoryCompleted()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Function CheckWizardImportInventoryCompleted(Optional blnSave As Boolean = False) As Boolean
        Dim strMessage As String
        Dim strStoreCodes As String

        ' Commits any cell still being edited so the checks below read current values.
        flxImportInvItem.FinishEditing()
        flxImportInvService.FinishEditing()

        Try

            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            ' When the box is unchecked, every data row (from row 1) in both grids needs columns 3
            ' and 4 filled. The first blank disables Next. An empty grid passes.
            If chkWizImportInv.Checked = False Then
                For i = 1 To flxImportInvItem.Rows.Count - 1
                    If CStr(flxImportInvItem(i, 3)) = "" Or CStr(flxImportInvItem(i, 4)) = "" Then
                        btnNext.Enabled = False

                        Return False
                    End If
                Next
                For i = 1 To flxImportInvService.Rows.Count - 1
                    If CStr(flxImportInvService(i, 3)) = "" Or CStr(flxImportInvService(i, 4)) = "" Then
                        btnNext.Enabled = False

                        Return False
                    End If
                Next
            End If

            If blnSave = True Then
                strMessage = "Duplicate Conversion Inventory Locations Found:"
                strStoreCodes = ""

                Dim lngDupeLocations As Long = 0
                ' Groups store codes by their first 10 characters, so codes "ABCDEFGHIJ01" and
                ' "ABCDEFGHIJ02" count as one duplicate "ABCDEFGHIJ". The list holds at most 20
                ' groups.
                Dim cmdFindDupeLocations As SqlCommand = New SqlCommand("SELECT TOP 20 LEFT(StoreCode, 10) AS StoreCode FROM tblUtilityPervMultiStore GROUP BY LEFT(StoreCode, 10) HAVING COUNT(LEFT(StoreCode, 10)) > 1 ORDER BY LEFT(StoreCode, 10)", mSystemVariables.cn)
                cmdFindDupeLocations.CommandTimeout = 900
                Using dtrLocation As SqlDataReader = cmdFindDupeLocations.ExecuteReader
                    Do While dtrLocation.Read = True
                        If lngDupeLocations = 0 Then
                            strStoreCodes &= CStr(dtrLocation("StoreCode"))
                        Else
                            strStoreCodes &= ", " & CStr(dtrLocation("StoreCode"))
                        End If

                        lngDupeLocations += 1
                    Loop
                    dtrLocation.Close()
                End Using

                If lngDupeLocations > 0 Then
                    If lngDupeLocations = 1 Then
                        ' With exactly one duplicate, the heading becomes singular.
                        strMessage = strMessage.Replace("Locations", "Location")
                    End If

                    MessageBox.Show(strMessage & vbNewLine & vbNewLine &
                                    strStoreCodes & vbNewLine & vbNewLine &
                                    "This will cause the Import Masterfiles to Fail.",
                                    Application.ProductName,
                                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If

            ' Duplicates only produce a warning. Validation still succeeds and Next is enabled.
            btnNext.Enabled = True

            Return True

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' Any failure, such as a connection or query error, leaves Next disabled.
            btnNext.Enabled = False

            Return False
        Finally
            Try
                ' Closes the connection whether it was opened here or was already open. A close
                ' error is swallowed so it cannot hide the return value.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Function
End Class
End Namespace
