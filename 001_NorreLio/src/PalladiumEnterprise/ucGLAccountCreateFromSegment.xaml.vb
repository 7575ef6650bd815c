' Shows the accounts the user picked in a segment-based account builder and lets them confirm or
' cancel. The caller passes segment details and the builder form to Open, which stores them and
' refreshes the view. The refresh creates a data layer, loads the account group choices and binds
' the grid to the builder's selected rows. Save and Cancel set Result and close the control.
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucGLAccountCreateFromSegment

    Dim parentForm As New Form

    Dim dataLayer As DAL
    ''' <summary>
    ''' Save sets this to True and Cancel to False before closing, so the caller reads it afterwards
    ''' to learn which button ended the dialog.
    ''' </summary>
    Public Result As Boolean = False
    Private segmentId As Integer
    Private segmentLength As Integer
    Private segmentFormat As Integer
    Private segmentName As String
    Private totalSegments As Integer

    ''' <summary>
    ''' Open replaces this with the caller's builder, so the grid binding needs Open to run first.
    ''' </summary>
    Dim frmAccountBuilderFromSegmentForm As New ucGLAccountBuilderFromSegment

    Private dicAssetClass As New Dictionary(Of Integer, String)
    Private dicLiabilityClass As New Dictionary(Of Integer, String)
    Private dicEquityClass As New Dictionary(Of Integer, String)
    Private dicRevenueClass As New Dictionary(Of Integer, String)
    Private dicExpenseClass As New Dictionary(Of Integer, String)

    ''' <summary>
    ''' Builds a new data layer on every refresh, then fills the grid. Any exception is shown in an
    ''' error dialog rather than passed up.
    ''' </summary>
    Private Sub RefreshForm()
        Me.dataLayer = New DAL(mSysVariables.PL_CurrentConnectionString)
        Try

            Me.FillAccountNumberGrid()
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    Private Sub FillAccountNumberGrid()
        Me.FillAccountGroup()
        ' The grid lists the rows selected in the builder's account grid, not data loaded here.
        Me.dgAccountNumbers.ItemsSource = frmAccountBuilderFromSegmentForm.dgAccountNumbers.SelectedItems
    End Sub

    Private Sub FillAccountGroup()
        Try
            Dim AccountGroupDic As New Dictionary(Of Integer, String)
            ' Keys 1 and 2 identify the two groups; each display text ends with its G or A letter.
            AccountGroupDic.Add(1, "Full Account (G)")
            AccountGroupDic.Add(2, "Sub Account (A)")
            Me.cboEditAccountGroup.ItemsSource = AccountGroupDic
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    Public Sub Open(ByVal intSegmentId As Integer, ByVal intSegmentLength As Integer, ByVal intSegmentFromat As Integer, ByVal strSegmentName As String, _
                    ByVal frmAccountBuilderFromSegment As ucGLAccountBuilderFromSegment, ByVal segmentTotals As Integer)
        Try
            segmentId = intSegmentId
            segmentLength = intSegmentLength
            segmentFormat = intSegmentFromat
            segmentName = strSegmentName
            totalSegments = segmentTotals
            ' This is assigned before RefreshForm, so the grid binds to the caller's builder
            ' rather than the default instance.
            frmAccountBuilderFromSegmentForm = frmAccountBuilderFromSegment
            Me.RefreshForm()
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try

    End Sub


    Private Sub UserControl_Loaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        ' A data layer is created on load as well, so one exists even before Open is called.
        Me.dataLayer = New DAL(mSysVariables.PL_CurrentConnectionString)
    End Sub

    Private Sub btnSave_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        If Not IsNothing(Me) Then
            Result = True
            Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        If Not IsNothing(Me) Then
            Result = False
            Me.Close()
        End If
    End Sub

End Class
End Namespace
