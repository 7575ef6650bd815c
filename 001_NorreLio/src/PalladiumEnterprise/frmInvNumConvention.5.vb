Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The segment lookup codes a numbering convention's segments keep in tblItemSegmentSetup (a new
''' convention's under guidTempNumber), and the check that the built number fits an item number.
''' </summary>
Partial Public Class frmInvNumConvention

    ''' <summary>The segment has lookup codes under the convention.</summary>
    Private Function IsSegmentCodesAvailableFromSegmentId(ByVal intSegmentId As Integer, ByVal strInvNumConv As String) As Boolean
        Using cnSeg As New SqlConnection(mSysVariables.PL_CurrentConnectionString)
            cnSeg.Open()
            Dim cmd As New SqlCommand("SELECT COUNT(*) FROM tblItemSegmentSetup WHERE intSegmentId = @SQSegmentId AND strInvNumConv = @SQInvNumConv", cnSeg)
            cmd.Parameters.AddWithValue("@SQSegmentId", intSegmentId)
            cmd.Parameters.AddWithValue("@SQInvNumConv", If(strInvNumConv, ""))
            Return CInt(cmd.ExecuteScalar()) > 0
        End Using
    End Function

    ''' <summary>Removes the segment's lookup codes from the convention being edited.</summary>
    Private Sub DeleteSegmentLookup(ByVal intSegmentId As Integer)
        Using cnSeg As New SqlConnection(mSysVariables.PL_CurrentConnectionString)
            cnSeg.Open()
            Dim cmd As New SqlCommand("DELETE FROM tblItemSegmentSetup WHERE intSegmentId = @SQSegmentId AND strInvNumConv = @SQInvNumConv", cnSeg)
            cmd.Parameters.AddWithValue("@SQSegmentId", intSegmentId)
            cmd.Parameters.AddWithValue("@SQInvNumConv", If(blnIsNew, guidTempNumber, CStr(objItemSegmentFormatSetup.strInvNumConv)))
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' The built number fits an item number (50 characters, tblInv.strPartNumber); a longer one
    ''' turns the character count red and, with blnWarn, is named in a message.
    ''' </summary>
    Private Function CheckBuildLength(ByVal blnWarn As Boolean) As Boolean
        Dim blnFits As Boolean = Len(txtInvNumConv.Text) <= 50
        lblItemNumBuildCnt.ForeColor = If(blnFits, SystemColors.ControlText, Color.Red)
        If Not blnFits AndAlso blnWarn Then MessageBox.Show("The Item Number cannot be longer than 50 Characters.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Return blnFits
    End Function

End Class
End Namespace
