' Confirms the start of a new financial year. On load it fills the date pickers with the year that
' follows the current year end, and a checkbox switches the earliest date between that new start
' and the current year's start. OK counts journal rows and returns OK, asking the user first when
' there are none; Cancel or a declined prompt returns Cancel.
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmYearEnd

   Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
      Try

         If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

         Dim mCmd As New SqlCommand("SELECT COUNT(lngJourID) FROM tblJournal", mSystemVariables.cn)
         ' A zero count means the current year has no journal data; the prompt's default button is
         ' No, so pressing Enter cancels.
         If mCmd.ExecuteScalar = 0 Then
            If MessageBox.Show("The Current Year Ending (" & mSysVariables.dteCurrentYearEnds.ToLongDateString & ") contains NO data." & vbCrLf & vbCrLf & mSystemVariables.PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
               Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Else
               Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
         Else
            Me.DialogResult = Windows.Forms.DialogResult.OK

         End If

      Catch ex As Exception
         mSystemVariables.ErrorDialog.Show(ex, Me, False)
      Finally
         Try
            ' State is tested as a number: Closed is zero, so any other state closes the
            ' connection, and errors while closing are ignored.
            If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
         Catch
         End Try
      End Try

      Me.Close()

   End Sub

   Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
      Me.DialogResult = Windows.Forms.DialogResult.Cancel
      Me.Close()
   End Sub

   Private Sub frmYearEnd_Load(sender As Object, e As EventArgs) Handles MyBase.Load

      ' The new year starts the day after the current year end and ends one year later less one
      ' day, so it spans exactly one year.
      Dim mDate As DateTime = DateAdd(DateInterval.Day, 1, mSysVariables.dteCurrentYearEnds)
      Dim mEndDate As DateTime = DateAdd(DateInterval.Year, 1, mDate)
      mEndDate = DateAdd(DateInterval.Day, -1, mEndDate)

      dtpCurYearBegan.Value = mDate
      dtpCurYearEnds.Value = mEndDate
      dtpEarliestDate.Value = mDate

      ' Resize the form to match the size of the fonts (prevents fonts running off the edge of the areas in place for them)
      Dim dpiX As Integer
      Dim dpiY As Integer
      Using graphics As Graphics = Me.CreateGraphics()
         dpiX = CInt(graphics.DpiX)
         dpiY = CInt(graphics.DpiY)
      End Using

      ' Only DPI values from 101 to 124 match, so 96 and 144 leave fonts unchanged, while 120
      ' resizes them with an empty control list.
      If dpiX > 100 And dpiX < 125 Then
         ' For the 125% DPI 
         Dim FControls As List(Of String) = New List(Of String)()
         Dim ChangeFont As FontResize = New FontResize()
         ChangeFont.ChangeFontSize(Me, FControls)
      End If

   End Sub

   Private Sub chkEarlyTrans_CheckedChanged(sender As Object, e As EventArgs) Handles chkEarlyTrans.CheckedChanged

      If chkEarlyTrans.Checked Then
         dtpEarliestDate.Value = dtpCurYearBegan.Value
      Else
         dtpEarliestDate.Value = mSysVariables.dteCurrentYearBegan
      End If

   End Sub

End Class
End Namespace
