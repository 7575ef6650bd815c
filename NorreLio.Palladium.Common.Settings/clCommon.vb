''' <summary>Helpers shared by the program's windows.</summary>
Public Module clCommon

    ''' <summary>
    ''' The Home button of a window: minimises the window (a Windows Forms form or a WPF window) so
    ''' the main window's home screen is in front.
    ''' </summary>
    Public Sub BackToHome(ByVal Window As Object)
        If TypeOf Window Is System.Windows.Forms.Form Then
            CType(Window, System.Windows.Forms.Form).WindowState = System.Windows.Forms.FormWindowState.Minimized
        Else
            Window.WindowState = 1 ' System.Windows.WindowState.Minimized
        End If
    End Sub

End Module
