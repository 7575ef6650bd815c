Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Public Class frmInvDimension

   Friend Sub ValidateGridAddNewIfNeeded()

      For lRow As Integer = 1 To Me.fgDimensions.Rows.Count - 1
         ' Stops at the first row with no code or a zero in column 2. A row is appended only when
         ' every row is filled.
         If Len(CStr(fgDimensions.Item(lRow, 1))) = 0 OrElse CDec(Me.fgDimensions.Item(lRow, 2)) = 0 Then
            Return
         End If
      Next

      'if we made it here then we are supposed to add a new line
      Me.fgDimensions.Rows.Count += 1

      'this isnt explicit. properties default to values and not null
      'so unchecking the checkbox does not store the unchecked value I thought it would
      'probably not the best way to do this but gets the job done.
      Me.fgDimensions.Item(fgDimensions.Rows.Count - 1, 2) = 0
      Me.fgDimensions.Item(fgDimensions.Rows.Count - 1, 4) = False

      'this makes sure the new entry appears
      Me.fgDimensions.ShowCell(fgDimensions.Rows.Count - 1, 0)
   End Sub

   Private Sub executeNonQuery(ByVal sqlstring As String, ByVal ParamArray parameters() As SqlParameter)
      Dim mCommand As New SqlCommand
      Dim mCN As SqlConnection
      Dim ConnectionString As String

      Try
         ConnectionString = Settings.mSysVariables.PL_CurrentConnectionString
         mCN = New SqlConnection(ConnectionString)
         mCommand.CommandText = sqlstring
         mCommand.Parameters.AddRange(parameters)
         mCommand.Connection = mCN
         mCN.Open()
         mCommand.ExecuteNonQuery()
         mCN.Close()

      Catch ex As Exception
         ' Errors are rethrown for OK_Button_Click to show, so it does not close with
         ' DialogResult.OK after a failed update.
         Throw
      Finally
         mCommand.Dispose()
         mCN.Dispose()
         ConnectionString = ""
      End Try
   End Sub

   'Changed 2016-08-12
   'The tab used to work to add a new row. This broke at some point
   'I found that hte enter key worked instead so it was faster to just add that
   'BUGFIX.16.08.12
   Private Sub fgDimensions_KeyDown(sender As Object, e As KeyEventArgs) Handles fgDimensions.KeyDown

      If e.KeyCode = Keys.Return Then

         Dim lRow As Long = 0

         If Me.fgDimensions.Row = Me.fgDimensions.Rows.Count - 1 Then

            ValidateGridAddNewIfNeeded()

            lRow = Me.fgDimensions.Rows.Count - 1
            Me.fgDimensions.Select(lRow, 1, True)
         Else
            lRow = Me.fgDimensions.Row + 1
            Me.fgDimensions.Select(lRow, 1, True)
         End If
      End If
      ' Runs on every key press, not only Enter.
      GoodToGo()

   End Sub

   'Changed 2016-08-12
   'fixed the auto adding not checking if code had content
   'changed to the Fixed goodToGo also.
   'BUGFIX.16.08.12
   Private Sub fgDimensions_AfterEdit(sender As Object, e As RowColEventArgs) Handles fgDimensions.AfterEdit

      If e.Col = 4 Then
         ' Column 3 mirrors column 4 after an edit to column 4.
         Me.fgDimensions.Item(e.Row, 3) = Me.fgDimensions.Item(e.Row, 4)
      End If

      ' fgDimensions_AfterEdit_1 also handles AfterEdit, so GoodToGo runs twice per edit.
      ValidateGridAddNewIfNeeded()

      GoodToGo()
   End Sub

   'Changed 2016-08-12
   'Added decimals to selection criteria
   'BUGFIX.16.08.12
   Private Sub GoodToGo()
      If txtCode.Text.Length = 0 OrElse txtDesc.Text.Length = 0 Then
         OK_Button.Enabled = False
         Return
      End If

      Dim lGood As Integer = 0

      For i = 1 To Me.fgDimensions.Rows.Count - 1
         ' "And" evaluates both sides, so column 2 is converted even when the code is empty.
         If Len(CStr(fgDimensions.Item(i, 1))) > 0 And CDec(Me.fgDimensions.Item(i, 2)) <> 0 Then
            lGood += 1
         End If
      Next

      ' Any nonzero count enables OK. A zero count disables it.
      If lGood Then
         OK_Button.Enabled = True
      Else
         OK_Button.Enabled = False
      End If

   End Sub

   Private Sub txtCode_TextChanged(sender As Object, e As EventArgs) Handles txtCode.TextChanged, txtDesc.TextChanged
      GoodToGo()
   End Sub

   Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
      Me.DialogResult = DialogResult.Cancel
      Me.Close()
   End Sub
   Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click

      Try
         Dim invisible As Integer = 0
         Dim visible As Integer = 0

         'only 1 line can really be invisible
         For r As Integer = 1 To fgDimensions.Rows.Count - 1
            'line is being used
            If CDec(fgDimensions.Item(r, 2)) > 0 Then
               ' Only rows with a positive column 2 count. Of those, rows with column 4 checked
               ' count as hidden.
               visible += 1
               If CBool(fgDimensions.Item(r, 4)) Then
                  invisible += 1
               End If
            End If
         Next

         'if all lines that would show up originally was set to not show up
         'throw an exception
         If invisible = visible Then
            ' Every used row being hidden throws. So does having no used rows, since 0 = 0. The
            ' catch shows the error and the dialog stays open.
            Throw New Settings.InvalidUserOperationException("At Least One Line Must Be Set As Visible.")
         End If

         ' Only the code is a parameter. The round-up value goes into the text, from 0 to 4, so 2
         ' gives "intDecimalQuantity = 2". Every tblinv row with that profile code is updated.
         ExecuteNonQuery("Update tblinv set intDecimalQuantity = " & nudRoundUp.Value & " where strDimProCode = @DimProCode", New SqlParameter("@DimProCode", Trim(txtCode.Text)))

         Me.DialogResult = DialogResult.OK
         Me.Close()

      Catch ex As Exception
         mSystemVariables.ErrorDialog.Show(ex, Me, False)
      End Try
   End Sub
   Private Sub nudRoundUp_ValueChanged(sender As Object, e As EventArgs) Handles nudRoundUp.ValueChanged
      GoodToGo()
   End Sub

   'Changed 2016-08-12
   'didnt notice this used to be a stub method so i added a call to GoodToGo
   Private Sub fgDimensions_AfterEdit_1(sender As Object, e As RowColEventArgs) Handles fgDimensions.AfterEdit
      GoodToGo()
   End Sub

   Private Sub frmInvDimension_Load(sender As Object, e As EventArgs) Handles Me.Load

      GoodToGo()

      '------------------------------------------- 30.01.2013 ----
      Dim dpi As Integer
      Using g As Graphics = Me.CreateGraphics

         dpi = g.DpiX
         Dim dpiy As Integer
         dpiy = g.DpiY

      End Using

      ' Only DpiX strictly between 100 and 125 resizes fonts. 120 does, 96 and 144 do not.
      If dpi > 100 And dpi < 125 Then
         Dim SupList As List(Of String) = New List(Of String)
         Dim Font As FontResize = New FontResize

         FontResize.ChangeFontSize(Me, SupList)

      End If


   End Sub

   Private Sub fgDimensions_DoubleClick(sender As Object, e As EventArgs) Handles fgDimensions.DoubleClick

   End Sub
End Class
End Namespace
