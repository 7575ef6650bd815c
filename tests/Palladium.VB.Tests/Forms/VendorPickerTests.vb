' 001's vendor picker (frmVendorPickerNew), as the payment, purchase and journal forms open it to pick
' a vendor, against the sample company (CreateDB + InstallCompany) on the SQL Server stand-in.
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class VendorPickerTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub SearchFindsTheVendorAndOkHandsItBack()
            ' Must run before the user settings below, which are built from mSystemVariables.cn.
            AccountsTests.CreateSampleCompany(server)
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Admin"}
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Admin")

            ' These are written inside the dialog callback and read by the assertions.
            ' intQuietTicks counts consecutive callbacks on which the search looked finished.
            Dim intRows As Integer, intQuietTicks As Integer, strNumber As String = Nothing, strName As String = Nothing
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(
                    Sub()
                        ' "Power" is the text that, according to the assertions below, narrows the
                        ' list to the single vendor City Power.
                        Using frm As New frmVendorPickerNew(True, "", "Power", Date.MinValue, False, "", Nothing)
                            ' The picked number and name are read only when the dialog closes with
                            ' OK, so a cancelled picker leaves both Nothing and the assertions
                            ' fail.
                            If frm.ShowDialog() = DialogResult.OK Then
                                strNumber = frm.strVendNumberPicked
                                strName = frm.strVendNamePicked
                            End If
                        End Using
                    End Sub,
                    Function(dlg)
                        Dim frm = TryCast(dlg, frmVendorPickerNew)
                        If frm Is Nothing Then Return False
                        ' The picker control is a non-public instance property, read by
                        ' reflection. If the property has another name, GetProperty gives Nothing
                        ' and GetValue throws. If it is of another type, TryCast gives Nothing.
                        Dim picker = TryCast(GetType(frmVendorPickerNew).GetProperty("_pickercontrol", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(frm), Global.Palladium.Controls.VendWinPickerControl)
                        ' The typed search runs from the picker's timer; the user picks once it has run.
                        If frm.tmrCapture.Enabled OrElse picker Is Nothing OrElse picker.thisView Is Nothing OrElse picker.thisView.RowCount = 0 Then intQuietTicks = 0 : Return True
                        ' While the capture timer runs or no rows are shown, the count is reset to
                        ' zero. Only unbroken quiet callbacks add to it.
                        intQuietTicks += 1
                        ' Three quiet callbacks in a row are needed before picking, so a search
                        ' that is still filling the view is not picked from too early.
                        If intQuietTicks < 3 Then Return True
                        intRows = picker.thisView.RowCount
                        ' The first row is focused so that OK hands back that row's vendor.
                        picker.thisView.FocusedRowHandle = 0
                        frm.OK_Button.PerformClick()
                        Return True
                    End Function)
                mSystemVariables.MainForm = Nothing
            End Using

            Assert.Equal(1, intRows)
            ' In the sample company, City Power's vendor number is the same as its name, so both
            ' the number and the name equal "City Power".
            Assert.Equal("City Power", strNumber)
            Assert.Equal("City Power", strName)
        End Sub

    End Class

End Namespace
