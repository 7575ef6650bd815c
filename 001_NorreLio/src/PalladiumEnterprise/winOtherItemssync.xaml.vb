' Dialog that lets the user tick part numbers in a grid and hands the result back through public
' fields instead of a return value. OK gathers every checked row's strPartNumber into strPartNums
' as a comma-separated list, sets btnClicked to "Ok" and hides the window, so the caller can still
' read the fields. Cancel and closing the window set btnClicked to "Cancel". The select-all
' checkbox sets or clears blnIsChecked on every row of the bound list.
Imports DevExpress.Xpf.Docking
Imports System.Windows.Forms
Imports Palladium.DAL
Imports System.Data.Objects
Imports NorreLio.Palladium.Common.Settings
Imports DevExpress.Spreadsheet
Imports DevExpress.Pdf
Imports DevExpress.Xpf.Grid.DataPresenter
Imports DevExpress.Export
Imports DevExpress.XtraRichEdit.Import.OpenXml
Imports DevExpress.Office.History
Imports DevExpress.Charts.Native
Imports DevExpress.Office.Utils

Namespace NorreLio.PalladiumEnterprise
Public Class winOtherItemsSync
    Dim dal As Global.Palladium.DAL.DAL
    Public btnClicked As String
    Dim blnSelectAll As Boolean = False
    ''' <summary>
    ''' Holds the result, e.g. "A1,B2" when rows A1 and B2 are checked.
    ''' </summary>
    Public strPartNums As String = ""
    Public lstItemsSync As New List(Of ItemsSync)
    Private Sub Window_Loaded(sender As Object, e As System.Windows.RoutedEventArgs)

    End Sub
    Private Sub ButtonCancel_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        btnClicked = "Cancel"
        Me.Close()
    End Sub
    Private Sub ButtonOK_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        btnClicked = "Ok"
        Try

            ' Loops over row handles 0 to Count - 1 and appends each checked part number plus a
            ' comma. Any exception, for example no ItemsSource, clears the string so the check
            ' below reports it.
            For i As Integer = 0 To dgPartNumberEnt.ItemsSource.Count - 1
                If dgPartNumberEnt.GetCellValue(i, "blnIsChecked") Then
                    strPartNums += dgPartNumberEnt.GetCellValue(i, "strPartNumber") & ","

                End If
            Next
        Catch
            strPartNums = ""
        End Try
        Try
            ' An empty string means no row is ticked. The exception only carries the message to
            ' ErrorDialog, and Exit Sub keeps the dialog open.
            If strPartNums.Length = 0 Then Throw New InvalidUserOperationException("Select at least one Item to Sync.")
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form)
            Exit Sub
        End Try
        ' Drops the trailing comma, so "A1,B2," becomes "A1,B2". The length is at least 1 here
        ' because of the check above.
        strPartNums = strPartNums.Substring(0, strPartNums.Length - 1)
        ' Hide, not Close, so Window_Closed does not run and btnClicked stays "Ok".
        Me.Hide()
    End Sub

    Private Sub Window_Closed(sender As Object, e As EventArgs)
        ' Any close, including the title bar, leaves "Cancel" for the caller.
        btnClicked = "Cancel"
    End Sub

    Private Sub cmdSelectAll_Checked(sender As Object, e As System.Windows.RoutedEventArgs) Handles cmdSelectAll.Checked
        ' The VisibleRowCount guard skips an empty grid. The loop itself still walks
        ' ItemsSource.Count rows.
        If dgPartNumberEnt.VisibleRowCount <> 0 Then
            For i As Integer = 0 To dgPartNumberEnt.ItemsSource.Count - 1
                dgPartNumberEnt.SetCellValue(i, "blnIsChecked", True)
            Next
        End If
    End Sub

    Private Sub CheckEdit_Unchecked(sender As Object, e As System.Windows.RoutedEventArgs) Handles cmdSelectAll.Unchecked
        If dgPartNumberEnt.VisibleRowCount <> 0 Then
            For i As Integer = 0 To dgPartNumberEnt.ItemsSource.Count - 1
                dgPartNumberEnt.SetCellValue(i, "blnIsChecked", False)
            Next
        End If
    End Sub
    Public Sub New()

        dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

        ' This call is required by the designer.
        InitializeComponent()

    End Sub
End Class
End Namespace
