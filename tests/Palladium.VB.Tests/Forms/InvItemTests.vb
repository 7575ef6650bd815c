' 001's item card (frmInvItem, the Inventory panel's Items item): a new item filed from the card
' with its location's account set and its REGULAR price, then opened again on that item (the price
' shown again), changed and filed, against the sample company (CreateDB + InstallCompany) on the
' SQL Server stand-in; a second new item under a number already taken is refused. A serial/lot
' number type (frmInvSerialNumberType) switched from lot to serial drops its lot barcode breakdown.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' The tests in this class change shared module state (the connection, the current user and the
    ''' main form), and xUnit runs the tests of one named collection one after another, so they must
    ''' all keep this collection name.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class InvItemTests
        Private ReadOnly server As SqlServerFixture

        ''' <summary>
        ''' xUnit passes in the fixture shared by the collection, and each test makes its own
        ''' company database through it.
        ''' </summary>
        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub NewItemIsFiledAndEditedFromTheCard()
            ' The search starts from the test binary's folder and climbs one parent at a time
            ' until the install script is found, so the script has to sit under some ancestor
            ' folder; the loop has no other way to stop.
            Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            Do Until File.Exists(Path.Combine(dir.FullName, "001_NorreLio", "src", "PalladiumEnterprise", "PalladiumCASSBAS", "InstallCompany.sql"))
                dir = dir.Parent
            Loop
            ' The script is split on lines that hold only GO, in any case, and the pieces are
            ' handed on as separate batches; Multiline makes ^ and $ match at each line rather
            ' than only at the ends of the file.
            Dim batches As New List(Of String)(Regex.Split(File.ReadAllText(Path.Combine(dir.FullName, "001_NorreLio", "src", "PalladiumEnterprise", "PalladiumCASSBAS", "InstallCompany.sql")), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase))
            ' SHOP is added as a second location that is not the default, so the card shows two
            ' account-set rows; the edit later makes SHOP the default, and the check at the end
            ' expects MAIN 0 and SHOP 1.
            batches.Add("INSERT INTO tblInvLoc (strLocName, intType, strDesc, bitDefault) VALUES ('SHOP', 0, 'Shop', 0)")
            ' GEN is made the default category, and the stored item is then expected to carry GEN
            ' although the card never sets a category.
            batches.Add("UPDATE tblInvCat SET bitDefault = 1 WHERE strCategory = 'GEN'")
            ' The connection string global is set first, and the connection, user, user settings
            ' and session dates that the forms read are all built from it or after it.
            Dim strCompany As String = server.CreateCompany(batches.ToArray())
            mSysVariables.PL_CurrentConnectionString = strCompany
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.cn = New SqlConnection(strCompany)
            ' DefaultInvLocation MAIN is the user value that the reopened card is expected to show
            ' in cboDefaultLoc.
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .DefaultInvLocation = "MAIN", .InvCategories = True, .IsAdmin = True}
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Administrator")
            ' The session dates are loaded because the stored price is checked against the REGULAR
            ' list's period for the session date.
            frmMain.LoadSessionDates()

            Dim lstErrors As New List(Of String)
            ' A VB array declared with an upper bound of 1 has two slots, one for each successful
            ' filing; both must end up True.
            Dim blnFiled(1) As Boolean
            ' The callback below handles error dialogs only: it records each message and closes
            ' the dialog so the scripted steps can go on.
            DialogPlay.Play(Sub()
                                Using panel As New frmMain_Inventory
                                    ' The card is opened the way the Inventory panel does it, by
                                    ' passing the Tag of the panel's Items entry to
                                    ' OpenModuleForm; the panel can then be disposed, and the card
                                    ' stays in Application.OpenForms.
                                    OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Items").Tag))
                                End Using
                                ' Single fails the test if no card is open or if an earlier card
                                ' is still open; Using disposes the card at the end of the block.
                                Using frm As frmInvItem = Application.OpenForms.OfType(Of frmInvItem)().Single()
                                    frm.mskPartNumber.Text = "GAD-1"
                                    frm.txtDescription.Text = "Gadget"
                                    frm.txtStockUnits.Text = "Each"
                                    frm.txtBuyUnits.Text = "Box"
                                    frm.txtSellUnits.Text = "Each"
                                    ' 12 stock units per buy unit; the reopened card must read
                                    ' back exactly 12.
                                    frm.nudBuyToStock.Value = 12
                                    ' Row 0 of the grid is the header, so every location row (MAIN
                                    ' and SHOP) gets account set STOCK, which the tblInvExt rows
                                    ' are checked for at the end.
                                    For i As Integer = 1 To frm.fgAcctSetLoc.Rows.Count - 1
                                        Edit(frm.fgAcctSetLoc, i, frm.fgAcctSetLoc.Cols("Account Set").Index, "STOCK")
                                    Next
                                    ' The price is typed into the Selling Price cell of the row
                                    ' whose Pricelist column reads REGULAR, with the search
                                    ' starting at row 1.
                                    Edit(frm.flxPricing, frm.flxPricing.FindRow("REGULAR", 1, frm.flxPricing.Cols("Pricelist").Index, False), frm.flxPricing.Cols("Selling Price").Index, "25")
                                    frm.OK_Button.PerformClick()
                                    ' The card counts as filed when OK closed or hid it.
                                    blnFiled(0) = frm.IsDisposed OrElse Not frm.Visible
                                End Using
                                ' This time the card is opened directly on the saved part number,
                                ' as an existing item.
                                OpenModuleForm("frmInvItem", "GAD-1")
                                Using frm As frmInvItem = Application.OpenForms.OfType(Of frmInvItem)().Single()
                                    Assert.Equal("Box", frm.txtBuyUnits.Text)
                                    Assert.Equal(12D, frm.nudBuyToStock.Value)
                                    ' No location was chosen on the first filing, so MAIN here
                                    ' comes from the user's default location.
                                    Assert.Equal("MAIN", frm.cboDefaultLoc.Text)
                                    Dim intRow As Integer = frm.flxPricing.FindRow("REGULAR", 1, frm.flxPricing.Cols("Pricelist").Index, False)
                                    Assert.Equal(25D, CDec(frm.flxPricing(intRow, "Selling Price")))
                                    Edit(frm.flxPricing, intRow, frm.flxPricing.Cols("Selling Price").Index, "30")
                                    frm.txtDescription.Text = "Gadget, large"
                                    ' Moving the default to SHOP should clear MAIN's default flag
                                    ' in tblInvExt.
                                    frm.cboDefaultLoc.SelectedIndex = frm.cboDefaultLoc.Items.IndexOf("SHOP")
                                    frm.OK_Button.PerformClick()
                                    blnFiled(1) = frm.IsDisposed OrElse Not frm.Visible
                                End Using
                                ' A second new item under the same number is refused and the card stays open.
                                Using panel As New frmMain_Inventory
                                    OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Items").Tag))
                                End Using
                                Using frm As frmInvItem = Application.OpenForms.OfType(Of frmInvItem)().Single()
                                    ' Same part number as the item already filed, so the OK below
                                    ' must be refused.
                                    frm.mskPartNumber.Text = "GAD-1"
                                    frm.txtDescription.Text = "Another gadget"
                                    frm.txtStockUnits.Text = "Each" : frm.txtBuyUnits.Text = "Each" : frm.txtSellUnits.Text = "Each"
                                    For i As Integer = 1 To frm.fgAcctSetLoc.Rows.Count - 1
                                        Edit(frm.fgAcctSetLoc, i, frm.fgAcctSetLoc.Cols("Account Set").Index, "STOCK")
                                    Next
                                    frm.OK_Button.PerformClick()
                                    ' A refused save leaves the card on screen; Cancel then closes
                                    ' it so the last Single finds nothing left open.
                                    Assert.True(frm.Visible)
                                    frm.Cancel_Button.PerformClick()
                                End Using
                            End Sub,
                            Function(dlg)
                                If Not TypeOf dlg Is frmErrorDialog Then Return False
                                ' Controls.Find with True searches nested controls as well, so the
                                ' label is found wherever it sits in the dialog.
                                lstErrors.Add(dlg.Controls.Find("lblErrorMessage", True)(0).Text)
                                dlg.Close()
                                Return True
                            End Function)
            ' Exactly one error is expected, and it comes from the duplicate; an error from either
            ' earlier filing would make this fail as well.
            Assert.Equal({"Item GAD-1 already exists."}, lstErrors)
            Assert.Equal({True, True}, blnFiled)

            Using cn As New SqlConnection(strCompany)
                cn.Open()
                ' ExecuteScalar returns the first column of the first row, so each query below
                ' joins its columns into one string to check several fields at once.
                Dim value = Function(strSql As String) CStr(New SqlCommand(strSql, cn).ExecuteScalar())
                ' The description comes from the edit, GEN from the default category, Box from the
                ' first filing, and type 1 is what a new item is stored with.
                Assert.Equal("Gadget, large|GEN|STOCK|Box|1", value("SELECT strDesc + '|' + strCategory + '|' + strAcctSet + '|' + strBuyUnit + '|' + CAST(intType AS varchar) FROM tblInv WHERE strPartNumber = 'GAD-1'"))
                ' Each entry is "location:expected default flag"; after the edit MAIN must read 0
                ' and SHOP 1.
                For Each strLoc As String In {"MAIN:0", "SHOP:1"}
                    Assert.Equal("STOCK|" & strLoc.Split(":"c)(1), value("SELECT strAcctSet + '|' + CAST(CAST(bitDefault AS int) AS varchar) FROM tblInvExt WHERE strPartNumber = 'GAD-1' AND strLocName = '" & strLoc.Split(":"c)(0) & "'"))
                Next
                ' The card's price went to the REGULAR list's period (the session date's), one row kept up to date.
                Assert.Equal("30|1", value("SELECT CAST(CAST(MAX(decSelling) AS int) AS varchar) + '|' + CAST(COUNT(*) AS varchar) FROM tblInvPrice WHERE strPartNumber = 'GAD-1' AND strPricelist = 'REGULAR' AND uidPriceBasedID = '5E6D1C2A-0B3F-4A8E-9C71-2D4F6A8B0C13'"))
            End Using
        End Sub

        <Fact>
        Public Sub CardOpensWithoutADefaultLocation()
            ' The sample company with no location marked default, opened from the start.
            Dim strShown As String = Nothing
            ' Every location is unmarked as default before the session starts, so the card has no
            ' default location to preselect.
            Using main As frmMain = Start.StartSession.Start(server, AccountsTests.CreateSampleCompany(server, "UPDATE tblInvLoc SET bitDefault = 0"))
                Dim panel As Form = Start.StartSession.OpenPanel(main, "frmMain_Inventory")
                DialogPlay.Play(Sub()
                                    Start.StartSession.DoubleClick(panel, "Items")
                                    Using frm As frmInvItem = Application.OpenForms.OfType(Of frmInvItem)().Single()
                                        ' The listed locations and the selected index are joined
                                        ' into one string, and an index of -1 means nothing is
                                        ' selected.
                                        strShown = String.Join("|", frm.cboDefaultLoc.Items.Cast(Of String)()) & "|" & frm.cboDefaultLoc.SelectedIndex
                                        frm.Cancel_Button.PerformClick()
                                    End Using
                                End Sub,
                                Function(dlg) False)
            End Using
            ' The locations are listed and none is chosen.
            Assert.Equal("MAIN|-1", strShown)
        End Sub

        <Fact>
        Public Sub LotTypeWithAnExpiryDateBarcodeSegmentSwitchedToSerialTurnsExpiryTrackingOff()
            ' A lot type tracking expiry dates, its barcode's first segment mapped to Expiry Date, made serial.
            Dim lstErrors As New List(Of String)
            Dim strTrack As String = Nothing
            DialogPlay.Play(Sub()
                                ' The form is opened on its own rather than through a panel.
                                Using frm As New frmInvSerialNumberType
                                    frm.Show()
                                    frm.optLot.Checked = True
                                    frm.optTrackYes.Checked = True
                                    frm.chkBCEnabled.Checked = True
                                    frm.txtBCFlag.Text = "01"
                                    frm.chkBCEnable1.Checked = True
                                    ' Enabling the first barcode segment selects Expiry Date in
                                    ' its combo by default, which is the state this test needs
                                    ' before the switch.
                                    Assert.Equal("Expiry Date", CStr(frm.cboBCSelection1.SelectedItem))
                                    ' Switching to serial while expiry tracking is on, with a
                                    ' segment mapped to Expiry Date, is the change under test.
                                    frm.optSerial.Checked = True
                                    strTrack = If(frm.optTrackNo.Checked, "No", "Yes")
                                End Using
                            End Sub,
                            Function(dlg)
                                If TypeOf dlg IsNot frmErrorDialog Then Return False
                                lstErrors.Add(DirectCast(dlg, frmErrorDialog).lblErrorMessage.Text)
                                ' Any error dialog is answered Cancel, and its message is recorded
                                ' so the test can assert that none appeared.
                                dlg.DialogResult = DialogResult.Cancel
                                Return True
                            End Function)
            ' The lot breakdown is cleared with the switch, so expiry tracking goes off without an error.
            Assert.Empty(lstErrors)
            Assert.Equal("No", strTrack)
        End Sub

        ''' <summary>Types a value into a grid cell as the user does, so the form's AfterEdit runs.</summary>
        Private Shared Sub Edit(ByVal flx As C1.Win.C1FlexGrid.C1FlexGrid, ByVal row As Integer, ByVal col As Integer, ByVal strValue As String)
            ' StartEditing returns False for a cell that cannot be edited, so a locked cell fails
            ' the test here instead of the value being dropped without notice.
            Assert.True(flx.StartEditing(row, col))
            flx.Editor.Text = strValue
            ' False commits the editor's text rather than cancelling it, which is what makes the
            ' grid raise AfterEdit.
            flx.FinishEditing(False)
        End Sub

    End Class

End Namespace
