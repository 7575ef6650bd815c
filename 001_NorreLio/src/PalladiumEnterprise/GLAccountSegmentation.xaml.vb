' Keeps the format pickers and segment text boxes of a general-ledger account segmentation window
' consistent for up to ten segments. When a format combo box changes, the first segment is pinned
' to one choice, and any other segment that already has codes may only move within limits set by
' its stored format in objGLSegmentFormatSetup. After every format change the segment string is
' rebuilt and the length spinners are re-enabled or disabled. Editing any segment text box
' refreshes which setup buttons and format combo boxes are enabled.
Imports Palladium.DAL
Imports Palladium.Common

Namespace NorreLio.PalladiumEnterprise

    Partial Public Class ucGLAccountSegmentation
        Inherits System.Windows.Window

#Region " Class Level Declarations "











#End Region


        ''' <summary>
        ''' One handler serves all ten format combo boxes and tells them apart by control name, so
        ''' renaming a combo box in the markup silently drops it out of every branch below. Writing
        ''' SelectedIndex from inside this handler raises SelectionChanged again. The corrected
        ''' index always passes its own branch's check, so the re-entry stops after one extra pass,
        ''' and the rebuild calls at the end then run twice.
        ''' </summary>
        Private Sub cboFormat2_SelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles cboFormat10.SelectionChanged, cboFormat9.SelectionChanged, cboFormat8.SelectionChanged, cboFormat7.SelectionChanged, cboFormat6.SelectionChanged, cboFormat5.SelectionChanged, cboFormat4.SelectionChanged, cboFormat3.SelectionChanged, cboFormat2.SelectionChanged, cboFormat1.SelectionChanged

            ' DirectCast throws on a sender that is not a ComboBox instead of returning Nothing,
            ' so the Nothing test below only covers a null sender.
            Dim objComboBox As System.Windows.Controls.ComboBox = DirectCast(sender, System.Windows.Controls.ComboBox)

            If objComboBox IsNot Nothing Then

                ' Segment 1 accepts no choice but index 2. Picking index 0 resets it to 2, the
                ' re-raised event finds 2 already selected, and it goes on to the rebuild.
                If objComboBox.Name = "cboFormat1" Then
                    If objComboBox.SelectedIndex <> 2 Then
                        objComboBox.SelectedIndex = 2
                    End If
                ElseIf objComboBox.Name = "cboFormat2" Then

                    ' The same pattern repeats for segments 2 to 10, each with its own segment id
                    ' and intSegNFormat field. When the helper reports no codes for the segment,
                    ' every branch is skipped and any selection stands.
                    Dim blnCodesAvailable As Boolean = IsSegmentCodesAvailableFromSegmentId(2)
                    ' With codes present and a stored format of 0, index 2 is refused and falls
                    ' back to 0, while indexes 0 and 1 are kept.
                    If blnCodesAvailable AndAlso objGLSegmentFormatSetup.intSeg2Format = 0 Then
                        If objComboBox.SelectedIndex = 2 Then objComboBox.SelectedIndex = 0

                    ElseIf blnCodesAvailable AndAlso objGLSegmentFormatSetup.intSeg2Format = 1 Then
                        ' A stored format of 1 is the strictest case: only index 1 survives. For
                        ' example, choosing 2 resets to 1, and choosing 0 also resets to 1.
                        If objComboBox.SelectedIndex = 0 Or objComboBox.SelectedIndex = 2 Then objComboBox.SelectedIndex = 1
                    ElseIf blnCodesAvailable AndAlso objGLSegmentFormatSetup.intSeg2Format = 2 Then
                        ' A stored format of 2 refuses only index 0, so both 1 and 2 remain
                        ' selectable. A stored value outside 0 to 2 matches no branch and leaves
                        ' the selection unchanged.
                        If objComboBox.SelectedIndex = 0 Then objComboBox.SelectedIndex = 2
                    End If

                ElseIf objComboBox.Name = "cboFormat3" Then

                    ' Same rules for segment 3, read against intSeg3Format.
                    Dim blnCodesAvailable As Boolean = IsSegmentCodesAvailableFromSegmentId(3)
                    If blnCodesAvailable AndAlso objGLSegmentFormatSetup.intSeg3Format = 0 Then
                        If objComboBox.SelectedIndex = 2 Then objComboBox.SelectedIndex = 0
                    ElseIf blnCodesAvailable AndAlso objGLSegmentFormatSetup.intSeg3Format = 1 Then
                        If objComboBox.SelectedIndex = 0 Or objComboBox.SelectedIndex = 2 Then objComboBox.SelectedIndex = 1
                    ElseIf blnCodesAvailable AndAlso objGLSegmentFormatSetup.intSeg3Format = 2 Then
                        If objComboBox.SelectedIndex = 0 Then objComboBox.SelectedIndex = 2
                    End If

                ElseIf objComboBox.Name = "cboFormat4" Then

                    Dim blnCodesAvailable As Boolean = IsSegmentCodesAvailableFromSegmentId(4)
                    If blnCodesAvailable AndAlso objGLSegmentFormatSetup.intSeg4Format = 0 Then
                        If objComboBox.SelectedIndex = 2 Then objComboBox.SelectedIndex = 0
                    ElseIf blnCodesAvailable AndAlso objGLSegmentFormatSetup.intSeg4Format = 1 Then
                        If objComboBox.SelectedIndex = 0 Or objComboBox.SelectedIndex = 2 Then objComboBox.SelectedIndex = 1
                    ElseIf blnCodesAvailable AndAlso objGLSegmentFormatSetup.intSeg4Format = 2 Then
                        If objComboBox.SelectedIndex = 0 Then objComboBox.SelectedIndex = 2
                    End If

                ElseIf objComboBox.Name = "cboFormat5" Then

                    Dim blnCodesAvailable As Boolean = IsSegmentCodesAvailableFromSegmentId(5)
                    If blnCodesAvailable AndAlso objGLSegmentFormatSetup.intSeg5Format = 0 Then
                        If objComboBox.SelectedIndex = 2 Then objComboBox.SelectedIndex = 0
                    ElseIf blnCodesAvailable AndAlso objGLSegmentFormatSetup.intSeg5Format = 1 Then
                        If objComboBox.SelectedIndex = 0 Or objComboBox.SelectedIndex = 2 Then objComboBox.SelectedIndex = 1
                    ElseIf blnCodesAvailable AndAlso objGLSegmentFormatSetup.intSeg5Format = 2 Then
                        If objComboBox.SelectedIndex = 0 Then objComboBox.SelectedIndex = 2
                    End If

                ElseIf objComboBox.Name = "cboFormat6" Then

                    Dim blnCodesAvailable As Boolean = IsSegmentCodesAvailableFromSegmentId(6)
                    If blnCodesAvailable AndAlso objGLSegmentFormatSetup.intSeg6Format = 0 Then
                        If objComboBox.SelectedIndex = 2 Then objComboBox.SelectedIndex = 0
                    ElseIf blnCodesAvailable AndAlso objGLSegmentFormatSetup.intSeg6Format = 1 Then
                        If objComboBox.SelectedIndex = 0 Or objComboBox.SelectedIndex = 2 Then objComboBox.SelectedIndex = 1
                    ElseIf blnCodesAvailable AndAlso objGLSegmentFormatSetup.intSeg6Format = 2 Then
                        If objComboBox.SelectedIndex = 0 Then objComboBox.SelectedIndex = 2
                    End If

                ElseIf objComboBox.Name = "cboFormat7" Then

                    Dim blnCodesAvailable As Boolean = IsSegmentCodesAvailableFromSegmentId(7)
                    If blnCodesAvailable AndAlso objGLSegmentFormatSetup.intSeg7Format = 0 Then
                        If objComboBox.SelectedIndex = 2 Then objComboBox.SelectedIndex = 0
                    ElseIf blnCodesAvailable AndAlso objGLSegmentFormatSetup.intSeg7Format = 1 Then
                        If objComboBox.SelectedIndex = 0 Or objComboBox.SelectedIndex = 2 Then objComboBox.SelectedIndex = 1
                    ElseIf blnCodesAvailable AndAlso objGLSegmentFormatSetup.intSeg7Format = 2 Then
                        If objComboBox.SelectedIndex = 0 Then objComboBox.SelectedIndex = 2
                    End If

                ElseIf objComboBox.Name = "cboFormat8" Then

                    Dim blnCodesAvailable As Boolean = IsSegmentCodesAvailableFromSegmentId(8)
                    If blnCodesAvailable AndAlso objGLSegmentFormatSetup.intSeg8Format = 0 Then
                        If objComboBox.SelectedIndex = 2 Then objComboBox.SelectedIndex = 0
                    ElseIf blnCodesAvailable AndAlso objGLSegmentFormatSetup.intSeg8Format = 1 Then
                        If objComboBox.SelectedIndex = 0 Or objComboBox.SelectedIndex = 2 Then objComboBox.SelectedIndex = 1
                    ElseIf blnCodesAvailable AndAlso objGLSegmentFormatSetup.intSeg8Format = 2 Then
                        If objComboBox.SelectedIndex = 0 Then objComboBox.SelectedIndex = 2
                    End If

                ElseIf objComboBox.Name = "cboFormat9" Then

                    Dim blnCodesAvailable As Boolean = IsSegmentCodesAvailableFromSegmentId(9)
                    If blnCodesAvailable AndAlso objGLSegmentFormatSetup.intSeg9Format = 0 Then
                        If objComboBox.SelectedIndex = 2 Then objComboBox.SelectedIndex = 0
                    ElseIf blnCodesAvailable AndAlso objGLSegmentFormatSetup.intSeg9Format = 1 Then
                        If objComboBox.SelectedIndex = 0 Or objComboBox.SelectedIndex = 2 Then objComboBox.SelectedIndex = 1
                    ElseIf blnCodesAvailable AndAlso objGLSegmentFormatSetup.intSeg9Format = 2 Then
                        If objComboBox.SelectedIndex = 0 Then objComboBox.SelectedIndex = 2
                    End If

                ElseIf objComboBox.Name = "cboFormat10" Then

                    Dim blnCodesAvailable As Boolean = IsSegmentCodesAvailableFromSegmentId(10)
                    ' Segment 10 follows the identical three-way rule as segments 2 to 9; changes
                    ' to the rule have to be copied into all nine blocks.
                    If blnCodesAvailable AndAlso objGLSegmentFormatSetup.intSeg10Format = 0 Then
                        If objComboBox.SelectedIndex = 2 Then objComboBox.SelectedIndex = 0
                    ElseIf blnCodesAvailable AndAlso objGLSegmentFormatSetup.intSeg10Format = 1 Then
                        If objComboBox.SelectedIndex = 0 Or objComboBox.SelectedIndex = 2 Then objComboBox.SelectedIndex = 1
                    ElseIf blnCodesAvailable AndAlso objGLSegmentFormatSetup.intSeg10Format = 2 Then
                        If objComboBox.SelectedIndex = 0 Then objComboBox.SelectedIndex = 2
                    End If

                End If

            End If

            ' These run after the correction above, even when no branch matched, so the rebuilt
            ' segment string and the spinner states always reflect the final selected index rather
            ' than the one the user clicked.
            GLSegmentStringBuild()
            ' Spinner enabling is recomputed from the current combo selections, so it must follow
            ' any forced index change made above.
            EnableDisableSegmentLenghtNumericUpDowns()

        End Sub

        ''' <summary>
        ''' Shared by all ten segment text boxes. Every keystroke, including clearing a box to
        ''' empty, re-evaluates the setup buttons first and then the format combo boxes.
        ''' </summary>
        Private Sub txtSegment1_TextChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.TextChangedEventArgs) Handles txtSegment1.TextChanged, txtSegment2.TextChanged, txtSegment3.TextChanged, txtSegment4.TextChanged, txtSegment5.TextChanged, txtSegment6.TextChanged, txtSegment7.TextChanged, txtSegment8.TextChanged, txtSegment9.TextChanged, txtSegment10.TextChanged

            EnableDisableGLSegmentSetupsButtons()
            EnableDisableSegmentFormatComboboxs()

        End Sub

    End Class
End Namespace
