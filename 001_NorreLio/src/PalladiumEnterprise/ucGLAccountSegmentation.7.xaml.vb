' Keeps the GL account segments 6 through 10 consistent as their check boxes change, and rebuilds
' the segment string when any of the ten segment lengths changes. The checked segments must form
' an unbroken run from 6 upward: a segment cannot be unchecked while a later one is checked, and a
' checked segment enables only the next check box. Unchecking is refused with a message when
' IsSegmentCodesAvailableFromSegmentId returns True for that segment and its saved name on
' objGLSegmentFormatSetup is non-empty. Otherwise unchecking clears the segment's name, format and
' length. The length handler rebuilds the string before it updates the setup buttons.
Option Explicit On
Option Strict On

Imports Palladium.DAL
Imports System.Windows

Namespace NorreLio.PalladiumEnterprise

    '11/23/2023  GL-146    Added GL Account Segmentation Window

    Partial Public Class ucGLAccountSegmentation
        Inherits System.Windows.Window

        ''' <summary>
        ''' Runs on both Checked and Unchecked, so every state change of segment 6 passes through
        ''' here; segments 7 to 9 use the same handler shape, each guarding against the segments
        ''' after it.
        ''' </summary>
        Private Sub chkSegment6_Checked(sender As Object, e As RoutedEventArgs) Handles chkSegment6.Checked, chkSegment6.Unchecked

            ' Unchecking 6 while any of 7 to 10 is still checked would leave a gap in the run, so
            ' the box is set back to checked and this call ends; for example, with 6 and 8
            ' checked, unchecking 6 is undone here.
            If chkSegment6.IsChecked = False Then
                If chkSegment7.IsChecked = True Or chkSegment8.IsChecked = True Or chkSegment9.IsChecked = True Or chkSegment10.IsChecked = True Then
                    ' Setting IsChecked back to True raises Checked, which re-enters this handler
                    ' with the box checked, so that nested call re-enables txtSegment6 and
                    ' chkSegment7 before the Exit Sub below.
                    chkSegment6.IsChecked = True
                    Exit Sub
                End If
            End If

            ' Called after the gap guard, so the lookup is made only for a change that is allowed
            ' to proceed.
            Dim blnGLSegmentCodes As Boolean = IsSegmentCodesAvailableFromSegmentId(6)

            ' A segment whose lookup returned True and whose saved name is non-empty cannot be
            ' removed; forcing the box back to checked again re-enters this handler as a Checked
            ' event.
            If chkSegment6.IsChecked = False And blnGLSegmentCodes = True And objGLSegmentFormatSetup.strSeg6Name.Length > 0 Then
                System.Windows.MessageBox.Show("You cannot remove this segment because it is already used.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                chkSegment6.IsChecked = True
            Else
                ' Lookup True but no saved name: the segment's fields are cleared and every later
                ' box is disabled, then execution continues into the shared tail below.
                If chkSegment6.IsChecked = False And blnGLSegmentCodes = True And objGLSegmentFormatSetup.strSeg6Name.Length <= 0 Then
                    txtSegment6.Text = String.Empty
                    cboFormat6.SelectedIndex = -1
                    nudLength6.Value = 0

                    chkSegment7.IsEnabled = False
                    chkSegment8.IsEnabled = False
                    chkSegment9.IsEnabled = False
                    chkSegment10.IsEnabled = False
                End If

                ' The name text box follows the check state on every path that is not refused.
                txtSegment6.IsEnabled = chkSegment6.IsChecked.Value

                ' With the lookup False, a checked segment enables only the next box, while an
                ' unchecked one is cleared and all later boxes are disabled.
                If chkSegment6.IsChecked = True And blnGLSegmentCodes = False Then
                    chkSegment7.IsEnabled = True
                ElseIf chkSegment6.IsChecked = False And blnGLSegmentCodes = False Then
                    txtSegment6.Text = String.Empty
                    cboFormat6.SelectedIndex = -1
                    nudLength6.Value = 0

                    chkSegment7.IsEnabled = False
                    chkSegment8.IsEnabled = False
                    chkSegment9.IsEnabled = False
                    chkSegment10.IsEnabled = False
                ElseIf chkSegment6.IsChecked = True Then
                    chkSegment7.IsEnabled = True
                ElseIf chkSegment6.IsChecked <> True Then
                    chkSegment7.IsEnabled = False
                End If
            End If

        End Sub

        ''' <summary>
        ''' Same rules as segment 6, shifted by one: unchecking is reverted while 8, 9 or 10 is
        ''' checked, and a checked 7 enables only chkSegment8.
        ''' </summary>
        Private Sub chkSegment7_Checked(sender As Object, e As RoutedEventArgs) Handles chkSegment7.Checked, chkSegment7.Unchecked

            If chkSegment7.IsChecked = False Then
                If chkSegment8.IsChecked = True Or chkSegment9.IsChecked = True Or chkSegment10.IsChecked = True Then
                    chkSegment7.IsChecked = True
                    Exit Sub
                End If
            End If

            Dim blnGLSegmentCodes As Boolean = IsSegmentCodesAvailableFromSegmentId(7)

            If chkSegment7.IsChecked = False And blnGLSegmentCodes = True And objGLSegmentFormatSetup.strSeg7Name.Length > 0 Then
                System.Windows.MessageBox.Show("You cannot remove this segment because it is already used.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                chkSegment7.IsChecked = True
            Else
                If chkSegment7.IsChecked = False And blnGLSegmentCodes = True And objGLSegmentFormatSetup.strSeg7Name.Length <= 0 Then
                    txtSegment7.Text = String.Empty
                    cboFormat7.SelectedIndex = -1
                    nudLength7.Value = 0

                    chkSegment8.IsEnabled = False
                    chkSegment9.IsEnabled = False
                    chkSegment10.IsEnabled = False
                End If

                txtSegment7.IsEnabled = chkSegment7.IsChecked.Value

                If chkSegment7.IsChecked = True And blnGLSegmentCodes = False Then
                    chkSegment8.IsEnabled = True
                ElseIf chkSegment7.IsChecked = False And blnGLSegmentCodes = False Then
                    txtSegment7.Text = String.Empty
                    cboFormat7.SelectedIndex = -1
                    nudLength7.Value = 0

                    chkSegment8.IsEnabled = False
                    chkSegment9.IsEnabled = False
                    chkSegment10.IsEnabled = False
                ElseIf chkSegment7.IsChecked = True Then
                    chkSegment8.IsEnabled = True
                ElseIf chkSegment7.IsChecked <> True Then
                    chkSegment8.IsEnabled = False
                End If
            End If

        End Sub

        ''' <summary>
        ''' Same rules for segment 8, guarded by 9 and 10, and enabling chkSegment9 when checked.
        ''' </summary>
        Private Sub chkSegment8_Checked(sender As Object, e As RoutedEventArgs) Handles chkSegment8.Checked, chkSegment8.Unchecked

            If chkSegment8.IsChecked = False Then
                If chkSegment9.IsChecked = True Or chkSegment10.IsChecked = True Then
                    chkSegment8.IsChecked = True
                    Exit Sub
                End If
            End If

            Dim blnGLSegmentCodes As Boolean = IsSegmentCodesAvailableFromSegmentId(8)

            If chkSegment8.IsChecked = False And blnGLSegmentCodes = True And objGLSegmentFormatSetup.strSeg8Name.Length > 0 Then
                System.Windows.MessageBox.Show("You cannot remove this segment because it is already used.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                chkSegment8.IsChecked = True
            Else
                If chkSegment8.IsChecked = False And blnGLSegmentCodes = True And objGLSegmentFormatSetup.strSeg8Name.Length <= 0 Then
                    txtSegment8.Text = String.Empty
                    cboFormat8.SelectedIndex = -1
                    nudLength8.Value = 0

                    chkSegment9.IsEnabled = False
                    chkSegment10.IsEnabled = False
                End If

                txtSegment8.IsEnabled = chkSegment8.IsChecked.Value

                If chkSegment8.IsChecked = True And blnGLSegmentCodes = False Then
                    chkSegment9.IsEnabled = True
                ElseIf chkSegment8.IsChecked = False And blnGLSegmentCodes = False Then
                    txtSegment8.Text = String.Empty
                    cboFormat8.SelectedIndex = -1
                    nudLength8.Value = 0

                    chkSegment9.IsEnabled = False
                    chkSegment10.IsEnabled = False
                ElseIf chkSegment8.IsChecked = True Then
                    chkSegment9.IsEnabled = True
                ElseIf chkSegment8.IsChecked <> True Then
                    chkSegment9.IsEnabled = False
                End If
            End If

        End Sub

        ''' <summary>
        ''' Same rules for segment 9, where only segment 10 can block the uncheck and only
        ''' chkSegment10 is enabled or disabled.
        ''' </summary>
        Private Sub chkSegment9_Checked(sender As Object, e As RoutedEventArgs) Handles chkSegment9.Checked, chkSegment9.Unchecked

            If chkSegment9.IsChecked = False Then
                If chkSegment10.IsChecked = True Then
                    chkSegment9.IsChecked = True
                    Exit Sub
                End If
            End If

            Dim blnGLSegmentCodes As Boolean = IsSegmentCodesAvailableFromSegmentId(9)

            If chkSegment9.IsChecked = False And blnGLSegmentCodes = True And objGLSegmentFormatSetup.strSeg9Name.Length > 0 Then
                System.Windows.MessageBox.Show("You cannot remove this segment because it is already used.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                chkSegment9.IsChecked = True
            Else
                If chkSegment9.IsChecked = False And blnGLSegmentCodes = True And objGLSegmentFormatSetup.strSeg9Name.Length <= 0 Then
                    txtSegment9.Text = String.Empty
                    cboFormat9.SelectedIndex = -1
                    nudLength9.Value = 0

                    chkSegment10.IsEnabled = False
                End If

                txtSegment9.IsEnabled = chkSegment9.IsChecked.Value

                If chkSegment9.IsChecked = True And blnGLSegmentCodes = False Then
                    chkSegment10.IsEnabled = True
                ElseIf chkSegment9.IsChecked = False And blnGLSegmentCodes = False Then
                    txtSegment9.Text = String.Empty
                    cboFormat9.SelectedIndex = -1
                    nudLength9.Value = 0

                    chkSegment10.IsEnabled = False
                ElseIf chkSegment9.IsChecked = True Then
                    chkSegment10.IsEnabled = True
                ElseIf chkSegment9.IsChecked <> True Then
                    chkSegment10.IsEnabled = False
                End If
            End If

        End Sub

        ''' <summary>
        ''' Segment 10 is last, so there is no later box to guard against or to enable; only the
        ''' in-use refusal and the clearing of its own fields remain.
        ''' </summary>
        Private Sub chkSegment10_Checked(sender As Object, e As RoutedEventArgs) Handles chkSegment10.Checked, chkSegment10.Unchecked

            Dim blnGLSegmentCodes As Boolean = IsSegmentCodesAvailableFromSegmentId(10)

            ' Refusal needs the lookup True and a non-empty saved name; setting the box back to
            ' checked re-raises Checked, and the nested run enables txtSegment10.
            If chkSegment10.IsChecked = False And blnGLSegmentCodes = True And objGLSegmentFormatSetup.strSeg10Name.Length > 0 Then
                System.Windows.MessageBox.Show("You cannot remove this segment because it is already used.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                chkSegment10.IsChecked = True
            Else
                If chkSegment10.IsChecked = False And blnGLSegmentCodes = True And objGLSegmentFormatSetup.strSeg10Name.Length <= 0 Then
                    txtSegment10.Text = String.Empty
                    cboFormat10.SelectedIndex = -1
                    nudLength10.Value = 0
                End If

                txtSegment10.IsEnabled = chkSegment10.IsChecked.Value

                ' With the lookup False an unchecked segment 10 is cleared too, so an uncheck that
                ' is not refused always ends with an empty name, no format and length 0.
                If chkSegment10.IsChecked = False And blnGLSegmentCodes = False Then
                    txtSegment10.Text = String.Empty
                    cboFormat10.SelectedIndex = -1
                    nudLength10.Value = 0
                End If
            End If

        End Sub

        ''' <summary>
        ''' Shared by all ten length editors, so a length change on any segment rebuilds the segment
        ''' string; this includes a reset to 0 by the checkbox handlers, when that reset raises this
        ''' event.
        ''' </summary>
        Private Sub nudLength1_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs) Handles nudLength1.EditValueChanged, nudLength2.EditValueChanged, nudLength3.EditValueChanged, nudLength4.EditValueChanged, nudLength5.EditValueChanged, nudLength6.EditValueChanged, nudLength7.EditValueChanged, nudLength8.EditValueChanged, nudLength9.EditValueChanged, nudLength10.EditValueChanged
            ' The string is rebuilt before EnableDisableGLSegmentSetupsButtons runs, so the button
            ' state is set after the rebuild for the same change.
            GLSegmentStringBuild()
            EnableDisableGLSegmentSetupsButtons()
        End Sub

    End Class

End Namespace
