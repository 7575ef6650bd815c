Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The cash book session's account window: the bank account's entries with a running balance,
''' filled by frmCashBook.RefreshForm. Its tool-window border keeps it open when the cash book's
''' Close All Windows closes the other windows.
''' </summary>
Public Class frmCashBookAcct

    Friend blnOpenViaCashBook As Boolean = False

    Private Sub frmCashBookAcct_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Columns as frmCashBook.RefreshForm fills them: 0 date, 1 comment, 2 source, 3 journal ID,
        ' 4 debits, 5 credits and 6 balance.
        Dim strCaptions() As String = {"Date", "Comment", "Source", "Journal", "Debits", "Credits", "Balance"}
        For c As Integer = 0 To 6
            flxCashBook.Cols(c).Caption = strCaptions(c)
        Next
        flxCashBook.Cols(0).DataType = GetType(Date)
        flxCashBook.Cols(0).Format = "d"
        flxCashBook.Cols(1).Width = 260
        For c As Integer = 4 To 6
            flxCashBook.Cols(c).DataType = GetType(Decimal)
            flxCashBook.Cols(c).Format = "N2"
        Next
        If blnOpenViaCashBook Then WindowState = FormWindowState.Maximized
    End Sub

End Class
End Namespace
