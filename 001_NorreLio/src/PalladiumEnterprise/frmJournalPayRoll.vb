' Reads a comma-separated payroll journal file into a list view on this dialog, then closes with a
' DialogResult that tells whether any rows were loaded. The file has one header row that sets the
' pay date and the comment, followed by detail rows. Each detail row holds a GL account, which may
' carry a four-character department suffix, and a numeric value, and each account is checked
' against the database before it is listed. The account length and mask come from the first GL
' segment format record, read through the DAL that the Load handler creates. Any failure clears
' the whole list, so the import button returns OK only after a complete, valid load.
Imports System.IO
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common
Imports Palladium.DAL


Namespace NorreLio.PalladiumEnterprise
Public Class frmJournalPayRoll

    ''' <summary>
    ''' Created in the Load handler; btnLoadFile_Click needs it to read the segment format records.
    ''' </summary>
    Private objDal As DAL
    ''' <summary>
    ''' Replaced by the first segment format record on each file load, and its account mask is then
    ''' applied to masTbGLAccount.
    ''' </summary>
    Dim objSegmentFormatSetup As New GLSegmentFormatSetup

    Private Sub frmJournalPayRoll_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The picker bounds match the allowed posting range, so the header date clamping in
        ' btnLoadFile_Click keeps the later assignment inside these limits.
        dtpPayDate.MinDate = Settings.mSysVariables.dteEarliestAllowed
        dtpPayDate.MaxDate = Settings.mSysVariables.dteMaximumAllowed
        dtpPayDate.Value = Settings.mSysVariables.dteSessionDate

        objDal = New DAL(Settings.mSysVariables.PL_CurrentConnectionString)

        Dim inch As Integer
        Using desktopMeasurements As Graphics = Me.CreateGraphics()
            inch = desktopMeasurements.DpiX
        End Using
        ' Fonts are resized only when the horizontal DPI is strictly between 100 and 124, for
        ' example 120; at 96 or 144 nothing changes.
        If 100 < inch And 125 > inch Then
            Dim ctrlList As New List(Of String)
            Dim fntRsize As New FontResize
            ' The list of control names passed here is empty.
            fntRsize.ChangeFontSize(Me, ctrlList)
        End If
    End Sub

    Private Sub btnLoadFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadFile.Click

        'variables
        'File Processing
        Dim strmReader As System.IO.StreamReader = Nothing
        Dim Header As Boolean
        Dim Temp As String
        Dim LineArray() As String
        Dim dteLineDate As Date
        Dim masTbGLAccount As MaskedTextBox
        Dim iGLAcct As Integer
        Dim sDemidV As String
        Dim sGLAcct As String

        If OpenTextDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            lvwPayroll.Items.Clear()
            Try
                Dim objSegmentsFormatList As List(Of GLSegmentFormatSetup)
                objSegmentsFormatList = objDal.GLSegmentFormatSetup_SelectAll()
                ' Falls back to an account length of 8 when no segment format record exists, and
                ' the mask stays unset in that case.
                iGLAcct = 8
                masTbGLAccount = New MaskedTextBox()

                If objSegmentsFormatList.Count > 0 Then
                    Dim objFirstSegment As GLSegmentFormatSetup = objSegmentsFormatList(0)
                    ' The expected account length is the sum of all ten segment lengths, so
                    ' segments of 4, 4 and eight zeros give 8.
                    iGLAcct = objFirstSegment.intSeg1Length + objFirstSegment.intSeg2Length + objFirstSegment.intSeg3Length + objFirstSegment.intSeg4Length + objFirstSegment.intSeg5Length + objFirstSegment.intSeg6Length + objFirstSegment.intSeg7Length + objFirstSegment.intSeg8Length + objFirstSegment.intSeg9Length + objFirstSegment.intSeg10Length
                    objSegmentFormatSetup = objFirstSegment
                    masTbGLAccount.Mask = objSegmentFormatSetup.strGLAccountSegment
                End If

                ' The first line read is always treated as the header, and every later line as a
                ' detail row.
                Header = True 'get header date, payroll name

                strmReader = File.OpenText(OpenTextDialog.FileName)
                Do While (strmReader.EndOfStream = False)
                    If Header = True Then

                        Temp = strmReader.ReadLine 'Header
                        LineArray = Split(Temp, ",")
                        ' The header must split into exactly three fields: date, a name field, and
                        ' a comment.
                        If LineArray.Length <> 3 Then
                            Throw New Settings.ImportArgumentException("File does not appear to be correct import format (Header Row).")
                        End If

                        'date
                        Temp = LineArray(0)
                        Temp = Replace(Temp, """", "")
                        Dim sDate() As String = Split(Trim(Temp), "-")
                        If sDate.Length <> 3 Then
                            Throw New Settings.ImportArgumentException("File does not appear to be correct import format (Header Row).")
                        End If
                        Try
                            ' The date is read as month-day-two-digit-year, so "03-15-24" becomes
                            ' 15 March 2024. A four-digit year gives "202024", which fails, and
                            ' the session date is used instead.
                            dteLineDate = New Date(CInt("20" + sDate(2)), CInt(sDate(0)), CInt(sDate(1)))
                        Catch
                            MessageBox.Show("Date Error, Using Session Date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            dteLineDate = Settings.mSysVariables.dteSessionDate
                        End Try


                        ' A date outside the allowed range is clamped to the nearest bound rather
                        ' than rejected, which keeps the picker assignment below within its
                        ' MinDate/MaxDate.
                        If dteLineDate < Settings.mSysVariables.dteEarliestAllowed Then
                            MessageBox.Show("Date Error, Date in file earlier than minimum date allowed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            dteLineDate = Settings.mSysVariables.dteEarliestAllowed
                        ElseIf dteLineDate > Settings.mSysVariables.dteMaximumAllowed Then
                            MessageBox.Show("Date Error, Date in file later than maximum date allowed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            dteLineDate = Settings.mSysVariables.dteMaximumAllowed
                        End If
                        dtpPayDate.Value = dteLineDate

                        'name
                        Temp = LineArray(1)
                        Temp = Replace(Temp, """", "")
                        ' After quotes are removed and the text is trimmed, the second header
                        ' field must be exactly "7", or the file is rejected.
                        If StrComp(Trim(Temp), "7") <> 0 Then
                            Throw New Settings.ImportArgumentException("File does not appear to be correct import format (Header Row).")
                        End If

                        'screen comment
                        Temp = LineArray(2)
                        Temp = Replace(Temp, """", "")
                        ' Keeps at most the first 50 characters of the comment.
                        Temp = Mid(Trim(Temp), 1, 50)
                        txtComment.Text = Temp
                        Header = False
                    Else
                        Temp = strmReader.ReadLine 'Detail
                        LineArray = Split(Temp, ",")
                        ' A detail row must have exactly two fields, so a comma inside a value
                        ' makes the row fail.
                        If LineArray.Length <> 2 Then
                            Throw New Settings.ImportArgumentException("File does not appear to be correct import format (Detail Row).")
                        End If
                        'validate and add

                        sGLAcct = LineArray(0)
                        ' With a length equal to the segment total, the field is a plain account.
                        ' It must fill the mask completely, and the masked text is what gets
                        ' looked up and listed.
                        If Len(sGLAcct) = iGLAcct Then
                            masTbGLAccount.Text = sGLAcct
                            If masTbGLAccount.MaskCompleted Then
                                sGLAcct = masTbGLAccount.Text
                                If cn.State <> ConnectionState.Open Then
                                    cn.Open()
                                End If
                                Dim cmd As New SqlCommand("SELECT COUNT(intGLNumber) FROM tblAccounts WHERE intGLNumber = @SQAccount", cn)
                                cmd.Parameters.AddWithValue("@SQAccount", sGLAcct)
                                If CInt(cmd.ExecuteScalar) = 0 Then
                                    Throw New Settings.ImportArgumentException("GL Account not found: " & sGLAcct)
                                End If
                            Else
                                Throw New Settings.ImportArgumentException("File does not appear to be correct import format (Detail Row - Account Number Format).")
                            End If
                        ElseIf Len(sGLAcct) = iGLAcct + 4 Then
                            masTbGLAccount.Text = Mid(sGLAcct, 1, iGLAcct)

                            If masTbGLAccount.MaskCompleted Then

                                sDemidV = Mid(sGLAcct, iGLAcct + 1, 4)
                                sGLAcct = masTbGLAccount.Text & "/" & sDemidV

                                If cn.State <> ConnectionState.Open Then
                                    cn.Open()
                                End If
                                Dim cmd As New SqlCommand("SELECT COUNT(intGLNumber) FROM tblAccounts WHERE intGLNumber = @SQAccount", cn)
                                ' The lookup uses the masked account alone, without the department
                                ' suffix.
                                cmd.Parameters.AddWithValue("@SQAccount", masTbGLAccount.Text)
                                If CInt(cmd.ExecuteScalar) = 0 Then
                                    Throw New Settings.ImportArgumentException("GL Account not found: " & masTbGLAccount.Text)
                                End If

                                If cn.State <> ConnectionState.Open Then
                                    cn.Open()
                                End If

                                ' This accepts the department only if it is active and linked to
                                ' this account in tblAccountsDept; the first column of the first
                                ' row is the value tested against zero.
                                Dim cmd2 As New SqlCommand("SELECT intDept, strDesc FROM tblDepartments WHERE (bitInactive = 0) AND " _
                                                            & "intDept = @SQintDept AND " _
                                                            & "(intDept IN (SELECT tblAccountsDept.intDept FROM tblAccountsDept WHERE tblAccountsDept.intGLNumber = @SQAccount))", cn)

                                cmd2.Parameters.AddWithValue("@SQAccount", masTbGLAccount.Text)
                                cmd2.Parameters.AddWithValue("@SQintDept", sDemidV)

                                If CInt(cmd2.ExecuteScalar) = 0 Then
                                    Throw New Settings.ImportArgumentException("GL Account and Department not found: " & sGLAcct)
                                End If
                            Else
                                Throw New Settings.ImportArgumentException("File does not appear to be correct import format (Detail Row - Account Number Format).")
                            End If
                        Else
                            Throw New Settings.ImportArgumentException("File does not appear to be correct import format (Detail Row - Account Number Length).")
                        End If

                        ' sDemidV is reused here for the row's second field, which must be numeric
                        ' before the row is added.
                        sDemidV = LineArray(1)
                        If IsNumeric(sDemidV) Then
                            lvwPayroll.Items.Add(sGLAcct).SubItems.Add(sDemidV)
                        Else
                            Throw New Settings.ImportArgumentException("File does not appear to be correct import format (Detail Row).")
                        End If

                    End If
                Loop
            Catch Ex As Exception
                ' Clears everything loaded so far, so a file that fails on any row leaves no
                ' partial rows for import.
                lvwPayroll.Items.Clear()
                ErrorDialog.Show(Ex, Me, False)
            Finally
                ' The reader and the connection each close in their own Try, so a failure closing
                ' one does not stop the other from closing.
                Try
                    If Not strmReader Is Nothing Then
                        strmReader.Close()
                    End If
                Catch

                End Try
                Try
                    If Not cn.State = ConnectionState.Closed Then
                        cn.Close()
                    End If

                Catch
                    'Eat it for now because we don't know what to do with this error
                End Try
            End Try
        End If

    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        ' An empty list, including one cleared after a load error, closes the dialog with Cancel
        ' instead of OK.
        If lvwPayroll.Items.Count > 0 Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If
    End Sub

End Class
End Namespace
