' Checks a change to one of ten GL account segment lengths when that segment's spin editor loses
' focus. One shared handler finds the row from the editor's name and compares the entered length
' with the saved length in objGLSegmentFormatSetup. If the segment is already saved and in use, a
' shorter length is refused and reverted. A longer one goes through a modal update dialog and is
' reverted if the dialog is cancelled. If the slot is still empty in the saved setup, the row's
' name, format and length go to UpdateAccountNoWithNewSegmentAdd. Any exception, including the
' 30-character limit check, ends in ErrorDialog.
#Region " Imports "

Imports System.Windows
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Converters
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Entities
Imports NorreLio.Palladium.Entities.Modules.GL
Imports NorreLio.Palladium.Views
Imports System.Windows.Controls

#End Region

Namespace NorreLio.PalladiumEnterprise
    ''' <summary>
    ''' Interaction logic for ucGLAccountSegmentation.xaml
    ''' </summary>
    Partial Public Class ucGLAccountSegmentation
        Inherits Window

        ''' <summary>
        ''' One handler serves all ten length editors. Each branch below reads only its own row's
        ''' controls (nudLengthN, cboFormatN, txtSegmentN, chkSegmentN) and the matching
        ''' strSegNName, intSegNFormat and intSegNLength fields. A rule changed in one branch has to
        ''' be repeated in the other nine to keep the rows consistent.
        ''' </summary>
        Private Sub nudLength1_LostFocus(sender As Object, e As RoutedEventArgs) Handles nudLength1.LostFocus, nudLength2.LostFocus, nudLength3.LostFocus, nudLength4.LostFocus, nudLength5.LostFocus, nudLength6.LostFocus, nudLength7.LostFocus, nudLength8.LostFocus, nudLength9.LostFocus, nudLength10.LostFocus
            ' DirectCast of a Nothing sender yields Nothing, which the test further down skips.
            ' The cast runs before the Try, so it is not covered by the Catch at the end.
            Dim objuc As DevExpress.Xpf.Editors.SpinEdit = DirectCast(sender, DevExpress.Xpf.Editors.SpinEdit)
            ' Everything inside this Try ends in the Catch at the bottom. Validation failures and
            ' conversion errors are both reported through ErrorDialog instead of escaping the
            ' focus event.
            Try
                ' The limit is checked against the whole composed segment string before any row
                ' logic. Once that string is over 30 characters, no length change is processed,
                ' whichever row was edited. Len returns 0 for a Nothing text, so an unset string
                ' passes. Example: a 31-character string throws here, while one of exactly 30 goes
                ' on to the row checks.
                If Len(txtSegmentString.Text) > 30 Then
                    Dim message As String = "GL Account Segmentation has exceeded the maximum of 30 characters."
                    ' Throwing instead of showing a message sends this text through the same Catch
                    ' and ErrorDialog as unexpected errors. The spin editor keeps the value as
                    ' entered, because nothing reverts it on this path.
                    Throw New InvalidUserOperationException(message)
                End If

                ' Guards against the Nothing result of the cast above; without a sender there is
                ' no row to work on.
                If objuc IsNot Nothing Then
                    ' Rows are told apart by the string Name, which must match the field names
                    ' listed in Handles. A name that matches none of the ten strings falls through
                    ' every branch with no effect.
                    If objuc.Name.Equals("nudLength1") Then
                        ' Called once per focus loss with the segment number. Its answer only
                        ' decides whether a defined segment is protected on the popup path below.
                        Dim isSegmentUsed As Boolean = IsSegmentCodesAvailableFromSegmentId(1)
                        ' A segment counts as already defined when its saved name is non-blank and
                        ' its saved format index is zero or more. A blank saved name gives False
                        ' whatever the format is. This Boolean? always holds a value here, since
                        ' both arms produce a plain Boolean.
                        Dim accountNoContainsSeperatorForSegmentId As Boolean? = If(String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg1Name), False, Not objGLSegmentFormatSetup.intSeg1Format < 0)
                        ' A saved length of zero also rules out the popup path, since there is no
                        ' stored length to grow or shrink.
                        Dim canPopup As Boolean? = accountNoContainsSeperatorForSegmentId AndAlso Not objGLSegmentFormatSetup.intSeg1Length = 0

                        ' Only a defined segment that the usage lookup reports as used is
                        ' protected. A defined but unused segment falls into the Else branch,
                        ' where the add test fails on its non-blank saved name. Example: saved
                        ' name set, format 0, length 3, not used: canPopup is False, canAdd is
                        ' False, and nothing happens.
                        canPopup = canPopup AndAlso isSegmentUsed

                        If canPopup Then
                            ' CInt converts the editor text, so a non-numeric entry raises a
                            ' conversion error that lands in the Catch. Example: saved length 4,
                            ' entered 3 shows the warning and puts 4 back.
                            If CInt(nudLength1.Text) < objGLSegmentFormatSetup.intSeg1Length Then
                                System.Windows.MessageBox.Show("You cannot decrease the length of already used segment.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                                ' Assigning the saved Integer to Text relies on implicit
                                ' conversion to String. The editor shows the stored length again
                                ' before the handler leaves.
                                nudLength1.Text = objGLSegmentFormatSetup.intSeg1Length
                                ' Leaving here skips the grow check, so a refused decrease never
                                ' opens the update dialog.
                                Exit Sub
                            End If
                            ' Equal lengths match neither test, so re-entering the saved length
                            ' does nothing. Example: saved 4, entered 6 opens the update dialog.
                            If CInt(nudLength1.Text) > objGLSegmentFormatSetup.intSeg1Length Then
                                ' The same entered length goes to Open twice: once as the editor's
                                ' text and once converted to Integer.
                                Dim Setvalue As Integer = nudLength1.Text
                                ' The Using block disposes the Windows Forms dialog after its
                                ' modal result has been read.
                                Using objfrmUpdate As New frmGLSegmentCodeAndAccountsUpdate()
                                ' Open receives the segment number, the new length, the selected
                                ' format index, the segment name and the full composed segment
                                ' string. The dialog therefore works from the row's current
                                ' on-screen values, not the saved ones.
                                objfrmUpdate.ucGLSegmentCodeAndAccountsUpdate.Open(1, nudLength1.Text, cboFormat1.SelectedIndex, txtSegment1.Text, Setvalue, txtSegmentString.Text)
                                ' An OK result leaves the larger length in the editor. Nothing
                                ' else happens here on acceptance.
                                If objfrmUpdate.ShowDialog() = Forms.DialogResult.OK Then
                                Else
                                    ' Any result other than OK puts the saved length back, so the
                                    ' window never keeps a growth the dialog did not accept.
                                    nudLength1.Text = Convert.ToString(objGLSegmentFormatSetup.intSeg1Length)
                                End If
                                End Using
                            End If
                        Else
                            ' The add path needs an empty slot in the saved setup: blank name,
                            ' negative format index and zero length, plus the isFormatUsed flag
                            ' being True. When all of these hold, the result is the check box
                            ' state. That state is a Boolean? and may be Nothing.
                            Dim canAdd As Boolean? = If(String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg1Name) AndAlso objGLSegmentFormatSetup.intSeg1Format < 0 AndAlso objGLSegmentFormatSetup.intSeg1Length = 0 AndAlso isFormatUsed, chkSegment1.IsChecked, False)
                            ' A new segment also needs a typed name. Only an empty string fails
                            ' this test; a name of spaces passes.
                            canAdd = canAdd AndAlso Not String.IsNullOrEmpty(txtSegment1.Text)
                            ' SelectedIndex is -1 when no format is chosen, so this test requires
                            ' a format selection.
                            canAdd = canAdd AndAlso cboFormat1.SelectedIndex >= 0
                            ' The length test reads the editor's Value, while the popup path reads
                            ' its Text.
                            canAdd = canAdd AndAlso nudLength1.Value > 0
                            ' An If on a Boolean? treats Nothing as False, and Nothing AndAlso
                            ' True stays Nothing, so an indeterminate check box never triggers an
                            ' add. Example: empty slot, box ticked, name typed, format 0, length 2
                            ' passes all four tests.
                            If canAdd Then
                                ' The row's own editor, text box, combo box and check box are
                                ' passed along with the values so the called method can act on
                                ' that row. The length goes as Value converted to Integer.
                                UpdateAccountNoWithNewSegmentAdd(1, Convert.ToInt32(nudLength1.Value), cboFormat1.SelectedIndex, txtSegment1.Text, objuc, txtSegment1, cboFormat1, chkSegment1)
                            End If
                        End If

                    ElseIf objuc.Name.Equals("nudLength2") Then

                        ' Segment 2 repeats the segment 1 logic with number 2, the strSeg2Name,
                        ' intSeg2Format and intSeg2Length fields, and the row 2 controls.
                        Dim isSegmentUsed As Boolean = IsSegmentCodesAvailableFromSegmentId(2)
                        Dim accountNoContainsSeperatorForSegmentId As Boolean? = If(String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg2Name), False, Not objGLSegmentFormatSetup.intSeg2Format < 0)
                        Dim canPopup As Boolean? = accountNoContainsSeperatorForSegmentId AndAlso Not objGLSegmentFormatSetup.intSeg2Length = 0

                        canPopup = canPopup AndAlso isSegmentUsed

                        If canPopup Then

                            If CInt(nudLength2.Text) < objGLSegmentFormatSetup.intSeg2Length Then
                                System.Windows.MessageBox.Show("You cannot decrease the length of already used segment.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                                ' The warning restores intSeg2Length, the saved value, not
                                ' whatever the editor showed before the edit.
                                nudLength2.Text = objGLSegmentFormatSetup.intSeg2Length
                                Exit Sub
                            End If
                            If CInt(nudLength2.Text) > objGLSegmentFormatSetup.intSeg2Length Then
                                Dim Setvalue As Integer = nudLength2.Text
                                Using objfrmUpdate As New frmGLSegmentCodeAndAccountsUpdate()
                                objfrmUpdate.ucGLSegmentCodeAndAccountsUpdate.Open(2, nudLength2.Text, cboFormat2.SelectedIndex, txtSegment2.Text, Setvalue, txtSegmentString.Text)
                                If objfrmUpdate.ShowDialog() = Forms.DialogResult.OK Then


                                Else
                                    ' Cancelling growth for segment 2 restores intSeg2Length as
                                    ' text, the same value the shrink warning restores.
                                    nudLength2.Text = Convert.ToString(objGLSegmentFormatSetup.intSeg2Length)
                                End If
                                End Using
                            End If
                        Else
                            Dim canAdd As Boolean? = If(String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg2Name) AndAlso objGLSegmentFormatSetup.intSeg2Format < 0 AndAlso objGLSegmentFormatSetup.intSeg2Length = 0 AndAlso isFormatUsed, chkSegment2.IsChecked, False)
                            canAdd = canAdd AndAlso Not String.IsNullOrEmpty(txtSegment2.Text)
                            canAdd = canAdd AndAlso cboFormat2.SelectedIndex >= 0
                            canAdd = canAdd AndAlso nudLength2.Value > 0
                            If canAdd Then
                                UpdateAccountNoWithNewSegmentAdd(2, Convert.ToInt32(nudLength2.Value), cboFormat2.SelectedIndex, txtSegment2.Text, objuc, txtSegment2, cboFormat2, chkSegment2)
                            End If
                        End If
                    ElseIf objuc.Name.Equals("nudLength3") Then
                        ' Segment 3 uses the number 3 for the usage lookup. It must agree with the
                        ' number passed to Open and to UpdateAccountNoWithNewSegmentAdd in this
                        ' branch.
                        Dim isSegmentUsed As Boolean = IsSegmentCodesAvailableFromSegmentId(3)
                        Dim accountNoContainsSeperatorForSegmentId As Boolean? = If(String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg3Name), False, Not objGLSegmentFormatSetup.intSeg3Format < 0)
                        Dim canPopup As Boolean? = accountNoContainsSeperatorForSegmentId AndAlso Not objGLSegmentFormatSetup.intSeg3Length = 0

                        canPopup = canPopup AndAlso isSegmentUsed

                        If canPopup Then

                            If CInt(nudLength3.Text) < objGLSegmentFormatSetup.intSeg3Length Then
                                System.Windows.MessageBox.Show("You cannot decrease the length of already used segment.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                                nudLength3.Text = objGLSegmentFormatSetup.intSeg3Length
                                Exit Sub
                            End If
                            If CInt(nudLength3.Text) > objGLSegmentFormatSetup.intSeg3Length Then
                                Dim Setvalue As Integer = nudLength3.Text
                                Using objfrmUpdate As New frmGLSegmentCodeAndAccountsUpdate()
                                objfrmUpdate.ucGLSegmentCodeAndAccountsUpdate.Open(3, nudLength3.Text, cboFormat3.SelectedIndex, txtSegment3.Text, Setvalue, txtSegmentString.Text)
                                If objfrmUpdate.ShowDialog() = Forms.DialogResult.OK Then

                                Else
                                    nudLength3.Text = Convert.ToString(objGLSegmentFormatSetup.intSeg3Length)
                                End If
                                End Using
                            End If
                        Else
                            ' For segment 3, a saved name alone is enough to block adding, even if
                            ' the saved format and length are still unset.
                            Dim canAdd As Boolean? = If(String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg3Name) AndAlso objGLSegmentFormatSetup.intSeg3Format < 0 AndAlso objGLSegmentFormatSetup.intSeg3Length = 0 AndAlso isFormatUsed, chkSegment3.IsChecked, False)
                            canAdd = canAdd AndAlso Not String.IsNullOrEmpty(txtSegment3.Text)
                            canAdd = canAdd AndAlso cboFormat3.SelectedIndex >= 0
                            canAdd = canAdd AndAlso nudLength3.Value > 0
                            If canAdd Then
                                UpdateAccountNoWithNewSegmentAdd(3, Convert.ToInt32(nudLength3.Value), cboFormat3.SelectedIndex, txtSegment3.Text, objuc, txtSegment3, cboFormat3, chkSegment3)
                            End If
                        End If
                    ElseIf objuc.Name.Equals("nudLength4") Then
                        ' Segment 4 follows the same rules with the intSeg4 fields and the row 4
                        ' controls.
                        Dim isSegmentUsed As Boolean = IsSegmentCodesAvailableFromSegmentId(4)
                        Dim accountNoContainsSeperatorForSegmentId As Boolean? = If(String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg4Name), False, Not objGLSegmentFormatSetup.intSeg4Format < 0)
                        Dim canPopup As Boolean? = accountNoContainsSeperatorForSegmentId AndAlso Not objGLSegmentFormatSetup.intSeg4Length = 0

                        canPopup = canPopup AndAlso isSegmentUsed

                        If canPopup Then

                            If CInt(nudLength4.Text) < objGLSegmentFormatSetup.intSeg4Length Then
                                System.Windows.MessageBox.Show("You cannot decrease the length of already used segment.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                                nudLength4.Text = objGLSegmentFormatSetup.intSeg4Length
                                Exit Sub
                            End If
                            ' The dialog opens only when the entered number is strictly above
                            ' intSeg4Length.
                            If CInt(nudLength4.Text) > objGLSegmentFormatSetup.intSeg4Length Then
                                Dim Setvalue As Integer = nudLength4.Text
                                Using objfrmUpdate As New frmGLSegmentCodeAndAccountsUpdate()
                                objfrmUpdate.ucGLSegmentCodeAndAccountsUpdate.Open(4, nudLength4.Text, cboFormat4.SelectedIndex, txtSegment4.Text, Setvalue, txtSegmentString.Text)
                                If objfrmUpdate.ShowDialog() = Forms.DialogResult.OK Then

                                Else
                                    nudLength4.Text = Convert.ToString(objGLSegmentFormatSetup.intSeg4Length)
                                End If
                                End Using
                            End If
                        Else
                            Dim canAdd As Boolean? = If(String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg4Name) AndAlso objGLSegmentFormatSetup.intSeg4Format < 0 AndAlso objGLSegmentFormatSetup.intSeg4Length = 0 AndAlso isFormatUsed, chkSegment4.IsChecked, False)
                            canAdd = canAdd AndAlso Not String.IsNullOrEmpty(txtSegment4.Text)
                            canAdd = canAdd AndAlso cboFormat4.SelectedIndex >= 0
                            canAdd = canAdd AndAlso nudLength4.Value > 0
                            If canAdd Then
                                UpdateAccountNoWithNewSegmentAdd(4, Convert.ToInt32(nudLength4.Value), cboFormat4.SelectedIndex, txtSegment4.Text, objuc, txtSegment4, cboFormat4, chkSegment4)
                            End If
                        End If
                    ElseIf objuc.Name.Equals("nudLength5") Then
                        ' Segment 5 recomputes its flags from objGLSegmentFormatSetup on every
                        ' focus loss, so they reflect whatever the setup object holds at that
                        ' moment.
                        Dim isSegmentUsed As Boolean = IsSegmentCodesAvailableFromSegmentId(5)
                        Dim accountNoContainsSeperatorForSegmentId As Boolean? = If(String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg5Name), False, Not objGLSegmentFormatSetup.intSeg5Format < 0)
                        Dim canPopup As Boolean? = accountNoContainsSeperatorForSegmentId AndAlso Not objGLSegmentFormatSetup.intSeg5Length = 0

                        canPopup = canPopup AndAlso isSegmentUsed

                        If canPopup Then

                            If CInt(nudLength5.Text) < objGLSegmentFormatSetup.intSeg5Length Then
                                System.Windows.MessageBox.Show("You cannot decrease the length of already used segment.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                                nudLength5.Text = objGLSegmentFormatSetup.intSeg5Length
                                Exit Sub
                            End If
                            If CInt(nudLength5.Text) > objGLSegmentFormatSetup.intSeg5Length Then
                                Dim Setvalue As Integer = nudLength5.Text
                                Using objfrmUpdate As New frmGLSegmentCodeAndAccountsUpdate()
                                ' The composed segment string handed to the dialog is the one
                                ' already checked against the 30-character limit at the top.
                                objfrmUpdate.ucGLSegmentCodeAndAccountsUpdate.Open(5, nudLength5.Text, cboFormat5.SelectedIndex, txtSegment5.Text, Setvalue, txtSegmentString.Text)
                                If objfrmUpdate.ShowDialog() = Forms.DialogResult.OK Then
                                Else
                                    nudLength5.Text = Convert.ToString(objGLSegmentFormatSetup.intSeg5Length)
                                End If
                                End Using
                            End If

                        Else
                            Dim canAdd As Boolean? = If(String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg5Name) AndAlso objGLSegmentFormatSetup.intSeg5Format < 0 AndAlso objGLSegmentFormatSetup.intSeg5Length = 0 AndAlso isFormatUsed, chkSegment5.IsChecked, False)
                            canAdd = canAdd AndAlso Not String.IsNullOrEmpty(txtSegment5.Text)
                            canAdd = canAdd AndAlso cboFormat5.SelectedIndex >= 0
                            canAdd = canAdd AndAlso nudLength5.Value > 0
                            If canAdd Then
                                UpdateAccountNoWithNewSegmentAdd(5, Convert.ToInt32(nudLength5.Value), cboFormat5.SelectedIndex, txtSegment5.Text, objuc, txtSegment5, cboFormat5, chkSegment5)
                            End If
                        End If
                    ElseIf objuc.Name.Equals("nudLength6") Then
                        ' Segment 6 follows the same rules with the intSeg6 fields and the row 6
                        ' controls.
                        Dim isSegmentUsed As Boolean = IsSegmentCodesAvailableFromSegmentId(6)
                        Dim accountNoContainsSeperatorForSegmentId As Boolean? = If(String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg6Name), False, Not objGLSegmentFormatSetup.intSeg6Format < 0)
                        Dim canPopup As Boolean? = accountNoContainsSeperatorForSegmentId AndAlso Not objGLSegmentFormatSetup.intSeg6Length = 0

                        canPopup = canPopup AndAlso isSegmentUsed

                        If canPopup Then

                            If CInt(nudLength6.Text) < objGLSegmentFormatSetup.intSeg6Length Then
                                System.Windows.MessageBox.Show("You cannot decrease the length of already used segment.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                                nudLength6.Text = objGLSegmentFormatSetup.intSeg6Length
                                Exit Sub
                            End If
                            If CInt(nudLength6.Text) > objGLSegmentFormatSetup.intSeg6Length Then
                                Dim Setvalue As Integer = nudLength6.Text
                                Using objfrmUpdate As New frmGLSegmentCodeAndAccountsUpdate()
                                objfrmUpdate.ucGLSegmentCodeAndAccountsUpdate.Open(6, nudLength6.Text, cboFormat6.SelectedIndex, txtSegment6.Text, Setvalue, txtSegmentString.Text)
                                If objfrmUpdate.ShowDialog() = Forms.DialogResult.OK Then
                                Else
                                    nudLength6.Text = Convert.ToString(objGLSegmentFormatSetup.intSeg6Length)
                                End If
                                End Using
                            End If
                        Else
                            Dim canAdd As Boolean? = If(String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg6Name) AndAlso objGLSegmentFormatSetup.intSeg6Format < 0 AndAlso objGLSegmentFormatSetup.intSeg6Length = 0 AndAlso isFormatUsed, chkSegment6.IsChecked, False)
                            canAdd = canAdd AndAlso Not String.IsNullOrEmpty(txtSegment6.Text)
                            canAdd = canAdd AndAlso cboFormat6.SelectedIndex >= 0
                            ' A Value of zero stops the add, so an unset length never creates
                            ' segment 6.
                            canAdd = canAdd AndAlso nudLength6.Value > 0
                            If canAdd Then
                                UpdateAccountNoWithNewSegmentAdd(6, Convert.ToInt32(nudLength6.Value), cboFormat6.SelectedIndex, txtSegment6.Text, objuc, txtSegment6, cboFormat6, chkSegment6)
                            End If
                        End If
                    ElseIf objuc.Name.Equals("nudLength7") Then
                        ' Segment 7 follows the same rules with the intSeg7 fields and the row 7
                        ' controls.
                        Dim isSegmentUsed As Boolean = IsSegmentCodesAvailableFromSegmentId(7)
                        Dim accountNoContainsSeperatorForSegmentId As Boolean? = If(String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg7Name), False, Not objGLSegmentFormatSetup.intSeg7Format < 0)
                        Dim canPopup As Boolean? = accountNoContainsSeperatorForSegmentId AndAlso Not objGLSegmentFormatSetup.intSeg7Length = 0

                        canPopup = canPopup AndAlso isSegmentUsed

                        If canPopup Then

                            If CInt(nudLength7.Text) < objGLSegmentFormatSetup.intSeg7Length Then
                                System.Windows.MessageBox.Show("You cannot decrease the length of already used segment.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                                nudLength7.Text = objGLSegmentFormatSetup.intSeg7Length
                                Exit Sub
                            End If
                            If CInt(nudLength7.Text) > objGLSegmentFormatSetup.intSeg7Length Then
                                Dim Setvalue As Integer = nudLength7.Text
                                Using objfrmUpdate As New frmGLSegmentCodeAndAccountsUpdate()
                                ' Segment 7's dialog gets both the text and the Integer form of
                                ' nudLength7, which hold the same number.
                                objfrmUpdate.ucGLSegmentCodeAndAccountsUpdate.Open(7, nudLength7.Text, cboFormat7.SelectedIndex, txtSegment7.Text, Setvalue, txtSegmentString.Text)
                                If objfrmUpdate.ShowDialog() = Forms.DialogResult.OK Then

                                Else
                                    nudLength7.Text = Convert.ToString(objGLSegmentFormatSetup.intSeg7Length)
                                End If
                                End Using
                            End If

                        Else
                            Dim canAdd As Boolean? = If(String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg7Name) AndAlso objGLSegmentFormatSetup.intSeg7Format < 0 AndAlso objGLSegmentFormatSetup.intSeg7Length = 0 AndAlso isFormatUsed, chkSegment7.IsChecked, False)
                            canAdd = canAdd AndAlso Not String.IsNullOrEmpty(txtSegment7.Text)
                            canAdd = canAdd AndAlso cboFormat7.SelectedIndex >= 0
                            canAdd = canAdd AndAlso nudLength7.Value > 0
                            If canAdd Then
                                UpdateAccountNoWithNewSegmentAdd(7, Convert.ToInt32(nudLength7.Value), cboFormat7.SelectedIndex, txtSegment7.Text, objuc, txtSegment7, cboFormat7, chkSegment7)
                            End If
                        End If
                    ElseIf objuc.Name.Equals("nudLength8") Then
                        ' Segment 8 follows the same rules with the intSeg8 fields and the row 8
                        ' controls.
                        Dim isSegmentUsed As Boolean = IsSegmentCodesAvailableFromSegmentId(8)
                        Dim accountNoContainsSeperatorForSegmentId As Boolean? = If(String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg8Name), False, Not objGLSegmentFormatSetup.intSeg8Format < 0)
                        Dim canPopup As Boolean? = accountNoContainsSeperatorForSegmentId AndAlso Not objGLSegmentFormatSetup.intSeg8Length = 0

                        canPopup = canPopup AndAlso isSegmentUsed

                        If canPopup Then

                            If CInt(nudLength8.Text) < objGLSegmentFormatSetup.intSeg8Length Then
                                System.Windows.MessageBox.Show("You cannot decrease the length of already used segment.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                                nudLength8.Text = objGLSegmentFormatSetup.intSeg8Length
                                Exit Sub
                            End If
                            If CInt(nudLength8.Text) > objGLSegmentFormatSetup.intSeg8Length Then
                                Dim Setvalue As Integer = nudLength8.Text
                                Using objfrmUpdate As New frmGLSegmentCodeAndAccountsUpdate()
                                objfrmUpdate.ucGLSegmentCodeAndAccountsUpdate.Open(8, nudLength8.Text, cboFormat8.SelectedIndex, txtSegment8.Text, Setvalue, txtSegmentString.Text)
                                If objfrmUpdate.ShowDialog() = Forms.DialogResult.OK Then

                                Else
                                    nudLength8.Text = Convert.ToString(objGLSegmentFormatSetup.intSeg8Length)
                                End If
                                End Using
                            End If

                        Else
                            Dim canAdd As Boolean? = If(String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg8Name) AndAlso objGLSegmentFormatSetup.intSeg8Format < 0 AndAlso objGLSegmentFormatSetup.intSeg8Length = 0 AndAlso isFormatUsed, chkSegment8.IsChecked, False)
                            canAdd = canAdd AndAlso Not String.IsNullOrEmpty(txtSegment8.Text)
                            canAdd = canAdd AndAlso cboFormat8.SelectedIndex >= 0
                            canAdd = canAdd AndAlso nudLength8.Value > 0
                            If canAdd Then
                                ' The segment 8 add goes ahead only when all four preceding tests
                                ' left canAdd True.
                                UpdateAccountNoWithNewSegmentAdd(8, Convert.ToInt32(nudLength8.Value), cboFormat8.SelectedIndex, txtSegment8.Text, objuc, txtSegment8, cboFormat8, chkSegment8)
                            End If
                        End If
                    ElseIf objuc.Name.Equals("nudLength9") Then
                        ' Segment 9 follows the same rules with the intSeg9 fields and the row 9
                        ' controls.
                        Dim isSegmentUsed As Boolean = IsSegmentCodesAvailableFromSegmentId(9)
                        Dim accountNoContainsSeperatorForSegmentId As Boolean? = If(String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg9Name), False, Not objGLSegmentFormatSetup.intSeg9Format < 0)
                        Dim canPopup As Boolean? = accountNoContainsSeperatorForSegmentId AndAlso Not objGLSegmentFormatSetup.intSeg9Length = 0

                        canPopup = canPopup AndAlso isSegmentUsed

                        If canPopup Then

                            If CInt(nudLength9.Text) < objGLSegmentFormatSetup.intSeg9Length Then
                                System.Windows.MessageBox.Show("You cannot decrease the length of already used segment.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                                nudLength9.Text = objGLSegmentFormatSetup.intSeg9Length
                                Exit Sub
                            End If
                            If CInt(nudLength9.Text) > objGLSegmentFormatSetup.intSeg9Length Then
                                ' Segment 9 reaches this point only after the decrease test, so
                                ' the entered length here is at least the saved one.
                                Dim Setvalue As Integer = nudLength9.Text
                                Using objfrmUpdate As New frmGLSegmentCodeAndAccountsUpdate()
                                objfrmUpdate.ucGLSegmentCodeAndAccountsUpdate.Open(9, nudLength9.Text, cboFormat9.SelectedIndex, txtSegment9.Text, Setvalue, txtSegmentString.Text)
                                If objfrmUpdate.ShowDialog() = Forms.DialogResult.OK Then

                                Else
                                    nudLength9.Text = Convert.ToString(objGLSegmentFormatSetup.intSeg9Length)
                                End If
                                End Using
                            End If

                        Else
                            Dim canAdd As Boolean? = If(String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg9Name) AndAlso objGLSegmentFormatSetup.intSeg9Format < 0 AndAlso objGLSegmentFormatSetup.intSeg9Length = 0 AndAlso isFormatUsed, chkSegment9.IsChecked, False)
                            canAdd = canAdd AndAlso Not String.IsNullOrEmpty(txtSegment9.Text)
                            canAdd = canAdd AndAlso cboFormat9.SelectedIndex >= 0
                            canAdd = canAdd AndAlso nudLength9.Value > 0
                            If canAdd Then
                                UpdateAccountNoWithNewSegmentAdd(9, Convert.ToInt32(nudLength9.Value), cboFormat9.SelectedIndex, txtSegment9.Text, objuc, txtSegment9, cboFormat9, chkSegment9)
                            End If
                        End If
                    ElseIf objuc.Name.Equals("nudLength10") Then
                        ' Segment 10 is the last row tested. After it, an unmatched Name leaves
                        ' the handler without action.
                        Dim isSegmentUsed As Boolean = IsSegmentCodesAvailableFromSegmentId(10)
                        Dim accountNoContainsSeperatorForSegmentId As Boolean? = If(String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg10Name), False, Not objGLSegmentFormatSetup.intSeg10Format < 0)
                        Dim canPopup As Boolean? = accountNoContainsSeperatorForSegmentId AndAlso Not objGLSegmentFormatSetup.intSeg10Length = 0

                        canPopup = canPopup AndAlso isSegmentUsed

                        If canPopup Then

                            If CInt(nudLength10.Text) < objGLSegmentFormatSetup.intSeg10Length Then
                                System.Windows.MessageBox.Show("You cannot decrease the length of already used segment.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                                nudLength10.Text = objGLSegmentFormatSetup.intSeg10Length
                                Exit Sub
                            End If
                            If CInt(nudLength10.Text) > objGLSegmentFormatSetup.intSeg10Length Then
                                Dim Setvalue As Integer = nudLength10.Text
                                Using objfrmUpdate As New frmGLSegmentCodeAndAccountsUpdate()
                                objfrmUpdate.ucGLSegmentCodeAndAccountsUpdate.Open(10, nudLength10.Text, cboFormat10.SelectedIndex, txtSegment10.Text, Setvalue, txtSegmentString.Text)
                                If objfrmUpdate.ShowDialog() = Forms.DialogResult.OK Then

                                Else
                                    nudLength10.Text = Convert.ToString(objGLSegmentFormatSetup.intSeg10Length)
                                End If
                                End Using
                            End If

                        Else
                            Dim canAdd As Boolean? = If(String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg10Name) AndAlso objGLSegmentFormatSetup.intSeg10Format < 0 AndAlso objGLSegmentFormatSetup.intSeg10Length = 0 AndAlso isFormatUsed, chkSegment10.IsChecked, False)
                            canAdd = canAdd AndAlso Not String.IsNullOrEmpty(txtSegment10.Text)
                            canAdd = canAdd AndAlso cboFormat10.SelectedIndex >= 0
                            canAdd = canAdd AndAlso nudLength10.Value > 0
                            If canAdd Then
                                ' The segment 10 add gets the row 10 controls; passing another
                                ' row's controls would make the add act on the wrong row.
                                UpdateAccountNoWithNewSegmentAdd(10, Convert.ToInt32(nudLength10.Value), cboFormat10.SelectedIndex, txtSegment10.Text, objuc, txtSegment10, cboFormat10, chkSegment10)
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                ' The caught exception and parentForm are handed to ErrorDialog.Show. This covers
                ' the 30-character error, CInt conversion failures and any exception from the
                ' dialog or add calls.
                ErrorDialog.Show(ex, parentForm, False)
            End Try
        End Sub

    End Class
End Namespace
