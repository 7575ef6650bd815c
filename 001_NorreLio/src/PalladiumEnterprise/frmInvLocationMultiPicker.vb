Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Public Class frmInvLocationMultiPicker

    Private strInvLocList As List(Of String)

    Sub New(ByVal strSQInvLocList As List(Of String))

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        strInvLocList = strSQInvLocList

    End Sub


    Private Sub frmInvLocationMultiPicker_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        RefreshForm()
    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        DoSearch()
    End Sub

    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click

        Dim frm As New frmInvLocations

        Try

            ' RefreshForm drops every tick, so the ticked names are kept and put back after it.
            Dim lstTicked As New List(Of String)
            For X As Integer = 1 To flxPicker.Rows.Count - 1
                If CBool(flxPicker.Item(X, 0)) Then lstTicked.Add(CStr(flxPicker.Item(X, 1)))
            Next

            ' The form stays hidden and its New button is driven directly, so only its add dialog
            ' is seen.
            frm.Hide()

            frm.btnNew.PerformClick()

            'Data may have been updated... refresh it
            RefreshForm()
            For X As Integer = 1 To flxPicker.Rows.Count - 1
                If lstTicked.Contains(CStr(flxPicker.Item(X, 1))) Then flxPicker.Item(X, 0) = True
            Next
            GoodToGo()

        Catch ex As Exception

        Finally

            frm.Close()

        End Try

    End Sub

    Private Sub flxPicker_AfterEdit(sender As Object, e As RowColEventArgs) Handles flxPicker.AfterEdit
        ' Only edits to the tick column can change whether OK is enabled.
        If e.Col = 0 Then GoodToGo()
    End Sub 'flxPicker_AfterEdit

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Name: RefreshForm
    ' 
    ' Purpose: Refresh form elements - not data where searching or 
    '    sort is necessary
    '
    ' Created/Modified: March/12/08 @ 19:09
    '
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Sub RefreshForm()

        Try

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' Only the header row is kept, so every reload rebuilds the data rows and earlier
            ' ticks are lost.
            flxPicker.Rows.Count = 1
            flxPicker.Redraw = False

            Dim cmd As System.Data.SqlClient.SqlCommand

            cmd = New System.Data.SqlClient.SqlCommand("SELECT strLocName, strDesc, intType FROM tblInvLoc WHERE strLocName NOT IN (SELECT * FROM fnSplitStringAsTable(@SQInvLocSet,',')) ORDER BY strLocName", cn)
            ' The chosen names travel as one comma-joined parameter and are split back on the
            ' server, so a name that itself contains a comma is split apart and not excluded. The
            ' list must not be Nothing.
            cmd.Parameters.AddWithValue("@SQInvLocSet", String.Join(",", strInvLocList.ToArray))

            With cmd

                Using rdr As System.Data.SqlClient.SqlDataReader = .ExecuteReader()

                    Do While rdr.Read

                        With flxPicker.Rows.Add()

                            ' Column 0 is left free for the tick box; GoodToGo and AfterEdit read
                            ' it there.
                            .Item(1) = CStr(rdr(0))
                            .Item(2) = CStr(rdr(1))
                            .Item(3) = CInt(rdr(2))

                        End With


                    Loop

                    rdr.Close()

                End Using

            End With


        Catch excep As Exception

            ErrorDialog.Show(excep, Me)

            Me.Close()

        Finally

            ' Runs even after an error so the grid never stays frozen.
            flxPicker.Redraw = True

            Try
                ' 0 is ConnectionState.Closed.
                If cn.State <> 0 Then
                    cn.Close()
                End If
            Catch
            End Try

        End Try

        txtSearch.TextBox.Select()

    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Name: DoSearch()
    ' Purpose: Search for text in flxPicker
    ' Created/Modified: Nov 22, 2010
    '''''''''''''''''''''''''''''''''''''''''''''''''''

    Private Sub DoSearch(Optional ByVal SearchText As String = "")

        Try

            Dim strSearch As String = ""

            'We can pass this sub text to search for or we can tell it to search for what is in the input control
            If Len(SearchText) > 0 Then
                strSearch = LCase(SearchText)
            Else
                strSearch = LCase(txtSearch.Text)
            End If

            For lngRow As Integer = 1 To flxPicker.Rows.Count - 1

                'Search for text in each column where text is present
                If LCase(flxPicker.Item(lngRow, 1)).Contains(strSearch) = True Or LCase(flxPicker.Item(lngRow, 2)).Contains(strSearch) = True Or strSearch.Length = 0 Then
                    flxPicker.Rows(lngRow).Visible = True
                Else
                    flxPicker.Rows(lngRow).Visible = False
                End If

            Next

        Catch ex As Exception

            Call ErrorDialog.Show(ex, Me)

        End Try

    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Name: GoodToGo
    ' 
    ' Purpose: Determine if we have any selections - if not disable OK
    '    button.
    '
    ' Created/Modified: June/03/08 @ 11:06
    '
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Private Sub GoodToGo()

        Dim iChackSum As Integer
        Dim X As Integer

        Try

            iChackSum = 0

            For X = 1 To flxPicker.Rows.Count - 1
                ' Stops at the first ticked row, since one is enough to enable OK.
                If flxPicker.Item(X, 0) Then
                    iChackSum = 1
                    Exit For
                End If
            Next

            If iChackSum = 0 Then
                OK_Button.Enabled = False
            Else
                OK_Button.Enabled = True
            End If

        Catch

            OK_Button.Enabled = False

        End Try

    End Sub

End Class
End Namespace
