' Window code for setting up how general ledger account numbers are split into up to ten segments,
' each with a checkbox, a name box, a format combo and a length spinner. GetSegmentFormatSetupData
' reads the first stored format record into these controls, or gives segment 1 default values when
' no record exists. It also keeps that record in objGLSegmentFormatSetup and its used flag in
' isFormatUsed for the rest of the window. GetGLAccountSegmentStringBuild turns ten enabled,
' format and length triples into a mask string such as "0000-LLL". Validation enables the OK
' button only while txtSegmentString holds text.
Imports Palladium.DAL
Imports System.Windows.Controls.Primitives

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucGLAccountSegmentation
    Inherits System.Windows.Window


    ''' <summary>
    ''' Message text for the case where a segment has not been saved yet and must be saved before
    ''' going on.
    ''' </summary>
    Private Const saveSegmentFirstMessage As String = "This segment is not saved. First save this segment."













#Region "Private Methods"

    ''' <summary>
    ''' Copies the stored segment format into the window's controls. Only element 0 of the result
    ''' list is read, so any further records have no effect here. Any exception raised during
    ''' loading goes to ErrorDialog.Show, and the controls after the failing step keep whatever
    ''' values they had before.
    ''' </summary>
    Private Sub GetSegmentFormatSetupData()

        Try

            Dim objGLSegmentFormatSetups As List(Of GLSegmentFormatSetup)

            ' The DAL call returns every stored format setup as a list, and the Count check below
            ' decides between loading a record and applying defaults.
            objGLSegmentFormatSetups = dal.GLSegmentFormatSetup_SelectAll

            ' Segment 1's checkbox, format and length are locked whether or not a record exists,
            ' so the user can never switch off or reshape the first segment from this window.
            ' Segments 2 to 10 are left as the XAML defines them.
            chkSegment1.IsEnabled = False
            cboFormat1.IsEnabled = False
            nudLength1.IsEnabled = False

            If objGLSegmentFormatSetups.Count > 0 Then
                ' Keeping the record in the Me.objGLSegmentFormatSetup field lets other code in
                ' the class reuse it without querying the DAL again. The local variable of the
                ' same name hides the field, which is why the Me qualifier is needed.
                Dim objGLSegmentFormatSetup = objGLSegmentFormatSetups(0)
                Me.objGLSegmentFormatSetup = objGLSegmentFormatSetup
                ' Reading .Value on the nullable flag throws if the column is null, and the Catch
                ' block then handles it. Every other .Value call below behaves the same way for a
                ' null format or length.
                isFormatUsed = objGLSegmentFormatSetup.bitIsUsed.Value
                ' The stored mask string is shown as is and is not rebuilt from the segment
                ' fields, so it shows whatever was saved even if it disagrees with them.
                txtSegmentString.Text = objGLSegmentFormatSetup.strGLAccountSegment
                ' A segment counts as enabled exactly when its stored name is non-empty. The same
                ' rule is repeated for segments 2 to 10. A Nothing name makes .Length throw, which
                ' stops loading at that segment.
                If objGLSegmentFormatSetup.strSeg1Name.Length > 0 Then
                    chkSegment1.IsChecked = True
                Else
                    chkSegment1.IsChecked = False
                End If
                txtSegment1.Text = objGLSegmentFormatSetup.strSeg1Name
                ' The stored format number is used directly as the combo index. The same numbers
                ' are read by GetGLAccountSegmentStringBuild, where 0 gives "L", 1 gives "A" and 2
                ' gives "0", so the order of combo items must match that mapping.
                cboFormat1.SelectedIndex = objGLSegmentFormatSetup.intSeg1Format.Value
                ' Each length spinner receives the stored length unchanged. A length of 0 later
                ' makes GetGLAccountSegmentStringBuild leave that segment out of the mask.
                nudLength1.Value = objGLSegmentFormatSetup.intSeg1Length.Value
                If objGLSegmentFormatSetup.strSeg2Name.Length > 0 Then
                    chkSegment2.IsChecked = True
                Else
                    chkSegment2.IsChecked = False
                End If
                txtSegment2.Text = objGLSegmentFormatSetup.strSeg2Name
                cboFormat2.SelectedIndex = objGLSegmentFormatSetup.intSeg2Format.Value
                nudLength2.Value = objGLSegmentFormatSetup.intSeg2Length.Value
                If objGLSegmentFormatSetup.strSeg3Name.Length > 0 Then
                    chkSegment3.IsChecked = True
                Else
                    chkSegment3.IsChecked = False
                End If
                txtSegment3.Text = objGLSegmentFormatSetup.strSeg3Name
                cboFormat3.SelectedIndex = objGLSegmentFormatSetup.intSeg3Format.Value
                nudLength3.Value = objGLSegmentFormatSetup.intSeg3Length.Value
                If objGLSegmentFormatSetup.strSeg4Name.Length > 0 Then
                    chkSegment4.IsChecked = True
                Else
                    chkSegment4.IsChecked = False
                End If
                txtSegment4.Text = objGLSegmentFormatSetup.strSeg4Name
                cboFormat4.SelectedIndex = objGLSegmentFormatSetup.intSeg4Format.Value
                nudLength4.Value = objGLSegmentFormatSetup.intSeg4Length.Value
                If objGLSegmentFormatSetup.strSeg5Name.Length > 0 Then
                    chkSegment5.IsChecked = True
                Else
                    chkSegment5.IsChecked = False
                End If
                txtSegment5.Text = objGLSegmentFormatSetup.strSeg5Name
                cboFormat5.SelectedIndex = objGLSegmentFormatSetup.intSeg5Format.Value
                nudLength5.Value = objGLSegmentFormatSetup.intSeg5Length.Value
                If objGLSegmentFormatSetup.strSeg6Name.Length > 0 Then
                    chkSegment6.IsChecked = True
                Else
                    chkSegment6.IsChecked = False
                End If
                txtSegment6.Text = objGLSegmentFormatSetup.strSeg6Name
                cboFormat6.SelectedIndex = objGLSegmentFormatSetup.intSeg6Format.Value
                nudLength6.Value = objGLSegmentFormatSetup.intSeg6Length.Value
                If objGLSegmentFormatSetup.strSeg7Name.Length > 0 Then
                    chkSegment7.IsChecked = True
                Else
                    chkSegment7.IsChecked = False
                End If
                txtSegment7.Text = objGLSegmentFormatSetup.strSeg7Name
                cboFormat7.SelectedIndex = objGLSegmentFormatSetup.intSeg7Format.Value
                nudLength7.Value = objGLSegmentFormatSetup.intSeg7Length.Value
                If objGLSegmentFormatSetup.strSeg8Name.Length > 0 Then
                    chkSegment8.IsChecked = True
                Else
                    chkSegment8.IsChecked = False
                End If
                txtSegment8.Text = objGLSegmentFormatSetup.strSeg8Name
                cboFormat8.SelectedIndex = objGLSegmentFormatSetup.intSeg8Format.Value
                nudLength8.Value = objGLSegmentFormatSetup.intSeg8Length.Value
                If objGLSegmentFormatSetup.strSeg9Name.Length > 0 Then
                    chkSegment9.IsChecked = True
                Else
                    chkSegment9.IsChecked = False
                End If
                txtSegment9.Text = objGLSegmentFormatSetup.strSeg9Name
                cboFormat9.SelectedIndex = objGLSegmentFormatSetup.intSeg9Format.Value
                nudLength9.Value = objGLSegmentFormatSetup.intSeg9Length.Value
                If objGLSegmentFormatSetup.strSeg10Name.Length > 0 Then
                    chkSegment10.IsChecked = True
                Else
                    chkSegment10.IsChecked = False
                End If
                txtSegment10.Text = objGLSegmentFormatSetup.strSeg10Name
                cboFormat10.SelectedIndex = objGLSegmentFormatSetup.intSeg10Format.Value
                nudLength10.Value = objGLSegmentFormatSetup.intSeg10Length.Value
            Else
                ' With no stored record, only segment 1 gets defaults and segments 2 to 10 keep
                ' their XAML values.
                txtSegment1.Text = "Main Account No"
                ' Index 2 is the format that GetGLAccountSegmentStringBuild writes as "0"
                ' characters.
                cboFormat1.SelectedIndex = 2
                ' A length already greater than zero is kept. Otherwise it becomes 4, so with
                ' index 2 the first segment builds as "0000". IIf evaluates both branches and
                ' returns Object, which is converted on assignment.
                nudLength1.Value = IIf(nudLength1.Value <= 0, 4, nudLength1.Value)
            End If

        Catch ex As Exception
            ' The error is shown through ErrorDialog, passing parentForm and False, and it is not
            ' raised again, so the window stays open in whatever state it reached.
            ErrorDialog.Show(ex, parentForm, False)
        End Try

    End Sub

    ''' <summary>
    ''' Enables OK only when the mask text is non-empty. Len returns 0 for Nothing, so a cleared or
    ''' unset text box also disables the button.
    ''' </summary>
    Private Sub Validation()
        If Len(txtSegmentString.Text) > 0 Then
            btnOk.IsEnabled = True
        Else
            btnOk.IsEnabled = False
        End If
    End Sub

    ''' <summary>
    ''' Builds the account mask by appending each enabled segment in order from 1 to 10. A segment
    ''' adds one character per unit of length: "L" for format 0, "A" for format 1 and "0" for format
    ''' 2. Example: segment 1 enabled with format 2 and length 4, then segment 2 enabled with format
    ''' 0 and length 3, gives "0000-LLL". The method reads only its parameters and no fields.
    ''' </summary>
    Public Function GetGLAccountSegmentStringBuild(blnSegment1 As Boolean, intFormat1 As Integer, intLength1 As Integer,
                                                   blnSegment2 As Boolean, intFormat2 As Integer, intLength2 As Integer,
                                                   blnSegment3 As Boolean, intFormat3 As Integer, intLength3 As Integer,
                                                   blnSegment4 As Boolean, intFormat4 As Integer, intLength4 As Integer,
                                                   blnSegment5 As Boolean, intFormat5 As Integer, intLength5 As Integer,
                                                   blnSegment6 As Boolean, intFormat6 As Integer, intLength6 As Integer,
                                                   blnSegment7 As Boolean, intFormat7 As Integer, intLength7 As Integer,
                                                   blnSegment8 As Boolean, intFormat8 As Integer, intLength8 As Integer,
                                                   blnSegment9 As Boolean, intFormat9 As Integer, intLength9 As Integer,
                                                   blnSegment10 As Boolean, intFormat10 As Integer, intLength10 As Integer) As String

        ' The result starts empty, so if no segment qualifies the method returns an empty string.
        Dim strGLAccountSegmentString As String = ""

        ' A segment is included only when its flag is True and its length is positive. A zero or
        ' negative length drops the segment even if it is checked. And evaluates both sides, which
        ' only costs a comparison here.
        If blnSegment1 And intLength1 > 0 Then
            ' Any format number other than 0, 1 or 2 matches no Case, so the segment adds no
            ' characters.
            Select Case intFormat1
                Case 0
                    For i = 1 To intLength1
                        strGLAccountSegmentString = strGLAccountSegmentString & "L"
                    Next
                Case 1
                    For i = 1 To intLength1
                        strGLAccountSegmentString = strGLAccountSegmentString & "A"
                    Next
                Case 2
                    For i = 1 To intLength1
                        strGLAccountSegmentString = strGLAccountSegmentString & "0"
                    Next
            End Select
        End If

        ' The same inclusion rule applies to segments 2 to 10.
        If blnSegment2 And intLength2 > 0 Then
            ' The separator depends only on this segment's own flag and length, not on whether an
            ' earlier segment added text. If segment 1 is off and segment 2 is on with format 1
            ' and length 2, the result is "-AA". A segment with an unknown format still adds its
            ' dash.
            strGLAccountSegmentString = strGLAccountSegmentString & "-"
            Select Case intFormat2
                Case 0
                    For i = 1 To intLength2
                        strGLAccountSegmentString = strGLAccountSegmentString & "L"
                    Next
                Case 1
                    For i = 1 To intLength2
                        strGLAccountSegmentString = strGLAccountSegmentString & "A"
                    Next
                Case 2
                    For i = 1 To intLength2
                        strGLAccountSegmentString = strGLAccountSegmentString & "0"
                    Next
            End Select
        End If

        If blnSegment3 And intLength3 > 0 Then
            strGLAccountSegmentString = strGLAccountSegmentString & "-"
            Select Case intFormat3
                Case 0
                    For i = 1 To intLength3
                        strGLAccountSegmentString = strGLAccountSegmentString & "L"
                    Next
                Case 1
                    For i = 1 To intLength3
                        strGLAccountSegmentString = strGLAccountSegmentString & "A"
                    Next
                Case 2
                    For i = 1 To intLength3
                        strGLAccountSegmentString = strGLAccountSegmentString & "0"
                    Next
            End Select
        End If

        If blnSegment4 And intLength4 > 0 Then
            strGLAccountSegmentString = strGLAccountSegmentString & "-"
            Select Case intFormat4
                Case 0
                    For i = 1 To intLength4
                        strGLAccountSegmentString = strGLAccountSegmentString & "L"
                    Next
                Case 1
                    For i = 1 To intLength4
                        strGLAccountSegmentString = strGLAccountSegmentString & "A"
                    Next
                Case 2
                    For i = 1 To intLength4
                        strGLAccountSegmentString = strGLAccountSegmentString & "0"
                    Next
            End Select
        End If

        If blnSegment5 And intLength5 > 0 Then
            strGLAccountSegmentString = strGLAccountSegmentString & "-"
            Select Case intFormat5
                Case 0
                    For i = 1 To intLength5
                        strGLAccountSegmentString = strGLAccountSegmentString & "L"
                    Next
                Case 1
                    For i = 1 To intLength5
                        strGLAccountSegmentString = strGLAccountSegmentString & "A"
                    Next
                Case 2
                    For i = 1 To intLength5
                        strGLAccountSegmentString = strGLAccountSegmentString & "0"
                    Next
            End Select
        End If

        If blnSegment6 And intLength6 > 0 Then
            strGLAccountSegmentString = strGLAccountSegmentString & "-"
            Select Case intFormat6
                Case 0
                    For i = 1 To intLength6
                        strGLAccountSegmentString = strGLAccountSegmentString & "L"
                    Next
                Case 1
                    For i = 1 To intLength6
                        strGLAccountSegmentString = strGLAccountSegmentString & "A"
                    Next
                Case 2
                    For i = 1 To intLength6
                        strGLAccountSegmentString = strGLAccountSegmentString & "0"
                    Next
            End Select
        End If

        If blnSegment7 And intLength7 > 0 Then
            strGLAccountSegmentString = strGLAccountSegmentString & "-"
            Select Case intFormat7
                Case 0
                    For i = 1 To intLength7
                        strGLAccountSegmentString = strGLAccountSegmentString & "L"
                    Next
                Case 1
                    For i = 1 To intLength7
                        strGLAccountSegmentString = strGLAccountSegmentString & "A"
                    Next
                Case 2
                    For i = 1 To intLength7
                        strGLAccountSegmentString = strGLAccountSegmentString & "0"
                    Next
            End Select
        End If

        If blnSegment8 And intLength8 > 0 Then
            strGLAccountSegmentString = strGLAccountSegmentString & "-"
            Select Case intFormat8
                Case 0
                    For i = 1 To intLength8
                        strGLAccountSegmentString = strGLAccountSegmentString & "L"
                    Next
                Case 1
                    For i = 1 To intLength8
                        strGLAccountSegmentString = strGLAccountSegmentString & "A"
                    Next
                Case 2
                    For i = 1 To intLength8
                        strGLAccountSegmentString = strGLAccountSegmentString & "0"
                    Next
            End Select
        End If

        If blnSegment9 And intLength9 > 0 Then
            strGLAccountSegmentString = strGLAccountSegmentString & "-"
            Select Case intFormat9
                Case 0
                    For i = 1 To intLength9
                        strGLAccountSegmentString = strGLAccountSegmentString & "L"
                    Next
                Case 1
                    For i = 1 To intLength9
                        strGLAccountSegmentString = strGLAccountSegmentString & "A"
                    Next
                Case 2
                    For i = 1 To intLength9
                        strGLAccountSegmentString = strGLAccountSegmentString & "0"
                    Next
            End Select
        End If

        ' The last segment follows the same pattern, so the mask has at most ten groups and nine
        ' dashes.
        If blnSegment10 And intLength10 > 0 Then
            strGLAccountSegmentString = strGLAccountSegmentString & "-"
            Select Case intFormat10
                Case 0
                    For i = 1 To intLength10
                        strGLAccountSegmentString = strGLAccountSegmentString & "L"
                    Next
                Case 1
                    For i = 1 To intLength10
                        strGLAccountSegmentString = strGLAccountSegmentString & "A"
                    Next
                Case 2
                    For i = 1 To intLength10
                        strGLAccountSegmentString = strGLAccountSegmentString & "0"
                    Next
            End Select
        End If

        ' The concatenated mask is returned as built, with no trimming of a leading dash or any
        ' length check.
        Return strGLAccountSegmentString

    End Function

#End Region

End Class
End Namespace
