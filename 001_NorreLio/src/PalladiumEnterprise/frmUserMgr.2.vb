' Fills the GL security segment dropdown on a user edit admin form from the stored GL segment
' format setup, and sends activation of a user list item to the Edit button. FillSegments reads
' the setup records through objDal and uses only the first one. It keeps that record in
' objGLSegmentFormatSetup, which is declared outside the method, so it stays set after the call.
' ItemActivate reuses the Edit button's click path rather than having a separate handler.
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmUserMgr
    Inherits System.Windows.Forms.Form

    Private dal As Global.Palladium.DAL.DAL

    ''' <summary>
    ''' Adds segment names to cboGLSecuritySegment without clearing it first. Calling this twice on
    ''' the same form lists every qualifying name twice, so call it once per freshly built form.
    ''' </summary>
    Private Sub FillSegments(ByVal myForm As frmUserEditAdmin)
        Try

            Dim Segments As New Dictionary(Of Integer, String)

            ' An empty list leaves the dropdown untouched with no selection change. If the call
            ' returns Nothing, reading Count throws, and the Catch below handles it.
            Dim GLSegmentList As List(Of GLSegmentFormatSetup) = objDal.GLSegmentFormatSetup_SelectAll()
            If GLSegmentList.Count > 0 Then

                ' Only the first record is used. Any further records are ignored.
                objGLSegmentFormatSetup = GLSegmentList(0)

                Dim objGLSegmentSetup As New GLSegmentSetup

                ' A segment is listed only when all three tests pass: the name is not blank, the
                ' format is zero or more, and the length is at least one. So a format of 0
                ' qualifies, but a length of 0 does not.
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg1Name) Then
                    If objGLSegmentFormatSetup.intSeg1Format >= 0 Then
                        If objGLSegmentFormatSetup.intSeg1Length > 0 Then
                            ' Each segment goes in at its own number, so segment 1 sits at
                            ' position 1, segment 2 at position 2, and so on. When that position
                            ' is past the current item count, the segment is added at the end
                            ' instead.
                            myForm.cboGLSecuritySegment.Items.Insert(Math.Min(1, myForm.cboGLSecuritySegment.Items.Count), objGLSegmentFormatSetup.strSeg1Name)
                        End If
                    End If
                End If

                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg2Name) Then
                    If objGLSegmentFormatSetup.intSeg2Format >= 0 Then
                        If objGLSegmentFormatSetup.intSeg2Length > 0 Then
                            ' Worked example: the dropdown already holds one item, and segments 1
                            ' and 3 qualify but 2 does not. Segment 1 goes in at Min(1,1)=1,
                            ' making the count 2. Segment 3 then goes in at Min(3,2)=2, which puts
                            ' it at the end.
                            myForm.cboGLSecuritySegment.Items.Insert(Math.Min(2, myForm.cboGLSecuritySegment.Items.Count), objGLSegmentFormatSetup.strSeg2Name)
                        End If
                    End If
                End If

                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg3Name) Then
                    If objGLSegmentFormatSetup.intSeg3Format >= 0 Then
                        If objGLSegmentFormatSetup.intSeg3Length > 0 Then
                            myForm.cboGLSecuritySegment.Items.Insert(Math.Min(3, myForm.cboGLSecuritySegment.Items.Count), objGLSegmentFormatSetup.strSeg3Name)
                        End If
                    End If
                End If

                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg4Name) Then
                    If objGLSegmentFormatSetup.intSeg4Format >= 0 Then
                        If objGLSegmentFormatSetup.intSeg4Length > 0 Then
                            myForm.cboGLSecuritySegment.Items.Insert(Math.Min(4, myForm.cboGLSecuritySegment.Items.Count), objGLSegmentFormatSetup.strSeg4Name)
                        End If
                    End If
                End If

                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg5Name) Then
                    If objGLSegmentFormatSetup.intSeg5Format >= 0 Then
                        If objGLSegmentFormatSetup.intSeg5Length > 0 Then
                            myForm.cboGLSecuritySegment.Items.Insert(Math.Min(5, myForm.cboGLSecuritySegment.Items.Count), objGLSegmentFormatSetup.strSeg5Name)
                        End If
                    End If
                End If

                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg6Name) Then
                    If objGLSegmentFormatSetup.intSeg6Format >= 0 Then
                        If objGLSegmentFormatSetup.intSeg6Length > 0 Then
                            myForm.cboGLSecuritySegment.Items.Insert(Math.Min(6, myForm.cboGLSecuritySegment.Items.Count), objGLSegmentFormatSetup.strSeg6Name)
                        End If
                    End If
                End If

                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg7Name) Then
                    If objGLSegmentFormatSetup.intSeg7Format >= 0 Then
                        If objGLSegmentFormatSetup.intSeg7Length > 0 Then
                            myForm.cboGLSecuritySegment.Items.Insert(Math.Min(7, myForm.cboGLSecuritySegment.Items.Count), objGLSegmentFormatSetup.strSeg7Name)
                        End If
                    End If
                End If

                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg8Name) Then
                    If objGLSegmentFormatSetup.intSeg8Format >= 0 Then
                        If objGLSegmentFormatSetup.intSeg8Length > 0 Then
                            myForm.cboGLSecuritySegment.Items.Insert(Math.Min(8, myForm.cboGLSecuritySegment.Items.Count), objGLSegmentFormatSetup.strSeg8Name)
                        End If
                    End If
                End If

                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg9Name) Then
                    If objGLSegmentFormatSetup.intSeg9Format >= 0 Then
                        If objGLSegmentFormatSetup.intSeg9Length > 0 Then
                            myForm.cboGLSecuritySegment.Items.Insert(Math.Min(9, myForm.cboGLSecuritySegment.Items.Count), objGLSegmentFormatSetup.strSeg9Name)
                        End If
                    End If
                End If

                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg10Name) Then
                    If objGLSegmentFormatSetup.intSeg10Format >= 0 Then
                        If objGLSegmentFormatSetup.intSeg10Length > 0 Then
                            myForm.cboGLSecuritySegment.Items.Insert(Math.Min(10, myForm.cboGLSecuritySegment.Items.Count), objGLSegmentFormatSetup.strSeg10Name)
                        End If
                    End If
                End If

                ' The guard is needed because setting SelectedIndex to 0 on an empty list would
                ' throw. Index 0 may be an item that was already there before this method ran, not
                ' segment 1.
                If myForm.cboGLSecuritySegment.Items.Count > 0 Then
                    myForm.cboGLSecuritySegment.SelectedIndex = 0
                End If

            End If


        Catch ex As Exception
            ' Any failure is reported with this form as owner, and the method returns normally.
            ' Segments inserted before the failure stay in the dropdown.
            Call ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Activating an item runs the same code as clicking Edit. PerformClick raises Click only when
    ''' the button can be selected, so a disabled or hidden Edit button makes activation do nothing.
    ''' </summary>
    Private Sub lvwUsers_ItemActivate(ByVal sender As Object, ByVal e As EventArgs) Handles lvwUsers.ItemActivate
        btnEdit.PerformClick()
    End Sub

End Class
End Namespace
