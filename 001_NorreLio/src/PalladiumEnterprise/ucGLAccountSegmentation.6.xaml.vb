' Handles the check and uncheck events of segment checkboxes 2 to 5 of the GL account segmentation
' window, so that segments are switched on strictly in order. Each handler first refuses to
' uncheck its segment while any later segment is checked. It then asks
' IsSegmentCodesAvailableFromSegmentId whether codes exist for the segment, and reads the stored
' segment name from objGLSegmentFormatSetup. Unchecking is blocked with a message when both are
' present; otherwise the segment's name, format and length are cleared and the later checkboxes
' are disabled. Checking a segment enables the next checkbox, which chains the setup forward one
' segment at a time.
#Region "Imports"

Imports Palladium.DAL
Imports Palladium.BusinessService
Imports Palladium.Entities
Imports Palladium.Common

#End Region

Namespace NorreLio.PalladiumEnterprise

    Partial Public Class ucGLAccountSegmentation
        Inherits System.Windows.Window

#Region "Variables"

#End Region
#Region "Methods"

        ''' <summary>
        ''' Runs for both Checked and Unchecked, and reads the new state from chkSegment2.IsChecked
        ''' rather than from the event args, so one body serves both directions.
        ''' </summary>
        Private Sub chkSegment2_Checked(sender As Object, e As System.Windows.RoutedEventArgs) Handles chkSegment2.Checked, chkSegment2.Unchecked

            Dim blnChildHasValue As Boolean

            ' A segment cannot be turned off while any later segment is on. Setting IsChecked back
            ' to True raises Checked, so this handler runs again in the checked state. That second
            ' run re-enables txtSegment2 and chkSegment3 through the code below.
            If chkSegment2.IsChecked = False Then
                If chkSegment3.IsChecked = True Or chkSegment4.IsChecked = True Or chkSegment5.IsChecked = True Or chkSegment6.IsChecked = True Or chkSegment7.IsChecked = True Or chkSegment8.IsChecked = True Or chkSegment9.IsChecked = True Or chkSegment10.IsChecked = True Then
                    chkSegment2.IsChecked = True
                    Exit Sub
                End If
            End If

            ' Segment id 2 is passed here, and the result steers every branch that follows.
            blnChildHasValue = IsSegmentCodesAvailableFromSegmentId(2)

            ' Removal is refused only when codes exist and the stored setup already names the
            ' segment. For example, if codes exist and strSeg2Name holds four characters, the
            ' message shows and the box is rechecked. That recheck raises Checked and runs the
            ' handler once more.
            If chkSegment2.IsChecked = False AndAlso blnChildHasValue AndAlso objGLSegmentFormatSetup.strSeg2Name.Length > 0 Then
                System.Windows.MessageBox.Show("You cannot remove this segment because it is already used.", _
                                System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
                chkSegment2.IsChecked = True
            Else
                ' Codes exist but the stored name is empty, so the segment is reset as if unused.
                ' Its name box, format selection and length are cleared, and every later checkbox
                ' is disabled.
                If chkSegment2.IsChecked = False AndAlso blnChildHasValue AndAlso objGLSegmentFormatSetup.strSeg2Name.Length <= 0 Then
                    txtSegment2.Text = String.Empty
                    cboFormat2.SelectedIndex = -1
                    nudLength2.Value = 0
                    chkSegment3.IsEnabled = False
                    chkSegment4.IsEnabled = False
                    chkSegment5.IsEnabled = False
                    chkSegment6.IsEnabled = False
                    chkSegment7.IsEnabled = False
                    chkSegment8.IsEnabled = False
                    chkSegment9.IsEnabled = False
                    chkSegment10.IsEnabled = False
                End If

                ' The name box is editable only while its segment is checked.
                txtSegment2.IsEnabled = chkSegment2.IsChecked

                ' Branch order matters. The first two tests cover the case where no codes exist.
                ' The last two run only when codes exist and removal was allowed. There, checking
                ' enables chkSegment3, and unchecking disables only chkSegment3 because the block
                ' above already disabled the rest.
                If chkSegment2.IsChecked = True AndAlso blnChildHasValue = False Then
                    chkSegment3.IsEnabled = True
                ElseIf chkSegment2.IsChecked = False AndAlso blnChildHasValue = False Then
                    txtSegment2.Text = String.Empty
                    cboFormat2.SelectedIndex = -1
                    nudLength2.Value = 0
                    chkSegment3.IsEnabled = False
                    chkSegment4.IsEnabled = False
                    chkSegment5.IsEnabled = False
                    chkSegment6.IsEnabled = False
                    chkSegment7.IsEnabled = False
                    chkSegment8.IsEnabled = False
                    chkSegment9.IsEnabled = False
                    chkSegment10.IsEnabled = False
                ElseIf chkSegment2.IsChecked = True Then
                    chkSegment3.IsEnabled = True
                ElseIf chkSegment2.IsChecked = False Then
                    chkSegment3.IsEnabled = False
                End If
            End If

        End Sub
        ''' <summary>
        ''' Applies the segment 2 rules shifted by one place. Segments 4 to 10 block unchecking,
        ''' codes are looked up for id 3, strSeg3Name decides refusal, and chkSegment4 is the box
        ''' that gets enabled next.
        ''' </summary>
        Private Sub chkSegment3_Checked(sender As Object, e As System.Windows.RoutedEventArgs) Handles chkSegment3.Checked, chkSegment3.Unchecked

            Dim blnChildHasValue As Boolean

            If chkSegment3.IsChecked = False Then
                If chkSegment4.IsChecked = True Or chkSegment5.IsChecked = True Or chkSegment6.IsChecked = True Or chkSegment7.IsChecked = True Or chkSegment8.IsChecked = True Or chkSegment9.IsChecked = True Or chkSegment10.IsChecked = True Then
                    ' Rechecking raises Checked and reruns this handler, which re-enables
                    ' txtSegment3 and chkSegment4.
                    chkSegment3.IsChecked = True
                    Exit Sub
                End If
            End If

            blnChildHasValue = IsSegmentCodesAvailableFromSegmentId(3)

            ' Refusal needs both stored codes and a non-empty strSeg3Name. With codes but no
            ' stored name, the reset in the next block runs instead.
            If chkSegment3.IsChecked = False AndAlso blnChildHasValue AndAlso objGLSegmentFormatSetup.strSeg3Name.Length > 0 Then
                System.Windows.MessageBox.Show("You cannot remove this segment because it is already used.", _
                                System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
                chkSegment3.IsChecked = True
            Else
                If chkSegment3.IsChecked = False AndAlso blnChildHasValue AndAlso objGLSegmentFormatSetup.strSeg3Name.Length <= 0 Then
                    txtSegment3.Text = String.Empty
                    cboFormat3.SelectedIndex = -1
                    nudLength3.Value = 0
                    chkSegment4.IsEnabled = False
                    chkSegment5.IsEnabled = False
                    chkSegment6.IsEnabled = False
                    chkSegment7.IsEnabled = False
                    chkSegment8.IsEnabled = False
                    chkSegment9.IsEnabled = False
                    chkSegment10.IsEnabled = False
                End If

                txtSegment3.IsEnabled = chkSegment3.IsChecked

                ' When segment 3 is checked, chkSegment4 is enabled whether or not codes exist;
                ' the two True branches differ only in their test.
                If chkSegment3.IsChecked = True AndAlso blnChildHasValue = False Then
                    chkSegment4.IsEnabled = True
                ElseIf chkSegment3.IsChecked = False AndAlso blnChildHasValue = False Then
                    txtSegment3.Text = String.Empty
                    cboFormat3.SelectedIndex = -1
                    nudLength3.Value = 0
                    chkSegment4.IsEnabled = False
                    chkSegment5.IsEnabled = False
                    chkSegment6.IsEnabled = False
                    chkSegment7.IsEnabled = False
                    chkSegment8.IsEnabled = False
                    chkSegment9.IsEnabled = False
                    chkSegment10.IsEnabled = False
                ElseIf chkSegment3.IsChecked = True Then
                    chkSegment4.IsEnabled = True
                ElseIf chkSegment3.IsChecked = False Then
                    chkSegment4.IsEnabled = False
                End If
            End If

        End Sub
        ''' <summary>
        ''' Applies the same pattern for segment 4. Segments 5 to 10 block unchecking, id 4 and
        ''' strSeg4Name decide refusal, and chkSegment5 is the next box.
        ''' </summary>
        Private Sub chkSegment4_Checked(sender As Object, e As System.Windows.RoutedEventArgs) Handles chkSegment4.Checked, chkSegment4.Unchecked

            Dim blnChildHasValue As Boolean

            If chkSegment4.IsChecked = False Then
                If chkSegment5.IsChecked = True Or chkSegment6.IsChecked = True Or chkSegment7.IsChecked = True Or chkSegment8.IsChecked = True Or chkSegment9.IsChecked = True Or chkSegment10.IsChecked = True Then
                    ' Restoring the check raises Checked, and the rerun re-enables txtSegment4 and
                    ' chkSegment5.
                    chkSegment4.IsChecked = True
                    Exit Sub
                End If
            End If

            blnChildHasValue = IsSegmentCodesAvailableFromSegmentId(4)

            If chkSegment4.IsChecked = False AndAlso blnChildHasValue AndAlso objGLSegmentFormatSetup.strSeg4Name.Length > 0 Then
                System.Windows.MessageBox.Show("You cannot remove this segment because it is already used.", _
                             System.Windows.Forms.Application.ProductName, _
                             System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
                chkSegment4.IsChecked = True
            Else
                ' Codes exist while strSeg4Name is empty, so segment 4 is cleared and segments 5
                ' to 10 are disabled.
                If chkSegment4.IsChecked = False AndAlso blnChildHasValue AndAlso objGLSegmentFormatSetup.strSeg4Name.Length <= 0 Then
                    txtSegment4.Text = String.Empty
                    cboFormat4.SelectedIndex = -1
                    nudLength4.Value = 0
                    chkSegment5.IsEnabled = False
                    chkSegment6.IsEnabled = False
                    chkSegment7.IsEnabled = False
                    chkSegment8.IsEnabled = False
                    chkSegment9.IsEnabled = False
                    chkSegment10.IsEnabled = False
                End If

                txtSegment4.IsEnabled = chkSegment4.IsChecked

                ' Only chkSegment5 is enabled on check; checkboxes further along become available
                ' as each one is checked in turn.
                If chkSegment4.IsChecked = True AndAlso blnChildHasValue = False Then
                    chkSegment5.IsEnabled = True
                ElseIf chkSegment4.IsChecked = False AndAlso blnChildHasValue = False Then
                    txtSegment4.Text = String.Empty
                    cboFormat4.SelectedIndex = -1
                    nudLength4.Value = 0
                    chkSegment5.IsEnabled = False
                    chkSegment6.IsEnabled = False
                    chkSegment7.IsEnabled = False
                    chkSegment8.IsEnabled = False
                    chkSegment9.IsEnabled = False
                    chkSegment10.IsEnabled = False
                ElseIf chkSegment4.IsChecked = True Then
                    chkSegment5.IsEnabled = True
                ElseIf chkSegment4.IsChecked = False Then
                    chkSegment5.IsEnabled = False
                End If
            End If

        End Sub
        ''' <summary>
        ''' Applies the same pattern for segment 5. Only segments 6 to 10 block unchecking, id 5 and
        ''' strSeg5Name decide refusal, and chkSegment6 is the next box.
        ''' </summary>
        Private Sub chkSegment5_Checked(sender As Object, e As System.Windows.RoutedEventArgs) Handles chkSegment5.Checked, chkSegment5.Unchecked

            Dim blnChildHasValue As Boolean

            If chkSegment5.IsChecked = False Then
                If chkSegment6.IsChecked = True Or chkSegment7.IsChecked = True Or chkSegment8.IsChecked = True Or chkSegment9.IsChecked = True Or chkSegment10.IsChecked = True Then
                    chkSegment5.IsChecked = True
                    Exit Sub
                End If
            End If

            blnChildHasValue = IsSegmentCodesAvailableFromSegmentId(5)

            ' For example, if codes exist for segment 5 and strSeg5Name is non-empty, unchecking
            ' shows the message and the box is rechecked. That raises Checked and reruns this
            ' handler.
            If chkSegment5.IsChecked = False AndAlso blnChildHasValue AndAlso objGLSegmentFormatSetup.strSeg5Name.Length > 0 Then
                System.Windows.MessageBox.Show("You cannot remove this segment because it is already used.", _
                                System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
                chkSegment5.IsChecked = True
            Else
                ' A stored name of length zero with existing codes falls through to the reset.
                ' Name, format and length are cleared, and segments 6 to 10 are disabled.
                If chkSegment5.IsChecked = False AndAlso blnChildHasValue AndAlso objGLSegmentFormatSetup.strSeg5Name.Length <= 0 Then
                    txtSegment5.Text = String.Empty
                    cboFormat5.SelectedIndex = -1
                    nudLength5.Value = 0
                    chkSegment6.IsEnabled = False
                    chkSegment7.IsEnabled = False
                    chkSegment8.IsEnabled = False
                    chkSegment9.IsEnabled = False
                    chkSegment10.IsEnabled = False
                End If

                txtSegment5.IsEnabled = chkSegment5.IsChecked

                ' Checking enables chkSegment6 in both the codes and no-codes cases.
                If chkSegment5.IsChecked = True AndAlso blnChildHasValue = False Then
                    chkSegment6.IsEnabled = True
                ElseIf chkSegment5.IsChecked = False AndAlso blnChildHasValue = False Then
                    txtSegment5.Text = String.Empty
                    cboFormat5.SelectedIndex = -1
                    nudLength5.Value = 0
                    chkSegment6.IsEnabled = False
                    chkSegment7.IsEnabled = False
                    chkSegment8.IsEnabled = False
                    chkSegment9.IsEnabled = False
                    chkSegment10.IsEnabled = False
                ElseIf chkSegment5.IsChecked = True Then
                    chkSegment6.IsEnabled = True
                ElseIf chkSegment5.IsChecked = False Then
                    ' Reached only when codes exist and removal was allowed. The earlier block has
                    ' already disabled segments 6 to 10, so this line repeats the disable for
                    ' chkSegment6.
                    chkSegment6.IsEnabled = False
                End If
            End If

        End Sub

#End Region

    End Class

End Namespace
