' Part of the main form that watches for user inactivity, runs a startup data sync, handles
' session timeouts and keeps the form hidden. A nested message filter restarts a countdown on each
' keyboard or mouse message it sees and raises UserIdle on the thread that created it once the
' countdown runs out. The startup sync runs on a separate STA thread while the UI thread keeps
' pumping messages behind a progress dialog. The session-timeout handler shows a WPF login window
' and either ends the process or clears the open-screen flag.
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Database
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise.mSystemVariables
Imports Palladium.DAL
Imports Palladium.ViewModels
Imports Palladium.ViewModels.ViewModels.LogIn
Imports System.Threading
Imports Palladium.Controls
Imports Palladium.LogIn

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Must be created on the UI thread, because the posting target for UserIdle is captured when
    ''' it is constructed.
    ''' </summary>
    Private Class MyMessageFilter : Implements IMessageFilter
        Public Event UserIdle()

        Private Sub New()
        End Sub

        ' Starts a timer that raises the Idle event after the specified TimeOutDuration
        Public Sub New(TimeOutDuration As TimeSpan)
            SC = SynchronizationContext.Current
            ' The interval is in milliseconds, so a 15-minute TimeSpan gives 900000.
            tmr.Interval = TimeOutDuration.TotalMilliseconds
            tmr.Start()
        End Sub

        ' Resets the timer 
        Private Sub Reset()
            ' Stopping and then starting restarts the countdown from the full interval instead of
            ' continuing the elapsed time.
            tmr.Stop()
            tmr.Start()
        End Sub

        ' Raise the event when the time has elapsed
        Private WithEvents tmr As New Timers.Timer
        ''' <summary>
        ''' Runs on a thread-pool thread, and because a Timers.Timer repeats by default, it fires
        ''' again every interval while no activity resets it.
        ''' </summary>
        Private Sub tmr_Elapsed(sender As Object,
                                e As System.Timers.ElapsedEventArgs) _
                                Handles tmr.Elapsed
            ' Without a captured context there is no thread to marshal to, so UserIdle is never
            ' raised.
            If IsNothing(SC) Then
                Exit Sub
            End If
            SC.Post(AddressOf GuiSafeRaiseEvent, Nothing)

        End Sub
        Private Sub GuiSafeRaiseEvent()
            RaiseEvent UserIdle()
        End Sub

        ' listen to all windows messages
        Private Function IMessageFilter_PreFilterMessage(ByRef m As Message) _
                            As Boolean Implements IMessageFilter.PreFilterMessage
            Select Case m.Msg
                ' Only key presses, mouse movement and left or right button clicks count as
                ' activity, so wheel or other messages do not postpone the idle event.
                Case UserActivity.WM_KEYDOWN, UserActivity.WM_KEYUP, UserActivity.WM_SYSKEYDOWN, UserActivity.WM_SYSKEYUP,
                     UserActivity.WM_MOUSEMOVE,
                     UserActivity.WM_LBUTTONDOWN, UserActivity.WM_LBUTTONUP, UserActivity.WM_RBUTTONDOWN, UserActivity.WM_RBUTTONUP
                    Reset()
            End Select

            ' message is not consumed
            Return False
        End Function

        ' User activity constants
        Private Enum UserActivity
            WM_KEYDOWN = 256
            WM_KEYUP = 257
            WM_SYSKEYDOWN = 260
            WM_SYSKEYUP = 261
            WM_MOUSEMOVE = 512
            WM_LBUTTONDOWN = 513
            WM_LBUTTONUP = 514
            WM_RBUTTONDOWN = 516
            WM_RBUTTONUP = 517
        End Enum

        Private SC As SynchronizationContext
    End Class
    Private Sub SyncOnStart()
        Dim _SyncOfflinePos = New Global.Palladium.ViewModels.HelperClasses.SyncOfflinePos()
        Dim _frmProgressDialog As New frmProgressDialog
        _frmProgressDialog.Text = Application.ProductName
        _frmProgressDialog.lblStatus.Text = "Synchronizing data with server..."
        _frmProgressDialog.TopMost = False

        _frmProgressDialog.Show()
        Application.DoEvents()

        Dim _exception As Exception = Nothing
        ' Any exception from the sync is stored rather than thrown, because it cannot propagate
        ' out of the worker thread.
        Dim _thread As New System.Threading.Thread(
                Sub()
                    Try
                        _SyncOfflinePos.ApplyManualSync()
                    Catch ex As Exception
                        _exception = ex
                    End Try
                End Sub
                )
        _thread.SetApartmentState(ApartmentState.STA)
        _thread.Start()
        ' Polls the thread while pumping messages, so the progress dialog stays responsive without
        ' blocking on Join.
        Do Until Not _thread.IsAlive
            Application.DoEvents()
        Loop
        ' Rethrows the stored failure on the calling thread.
        If Not IsNothing(_exception) Then
            Throw _exception
        End If
        _frmProgressDialog.Close()
    End Sub
    Private Sub handelSessionTimeOut()
        Try
            IsSessionTimeOutScreenOpen = True
            Dim _vm As New SessionTimeoutLoginViewModel()
            Dim sessionLogin As System.Windows.Window = New SessionTimeoutLogin(_vm)
            sessionLogin.Topmost = True
            sessionLogin.ShowDialog()
            ' Choosing the company screen hides the landing page and ends the whole process with
            ' exit code 0.
            If _vm.IsOpenCompanyScreen Then
                If Not IsNothing(frmWPFLandingPage) Then
                    frmWPFLandingPage.Hide()
                End If
                Environment.Exit(0)
            End If
            IsSessionTimeOutScreenOpen = False
        Catch ex As Exception
            mSystemVariables.ErrorDialog.ShowDialog(ex, Me, False)
        End Try
    End Sub
    Private Sub frmMain_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' Any size change minimizes, removes from the taskbar and hides this form, so it never
        ' stays visible.
        Me.WindowState = FormWindowState.Minimized
        Me.ShowInTaskbar = False
        Me.Hide()
    End Sub

End Class
End Namespace
