' A WPF user control, hosted in a Windows Forms form through an ElementHost, shows the
' general-ledger segment setup and the account list. On Loaded it creates the data layer from the
' current connection string and finds the hosting form. It then calls RefreshForm, which fills the
' segment combobox, the account list and the account-number mask in that order.
' GetSegmentWiseFormat builds a positional format string from the same setup record. Validation
' enables OK only when both text boxes hold text, and Cancel closes the hosting form with a Cancel
' result.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Interop

Imports Palladium.DAL
Imports Palladium.ENT
Imports Palladium.VM
Imports Palladium.Views
Imports Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports System.Windows.Forms.Integration

Namespace NorreLio.PalladiumEnterprise
Public Class ucMassSegmentedAccountNoBuilder

#Region "Global Data Member"

    ''' <summary>
    ''' The hosting form is found in UserControl_Loaded and stays Nothing if no HwndSource exists.
    ''' Errors then show with no owner form, and Cancel does nothing.
    ''' </summary>
    Private parentForm As Forms.Form
    ''' <summary>
    ''' Created in UserControl_Loaded, so every fill method must run after Loaded.
    ''' </summary>
    Private dataLayer As Global.Palladium.DAL.DAL

    Dim selectedSegmentId As Integer
    Dim segmentedAccountNo As String
    Dim segmentedAccountDesc As String
    ''' <summary>
    ''' Starts as an empty setup object. FillSegmentCombobox replaces it with the first row returned
    ''' by the data layer, and only when at least one row exists.
    ''' </summary>
    Private objSegmentFormatSetup As New GLSegmentFormatSetup() ' Variable to refer the current data in the GLSegmentSetup table 

    ''' <summary>
    ''' All three strings start as a copy of the setup mask, made in FillSegmentCombobox.
    ''' </summary>
    Dim segmentFormatString As String = String.Empty ' Variable to refer the mask of the account number
    Dim segmentFormatStringWithValues As String = String.Empty ' Variable to refer the mask of the account number
    Dim segmentFormatStringWithDesc As String = String.Empty ' Variable to refer the mask of the account number
    ''' <summary>
    ''' Ten elements, indices 0 to 9 (the Visual Basic upper bound), one per segment position.
    ''' </summary>
    Dim arraySegmentDesc(9) As String

#End Region

    ''' <summary>
    ''' FillSegmentCombobox must run before the mask is assigned, because it is the step that loads
    ''' objSegmentFormatSetup.
    ''' </summary>
    Private Sub RefreshForm()
        Try
            ' Populate the combobox for the segment list
            FillSegmentCombobox()

            ' Populate the account number list box
            FillAccountsListBox()
            ' If no setup row was found, the mask comes from the default object created with the
            ' field.
            txtAccountNo.Mask = objSegmentFormatSetup.strGLAccountSegment

        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    ''' <summary>
    ''' Builds one placeholder per usable segment, numbered by segment position rather than by
    ''' count. For example, segments 1, 2 and 4 give "{0}-{1}-{3}", and String.Format with ten
    ''' arguments fills them by position. If segment 1 is skipped and segment 2 is present, the
    ''' result starts "-{1}".
    ''' </summary>
    Private Function GetSegmentWiseFormat() As String
        Dim segmentFormat As String = String.Empty

        ' A segment counts only when its name is not blank, its format code is zero or more, and
        ' its length is above zero. The same test repeats for segments 2 to 10.
        If Not String.IsNullOrWhiteSpace(objSegmentFormatSetup.strSeg1Name) Then
            If objSegmentFormatSetup.intSeg1Format >= 0 Then
                If objSegmentFormatSetup.intSeg1Length > 0 Then
                    segmentFormat = segmentFormat + "{0}"
                End If
            End If
        End If

        If Not String.IsNullOrWhiteSpace(objSegmentFormatSetup.strSeg2Name) Then
            If objSegmentFormatSetup.intSeg2Format >= 0 Then
                If objSegmentFormatSetup.intSeg2Length > 0 Then
                    ' Each segment after the first slot gets a dash before its placeholder.
                    segmentFormat = segmentFormat + "-"
                    segmentFormat = segmentFormat + "{1}"
                End If
            End If
        End If

        If Not String.IsNullOrWhiteSpace(objSegmentFormatSetup.strSeg3Name) Then
            If objSegmentFormatSetup.intSeg3Format >= 0 Then
                If objSegmentFormatSetup.intSeg3Length > 0 Then
                    segmentFormat = segmentFormat + "-"
                    segmentFormat = segmentFormat + "{2}"
                End If
            End If
        End If

        If Not String.IsNullOrWhiteSpace(objSegmentFormatSetup.strSeg4Name) Then
            If objSegmentFormatSetup.intSeg4Format >= 0 Then
                If objSegmentFormatSetup.intSeg4Length > 0 Then
                    segmentFormat = segmentFormat + "-"
                    segmentFormat = segmentFormat + "{3}"
                End If
            End If
        End If

        If Not String.IsNullOrWhiteSpace(objSegmentFormatSetup.strSeg5Name) Then
            If objSegmentFormatSetup.intSeg5Format >= 0 Then
                If objSegmentFormatSetup.intSeg5Length > 0 Then
                    segmentFormat = segmentFormat + "-"
                    segmentFormat = segmentFormat + "{4}"
                End If
            End If
        End If

        If Not String.IsNullOrWhiteSpace(objSegmentFormatSetup.strSeg6Name) Then
            If objSegmentFormatSetup.intSeg6Format >= 0 Then
                If objSegmentFormatSetup.intSeg6Length > 0 Then
                    segmentFormat = segmentFormat + "-"
                    segmentFormat = segmentFormat + "{5}"
                End If
            End If
        End If

        If Not String.IsNullOrWhiteSpace(objSegmentFormatSetup.strSeg7Name) Then
            If objSegmentFormatSetup.intSeg7Format >= 0 Then
                If objSegmentFormatSetup.intSeg7Length > 0 Then
                    segmentFormat = segmentFormat + "-"
                    segmentFormat = segmentFormat + "{6}"
                End If
            End If
        End If

        If Not String.IsNullOrWhiteSpace(objSegmentFormatSetup.strSeg8Name) Then
            If objSegmentFormatSetup.intSeg8Format >= 0 Then
                If objSegmentFormatSetup.intSeg8Length > 0 Then
                    segmentFormat = segmentFormat + "-"
                    segmentFormat = segmentFormat + "{7}"
                End If
            End If
        End If

        If Not String.IsNullOrWhiteSpace(objSegmentFormatSetup.strSeg9Name) Then
            If objSegmentFormatSetup.intSeg9Format >= 0 Then
                If objSegmentFormatSetup.intSeg9Length > 0 Then
                    segmentFormat = segmentFormat + "-"
                    segmentFormat = segmentFormat + "{8}"
                End If
            End If
        End If

        If Not String.IsNullOrWhiteSpace(objSegmentFormatSetup.strSeg10Name) Then
            If objSegmentFormatSetup.intSeg10Format >= 0 Then
                If objSegmentFormatSetup.intSeg10Length > 0 Then
                    segmentFormat = segmentFormat + "-"
                    segmentFormat = segmentFormat + "{9}"
                End If
            End If
        End If
        Return segmentFormat
    End Function

    ''' <summary>
    ''' Searches with a new, empty Account as the criteria object. The list is bound only when
    ''' results come back, so an empty result leaves the previous items in place.
    ''' </summary>
    Private Sub FillAccountsListBox()
        Try
            Dim objAccount As New Account()
            Dim objAccountList As List(Of Account) = dataLayer.Accounts_Search(objAccount)
            If objAccountList.Count > 0 Then
                lbSegmentedAccountNo.ItemsSource = objAccountList
                ' Each listed Account is shown by its intGLNumber property.
                lbSegmentedAccountNo.DisplayMember = "intGLNumber"
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    Private Sub FillSegmentCombobox()
        Try
            ' Only the first returned setup row is used, and any others are ignored.
            Dim lstGLSegmentFormatSetup As List(Of GLSegmentFormatSetup) = dataLayer.GLSegmentFormatSetup_SelectAll()
            If lstGLSegmentFormatSetup.Count > 0 Then
                objSegmentFormatSetup = lstGLSegmentFormatSetup(0)

                segmentFormatString = objSegmentFormatSetup.strGLAccountSegment
                ' The values and description strings both begin equal to the mask.
                segmentFormatStringWithValues = segmentFormatString

                segmentFormatStringWithDesc = segmentFormatString

                ' Adds names in segment order and skips blank ones, so a combobox index need not
                ' equal a segment number. With names only on segments 1 and 3, index 1 is segment
                ' 3. Items are appended to whatever the combobox already holds.
                For index = 1 To 10

                    Select Case index

                        Case 1
                            If Not String.IsNullOrWhiteSpace(objSegmentFormatSetup.strSeg1Name) Then
                                cboSegment.Items.Add(objSegmentFormatSetup.strSeg1Name)
                            End If


                        Case 2
                            If Not String.IsNullOrWhiteSpace(objSegmentFormatSetup.strSeg2Name) Then
                                cboSegment.Items.Add(objSegmentFormatSetup.strSeg2Name)
                            End If


                        Case 3
                            If Not String.IsNullOrWhiteSpace(objSegmentFormatSetup.strSeg3Name) Then
                                cboSegment.Items.Add(objSegmentFormatSetup.strSeg3Name)
                            End If


                        Case 4
                            If Not String.IsNullOrWhiteSpace(objSegmentFormatSetup.strSeg4Name) Then
                                cboSegment.Items.Add(objSegmentFormatSetup.strSeg4Name)
                            End If


                        Case 5
                            If Not String.IsNullOrWhiteSpace(objSegmentFormatSetup.strSeg5Name) Then
                                cboSegment.Items.Add(objSegmentFormatSetup.strSeg5Name)
                            End If


                        Case 6
                            If Not String.IsNullOrWhiteSpace(objSegmentFormatSetup.strSeg6Name) Then
                                cboSegment.Items.Add(objSegmentFormatSetup.strSeg6Name)
                            End If


                        Case 7
                            If Not String.IsNullOrWhiteSpace(objSegmentFormatSetup.strSeg7Name) Then
                                cboSegment.Items.Add(objSegmentFormatSetup.strSeg7Name)
                            End If


                        Case 8
                            If Not String.IsNullOrWhiteSpace(objSegmentFormatSetup.strSeg8Name) Then
                                cboSegment.Items.Add(objSegmentFormatSetup.strSeg8Name)
                            End If


                        Case 9
                            If Not String.IsNullOrWhiteSpace(objSegmentFormatSetup.strSeg9Name) Then
                                cboSegment.Items.Add(objSegmentFormatSetup.strSeg9Name)
                            End If


                        Case 10
                            If Not String.IsNullOrWhiteSpace(objSegmentFormatSetup.strSeg10Name) Then
                                cboSegment.Items.Add(objSegmentFormatSetup.strSeg10Name)
                            End If

                    End Select
                Next

            End If
            ' Selects the first listed segment. This line runs whether or not a setup row was
            ' found.
            cboSegment.SelectedIndex = 0
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    Private Sub Validation()
        ' Len returns 0 for Nothing, so an empty or unset text counts as missing. Both sides of
        ' And are always evaluated.
        If Len(txtAccountNo.Text) > 0 And Len(txtAccountDescription.Text) > 0 Then
            btnOk.IsEnabled = True
        Else
            btnOk.IsEnabled = False
        End If
    End Sub

    Private Sub UserControl_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        ' The connection string comes from the shared system variables.
        Me.dataLayer = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

        'Find Parent Window (Form)
        Dim hwndSource As HwndSource = TryCast(PresentationSource.FromVisual(Me), HwndSource)

        ' Without an HwndSource the control is not yet in a window, so parentForm stays Nothing.
        If hwndSource IsNot Nothing Then
            ' FromChildHandle returns the Windows Forms control that owns the WPF window handle,
            ' which here is expected to be the ElementHost.
            Dim e1 As ElementHost = TryCast(Forms.Control.FromChildHandle(hwndSource.Handle), ElementHost)

            ' Get the Parent Form
            parentForm = TryCast(e1.Parent, Forms.Form)
        End If

        ' Runs last, because the fill methods need dataLayer and use parentForm as the owner of
        ' error dialogs.
        RefreshForm()

    End Sub

    Private Sub btnOk_Click(sender As Object, e As RoutedEventArgs) Handles btnOk.Click

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As RoutedEventArgs) Handles btnCancel.Click

        ' DialogResult is set before Close so that a caller waiting on ShowDialog reads Cancel.
        If Not IsNothing(parentForm) Then
            parentForm.DialogResult = Forms.DialogResult.Cancel
            parentForm.Close()
        End If
    End Sub

    Private Sub cboSegment_SelectionChanged(sender As Object, e As Windows.Controls.SelectionChangedEventArgs)
    End Sub

    Private Sub dgItems_CurrentItemChanged(sender As Object, e As DevExpress.Xpf.Grid.CurrentItemChangedEventArgs)
    End Sub

    Private Sub txtAccountNo_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)

    End Sub

    Private Sub txtAccountDescription_TextChanged(sender As Object, e As Windows.Controls.TextChangedEventArgs)

    End Sub
End Class
End Namespace
