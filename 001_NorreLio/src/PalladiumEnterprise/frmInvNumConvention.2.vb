' Backs the item-number segmentation setup form: it reacts to changes in segment lengths and
' copies the form's controls into objItemSegmentFormatSetup. The ValueChanged handler rebuilds the
' convention, zeroes the start values of disabled segments and decides which segment buttons can
' be used. nudSegPlaces stops a segment whose codes are already in use from being shortened, and
' sends a lengthening through a code-update dialog. That check compares the controls against
' objItemSegmentFormatSetup, so the object must still hold the earlier settings when it runs.
' GetSegmentFormatSetupData overwrites those settings with the current control values.
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Helpers
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.DAL
Imports NorreLio.Palladium.DataAccess.Repository

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvNumConvention
    Inherits System.Windows.Forms.Form

    'Friend Variables

    'Module Variables


    Private Sub nudSegPlaces_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nudSeg2Places.ValueChanged, nudSeg3Places.ValueChanged, nudSeg4Places.ValueChanged
        ' Rebuilds the convention first, so everything below works on the new segment lengths.
        ItemNamingConventionBuild()

        ' A disabled start-at control is forced to 0, so a stale start value is never kept for a
        ' segment that cannot use one.
        If nudSeg1StartAt.Enabled = False Then
            nudSeg1StartAt.Value = 0
        End If
        If nudSeg2StartAt.Enabled = False Then
            nudSeg2StartAt.Value = 0
        End If
        If nudSeg3StartAt.Enabled = False Then
            nudSeg3StartAt.Value = 0
        End If
        If nudSeg4StartAt.Enabled = False Then
            nudSeg4StartAt.Value = 0
        End If

        ' The extra per-segment processing runs only when the lookup number type is selected.
        If optTypeLookup.Checked = True Then
            Call nudSegPlacesOnNew(sender, e)
        End If
        ' A segment button is enabled only when all of these hold: the segment is not
        ' system-typed, it has a nonzero length, the lookup type is chosen and the segment's
        ' checkbox is ticked. Otherwise it is disabled. For example, 3 places with manual type,
        ' lookup on and chkSeg1 unticked gives False.
        btnSegment1.Enabled = IIf(optTypeSystemSeg1.Checked, False, IIf(nudSeg1Places.Value = 0, False, IIf(optTypeLookup.Checked, chkSeg1.Checked, False)))
        btnSegment2.Enabled = IIf(optTypeSystemSeg2.Checked, False, IIf(nudSeg2Places.Value = 0, False, IIf(optTypeLookup.Checked, chkSeg2.Checked, False)))
        btnSegment3.Enabled = IIf(optTypeSystemSeg3.Checked, False, IIf(nudSeg3Places.Value = 0, False, IIf(optTypeLookup.Checked, chkSeg3.Checked, False)))
        btnSegment4.Enabled = IIf(optTypeSystemSeg4.Checked, False, IIf(nudSeg4Places.Value = 0, False, IIf(optTypeLookup.Checked, chkSeg4.Checked, False)))
    End Sub

    ''' <summary>
    ''' Copies the current state of the controls into objItemSegmentFormatSetup, turning
    ''' radio-button choices into numeric codes. Any exception is shown through ErrorDialog and not
    ''' rethrown, so fields set before the failure keep their new values.
    ''' </summary>
    Private Sub GetSegmentFormatSetupData()
        Try
            objItemSegmentFormatSetup.bitAllowHyphens = chkAllowHyphens.Checked
            objItemSegmentFormatSetup.bitDefault = chkDefault.Checked
            objItemSegmentFormatSetup.bitInactive = chkInactive.Checked
            objItemSegmentFormatSetup.bitSeg1Checked = chkSeg1.Checked
            ' Both the checked and the enabled state of each segment checkbox are stored.
            objItemSegmentFormatSetup.bitSeg1Enabled = chkSeg1.Enabled
            objItemSegmentFormatSetup.bitSeg2Checked = chkSeg2.Checked
            objItemSegmentFormatSetup.bitSeg2Enabled = chkSeg2.Enabled
            objItemSegmentFormatSetup.bitSeg3Checked = chkSeg3.Checked
            objItemSegmentFormatSetup.bitSeg3Enabled = chkSeg3.Enabled
            objItemSegmentFormatSetup.bitSeg4Checked = chkSeg4.Checked
            objItemSegmentFormatSetup.bitSeg4Enabled = chkSeg4.Enabled

            ' Number type code: 1 for free, 2 for lookup. If neither option is checked, the
            ' earlier value in the object is left unchanged. The same applies to every If/ElseIf
            ' mapping below.
            If optTypeFree.Checked Then
                objItemSegmentFormatSetup.intNumberType = 1
            ElseIf optTypeLookup.Checked Then
                objItemSegmentFormatSetup.intNumberType = 2
            End If

            ' SelectedIndex is -1 when nothing is selected. nudSegPlaces treats a negative
            ' attribute as an incomplete segment.
            objItemSegmentFormatSetup.intSeg1Attribute = cboSeg1Attribute.SelectedIndex
            objItemSegmentFormatSetup.intSeg1Places = Convert.ToInt32(nudSeg1Places.Value)
            objItemSegmentFormatSetup.intSeg2Attribute = cboSeg2Attribute.SelectedIndex
            objItemSegmentFormatSetup.intSeg2Places = Convert.ToInt32(nudSeg2Places.Value)
            objItemSegmentFormatSetup.intSeg3Attribute = cboSeg3Attribute.SelectedIndex
            objItemSegmentFormatSetup.intSeg3Places = Convert.ToInt32(nudSeg3Places.Value)
            objItemSegmentFormatSetup.intSeg4Attribute = cboSeg4Attribute.SelectedIndex
            objItemSegmentFormatSetup.intSeg4Places = Convert.ToInt32(nudSeg4Places.Value)

            ' Item type code: item 1, service 4, buyout 11, both 6.
            If optTypeItem.Checked Then
                objItemSegmentFormatSetup.intType = 1
            ElseIf optTypeService.Checked Then
                objItemSegmentFormatSetup.intType = 4
            ElseIf optTypeBuyout.Checked Then
                objItemSegmentFormatSetup.intType = 11
            ElseIf optTypeBoth.Checked Then
                objItemSegmentFormatSetup.intType = 6
            End If

            objItemSegmentFormatSetup.strDesc = txtDesc.Text
            objItemSegmentFormatSetup.strInvNumConv = txtInvNumConv.Text
            objItemSegmentFormatSetup.strSeg1Name = txtSeg1Name.Text
            objItemSegmentFormatSetup.strSeg2Name = txtSeg2Name.Text
            objItemSegmentFormatSetup.strSeg3Name = txtSeg3Name.Text
            objItemSegmentFormatSetup.strSeg4Name = txtSeg4Name.Text

            ' Segment type code: 1 for manual, 2 for system-generated.
            If optTypeManualSeg1.Checked Then
                objItemSegmentFormatSetup.intSeg1Type = 1
            ElseIf optTypeSystemSeg1.Checked Then
                objItemSegmentFormatSetup.intSeg1Type = 2
            End If
            ' The decimal start value is assigned to a string field by VB implicit conversion, for
            ' example 100 becomes "100".
            objItemSegmentFormatSetup.strSeg1StartAt = nudSeg1StartAt.Value

            If optTypeManualSeg2.Checked Then
                objItemSegmentFormatSetup.intSeg2Type = 1
            ElseIf optTypeSystemSeg2.Checked Then
                objItemSegmentFormatSetup.intSeg2Type = 2
            End If
            objItemSegmentFormatSetup.strSeg2StartAt = nudSeg2StartAt.Value

            If optTypeManualSeg3.Checked Then
                objItemSegmentFormatSetup.intSeg3Type = 1
            ElseIf optTypeSystemSeg3.Checked Then
                objItemSegmentFormatSetup.intSeg3Type = 2
            End If
            objItemSegmentFormatSetup.strSeg3StartAt = nudSeg3StartAt.Value

            If optTypeManualSeg4.Checked Then
                objItemSegmentFormatSetup.intSeg4Type = 1
            ElseIf optTypeSystemSeg4.Checked Then
                objItemSegmentFormatSetup.intSeg4Type = 2
            End If
            objItemSegmentFormatSetup.strSeg4StartAt = nudSeg4StartAt.Value
        Catch ex As Exception
            ErrorDialog.Show(ex, ParentForm, False)
        End Try
    End Sub

    ''' <summary>
    ''' Validates a change to one segment's length. It first rejects a convention longer than 50
    ''' characters. It then acts only on a segment that is already set up: a saved name, a selected
    ''' attribute, a nonzero saved length and existing segment codes. For such a segment, shortening
    ''' is refused and lengthening must be confirmed in winItemSegmentCodeUpdate.
    ''' </summary>
    Private Sub nudSegPlaces(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' DirectCast throws if the sender is not a NumericUpDown; the Catch below reports that
            ' through ErrorDialog.
            Dim nud As NumericUpDown = DirectCast(sender, NumericUpDown)

            ' The length is checked on the text box as typed. A 51-character convention raises
            ' InvalidUserOperationException, which is shown through ErrorDialog, and no segment
            ' check runs.
            If Len(txtInvNumConv.Text) > 50 Then
                Throw New InvalidUserOperationException("Item Segmentation has exceeded the maximum of 50 characters.")
            End If

            If Not (nud Is Nothing) Then
                ' The segment is picked by control name. The four branches are the same apart from
                ' the segment number 1 to 4 and its controls.
                If nud.Name.Equals("nudSeg1Places") Then
                    ' The code lookup uses the saved convention string, not the text currently in
                    ' the form.
                    Dim blnIsSegmentCodeAvailableForSeg1 As Boolean = IsSegmentCodesAvailableFromSegmentId(1, CStr(objItemSegmentFormatSetup.strInvNumConv))

                    ' A segment counts as named only if its saved name is not blank and its saved
                    ' attribute index is 0 or more.
                    Dim blnSeg1CheckNaming As Boolean? = If(String.IsNullOrWhiteSpace(objItemSegmentFormatSetup.strSeg1Name), False, Not (objItemSegmentFormatSetup.intSeg1Attribute < 0))
                    Dim blnSeg1CheckPlaces As Boolean? = blnSeg1CheckNaming AndAlso Not (objItemSegmentFormatSetup.intSeg1Places = 0)

                    ' The segment is protected only when it is named, has a nonzero saved length
                    ' and already has codes.
                    blnSeg1CheckPlaces = blnSeg1CheckPlaces AndAlso blnIsSegmentCodeAvailableForSeg1

                    If blnSeg1CheckPlaces Then
                        ' The comparison is against the saved length. With saved 3 places,
                        ' choosing 2 shows the warning and sets the control back to 3. Setting the
                        ' value raises ValueChanged again, but then 3 equals 3, so neither branch
                        ' runs.
                        If Convert.ToInt32(nudSeg1Places.Value) < objItemSegmentFormatSetup.intSeg1Places Then
                            System.Windows.MessageBox.Show("You cannot decrease the length of already used segment.", Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
                            nudSeg1Places.Value = objItemSegmentFormatSetup.intSeg1Places
                            Return
                        ElseIf Convert.ToInt32(nudSeg1Places.Value) > objItemSegmentFormatSetup.intSeg1Places Then
                            ' Choosing 5 against a saved 3 opens the update dialog with the new
                            ' length 5.
                            Dim lintNewPlaces As Integer = Convert.ToInt32(nudSeg1Places.Value)
                            ' The form's blnIsNew flag is passed on, so the dialog knows whether
                            ' the convention being edited is new.
                            Dim frmWinItemSegmentCodeUpdate = New winItemSegmentCodeUpdate With {
                                .blnIsNew = blnIsNew
                            }

                            ' Arguments: segment id, new length, attribute index and name from the
                            ' controls, new length again, the convention as now typed, and the
                            ' saved convention.
                            frmWinItemSegmentCodeUpdate.Open(1, Convert.ToInt32(nudSeg1Places.Value), cboSeg1Attribute.SelectedIndex, txtSeg1Name.Text, lintNewPlaces, txtInvNumConv.Text, objItemSegmentFormatSetup.strInvNumConv)
                            ' If the dialog does not return True, the control goes back to the
                            ' saved length. Only an accepted dialog keeps the longer segment.
                            If Not frmWinItemSegmentCodeUpdate.ShowDialog() Then
                                nudSeg1Places.Value = objItemSegmentFormatSetup.intSeg1Places
                            End If
                        End If
                    End If
                ElseIf nud.Name.Equals("nudSeg2Places") Then
                    ' Same logic as segment 1, using the segment-2 saved fields and controls.
                    Dim blnIsSegmentCodeAvailableForSeg2 As Boolean = IsSegmentCodesAvailableFromSegmentId(2, CStr(objItemSegmentFormatSetup.strInvNumConv))

                    Dim blnSeg2CheckNaming As Boolean? = If(String.IsNullOrWhiteSpace(objItemSegmentFormatSetup.strSeg2Name), False, Not (objItemSegmentFormatSetup.intSeg2Attribute < 0))
                    Dim blnSeg2CheckPlaces As Boolean? = blnSeg2CheckNaming AndAlso Not (objItemSegmentFormatSetup.intSeg2Places = 0)

                    blnSeg2CheckPlaces = blnSeg2CheckPlaces AndAlso blnIsSegmentCodeAvailableForSeg2

                    If blnSeg2CheckPlaces Then
                        If Convert.ToInt32(nudSeg2Places.Value) < objItemSegmentFormatSetup.intSeg2Places Then
                            System.Windows.MessageBox.Show("You cannot decrease the length of already used segment.", Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
                            nudSeg2Places.Value = objItemSegmentFormatSetup.intSeg2Places
                            Return
                        ElseIf Convert.ToInt32(nudSeg2Places.Value) > objItemSegmentFormatSetup.intSeg2Places Then
                            Dim lintNewPlaces As Integer = Convert.ToInt32(nudSeg2Places.Value)
                            Dim frmWinItemSegmentCodeUpdate = New winItemSegmentCodeUpdate With {
                                .blnIsNew = blnIsNew
                            }

                            frmWinItemSegmentCodeUpdate.Open(2, Convert.ToInt32(nudSeg2Places.Value), cboSeg2Attribute.SelectedIndex, txtSeg2Name.Text, lintNewPlaces, txtInvNumConv.Text, objItemSegmentFormatSetup.strInvNumConv)
                            If Not frmWinItemSegmentCodeUpdate.ShowDialog() Then
                                nudSeg2Places.Value = objItemSegmentFormatSetup.intSeg2Places
                            End If
                        End If
                    End If
                ElseIf nud.Name.Equals("nudSeg3Places") Then
                    ' Same logic as segment 1, using the segment-3 saved fields and controls.
                    Dim blnIsSegmentCodeAvailableForSeg3 As Boolean = IsSegmentCodesAvailableFromSegmentId(3, CStr(objItemSegmentFormatSetup.strInvNumConv))

                    Dim blnSeg3CheckNaming As Boolean? = If(String.IsNullOrWhiteSpace(objItemSegmentFormatSetup.strSeg3Name), False, Not (objItemSegmentFormatSetup.intSeg3Attribute < 0))
                    Dim blnSeg3CheckPlaces As Boolean? = blnSeg3CheckNaming AndAlso Not (objItemSegmentFormatSetup.intSeg3Places = 0)

                    blnSeg3CheckPlaces = blnSeg3CheckPlaces AndAlso blnIsSegmentCodeAvailableForSeg3

                    If blnSeg3CheckPlaces Then
                        If Convert.ToInt32(nudSeg3Places.Value) < objItemSegmentFormatSetup.intSeg3Places Then
                            System.Windows.MessageBox.Show("You cannot decrease the length of already used segment.", Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
                            nudSeg3Places.Value = objItemSegmentFormatSetup.intSeg3Places
                            Return
                        ElseIf Convert.ToInt32(nudSeg3Places.Value) > objItemSegmentFormatSetup.intSeg3Places Then
                            Dim lintNewPlaces As Integer = Convert.ToInt32(nudSeg3Places.Value)
                            Dim frmWinItemSegmentCodeUpdate = New winItemSegmentCodeUpdate With {
                                .blnIsNew = blnIsNew
                            }

                            frmWinItemSegmentCodeUpdate.Open(3, Convert.ToInt32(nudSeg3Places.Value), cboSeg3Attribute.SelectedIndex, txtSeg3Name.Text, lintNewPlaces, txtInvNumConv.Text, objItemSegmentFormatSetup.strInvNumConv)
                            If Not frmWinItemSegmentCodeUpdate.ShowDialog() Then
                                nudSeg3Places.Value = objItemSegmentFormatSetup.intSeg3Places
                            End If
                        End If
                    End If
                ElseIf nud.Name.Equals("nudSeg4Places") Then
                    ' Same logic as segment 1, using the segment-4 saved fields and controls.
                    Dim blnIsSegmentCodeAvailableForSeg4 As Boolean = IsSegmentCodesAvailableFromSegmentId(4, CStr(objItemSegmentFormatSetup.strInvNumConv))

                    Dim blnSeg4CheckNaming As Boolean? = If(String.IsNullOrWhiteSpace(objItemSegmentFormatSetup.strSeg4Name), False, Not (objItemSegmentFormatSetup.intSeg4Attribute < 0))
                    Dim blnSeg4CheckPlaces As Boolean? = blnSeg4CheckNaming AndAlso Not (objItemSegmentFormatSetup.intSeg4Places = 0)

                    blnSeg4CheckPlaces = blnSeg4CheckPlaces AndAlso blnIsSegmentCodeAvailableForSeg4

                    If blnSeg4CheckPlaces Then
                        If Convert.ToInt32(nudSeg4Places.Value) < objItemSegmentFormatSetup.intSeg4Places Then
                            System.Windows.MessageBox.Show("You cannot decrease the length of already used segment.", Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
                            nudSeg4Places.Value = objItemSegmentFormatSetup.intSeg4Places
                            Return
                        ElseIf Convert.ToInt32(nudSeg4Places.Value) > objItemSegmentFormatSetup.intSeg4Places Then
                            Dim lintNewPlaces As Integer = Convert.ToInt32(nudSeg4Places.Value)
                            Dim frmWinItemSegmentCodeUpdate = New winItemSegmentCodeUpdate With {
                                .blnIsNew = blnIsNew
                            }

                            frmWinItemSegmentCodeUpdate.Open(4, Convert.ToInt32(nudSeg4Places.Value), cboSeg4Attribute.SelectedIndex, txtSeg4Name.Text, lintNewPlaces, txtInvNumConv.Text, objItemSegmentFormatSetup.strInvNumConv)
                            If Not frmWinItemSegmentCodeUpdate.ShowDialog() Then
                                nudSeg4Places.Value = objItemSegmentFormatSetup.intSeg4Places
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Errors from the cast, the length limit, the lookup or the dialog are shown to the
            ' user here. The control keeps whatever value it had when the error occurred.
            ErrorDialog.Show(ex, ParentForm, False)
        End Try
    End Sub

End Class
End Namespace
