' Shows the bill-of-materials revisions stored for one part number and location, newest revision
' date first, and lets the user pick one. The constructor saves the part and location and loads
' the list at once through the shared connection cn, which is opened if needed and closed again
' afterwards. Confirming a row copies its revision date and quantity into the Friend fields and
' returns DialogResult.OK; the caller reads those fields from the form.
Imports System.Data.SqlClient
Namespace NorreLio.PalladiumEnterprise
Public Class frmManufactureRevDate

#Region "Variable Definitions"

    Friend dteRevDatePicked As String
    Friend decQtyPicked As String

    Private strPartNumber As String = ""
    Private strLocation As String = ""

#End Region

    ''' <summary>
    ''' Both values must be set before LoadTheForm runs, because the query filters on them.
    ''' </summary>
    Public Sub New(ByVal PartNumber As String, ByVal Location As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        strPartNumber = PartNumber
        strLocation = Location

        ' Add any initialization after the InitializeComponent() call.
        LoadTheForm()

    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' With no selected row the dialog result is Cancel and the picked fields stay unset.
        If lvwRevDate.SelectedItems.Count = 0 Then
            DialogResult = Windows.Forms.DialogResult.Cancel
        Else
            ' SubItems(0) is the ID column, so 1 holds the revision date and 2 the quantity.
            dteRevDatePicked = lvwRevDate.SelectedItems(0).SubItems(1).Text
            ' The formatted quantity text is parsed back, for example "1,234.50" becomes 1234.5.
            decQtyPicked = CDec(lvwRevDate.SelectedItems(0).SubItems(2).Text)

            DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub lvwRevDate_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwRevDate.ItemActivate
        ' Activating a row acts as pressing OK.
        OK_Button.PerformClick()
    End Sub

    Private Sub lvwRevDate_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwRevDate.SelectedIndexChanged

        If lvwRevDate.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
            Exit Sub
        End If

        OK_Button.Enabled = True

    End Sub
#Region "Load the Form"
    Sub LoadTheForm()


        Try

            If cn.State = ConnectionState.Open = False Then cn.Open()

            ' OK stays disabled until SelectedIndexChanged sees a selection.
            OK_Button.Enabled = False

            Dim cmdOpen As New SqlCommand("SELECT lngManBOMID, dteRevDate, decQty, bitInactive FROM tblManBOM " & _
                                          "WHERE strPartNumber = @SQPartNumber AND strLocation = @SQLocation " & _
                                          "ORDER BY dteRevDate DESC", cn)
            cmdOpen.Parameters.AddWithValue("@SQPartNumber", strPartNumber)
            cmdOpen.Parameters.AddWithValue("@SQLocation", strLocation)

            Using drOpen As SqlDataReader = cmdOpen.ExecuteReader
                While drOpen.Read = True
                    Dim lvwFound As ListViewItem = lvwRevDate.Items.Add(CLng(drOpen(0)))
                    lvwFound.SubItems.Add(CDate(drOpen(1)))
                    lvwFound.SubItems.Add(Format(CDec(drOpen(2)), "#,0.00##"))
                    ' The fourth column shows whether the row is active, the inverse of
                    ' bitInactive.
                    lvwFound.SubItems.Add(Not CBool(drOpen(3)))
                End While
                drOpen.Close()
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Errors while closing are ignored so they cannot hide a load error.
                If cn.State = ConnectionState.Closed = False Then cn.Close()
            Catch
            End Try
        End Try

    End Sub
#End Region

End Class
End Namespace
