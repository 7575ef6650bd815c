' 001's bills of materials (frmManufactureBOM, the Manufacturing panel's Bill Of Materials): a stored
' bill opened through frmManufactureInvPicker, adjusted (its quantity, and a labour line picked for
' its work centre in frmManufacturePicker) and recorded back under its own number; a copy of it
' recorded before its item is chosen is refused and adds no bill, against a company made by CreateDB
' on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class ManufactureBOMTests
        Private ReadOnly server As SqlServerFixture

        ''' <summary>
        ''' xUnit passes in the one fixture shared by the whole "VBSqlServer" collection; each test
        ''' calls its CreateCompany for a fresh company database.
        ''' </summary>
        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub AdjustedBillIsRecordedInPlaceAndACopyWithoutItsItemIsRefused()
            ' Bill 1 makes one TABLE at MAIN from four LEGs at work centre WC1. WELD has a WC1
            ' rate of 160/25/5 in tblManWorkCentreLab and its own rate of 150/20/5 in
            ' tblManLabour, so the last query shows which rate the picked labour line takes.
            Dim strCompany As String = server.CreateCompany(
                "INSERT INTO tblInvLoc (strLocName, intType, strDesc, bitDefault) VALUES ('MAIN', 0, 'Main store', 1)",
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, strStockUnit, bitInactive) VALUES ('TABLE', 'Table', 1, 'Each', 0), ('LEG', 'Table leg', 1, 'Each', 0)",
                "INSERT INTO tblInvExt (strPartNumber, strLocName, decOnHand, bitInactive, bitDefault) VALUES ('TABLE', 'MAIN', 0, 0, 1), ('LEG', 'MAIN', 20, 0, 1)",
                "INSERT INTO tblManLabour (strLabCode, strDesc, decVariableHourly, decFixedSetup, decFixedBreakdown, bitInactive) VALUES ('WELD', 'Welder', 150, 20, 5, 0)",
                "INSERT INTO tblManWorkCentre (strWCCode, strDesc, bitInactive) VALUES ('WC1', 'Assembly', 0)",
                "INSERT INTO tblManWorkCentreLab (strWCCode, strLabCode, decVariableHourly, decFixedSetup, decFixedBreakdown) VALUES ('WC1', 'WELD', 160, 25, 5)",
                "INSERT INTO tblManBOM (lngManBOMID, strPartNumber, strDesc, strLocation, dteRevDate, decQty, bitInactive, bitPrintInv, bitPrintSO, bitPrintDN) VALUES (1, 'TABLE', 'Table', 'MAIN', '2026-06-01', 1, 0, 0, 0, 0)",
                "INSERT INTO tblManBOMOp (lngManBOMID, strWCCode, strNotes) VALUES (1, 'WC1', 'Glue and screw')",
                "INSERT INTO tblManBOMCompInv (lngManBOMID, strWCCode, intLineNo, strPartNumber, strLocation, decQty, strDesc) VALUES (1, 'WC1', 1, 'LEG', 'MAIN', 4, 'Table leg')")
            ' The forms read the connection, the user and the session date from these module-level
            ' variables, not from parameters, so they are set before any form is created.
            mSysVariables.PL_CurrentConnectionString = strCompany
            mSystemVariables.cn = New SqlConnection(strCompany)
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .IsAdmin = True, .DefaultInvLocation = "MAIN"}
            mSysVariables.dteSessionDate = #6/15/2026#

            Dim intPicked As Integer, strRefusal As String = Nothing
            ' MainForm points at a live frmMain only while the forms run and is reset to Nothing
            ' afterwards, so no later test in the collection finds this disposed instance there.
            Using main As New frmMain
                mSystemVariables.MainForm = main
                Using frm As New frmManufactureBOM
                    ' The first lambda plays the user's clicks. The second function is given each
                    ' dialog that appears, returns True once it has dealt with one, and returns
                    ' False for any type it does not know.
                    DialogPlay.Play(Sub()
                                        frm.Show()
                                        ' On this first Open the picker handler raises intPicked
                                        ' to 1 and presses OK, so bill 1 itself is loaded for
                                        ' adjusting.
                                        frm.btnOpen.PerformClick()
                                        frm.btnAdjust.PerformClick()
                                        ' A quantity of 2 is what MAX(decQty) must read back after
                                        ' recording.
                                        frm.nudQty.Value = 2
                                        ' Selecting WC1's row makes the labour line added next
                                        ' belong to WC1, which the tblManBOMCompLab query expects.
                                        frm.flxWorkCentres.Row = 1
                                        frm.tcComponent.SelectedTab = frm.tpgLabour
                                        ' btnCompAdd on the labour tab opens frmManufacturePicker,
                                        ' which the handler below answers by ticking its first
                                        ' row.
                                        frm.btnCompAdd.PerformClick()
                                        ' This first Record must update bill 1 in place, so
                                        ' tblManBOM still holds one row.
                                        frm.btnRecord.PerformClick()
                                        ' On the second Open intPicked reaches 2, so the handler
                                        ' presses btnCopy instead of OK and the form holds a copy
                                        ' with no item chosen.
                                        frm.btnOpen.PerformClick() ' this time as a copy
                                        ' Recording the copy brings up frmErrorDialog; its message
                                        ' is captured into strRefusal and no second bill is
                                        ' written.
                                        frm.btnRecord.PerformClick()
                                    End Sub,
                                    Function(dlg)
                                        If TypeOf dlg Is frmManufactureInvPicker Then
                                            Dim picker = DirectCast(dlg, frmManufactureInvPicker)
                                            ' An empty list is handled without a selection or a
                                            ' count, so intPicked counts only opens that had bill
                                            ' 1 to pick.
                                            If picker.lvwBOM.Items.Count = 0 Then Return True
                                            picker.lvwBOM.Items(0).Selected = True
                                            intPicked += 1
                                            If intPicked = 1 Then picker.OK_Button.PerformClick() Else picker.btnCopy.PerformClick()
                                        ElseIf TypeOf dlg Is frmManufacturePicker Then
                                            Dim picker = DirectCast(dlg, frmManufacturePicker)
                                            ' The tick goes in column 0 of row 1. Setting
                                            ' DialogResult on a modal form closes it with that
                                            ' result, which stands in for pressing OK.
                                            picker.flxPicker(1, 0) = True
                                            picker.DialogResult = DialogResult.OK
                                        ElseIf TypeOf dlg Is frmErrorDialog Then
                                            ' Find searches child controls recursively because of
                                            ' True; the first match holds the refusal text.
                                            strRefusal = dlg.Controls.Find("lblErrorMessage", True)(0).Text
                                            dlg.Close()
                                        Else
                                            ' Any other dialog is left unhandled.
                                            Return False
                                        End If
                                        Return True
                                    End Function)
                    frm.btnRecord.Enabled = False ' nothing left to discard on closing
                End Using
                mSystemVariables.MainForm = Nothing
            End Using

            Assert.Equal("Please select the item this bill of materials makes.", strRefusal)
            Using cn As New SqlConnection(strCompany)
                cn.Open()
                ' A count of 1 with quantity 2 shows that the adjustment rewrote bill 1 and the
                ' refused copy added nothing. The 0.## format prints a decimal 2.00 as 2.
                Using cmd As New SqlCommand("SELECT COUNT(*), MAX(decQty) FROM tblManBOM", cn), dr As SqlDataReader = cmd.ExecuteReader()
                    Assert.True(dr.Read())
                    Assert.Equal("1|2", String.Format("{0}|{1:0.##}", dr(0), dr(1)))
                End Using
                ' The LEG line comes back unchanged, exactly once, so recording the adjusted bill
                ' neither dropped nor duplicated it.
                Using cmd As New SqlCommand("SELECT strWCCode, strPartNumber, decQty FROM tblManBOMCompInv WHERE lngManBOMID = 1", cn), dr As SqlDataReader = cmd.ExecuteReader()
                    Assert.True(dr.Read())
                    Assert.Equal("WC1|LEG|4", String.Format("{0}|{1}|{2:0.##}", dr(0), dr(1), dr(2)))
                    Assert.False(dr.Read())
                End Using
                ' 160/25/5 are WC1's rates for WELD, not WELD's own 150/20/5, so a labour line
                ' picked for a work centre takes that centre's rates.
                Using cmd As New SqlCommand("SELECT strWCCode, strLabCode, decVariableRate, decSetupRate, decBreakdownRate FROM tblManBOMCompLab WHERE lngManBOMID = 1", cn), dr As SqlDataReader = cmd.ExecuteReader()
                    Assert.True(dr.Read())
                    Assert.Equal("WC1|WELD|160|25|5", String.Format("{0}|{1}|{2:0.##}|{3:0.##}|{4:0.##}", dr(0), dr(1), dr(2), dr(3), dr(4)))
                    Assert.False(dr.Read())
                End Using
                ' The operation's notes survive the adjustment.
                Using cmd As New SqlCommand("SELECT strNotes FROM tblManBOMOp WHERE lngManBOMID = 1 AND strWCCode = 'WC1'", cn)
                    Assert.Equal("Glue and screw", CStr(cmd.ExecuteScalar()))
                End Using
            End Using
        End Sub

    End Class

End Namespace
