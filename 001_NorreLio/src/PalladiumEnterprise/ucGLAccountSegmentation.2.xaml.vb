' Builds a general ledger account segmentation pattern from ten rows of controls, each with an
' enable checkbox, name box, format combo and length spinner. It also validates that pattern and
' saves it through a data layer. GLSegmentStringBuild passes every row's flag, format index and
' length to GetGLAccountSegmentStringBuild, shows the result and its length, then calls
' CheckBuildLength(False) to enforce the 30-character cap. The enable/disable routines gate the
' controls in a chain: check a row, give it a name, pick a format, then set a length. The two
' UpdateGLSegmentFormatSetup overloads copy the same controls into a GLSegmentFormatSetup object,
' save it, then refresh the segment count; one reports errors itself and the other hands them to a
' caller that owns the connection and transaction.
Imports System.Data.SqlClient
Imports Palladium.DAL
Imports Palladium.Entities
Imports Palladium.Views
Imports Palladium.ViewModels
Imports Palladium.Controls
Imports NorreLio.Palladium.Common.GeneralLedger
Imports NorreLio.Palladium.Common.SystemVariables
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucGLAccountSegmentation
    Inherits System.Windows.Window

#Region " Methods: Build GL Account Segmentation "

    ''' <summary>
    ''' Recomputes the segment string shown in txtSegmentString, so it must run after any change to
    ''' a row's checkbox, format or length if the display, character count and 30-character check
    ''' are to stay current.
    ''' </summary>
    Private Sub GLSegmentStringBuild()
        ' Arguments go in triples per segment, 1 through 10: enabled flag, format SelectedIndex
        ' (-1 when nothing is picked) and length converted to Integer. IsChecked is a nullable
        ' Boolean, and .Value needs it to hold True or False.
        txtSegmentString.Text = GetGLAccountSegmentStringBuild(chkSegment1.IsChecked.Value, cboFormat1.SelectedIndex, Convert.ToInt32(nudLength1.Value),
                                                               chkSegment2.IsChecked.Value, cboFormat2.SelectedIndex, Convert.ToInt32(nudLength2.Value),
                                                               chkSegment3.IsChecked.Value, cboFormat3.SelectedIndex, Convert.ToInt32(nudLength3.Value),
                                                               chkSegment4.IsChecked.Value, cboFormat4.SelectedIndex, Convert.ToInt32(nudLength4.Value),
                                                               chkSegment5.IsChecked.Value, cboFormat5.SelectedIndex, Convert.ToInt32(nudLength5.Value),
                                                               chkSegment6.IsChecked.Value, cboFormat6.SelectedIndex, Convert.ToInt32(nudLength6.Value),
                                                               chkSegment7.IsChecked.Value, cboFormat7.SelectedIndex, Convert.ToInt32(nudLength7.Value),
                                                               chkSegment8.IsChecked.Value, cboFormat8.SelectedIndex, Convert.ToInt32(nudLength8.Value),
                                                               chkSegment9.IsChecked.Value, cboFormat9.SelectedIndex, Convert.ToInt32(nudLength9.Value),
                                                               chkSegment10.IsChecked.Value, cboFormat10.SelectedIndex, Convert.ToInt32(nudLength10.Value))
        ' Len returns 0 for Nothing, so an empty result shows "(0 Characters)". A 12-character
        ' string shows "(12 Characters)".
        lblSegmentStringCount.Text = "(" & Len(txtSegmentString.Text) & " Characters)"
        ' False runs only the length cap. An over-long string raises the error dialog as soon as
        ' it is built, and the Boolean result is ignored here.
        CheckBuildLength(False)
    End Sub

    ''' <summary>
    ''' Returns True when the current settings pass and False after showing an error dialog. Checks
    ''' run in a fixed order and stop at the first failure, so only one message appears at a time.
    ''' The 30-character cap is always checked; the per-segment checks run only when blnValidate is
    ''' True.
    ''' </summary>
    Private Function CheckBuildLength(blnValidate As Boolean) As Boolean
        Try
            ' The cap applies to the built text in txtSegmentString, not to the sum of the
            ' lengths. A 31-character string fails and exactly 30 passes.
            If Len(txtSegmentString.Text) > 30 Then
                Throw New InvalidUserOperationException("GL Account Segmentation has exceeded the maximum of 30 characters.")
            End If

            ' Only checked segments are validated. An unchecked row with no name or a zero length
            ' is ignored, even though the save methods still write its fields.
            If blnValidate = True Then
                ' Comparing a nullable IsChecked to True yields Nothing when the box is
                ' indeterminate, and If treats that as False, so such a row is skipped like an
                ' unchecked one.
                If chkSegment1.IsChecked = True Then
                    If Len(txtSegment1.Text) = 0 Then
                        Throw New InvalidUserOperationException("GL Account Segmentation requires a Name for Segment(1).")
                    End If
                    ' The test is for exactly zero. A row named "Dept" with length 0 fails here
                    ' with the Segment(1) message.
                    If nudLength1.Value = 0 Then
                        Throw New InvalidUserOperationException("GL Account Segmentation - Segment(1) Character Places cannot be zero.")
                    End If
                End If
                If chkSegment2.IsChecked = True Then
                    If Len(txtSegment2.Text) = 0 Then
                        Throw New InvalidUserOperationException("GL Account Segmentation requires a Name for Segment(2).")
                    End If
                    If nudLength2.Value = 0 Then
                        Throw New InvalidUserOperationException("GL Account Segmentation - Segment(2) Character Places cannot be zero.")
                    End If
                End If
                If chkSegment3.IsChecked = True Then
                    If Len(txtSegment3.Text) = 0 Then
                        Throw New InvalidUserOperationException("GL Account Segmentation requires a Name for Segment(3).")
                    End If
                    If nudLength3.Value = 0 Then
                        Throw New InvalidUserOperationException("GL Account Segmentation - Segment(3) Character Places cannot be zero.")
                    End If
                End If
                If chkSegment4.IsChecked = True Then
                    If Len(txtSegment4.Text) = 0 Then
                        Throw New InvalidUserOperationException("GL Account Segmentation requires a Name for Segment(4).")
                    End If
                    If nudLength4.Value = 0 Then
                        Throw New InvalidUserOperationException("GL Account Segmentation - Segment(4) Character Places cannot be zero.")
                    End If
                End If
                If chkSegment5.IsChecked = True Then
                    If Len(txtSegment5.Text) = 0 Then
                        Throw New InvalidUserOperationException("GL Account Segmentation requires a Name for Segment(5).")
                    End If
                    If nudLength5.Value = 0 Then
                        Throw New InvalidUserOperationException("GL Account Segmentation - Segment(5) Character Places cannot be zero.")
                    End If
                End If
                If chkSegment6.IsChecked = True Then
                    If Len(txtSegment6.Text) = 0 Then
                        Throw New InvalidUserOperationException("GL Account Segmentation requires a Name for Segment(6).")
                    End If
                    If nudLength6.Value = 0 Then
                        Throw New InvalidUserOperationException("GL Account Segmentation - Segment(6) Character Places cannot be zero.")
                    End If
                End If
                If chkSegment7.IsChecked = True Then
                    If Len(txtSegment7.Text) = 0 Then
                        Throw New InvalidUserOperationException("GL Account Segmentation requires a Name for Segment(7).")
                    End If
                    If nudLength7.Value = 0 Then
                        Throw New InvalidUserOperationException("GL Account Segmentation - Segment(7) Character Places cannot be zero.")
                    End If
                End If
                If chkSegment8.IsChecked = True Then
                    If Len(txtSegment8.Text) = 0 Then
                        Throw New InvalidUserOperationException("GL Account Segmentation requires a Name for Segment(8).")
                    End If
                    If nudLength8.Value = 0 Then
                        Throw New InvalidUserOperationException("GL Account Segmentation - Segment(8) Character Places cannot be zero.")
                    End If
                End If
                If chkSegment9.IsChecked = True Then
                    If Len(txtSegment9.Text) = 0 Then
                        Throw New InvalidUserOperationException("GL Account Segmentation requires a Name for Segment(9).")
                    End If
                    If nudLength9.Value = 0 Then
                        Throw New InvalidUserOperationException("GL Account Segmentation - Segment(9) Character Places cannot be zero.")
                    End If
                End If
                If chkSegment10.IsChecked = True Then
                    If Len(txtSegment10.Text) = 0 Then
                        Throw New InvalidUserOperationException("GL Account Segmentation requires a Name for Segment(10).")
                    End If
                    If nudLength10.Value = 0 Then
                        Throw New InvalidUserOperationException("GL Account Segmentation - Segment(10) Character Places cannot be zero.")
                    End If
                End If
            End If

            ' Reached only when no check above threw.
            Return True

        Catch ex As Exception
            ' Any exception lands here, the deliberate InvalidUserOperationException messages and
            ' unexpected ones alike, and is shown against parentForm.
            ErrorDialog.Show(ex, parentForm, False)
            ' Callers can test this False to stop a save after the user has already seen the
            ' message.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A segment's setups button is enabled only when that row is checked, named and has a length
    ''' above zero. These match the conditions CheckBuildLength enforces in validate mode, apart
    ''' from the 30-character cap. Any other combination disables the button, so stale enabled
    ''' states are cleared on every call.
    ''' </summary>
    Private Sub EnableDisableGLSegmentSetupsButtons()
        '-- GL Segment 1
        If chkSegment1.IsChecked = True Then
            ' An empty name disables the button even when a length is set, e.g. checked, name "",
            ' length 4 gives disabled.
            If Len(txtSegment1.Text) > 0 Then
                ' Length must be strictly positive here, while validation rejects only exactly
                ' zero.
                If nudLength1.Value > 0 Then
                    btnGLAccountSetups1.IsEnabled = True
                Else
                    btnGLAccountSetups1.IsEnabled = False
                End If
            Else
                ' Named but lengthless rows and unnamed rows both end disabled.
                btnGLAccountSetups1.IsEnabled = False
            End If
        Else
            ' Unchecking a row disables its button regardless of the other fields.
            btnGLAccountSetups1.IsEnabled = False
        End If

        '-- GL Segment 2
        If chkSegment2.IsChecked = True Then
            If Len(txtSegment2.Text) > 0 Then
                If nudLength2.Value > 0 Then
                    btnGLAccountSetups2.IsEnabled = True
                Else
                    btnGLAccountSetups2.IsEnabled = False
                End If
            Else
                btnGLAccountSetups2.IsEnabled = False
            End If
        Else
            btnGLAccountSetups2.IsEnabled = False
        End If

        '-- GL Segment 3
        If chkSegment3.IsChecked = True Then
            If Len(txtSegment3.Text) > 0 Then
                If nudLength3.Value > 0 Then
                    btnGLAccountSetups3.IsEnabled = True
                Else
                    btnGLAccountSetups3.IsEnabled = False
                End If
            Else
                btnGLAccountSetups3.IsEnabled = False
            End If
        Else
            btnGLAccountSetups3.IsEnabled = False
        End If

        '-- GL Segment 4
        If chkSegment4.IsChecked = True Then
            If Len(txtSegment4.Text) > 0 Then
                If nudLength4.Value > 0 Then
                    btnGLAccountSetups4.IsEnabled = True
                Else
                    btnGLAccountSetups4.IsEnabled = False
                End If
            Else
                btnGLAccountSetups4.IsEnabled = False
            End If
        Else
            btnGLAccountSetups4.IsEnabled = False
        End If

        '-- GL Segment 5
        If chkSegment5.IsChecked = True Then
            If Len(txtSegment5.Text) > 0 Then
                If nudLength5.Value > 0 Then
                    btnGLAccountSetups5.IsEnabled = True
                Else
                    btnGLAccountSetups5.IsEnabled = False
                End If
            Else
                btnGLAccountSetups5.IsEnabled = False
            End If
        Else
            btnGLAccountSetups5.IsEnabled = False
        End If

        '-- GL Segment 6
        If chkSegment6.IsChecked = True Then
            If Len(txtSegment6.Text) > 0 Then
                If nudLength6.Value > 0 Then
                    btnGLAccountSetups6.IsEnabled = True
                Else
                    btnGLAccountSetups6.IsEnabled = False
                End If
            Else
                btnGLAccountSetups6.IsEnabled = False
            End If
        Else
            btnGLAccountSetups6.IsEnabled = False
        End If

        '-- GL Segment 7
        If chkSegment7.IsChecked = True Then
            If Len(txtSegment7.Text) > 0 Then
                If nudLength7.Value > 0 Then
                    btnGLAccountSetups7.IsEnabled = True
                Else
                    btnGLAccountSetups7.IsEnabled = False
                End If
            Else
                btnGLAccountSetups7.IsEnabled = False
            End If
        Else
            btnGLAccountSetups7.IsEnabled = False
        End If

        '-- GL Segment 8
        If chkSegment8.IsChecked = True Then
            If Len(txtSegment8.Text) > 0 Then
                If nudLength8.Value > 0 Then
                    btnGLAccountSetups8.IsEnabled = True
                Else
                    btnGLAccountSetups8.IsEnabled = False
                End If
            Else
                btnGLAccountSetups8.IsEnabled = False
            End If
        Else
            btnGLAccountSetups8.IsEnabled = False
        End If

        '-- GL Segment 9
        If chkSegment9.IsChecked = True Then
            If Len(txtSegment9.Text) > 0 Then
                If nudLength9.Value > 0 Then
                    btnGLAccountSetups9.IsEnabled = True
                Else
                    btnGLAccountSetups9.IsEnabled = False
                End If
            Else
                btnGLAccountSetups9.IsEnabled = False
            End If
        Else
            btnGLAccountSetups9.IsEnabled = False
        End If

        '-- GL Segment 10
        If chkSegment10.IsChecked = True Then
            If Len(txtSegment10.Text) > 0 Then
                If nudLength10.Value > 0 Then
                    btnGLAccountSetups10.IsEnabled = True
                Else
                    btnGLAccountSetups10.IsEnabled = False
                End If
            Else
                btnGLAccountSetups10.IsEnabled = False
            End If
        Else
            btnGLAccountSetups10.IsEnabled = False
        End If

    End Sub

    ''' <summary>
    ''' Enables a format combo once its row is checked and named. Only segments 2 to 10 are handled,
    ''' so cboFormat1 keeps whatever enabled state it has elsewhere.
    ''' </summary>
    Private Sub EnableDisableSegmentFormatComboboxs()
        ' An indeterminate checkbox compares as not True and disables the combo.
        If chkSegment2.IsChecked = True Then
            If Len(txtSegment2.Text) > 0 Then
                cboFormat2.IsEnabled = True
            Else
                cboFormat2.IsEnabled = False
            End If
        Else
            ' Unchecking a row disables its combo but leaves its selection, which the save methods
            ' still write.
            cboFormat2.IsEnabled = False
        End If

        If chkSegment3.IsChecked = True Then
            If Len(txtSegment3.Text) > 0 Then
                cboFormat3.IsEnabled = True
            Else
                cboFormat3.IsEnabled = False
            End If
        Else
            cboFormat3.IsEnabled = False
        End If

        If chkSegment4.IsChecked = True Then
            If Len(txtSegment4.Text) > 0 Then
                cboFormat4.IsEnabled = True
            Else
                cboFormat4.IsEnabled = False
            End If
        Else
            cboFormat4.IsEnabled = False
        End If

        If chkSegment5.IsChecked = True Then
            If Len(txtSegment5.Text) > 0 Then
                cboFormat5.IsEnabled = True
            Else
                cboFormat5.IsEnabled = False
            End If
        Else
            cboFormat5.IsEnabled = False
        End If

        If chkSegment6.IsChecked = True Then
            If Len(txtSegment6.Text) > 0 Then
                cboFormat6.IsEnabled = True
            Else
                cboFormat6.IsEnabled = False
            End If
        Else
            cboFormat6.IsEnabled = False
        End If

        If chkSegment7.IsChecked = True Then
            If Len(txtSegment7.Text) > 0 Then
                cboFormat7.IsEnabled = True
            Else
                cboFormat7.IsEnabled = False
            End If
        Else
            cboFormat7.IsEnabled = False
        End If

        If chkSegment8.IsChecked = True Then
            If Len(txtSegment8.Text) > 0 Then
                cboFormat8.IsEnabled = True
            Else
                cboFormat8.IsEnabled = False
            End If
        Else
            cboFormat8.IsEnabled = False
        End If

        If chkSegment9.IsChecked = True Then
            If Len(txtSegment9.Text) > 0 Then
                cboFormat9.IsEnabled = True
            Else
                cboFormat9.IsEnabled = False
            End If
        Else
            cboFormat9.IsEnabled = False
        End If

        If chkSegment10.IsChecked = True Then
            If Len(txtSegment10.Text) > 0 Then
                cboFormat10.IsEnabled = True
            Else
                cboFormat10.IsEnabled = False
            End If
        Else
            cboFormat10.IsEnabled = False
        End If
    End Sub

    ''' <summary>
    ''' Enables a length spinner once its row is checked and has a format selected. With the combo
    ''' routine above, this forms the chain check, name, format, length for segments 2 to 10;
    ''' nudLength1 is not handled here.
    ''' </summary>
    Private Sub EnableDisableSegmentLenghtNumericUpDowns()
        If chkSegment2.IsChecked = True Then
            ' SelectedIndex is -1 when nothing is chosen, so any real selection, including index
            ' 0, enables the spinner.
            If cboFormat2.SelectedIndex >= 0 Then
                nudLength2.IsEnabled = True
            Else
                nudLength2.IsEnabled = False
            End If
        Else
            ' Disabling the spinner keeps its value, so a previously entered length is still
            ' passed to the string build and the save.
            nudLength2.IsEnabled = False
        End If

        If chkSegment3.IsChecked = True Then
            If cboFormat3.SelectedIndex >= 0 Then
                nudLength3.IsEnabled = True
            Else
                nudLength3.IsEnabled = False
            End If
        Else
            nudLength3.IsEnabled = False
        End If

        If chkSegment4.IsChecked = True Then
            If cboFormat4.SelectedIndex >= 0 Then
                nudLength4.IsEnabled = True
            Else
                nudLength4.IsEnabled = False
            End If
        Else
            nudLength4.IsEnabled = False
        End If

        If chkSegment5.IsChecked = True Then
            If cboFormat5.SelectedIndex >= 0 Then
                nudLength5.IsEnabled = True
            Else
                nudLength5.IsEnabled = False
            End If
        Else
            nudLength5.IsEnabled = False
        End If

        If chkSegment6.IsChecked = True Then
            If cboFormat6.SelectedIndex >= 0 Then
                nudLength6.IsEnabled = True
            Else
                nudLength6.IsEnabled = False
            End If
        Else
            nudLength6.IsEnabled = False
        End If

        If chkSegment7.IsChecked = True Then
            If cboFormat7.SelectedIndex >= 0 Then
                nudLength7.IsEnabled = True
            Else
                nudLength7.IsEnabled = False
            End If
        Else
            nudLength7.IsEnabled = False
        End If

        If chkSegment8.IsChecked = True Then
            If cboFormat8.SelectedIndex >= 0 Then
                nudLength8.IsEnabled = True
            Else
                nudLength8.IsEnabled = False
            End If
        Else
            nudLength8.IsEnabled = False
        End If

        If chkSegment9.IsChecked = True Then
            If cboFormat9.SelectedIndex >= 0 Then
                nudLength9.IsEnabled = True
            Else
                nudLength9.IsEnabled = False
            End If
        Else
            nudLength9.IsEnabled = False
        End If

        If chkSegment10.IsChecked = True Then
            If cboFormat10.SelectedIndex >= 0 Then
                nudLength10.IsEnabled = True
            Else
                nudLength10.IsEnabled = False
            End If
        Else
            nudLength10.IsEnabled = False
        End If
    End Sub

    ''' <summary>
    ''' Saves the current segmentation on the default connection, then reports the segment count
    ''' through totalSegments. All ten rows are copied whether checked or not; checkbox states
    ''' themselves are not stored. Errors are shown in a dialog and swallowed, so the caller cannot
    ''' tell failure from success except that totalSegments keeps its incoming value if the save
    ''' throws.
    ''' </summary>
    Private Sub UpdateGLSegmentFormatSetup(isSegmentFormatUsed As Boolean, ByRef totalSegments As Integer)
        Try
            Dim da As New Global.Palladium.DAL.GLSegmentFormatSetup

            ' The saved pattern is whatever txtSegmentString holds, so GLSegmentStringBuild should
            ' have run after the last edit or the stored string can disagree with the stored
            ' segment fields.
            da.strGLAccountSegment = txtSegmentString.Text
            da.strSeg1Name = txtSegment1.Text
            ' Format is stored as the combo's SelectedIndex, so a row with no selection is saved
            ' as -1.
            da.intSeg1Format = cboFormat1.SelectedIndex
            ' Length is converted to Integer before storing, matching the value passed to the
            ' string build.
            da.intSeg1Length = Convert.ToInt32(nudLength1.Value)
            da.strSeg2Name = txtSegment2.Text
            da.intSeg2Format = cboFormat2.SelectedIndex
            da.intSeg2Length = Convert.ToInt32(nudLength2.Value)
            da.strSeg3Name = txtSegment3.Text
            da.intSeg3Format = cboFormat3.SelectedIndex
            da.intSeg3Length = Convert.ToInt32(nudLength3.Value)
            da.strSeg4Name = txtSegment4.Text
            da.intSeg4Format = cboFormat4.SelectedIndex
            da.intSeg4Length = Convert.ToInt32(nudLength4.Value)
            da.strSeg5Name = txtSegment5.Text
            da.intSeg5Format = cboFormat5.SelectedIndex
            da.intSeg5Length = Convert.ToInt32(nudLength5.Value)
            da.strSeg6Name = txtSegment6.Text
            da.intSeg6Format = cboFormat6.SelectedIndex
            da.intSeg6Length = Convert.ToInt32(nudLength6.Value)
            da.strSeg7Name = txtSegment7.Text
            da.intSeg7Format = cboFormat7.SelectedIndex
            da.intSeg7Length = Convert.ToInt32(nudLength7.Value)
            da.strSeg8Name = txtSegment8.Text
            da.intSeg8Format = cboFormat8.SelectedIndex
            da.intSeg8Length = Convert.ToInt32(nudLength8.Value)
            da.strSeg9Name = txtSegment9.Text
            da.intSeg9Format = cboFormat9.SelectedIndex
            da.intSeg9Length = Convert.ToInt32(nudLength9.Value)
            da.strSeg10Name = txtSegment10.Text
            da.intSeg10Format = cboFormat10.SelectedIndex
            da.intSeg10Length = Convert.ToInt32(nudLength10.Value)
            ' isSegmentFormatUsed is passed through unchanged into bitIsUsed.
            da.bitIsUsed = isSegmentFormatUsed

            ' If this save throws, the catch below runs and the count refresh is skipped.
            dal.GLSegmentFormatSetup_Save(da)

            ' Runs only after a successful save and writes its result into the caller's ByRef
            ' variable.
            GetTotalSegmentCounts(totalSegments)

        Catch ex As Exception
            ' Reports the failure to the user; nothing is returned to signal it.
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub
    ''' <summary>
    ''' Same mapping as the overload above, but the save and the count both run on the caller's
    ''' connection and transaction, so they see the same uncommitted data. Errors are not shown here
    ''' and go back to the caller, who owns the transaction and chooses whether to commit or roll
    ''' back.
    ''' </summary>
    Private Sub UpdateGLSegmentFormatSetup(isSegmentFormatUsed As Boolean, ByRef totalSegments As Integer, connection As SqlConnection, transaction As SqlTransaction)
        Try
            Dim da As New Global.Palladium.DAL.GLSegmentFormatSetup

            ' As in the other overload, the stored pattern is the text currently displayed, so it
            ' depends on GLSegmentStringBuild having run after the latest edit.
            da.strGLAccountSegment = txtSegmentString.Text
            da.strSeg1Name = txtSegment1.Text
            da.intSeg1Format = cboFormat1.SelectedIndex
            da.intSeg1Length = Convert.ToInt32(nudLength1.Value)
            da.strSeg2Name = txtSegment2.Text
            da.intSeg2Format = cboFormat2.SelectedIndex
            da.intSeg2Length = Convert.ToInt32(nudLength2.Value)
            da.strSeg3Name = txtSegment3.Text
            da.intSeg3Format = cboFormat3.SelectedIndex
            da.intSeg3Length = Convert.ToInt32(nudLength3.Value)
            da.strSeg4Name = txtSegment4.Text
            da.intSeg4Format = cboFormat4.SelectedIndex
            da.intSeg4Length = Convert.ToInt32(nudLength4.Value)
            da.strSeg5Name = txtSegment5.Text
            da.intSeg5Format = cboFormat5.SelectedIndex
            da.intSeg5Length = Convert.ToInt32(nudLength5.Value)
            da.strSeg6Name = txtSegment6.Text
            da.intSeg6Format = cboFormat6.SelectedIndex
            da.intSeg6Length = Convert.ToInt32(nudLength6.Value)
            da.strSeg7Name = txtSegment7.Text
            da.intSeg7Format = cboFormat7.SelectedIndex
            da.intSeg7Length = Convert.ToInt32(nudLength7.Value)
            da.strSeg8Name = txtSegment8.Text
            da.intSeg8Format = cboFormat8.SelectedIndex
            da.intSeg8Length = Convert.ToInt32(nudLength8.Value)
            da.strSeg9Name = txtSegment9.Text
            da.intSeg9Format = cboFormat9.SelectedIndex
            da.intSeg9Length = Convert.ToInt32(nudLength9.Value)
            da.strSeg10Name = txtSegment10.Text
            da.intSeg10Format = cboFormat10.SelectedIndex
            da.intSeg10Length = Convert.ToInt32(nudLength10.Value)
            ' bitIsUsed comes straight from the caller.
            da.bitIsUsed = isSegmentFormatUsed

            ' Passing connection and transaction enlists the save in the caller's unit of work
            ' instead of a separate connection.
            dal.GLSegmentFormatSetup_Save(da, connection, transaction)

            ' Counting inside the same transaction lets the total reflect the row just saved
            ' before any commit.
            GetTotalSegmentCounts(totalSegments, connection, transaction)

        Catch ex As Exception
            ' Rethrows to the caller instead of showing a dialog, so the transaction owner can
            ' react. totalSegments is left unchanged when the save fails.
            Throw ex
        End Try
    End Sub
#End Region

End Class
End Namespace
