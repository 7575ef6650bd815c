' 001's employee picker (frmEmployeePicker), as the inventory adjustments, POS drawer and item picker
' open it, against a company made by CreateDB on the SQL Server stand-in.
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class EmployeePickerTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub SearchFindsTheEmployeeAndOkHandsHimBack()
            ' Only Peter Smith should come back for Smith: the inactive E003 also holds it in its
            ' surname, so the single row expected at the end needs inactive employees left out.
            mSysVariables.PL_CurrentConnectionString = server.CreateCompany(
                "INSERT INTO tblEmployees (strEmpNumber, strEmpName, strSurname, bitInactive) VALUES ('E001', 'Anna', 'Jones', 0), ('E002', 'Peter', 'Smith', 0), ('E003', 'Old', 'Smithers', 1)")
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Admin"}

            ' Shared by both lambdas: the act fills the picked number and name, while the step
            ' records the row count and counts consecutive settled ticks.
            Dim intRows As Integer, intQuietTicks As Integer, strNumber As String = Nothing, strName As String = Nothing
            DialogPlay.Play(
                Sub()
                    Using frm As New frmEmployeePicker("Smith")
                        ' ShowDialog runs the modal loop in which DialogPlay's timer calls the
                        ' step; the pick is read only when the dialog closes with OK.
                        If frm.ShowDialog() = DialogResult.OK Then
                            strNumber = frm.strEmpNumberPicked
                            strName = frm.strEmpNamePicked
                        End If
                    End Using
                End Sub,
                Function(dlg)
                    Dim frm = TryCast(dlg, frmEmployeePicker)
                    If frm Is Nothing Then Return False
                    ' The picker control sits behind a non-public property read by reflection;
                    ' TryCast yields Nothing for any other type, which the next check treats as
                    ' not ready yet.
                    Dim picker = TryCast(GetType(frmEmployeePicker).GetProperty("_pickercontrol", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(frm), Global.Palladium.Controls.WinEmpPickerControl)
                    ' The typed search runs from the picker's timer; the user picks once it has run.
                    If frm.tmrCapture.Enabled OrElse picker Is Nothing OrElse picker.thisView Is Nothing OrElse picker.thisView.RowCount = 0 Then intQuietTicks = 0 : Return True
                    ' Waits for three consecutive ticks with the capture timer stopped and rows
                    ' present, about 600 ms at Play's 200 ms interval; any unsettled tick resets
                    ' the count to zero.
                    intQuietTicks += 1
                    If intQuietTicks < 3 Then Return True
                    intRows = picker.thisView.RowCount
                    ' Focuses the first row, the only one expected, so OK hands that employee
                    ' back.
                    picker.thisView.FocusedRowHandle = 0
                    frm.OK_Button.PerformClick()
                    Return True
                End Function)

            Assert.Equal(1, intRows)
            Assert.Equal("E002", strNumber)
            Assert.Equal("Peter", strName)
        End Sub

    End Class

End Namespace
