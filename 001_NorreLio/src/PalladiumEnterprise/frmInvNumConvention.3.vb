' Manages the segment settings of an item-number convention on a form with up to four segments,
' each with an attribute combo, a places spinner, a start-at spinner and manual/system type
' options. Both event handlers compare the controls against per-segment baselines held in the
' currentintSegNAttribute and currentintSegNPlaces fields. The attribute handler refreshes those
' baselines from the controls at its end, and the places handler reads them to decide whether a
' segment shrank or grew. When a segment already has lookup codes, stored under guidTempNumber for
' a new convention and under a saved key otherwise, the handlers limit edits: a shrink is refused,
' a growth goes through a confirmation dialog, and a switch to system type deletes the codes.
' ItemNamingConventionBuild turns the current control values into the convention text and its
' character count.
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvNumConvention
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reacts to a change in one of the four places spinners. It finds the segment from the
    ''' sender's control name and checks it against that segment's baseline. A segment whose lookup
    ''' codes exist cannot get shorter. Growing it needs the confirmation dialog, and the baseline
    ''' moves only when the dialog accepts. A segment without codes simply takes the new values as
    ''' its baseline.
    ''' </summary>
    Private Sub nudSegPlacesOnNew(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try



            Dim nud As NumericUpDown
            Dim intSeg1Places As Integer
            Dim intSeg2Places As Integer
            Dim intSeg3Places As Integer
            Dim intSeg4Places As Integer
            ' Set from the data layer for the segment in hand; it selects between the guarded
            ' branch and the plain baseline update.
            Dim isSegLookupAvailable As Boolean

            ' With late binding, a sender of another type fails this conversion and lands in the
            ' Catch; a Nothing sender skips all segment logic.
            nud = sender

            ' Checks the convention text as it stands, because this handler never rebuilds it. At
            ' 51 characters the exception goes to the Catch, and no baseline changes.
            If Len(txtInvNumConv.Text) > 50 Then
                Throw New InvalidUserOperationException("Item Segmentation has exceeded the maximum of 50 characters.")
            End If


            ' Only the four names below are handled. A spinner with any other name falls through
            ' and nothing changes.
            If nud IsNot Nothing Then

                If nud.Name.Equals("nudSeg1Places") Then
                    ' The lookup key is guidTempNumber while the convention is new and oldInvNum
                    ' once it exists, so codes for an unsaved convention are found under the
                    ' temporary key.
                    isSegLookupAvailable = IsSegmentCodesAvailableFromSegmentId(1, IIf(blnIsNew = True,
                                                                                guidTempNumber, oldInvNum))
                    ' The guard applies only when the key is non-blank, the baseline attribute is
                    ' a real selection (not -1), the baseline places is non-zero and codes exist.
                    ' If codes exist but another condition fails, nothing happens and the baseline
                    ' stays as it was.
                    If Not String.IsNullOrWhiteSpace(IIf(blnIsNew = True, guidTempNumber, oldInvNum)) AndAlso currentintSeg1Attribute >= 0 AndAlso currentintSeg1Places <> 0 AndAlso isSegLookupAvailable <> False Then
                        ' Existing codes were built at the baseline length, so a shorter length is
                        ' refused and the spinner goes back. For example, baseline 5 and new value
                        ' 4 shows the warning and restores 5. Exit Sub leaves before any other
                        ' work.
                        If Convert.ToInt32(nudSeg1Places.Value) < currentintSeg1Places Then
                            System.Windows.MessageBox.Show("You cannot decrease the length of already used segment.", Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
                            nudSeg1Places.Value = currentintSeg1Places
                            Exit Sub
                        Else
                            ' An equal value does nothing. That is the state after the spinner was
                            ' restored to the baseline, so setting Value back has no further
                            ' effect.
                            If Convert.ToInt32(nudSeg1Places.Value) > currentintSeg1Places Then
                                intSeg1Places = Convert.ToInt32(nudSeg1Places.Value)
                                Dim winItemSegmentCodeUpdate1 As New winItemSegmentCodeUpdate
                                winItemSegmentCodeUpdate1.blnIsNew = blnIsNew
                                ' Passes the segment number, the new length (twice, once directly
                                ' and once through intSeg1Places), the selected attribute, the
                                ' segment name, the convention text and the lookup key. This gives
                                ' the dialog what it needs to extend the existing codes.
                                winItemSegmentCodeUpdate1.Open(1, Convert.ToInt32(nudSeg1Places.Value), cboSeg1Attribute.SelectedIndex,
                                                            txtSeg1Name.Text, intSeg1Places, txtInvNumConv.Text, IIf(blnIsNew = True,
                                                                                guidTempNumber, oldInvNum))
                                ' The dialog returns a nullable Boolean; despite the variable
                                ' name, True here means the dialog accepted the change.
                                Dim UserCancelled As Boolean? = winItemSegmentCodeUpdate1.ShowDialog
                                ' A False result puts the spinner back to the baseline. A True
                                ' result, or no result, makes the new places and the current
                                ' attribute the baseline, so the next grow or shrink is measured
                                ' from here.
                                If Not UserCancelled Then
                                    nudSeg1Places.Value = currentintSeg1Places
                                Else
                                    currentintSeg1Places = Convert.ToInt32(nudSeg1Places.Value)
                                    currentintSeg1Attribute = cboSeg1Attribute.SelectedIndex
                                End If
                            End If
                        End If
                    ElseIf isSegLookupAvailable = False Then
                        currentintSeg1Attribute = cboSeg1Attribute.SelectedIndex
                        currentintSeg1Places = Convert.ToInt32(nudSeg1Places.Value)
                    End If

                ElseIf nud.Name.Equals("nudSeg2Places") Then

                    ' Segment 2 follows the same rules as segment 1, with its own controls, its
                    ' own baseline fields and the same key choice.
                    isSegLookupAvailable = IsSegmentCodesAvailableFromSegmentId(2, IIf(blnIsNew = True,
                                                                                guidTempNumber, oldInvNum))
                    If Not String.IsNullOrWhiteSpace(IIf(blnIsNew = True, guidTempNumber, oldInvNum)) AndAlso currentintSeg2Attribute >= 0 AndAlso currentintSeg2Places <> 0 AndAlso isSegLookupAvailable <> False Then
                        If Convert.ToInt32(nudSeg2Places.Value) < currentintSeg2Places Then
                            System.Windows.MessageBox.Show("You cannot decrease the length of already used segment.", Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
                            nudSeg2Places.Value = currentintSeg2Places
                            Exit Sub
                        Else
                            If Convert.ToInt32(nudSeg2Places.Value) > currentintSeg2Places Then
                                intSeg2Places = Convert.ToInt32(nudSeg2Places.Value)
                                Dim winItemSegmentCodeUpdate2 As New winItemSegmentCodeUpdate
                                winItemSegmentCodeUpdate2.blnIsNew = blnIsNew
                                winItemSegmentCodeUpdate2.Open(2, Convert.ToInt32(nudSeg2Places.Value), cboSeg2Attribute.SelectedIndex,
                                                            txtSeg2Name.Text, intSeg2Places, txtInvNumConv.Text, IIf(blnIsNew = True,
                                                                                guidTempNumber, oldInvNum))
                                Dim UserCancelled As Boolean? = winItemSegmentCodeUpdate2.ShowDialog
                                If Not UserCancelled Then
                                    nudSeg2Places.Value = currentintSeg2Places
                                Else
                                    currentintSeg2Places = Convert.ToInt32(nudSeg2Places.Value)
                                    currentintSeg2Attribute = cboSeg2Attribute.SelectedIndex
                                End If
                            End If
                        End If
                    ElseIf isSegLookupAvailable = False Then
                        currentintSeg2Attribute = cboSeg2Attribute.SelectedIndex
                        currentintSeg2Places = Convert.ToInt32(nudSeg2Places.Value)
                    End If
                ElseIf nud.Name.Equals("nudSeg3Places") Then
                    ' Segment 3 follows the same shrink/grow/baseline rules, keyed on segment id
                    ' 3.
                    isSegLookupAvailable = IsSegmentCodesAvailableFromSegmentId(3, IIf(blnIsNew = True,
                                                                               guidTempNumber, oldInvNum))
                    If Not String.IsNullOrWhiteSpace(IIf(blnIsNew = True, guidTempNumber, oldInvNum)) AndAlso currentintSeg3Attribute >= 0 AndAlso currentintSeg3Places <> 0 AndAlso isSegLookupAvailable <> False Then
                        If Convert.ToInt32(nudSeg3Places.Value) < currentintSeg3Places Then
                            System.Windows.MessageBox.Show("You cannot decrease the length of already used segment.", Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
                            nudSeg3Places.Value = currentintSeg3Places
                            Exit Sub
                        Else
                            If Convert.ToInt32(nudSeg3Places.Value) > currentintSeg3Places Then
                                intSeg3Places = Convert.ToInt32(nudSeg3Places.Value)
                                Dim winItemSegmentCodeUpdate3 As New winItemSegmentCodeUpdate
                                winItemSegmentCodeUpdate3.blnIsNew = blnIsNew
                                winItemSegmentCodeUpdate3.Open(3, Convert.ToInt32(nudSeg3Places.Value), cboSeg3Attribute.SelectedIndex,
                                                           txtSeg3Name.Text, intSeg3Places, txtInvNumConv.Text, IIf(blnIsNew = True,
                                                                               guidTempNumber, oldInvNum))
                                Dim UserCancelled As Boolean? = winItemSegmentCodeUpdate3.ShowDialog
                                If Not UserCancelled Then
                                    nudSeg3Places.Value = currentintSeg3Places
                                Else
                                    currentintSeg3Places = Convert.ToInt32(nudSeg3Places.Value)
                                    currentintSeg3Attribute = cboSeg3Attribute.SelectedIndex
                                End If
                            End If
                        End If
                    ElseIf isSegLookupAvailable = False Then
                        currentintSeg3Attribute = cboSeg3Attribute.SelectedIndex
                        currentintSeg3Places = Convert.ToInt32(nudSeg3Places.Value)
                    End If
                ElseIf nud.Name.Equals("nudSeg4Places") Then
                    ' Segment 4 follows the same shrink/grow/baseline rules, keyed on segment id
                    ' 4.
                    isSegLookupAvailable = IsSegmentCodesAvailableFromSegmentId(4, IIf(blnIsNew = True,
                                                                               guidTempNumber, oldInvNum))
                    If Not String.IsNullOrWhiteSpace(IIf(blnIsNew = True, guidTempNumber, oldInvNum)) AndAlso currentintSeg4Attribute >= 0 AndAlso currentintSeg4Places <> 0 AndAlso isSegLookupAvailable <> False Then
                        If Convert.ToInt32(nudSeg4Places.Value) < currentintSeg4Places Then
                            System.Windows.MessageBox.Show("You cannot decrease the length of already used segment.", Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
                            nudSeg4Places.Value = currentintSeg4Places
                            Exit Sub
                        Else
                            If Convert.ToInt32(nudSeg4Places.Value) > currentintSeg4Places Then
                                intSeg4Places = Convert.ToInt32(nudSeg4Places.Value)
                                Dim winItemSegmentCodeUpdate4 As New winItemSegmentCodeUpdate
                                winItemSegmentCodeUpdate4.blnIsNew = blnIsNew
                                winItemSegmentCodeUpdate4.Open(4, Convert.ToInt32(nudSeg4Places.Value), cboSeg4Attribute.SelectedIndex,
                                                           txtSeg4Name.Text, intSeg4Places, txtInvNumConv.Text, IIf(blnIsNew = True,
                                                                               guidTempNumber, oldInvNum))
                                Dim UserCancelled As Boolean? = winItemSegmentCodeUpdate4.ShowDialog
                                If Not UserCancelled Then
                                    nudSeg4Places.Value = currentintSeg4Places
                                Else
                                    currentintSeg4Places = Convert.ToInt32(nudSeg4Places.Value)
                                    currentintSeg4Attribute = cboSeg4Attribute.SelectedIndex
                                End If
                            End If
                        End If
                    ElseIf isSegLookupAvailable = False Then
                        currentintSeg4Attribute = cboSeg4Attribute.SelectedIndex
                        currentintSeg4Places = Convert.ToInt32(nudSeg4Places.Value)
                    End If
                End If
            End If
        Catch ex As Exception
            ' Both the length exception and any failure in the branches above are reported here.
            ' Baselines keep whatever was last assigned before the failure.
            ErrorDialog.Show(ex, Me.ParentForm, False)
        End Try
    End Sub

    ''' <summary>
    ''' Guards attribute changes for segments whose lookup codes exist, then rebuilds the convention
    ''' text. It zeroes start-at values on disabled spinners and resets all eight baselines from the
    ''' controls. Setting cbo.SelectedIndex inside this handler raises SelectedIndexChanged again,
    ''' and the re-entry then finds an allowed index and passes.
    ''' </summary>
    Private Sub cboSegAttribute_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSeg4Attribute.SelectedIndexChanged, cboSeg3Attribute.SelectedIndexChanged, cboSeg2Attribute.SelectedIndexChanged
        Dim cbo As ComboBox
        Dim isSegLookupAvailable As Boolean


        ' The guards run only in lookup mode and when the key is not Nothing. Here the saved key
        ' is objItemSegmentFormatSetup.strInvNumConv, not oldInvNum. Because And does not
        ' short-circuit, both sides are always evaluated.
        If IIf(blnIsNew = True, guidTempNumber, objItemSegmentFormatSetup.strInvNumConv) IsNot Nothing And optTypeLookup.Checked = True Then
            cbo = sender
            If cbo IsNot Nothing Then
                ' Each branch repeats one pattern for its segment: under manual type, restrict the
                ' attribute; under system type, offer to delete the segment's codes.
                If cbo.Name = "cboSeg1Attribute" Then
                    isSegLookupAvailable = IsSegmentCodesAvailableFromSegmentId(1, IIf(blnIsNew = True,
                                                                              guidTempNumber, objItemSegmentFormatSetup.strInvNumConv))
                    ' The allowed moves depend on the saved attribute, not on the baseline. From
                    ' index 0 or index 2 the only allowed move is to 1. From 1 nothing else is
                    ' accepted. Attribute codes therefore can only move toward index 1.
                    If optTypeManualSeg1.Checked Then
                        If isSegLookupAvailable = True Then
                            Select Case objItemSegmentFormatSetup.intSeg1Attribute
                                Case 0
                                    ' Saved 0 with a pick of 2 is forced back to 0. A pick of 1 is
                                    ' left as chosen.
                                    If Not cbo.SelectedIndex = 2 Then
                                        'don't remove any lookup items as it is not possible to delete these indexes already anyway
                                    Else
                                        cbo.SelectedIndex = 0
                                    End If
                                Case 1
                                    ' Saved 1 with a pick of 0 or 2 is forced back to 1, so the
                                    ' attribute cannot leave 1 while codes exist.
                                    If Not (cbo.SelectedIndex = 0 Or cbo.SelectedIndex = 2) Then
                                        'don't remove any lookup items as it is not possible to delete these indexes already anyway
                                    Else
                                        cbo.SelectedIndex = 1
                                    End If
                                Case 2
                                    ' Saved 2 with a pick of 0 is forced back to 2. A pick of 1 is
                                    ' left as chosen.
                                    If cbo.SelectedIndex = 0 Then
                                        'don't remove any lookup items as it is not possible to delete these indexes already anyway
                                        cbo.SelectedIndex = 2
                                    End If
                            End Select
                        End If

                    ElseIf isSegLookupAvailable = True And optTypeSystemSeg1.Checked Then

                        ' Switching a segment that has codes to system type needs confirmation. On
                        ' No, the manual option and the baseline attribute are restored, and Exit
                        ' Sub skips the rebuild and the baseline refresh below.
                        If System.Windows.MessageBox.Show("Are you sure you want to remove all the Lookup Items from Segment (1)?", Application.ProductName, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question) = System.Windows.MessageBoxResult.No Then
                            optTypeManualSeg1.Checked = True
                            cbo.SelectedIndex = currentintSeg1Attribute
                            Exit Sub
                        Else
                            ' On Yes, the segment's lookup codes are removed before the convention
                            ' is rebuilt.
                            DeleteSegmentLookup(1)
                        End If
                    End If
                ElseIf cbo.Name = "cboSeg2Attribute" Then
                    ' Segment 2 applies the same saved-attribute rules and the same system-type
                    ' confirmation.
                    isSegLookupAvailable = IsSegmentCodesAvailableFromSegmentId(2, IIf(blnIsNew = True,
                                                                                 guidTempNumber, objItemSegmentFormatSetup.strInvNumConv))
                    If optTypeManualSeg2.Checked Then
                        If isSegLookupAvailable = True Then
                            Select Case objItemSegmentFormatSetup.intSeg2Attribute
                                Case 0
                                    If Not cbo.SelectedIndex = 2 Then
                                        'don't remove any lookup items as it is not possible to delete these indexes already anyway
                                    Else
                                        cbo.SelectedIndex = 0
                                    End If
                                Case 1
                                    If Not (cbo.SelectedIndex = 0 Or cbo.SelectedIndex = 2) Then
                                        'don't remove any lookup items as it is not possible to delete these indexes already anyway
                                    Else
                                        cbo.SelectedIndex = 1
                                    End If
                                Case 2
                                    If cbo.SelectedIndex = 0 Then
                                        'don't remove any lookup items as it is not possible to delete these indexes already anyway
                                        cbo.SelectedIndex = 2
                                    End If


                            End Select

                        End If


                    ElseIf isSegLookupAvailable = True And optTypeSystemSeg2.Checked Then

                        If System.Windows.MessageBox.Show("Are you sure you want to remove all the Lookup Items from Segment (2)?", Application.ProductName, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question) = System.Windows.MessageBoxResult.No Then
                            optTypeManualSeg2.Checked = True
                            cbo.SelectedIndex = currentintSeg2Attribute
                            Exit Sub
                        Else
                            DeleteSegmentLookup(2)
                        End If
                    End If


                ElseIf cbo.Name = "cboSeg3Attribute" Then
                    ' Segment 3 applies the same saved-attribute rules and the same system-type
                    ' confirmation.
                    isSegLookupAvailable = IsSegmentCodesAvailableFromSegmentId(3, IIf(blnIsNew = True,
                                                                                guidTempNumber, objItemSegmentFormatSetup.strInvNumConv))
                    If optTypeManualSeg3.Checked Then
                        If isSegLookupAvailable = True Then
                            Select Case objItemSegmentFormatSetup.intSeg3Attribute
                                Case 0
                                    If Not cbo.SelectedIndex = 2 Then
                                        'don't remove any lookup items as it is not possible to delete these indexes already anyway
                                    Else
                                        cbo.SelectedIndex = 0
                                    End If
                                Case 1
                                    If Not (cbo.SelectedIndex = 0 Or cbo.SelectedIndex = 2) Then
                                        'don't remove any lookup items as it is not possible to delete these indexes already anyway
                                    Else
                                        cbo.SelectedIndex = 1
                                    End If
                                Case 2
                                    If cbo.SelectedIndex = 0 Then
                                        'don't remove any lookup items as it is not possible to delete these indexes already anyway
                                        cbo.SelectedIndex = 2
                                    End If


                            End Select

                        End If


                    ElseIf isSegLookupAvailable = True And optTypeSystemSeg3.Checked Then

                        If System.Windows.MessageBox.Show("Are you sure you want to remove all the Lookup Items from Segment (3)?", Application.ProductName, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question) = System.Windows.MessageBoxResult.No Then
                            optTypeManualSeg3.Checked = True
                            cbo.SelectedIndex = currentintSeg3Attribute
                            Exit Sub
                        Else
                            DeleteSegmentLookup(3)
                        End If
                    End If

                ElseIf cbo.Name = "cboSeg4Attribute" Then
                    ' Segment 4 applies the same saved-attribute rules and the same system-type
                    ' confirmation.
                    isSegLookupAvailable = IsSegmentCodesAvailableFromSegmentId(4, IIf(blnIsNew = True,
                                                                               guidTempNumber, objItemSegmentFormatSetup.strInvNumConv))
                    If optTypeManualSeg4.Checked Then
                        If isSegLookupAvailable = True Then
                            Select Case objItemSegmentFormatSetup.intSeg4Attribute
                                Case 0
                                    If Not cbo.SelectedIndex = 2 Then
                                        'don't remove any lookup items as it is not possible to delete these indexes already anyway
                                    Else
                                        cbo.SelectedIndex = 0
                                    End If
                                Case 1
                                    If Not (cbo.SelectedIndex = 0 Or cbo.SelectedIndex = 2) Then
                                        'don't remove any lookup items as it is not possible to delete these indexes already anyway
                                    Else
                                        cbo.SelectedIndex = 1
                                    End If
                                Case 2
                                    If cbo.SelectedIndex = 0 Then
                                        'don't remove any lookup items as it is not possible to delete these indexes already anyway
                                        cbo.SelectedIndex = 2
                                    End If


                            End Select

                        End If


                    ElseIf isSegLookupAvailable = True And optTypeSystemSeg4.Checked = True Then

                        If System.Windows.MessageBox.Show("Are you sure you want to remove all the Lookup Items from Segment (4)?", Application.ProductName, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question) = System.Windows.MessageBoxResult.No Then
                            optTypeManualSeg4.Checked = True
                            cbo.SelectedIndex = currentintSeg4Attribute
                            Exit Sub
                        Else
                            DeleteSegmentLookup(4)
                        End If
                    End If


                End If

            End If

        End If


        ' This runs on every path that did not exit early, including changes outside lookup mode,
        ' so the convention text always matches the combos.
        ItemNamingConventionBuild()


        ' A disabled start-at spinner is forced to 0, so a hidden starting value does not carry
        ' over for that segment.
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

        ' All eight baselines are taken from the controls after any forced index.
        ' nudSegPlacesOnNew then measures the next change from this state.
        currentintSeg1Attribute = cboSeg1Attribute.SelectedIndex
        currentintSeg1Places = Convert.ToInt32(nudSeg1Places.Value)
        currentintSeg2Attribute = cboSeg2Attribute.SelectedIndex
        currentintSeg2Places = Convert.ToInt32(nudSeg2Places.Value)
        currentintSeg3Attribute = cboSeg3Attribute.SelectedIndex
        currentintSeg3Places = Convert.ToInt32(nudSeg3Places.Value)
        currentintSeg4Attribute = cboSeg4Attribute.SelectedIndex
        currentintSeg4Places = Convert.ToInt32(nudSeg4Places.Value)


    End Sub

    ''' <summary>
    ''' Rebuilds the convention text from the four segments' current controls, shows its length and
    ''' rechecks the length limit.
    ''' </summary>
    Private Sub ItemNamingConventionBuild()
        Dim clItemNumConvBuild As New clItemNumConvBuild
        ' Each segment supplies whether its checkbox is enabled and checked, plus its attribute
        ' index and whole-number places. The hyphen option goes first.
        txtInvNumConv.Text = clItemNumConvBuild.GetItemNumConvBuild(chkAllowHyphens.Checked,
                                                                    chkSeg1.Enabled,
                                                                    chkSeg1.Checked,
                                                                    cboSeg1Attribute.SelectedIndex,
                                                                    Convert.ToInt32(nudSeg1Places.Value),
                                                                    chkSeg2.Enabled,
                                                                    chkSeg2.Checked,
                                                                    cboSeg2Attribute.SelectedIndex,
                                                                    Convert.ToInt32(nudSeg2Places.Value),
                                                                    chkSeg3.Enabled,
                                                                    chkSeg3.Checked,
                                                                    cboSeg3Attribute.SelectedIndex,
                                                                    Convert.ToInt32(nudSeg3Places.Value),
                                                                    chkSeg4.Enabled,
                                                                    chkSeg4.Checked,
                                                                    cboSeg4Attribute.SelectedIndex,
                                                                    Convert.ToInt32(nudSeg4Places.Value))
        ' Shows the count next to the text. For example, a 12-character convention reads "(12
        ' Characters)".
        lblItemNumBuildCnt.Text = "(" & Len(txtInvNumConv.Text) & " Characters)"

        ' Runs after the text and label are updated, so the check sees the new build.
        CheckBuildLength(False)
    End Sub


#Region "General Setup Logic"

    ''' <summary>
    ''' Builds the input mask for segment 4 with one mask character per place, picked by the
    ''' attribute index. For example, attribute 1 with 3 places gives "AAA".
    ''' </summary>
    Public Function CreateSegment4MaskCode() As String
        Dim strMaskCode As String = ""
        ' Index 0 repeats "L", 1 repeats "A" and 2 repeats "0". Any other index, such as -1 for no
        ' selection, leaves the mask empty.
        Select Case cboSeg4Attribute.SelectedIndex
            'CHARACTER
            Case 0
                For itr As Integer = 1 To Convert.ToInt32(nudSeg4Places.Value)
                    strMaskCode = strMaskCode & "L"
                Next
            ' Same loop as index 0 with the character "A"; 4 places gives "AAAA".
            Case 1
                For itr As Integer = 1 To Convert.ToInt32(nudSeg4Places.Value)
                    strMaskCode = strMaskCode & "A"
                Next

            ' Same loop with the character "0"; 2 places gives "00".
            Case 2
                For itr As Integer = 1 To Convert.ToInt32(nudSeg4Places.Value)
                    strMaskCode = strMaskCode & "0"
                Next
        End Select
        ' Zero places skips the loop, so the result is the empty string, not Nothing.
        Return strMaskCode
    End Function

#End Region

End Class
End Namespace
