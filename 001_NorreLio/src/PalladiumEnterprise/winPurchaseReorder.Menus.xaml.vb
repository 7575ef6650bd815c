Namespace NorreLio.PalladiumEnterprise
Partial Public Class winPurchaseReorder

    ''' <summary>
    ''' View, Refresh: resets the order and refills its lists, as the window's load does.
    ''' </summary>
    Private Sub mnuViewRefresh_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Windows, Close, Active Window: closes this window through its Closing prompt.
    ''' </summary>
    Private Sub mnuWindowsCloseActive_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        Me.Close()
    End Sub

End Class
End Namespace
