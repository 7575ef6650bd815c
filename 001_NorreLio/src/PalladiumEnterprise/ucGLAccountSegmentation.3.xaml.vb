' Counts how many of the ten general-ledger account segments are fully configured, using the first
' row returned by the segment format setup query. Both overloads take the same path: load all
' setup rows through dal, cache the first row in the shared field objGLSegmentFormatSetup, test
' each numbered segment's name, format and length, and write the tally back through the ByRef
' argument. One overload calls the parameterless query and reports failures in an error dialog.
' The other runs on a caller-supplied connection and transaction and passes failures back up. When
' no setup row exists, neither the field nor the caller's variable is changed.
Imports System.Windows
Imports Palladium.DAL
Imports NorreLio.PalladiumEnterprise

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucGLAccountSegmentation
    Inherits Window

    ''' <summary>
    ''' totalSegmentCounts is written only on success with at least one row, so callers should
    ''' initialise it first; an empty result and a caught failure both leave it as it was.
    ''' </summary>
    Private Sub GetTotalSegmentCounts(ByRef totalSegmentCounts As Integer)

        Try
            Dim objList As List(Of GLSegmentFormatSetup) = dal.GLSegmentFormatSetup_SelectAll()

            ' Only the first row is used; any further rows are ignored.
            If objList.Count > 0 Then
                objGLSegmentFormatSetup = objList(0)

                Dim segmentCounts As Integer = 0
                ' A segment counts only if its name has a visible character, its format is zero or
                ' more and its length is at least one; for example name "Dept", format 0, length 3
                ' counts, while the same name with length 0 or format -1 does not.
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg1Name) _
                    AndAlso objGLSegmentFormatSetup.intSeg1Format >= 0 _
                    AndAlso objGLSegmentFormatSetup.intSeg1Length > 0 Then
                    segmentCounts += 1
                End If
                ' Each segment is tested independently rather than stopping at the first gap, so
                ' with segments 1 and 3 configured and segment 2 blank the result is 2, not 1.
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg2Name) _
                    AndAlso objGLSegmentFormatSetup.intSeg2Format >= 0 _
                    AndAlso objGLSegmentFormatSetup.intSeg2Length > 0 Then
                    segmentCounts += 1
                End If
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg3Name) _
                    AndAlso objGLSegmentFormatSetup.intSeg3Format >= 0 _
                    AndAlso objGLSegmentFormatSetup.intSeg3Length > 0 Then
                    segmentCounts += 1
                End If
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg4Name) _
                    AndAlso objGLSegmentFormatSetup.intSeg4Format >= 0 _
                    AndAlso objGLSegmentFormatSetup.intSeg4Length > 0 Then
                    segmentCounts += 1
                End If
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg5Name) _
                    AndAlso objGLSegmentFormatSetup.intSeg5Format >= 0 _
                    AndAlso objGLSegmentFormatSetup.intSeg5Length > 0 Then
                    segmentCounts += 1
                End If
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg6Name) _
                    AndAlso objGLSegmentFormatSetup.intSeg6Format >= 0 _
                    AndAlso objGLSegmentFormatSetup.intSeg6Length > 0 Then
                    segmentCounts += 1
                End If
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg7Name) _
                    AndAlso objGLSegmentFormatSetup.intSeg7Format >= 0 _
                    AndAlso objGLSegmentFormatSetup.intSeg7Length > 0 Then
                    segmentCounts += 1
                End If
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg8Name) _
                    AndAlso objGLSegmentFormatSetup.intSeg8Format >= 0 _
                    AndAlso objGLSegmentFormatSetup.intSeg8Length > 0 Then
                    segmentCounts += 1
                End If
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg9Name) _
                    AndAlso objGLSegmentFormatSetup.intSeg9Format >= 0 _
                    AndAlso objGLSegmentFormatSetup.intSeg9Length > 0 Then
                    segmentCounts += 1
                End If
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg10Name) _
                    AndAlso objGLSegmentFormatSetup.intSeg10Format >= 0 _
                    AndAlso objGLSegmentFormatSetup.intSeg10Length > 0 Then
                    segmentCounts += 1
                End If

                ' Assigned once after all ten checks, so the ByRef target only ever sees the final
                ' tally.
                totalSegmentCounts = segmentCounts
            End If
        Catch ex As Exception
            ' The exception does not reach the caller; the dialog is the only sign of failure, and
            ' the ByRef argument keeps its prior value.
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    ''' <summary>
    ''' Same counting rules as the parameterless overload, but the query runs on the given
    ''' connection and transaction so the count can be read inside the caller's unit of work;
    ''' exceptions propagate instead of opening a dialog.
    ''' </summary>
    Private Sub GetTotalSegmentCounts(ByRef totalSegmentCounts As Integer, ByVal connection As SqlClient.SqlConnection, ByVal transaction As SqlClient.SqlTransaction)

        Try
            ' This method itself neither opens, commits nor closes the connection or transaction;
            ' the caller keeps ownership of both.
            Dim objList As List(Of GLSegmentFormatSetup) = dal.GLSegmentFormatSetup_SelectAll(connection, transaction)

            If objList.Count > 0 Then
                ' Overwrites the same shared field the other overload sets, so whichever overload
                ' ran last decides its contents.
                objGLSegmentFormatSetup = objList(0)

                Dim segmentCounts As Integer = 0
                ' Same ten checks as the parameterless overload; a change to the rule must be made
                ' in both places or the two overloads will report different counts.
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg1Name) _
                    AndAlso objGLSegmentFormatSetup.intSeg1Format >= 0 _
                    AndAlso objGLSegmentFormatSetup.intSeg1Length > 0 Then
                    segmentCounts += 1
                End If
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg2Name) _
                    AndAlso objGLSegmentFormatSetup.intSeg2Format >= 0 _
                    AndAlso objGLSegmentFormatSetup.intSeg2Length > 0 Then
                    segmentCounts += 1
                End If
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg3Name) _
                    AndAlso objGLSegmentFormatSetup.intSeg3Format >= 0 _
                    AndAlso objGLSegmentFormatSetup.intSeg3Length > 0 Then
                    segmentCounts += 1
                End If
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg4Name) _
                    AndAlso objGLSegmentFormatSetup.intSeg4Format >= 0 _
                    AndAlso objGLSegmentFormatSetup.intSeg4Length > 0 Then
                    segmentCounts += 1
                End If
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg5Name) _
                    AndAlso objGLSegmentFormatSetup.intSeg5Format >= 0 _
                    AndAlso objGLSegmentFormatSetup.intSeg5Length > 0 Then
                    segmentCounts += 1
                End If
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg6Name) _
                    AndAlso objGLSegmentFormatSetup.intSeg6Format >= 0 _
                    AndAlso objGLSegmentFormatSetup.intSeg6Length > 0 Then
                    segmentCounts += 1
                End If
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg7Name) _
                    AndAlso objGLSegmentFormatSetup.intSeg7Format >= 0 _
                    AndAlso objGLSegmentFormatSetup.intSeg7Length > 0 Then
                    segmentCounts += 1
                End If
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg8Name) _
                    AndAlso objGLSegmentFormatSetup.intSeg8Format >= 0 _
                    AndAlso objGLSegmentFormatSetup.intSeg8Length > 0 Then
                    segmentCounts += 1
                End If
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg9Name) _
                    AndAlso objGLSegmentFormatSetup.intSeg9Format >= 0 _
                    AndAlso objGLSegmentFormatSetup.intSeg9Length > 0 Then
                    segmentCounts += 1
                End If
                If Not String.IsNullOrWhiteSpace(objGLSegmentFormatSetup.strSeg10Name) _
                    AndAlso objGLSegmentFormatSetup.intSeg10Format >= 0 _
                    AndAlso objGLSegmentFormatSetup.intSeg10Length > 0 Then
                    segmentCounts += 1
                End If

                ' Reached only when a setup row was found; otherwise the caller's value stands.
                totalSegmentCounts = segmentCounts
            End If
        Catch ex As Exception
            ' Rethrown so the caller, which owns the transaction, can decide how to handle the
            ' failure.
            Throw ex
        End Try
    End Sub

End Class
End Namespace
