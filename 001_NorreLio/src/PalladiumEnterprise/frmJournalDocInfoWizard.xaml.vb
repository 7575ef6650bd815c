' Collects a journal's comment, reversing flag and reversing date, rejecting a checked reversing
' date earlier than the journal date. Callers read btnClicked, blnCancelClicked and the controls
' afterwards.
Imports NorreLio.Palladium.Common
Imports DevExpress.Xpf.Editors
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmJournalDocInfoWizard
    Inherits System.Windows.Window

    Private dal As Global.Palladium.DAL.DAL = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
    Public btnClicked As String
    Public blnCancelClicked As Boolean = False
    Private mdtpJournalDate As DateTime

    ''' <summary>
    ''' The journal date is only stored for the OK check; the other arguments prefill the controls.
    ''' </summary>
    Public Sub New(ByVal dteJournalDate As DateTime, ByVal dteReversingDate As DateTime, ByVal Comment As String, ByVal IsTobereversed As Boolean)

        Me.mdtpJournalDate = dteJournalDate
        InitializeComponent()
        txtComment.Text = Comment
        dtpReversingDate.DateTime = dteReversingDate
        chkIsReversed.IsChecked = IsTobereversed

    End Sub

    Private Sub Window_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        btnClicked = "Cancel"
        Me.Close()

    End Sub

    Private Sub ButtonOK_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Try
            If chkIsReversed.IsChecked Then
                ' The test is strictly greater, so journal 10 March with reversing 10 March
                ' passes, while 9 March throws.
                If mdtpJournalDate > dtpReversingDate.DateTime Then
                    Throw New Settings.InvalidUserOperationException("The Reversing Date must be Greater than The Journal Date.")
                End If
            End If

        Catch ex As Exception
            Dim frm As New Windows.Forms.Form
            ErrorDialog.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, frm, False)
            ' Returning keeps the window open and btnClicked unchanged so the date can be
            ' corrected.
            Return
        End Try
        btnClicked = "Ok"
        ' Hiding keeps the controls readable and does not raise Closed.
        Me.Hide()

    End Sub

    Private Sub Window_Closed(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Runs on any close, including after Cancel.
        blnCancelClicked = True
    End Sub
End Class
End Namespace
