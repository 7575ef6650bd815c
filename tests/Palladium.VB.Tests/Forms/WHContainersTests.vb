' 001's containers (frmWHContainers, the Warehouse panel's Containers item): a customer's shipments
' put in a container through its picker and recorded under the next MS number, against the sample
' company (CreateDB + InstallCompany) on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' Drives the Warehouse panel's Containers form against a newly created sample company.
    ''' CreateCompanyWithShipments seeds two open shipments for one customer and sets the shared
    ''' session globals the forms read. Each test then opens the form through the panel's menu tag
    ''' inside DialogPlay.Play, and the function passed to it hands each dialog to Play, which fills
    ''' in the shipment picker and answers message boxes. The first test checks that Convert and
    ''' Record build container MS-000000001 from both shipments. The second checks that Adjust
    ''' re-records under the same number and that Remove frees the shipments for the picker again.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class WHContainersTests
        ''' <summary>
        ''' The collection fixture is injected by xUnit through the constructor; each test calls it
        ''' for its own sample company connection string.
        ''' </summary>
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        ''' <summary>The sample company with two shipments of Blue Bay Traders, as the shipment form records them; the session set.</summary>
        Private Function CreateCompanyWithShipments() As String
            ' This connection string is the target of the seeding below and then becomes the
            ' session's current connection, so the forms read exactly the rows inserted here.
            Dim strCompany As String = server.CreateSampleCompany()
            ' Two shipments of Blue Bay Traders, as the shipment form records them.
            Using cn As New SqlConnection(strCompany)
                cn.Open()
                ' The two shipments differ only in reference, value and weight: 100 + 50 gives the
                ' container's 150, cube 1 + 1 gives 2 and weight 5 + 3 gives 8, the figures the
                ' first test asserts.
                For Each strSql As String In {
                    "UPDATE tblCustomers SET strCustCategory = 'GENERAL'",
                    "INSERT INTO tblShipments (strShpDocID, dteJournalDate, dteRequired, strUserName, strCustName, strSoldTo, strShipTo, strReference, bitHistoryTrans, strNotes, decTotalValue, decVolW, decVolH, decVolD, decCuVol, decWeight, bitCustMultiple) VALUES " &
                        "('SH-000000001', '2026-06-15', '2026-06-20', 'Administrator', 'Blue Bay Traders', 'Blue Bay Traders', '12 Harbour Street', 'PO 77', 0, '', 100, 1, 1, 1, 1, 5, 0), " &
                        "('SH-000000002', '2026-06-15', '2026-06-20', 'Administrator', 'Blue Bay Traders', 'Blue Bay Traders', '12 Harbour Street', 'PO 78', 0, '', 50, 1, 1, 1, 1, 3, 0)"}
                    ' Each statement runs as its own command on the open connection; a failing
                    ' statement throws and fails the test before any form opens.
                    Call New SqlCommand(strSql, cn).ExecuteNonQuery()
                Next
            End Using
            ' The forms take their connection, user and settings from these module-level globals
            ' rather than from the test, so they are set here before frmMain or any form is
            ' created, and set afresh by every test because the state is shared.
            mSysVariables.PL_CurrentConnectionString = strCompany
            mSystemVariables.cn = New SqlConnection(strCompany)
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator"}
            ' clUserSet is built on the connection object assigned just above, so this line must
            ' follow the assignment of mSystemVariables.cn.
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Administrator")
            frmMain.LoadSessionDates()
            ' Set after LoadSessionDates, so today plus one year replaces any value that call gave
            ' the maximum allowed date.
            mSysVariables.dteMaximumAllowed = Date.Today.AddYears(1)

            Return strCompany
        End Function

        ''' <summary>Answers the container form's dialogs: the picker takes all of Blue Bay Traders' shipments; a question gets answer.</summary>
        Private Shared Function Play(ByVal dlg As Form, ByVal lstPicked As List(Of String), ByVal answer As DialogResult) As Boolean
            ' Only two kinds of dialog are handled: the shipment picker, which is filled in and
            ' confirmed, and any form whose type name contains MessageBox, which gets the given
            ' answer; anything else returns False and is left unhandled.
            Dim picker As frmWHContPicker = TryCast(dlg, frmWHContPicker)
            If picker IsNot Nothing Then
                picker.txtCustName.Text = "Blue Bay Traders" ' as its customer lookup sets it
                ' RefreshForm is non-public, so it is invoked through reflection to load the typed
                ' customer's shipments into lvwShipments; if it were renamed, GetMethod would
                ' return Nothing and the Invoke call would throw.
                picker.GetType().GetMethod("RefreshForm", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(picker, Nothing)
                ' Every listed shipment is checked and its number added to the caller's list in
                ' list order, so the test can assert exactly which shipments the picker offered.
                For Each itm As ListViewItem In picker.lvwShipments.Items
                    lstPicked.Add(itm.Text)
                    itm.Checked = True
                Next
                ' Returning True after OK tells DialogPlay the picker was dealt with.
                picker.OK_Button.PerformClick()
                Return True
            End If
            If Not dlg.GetType().Name.Contains("MessageBox") Then Return False
            ' Setting DialogResult on a modal form closes it with that answer.
            dlg.DialogResult = answer
            Return True
        End Function

        <Fact>
        Public Sub ConvertedShipmentsAreRecordedInTheNextContainer()
            Dim strCompany As String = CreateCompanyWithShipments()
            ' decCube is read right after Convert, before the type is changed and the container
            ' recorded.
            Dim lstPicked As New List(Of String), strNumber As String = Nothing, decCube As Decimal
            Using main As New frmMain
                mSystemVariables.MainForm = main
                ' The form work runs inside DialogPlay.Play so that modal dialogs raised by the
                ' buttons reach Play instead of blocking the test thread.
                DialogPlay.Play(Sub()
                                    Using panel As New frmMain_Warehouse
                                        ' The Containers menu item carries the module key in its
                                        ' Tag; OpenModuleForm opens the form from that key, and
                                        ' the panel is disposed straight afterwards.
                                        OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Containers").Tag))
                                    End Using
                                    ' Single fails the test if the container form did not open, or
                                    ' opened more than once.
                                    Using frm As frmWHContainers = Application.OpenForms.OfType(Of frmWHContainers)().Single()
                                        frm.btnConvert.PerformClick()
                                        decCube = frm.nudCube.Value
                                        frm.cboType.Text = "Pallet"
                                        ' Recording takes the next MS number, which the form then
                                        ' shows in txtDocNumber.
                                        frm.btnRecord.PerformClick()
                                        strNumber = frm.txtDocNumber.Text
                                    End Using
                                End Sub,
                                Function(dlg) Play(dlg, lstPicked, DialogResult.No)) ' keeps the summed cube (2), not width x height x depth (8)
                ' Cleared before frmMain is disposed so the global does not keep pointing at a
                ' disposed form.
                mSystemVariables.MainForm = Nothing
            End Using
            Assert.Equal({"SH-000000001", "SH-000000002"}, lstPicked.ToArray())
            Assert.Equal(2D, decCube)
            Assert.Equal("MS-000000001", strNumber)

            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Dim value = Function(strSql As String) CStr(New SqlCommand(strSql, cn).ExecuteScalar())
                ' Header row: value 150, width 2, cube 2 and weight 8, each the sum of the two
                ' shipments' figures.
                Assert.Equal("Blue Bay Traders|Pallet|150.0000|2.0000|2.0000|8.0000", value("SELECT strCustName + '|' + strType + '|' + CAST(decTotalValue AS varchar) + '|' + CAST(decVolW AS varchar) + '|' + CAST(decCuVol AS varchar) + '|' + CAST(decWeight AS varchar) FROM tblContainers WHERE strCntDocID = 'MS-000000001'"))
                ' One detail row per shipment, and the MS counter in tblLastIDs has moved to 1.
                Assert.Equal("2", value("SELECT CAST(COUNT(*) AS varchar) FROM tblContainersDT WHERE strCntDocID = 'MS-000000001'"))
                Assert.Equal("1", value("SELECT CAST(lngMSNumber AS varchar) FROM tblLastIDs"))
            End Using
        End Sub

        <Fact>
        Public Sub AdjustKeepsTheNumberAndRemoveFreesTheShipments()
            Dim strCompany As String = CreateCompanyWithShipments()
            ' Set after CreateCompanyWithShipments because that helper assigns a new
            ' PL_oCurrentUser, which would drop the flag.
            mSystemVariables.PL_oCurrentUser.WHContainersRemove = True
            Dim lstPicked As New List(Of String), lstRepicked As New List(Of String), strNumber As String = Nothing
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    Using panel As New frmMain_Warehouse
                                        OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Containers").Tag))
                                    End Using
                                    Using frm As frmWHContainers = Application.OpenForms.OfType(Of frmWHContainers)().Single()
                                        frm.btnConvert.PerformClick()
                                        frm.cboType.Text = "Pallet"
                                        frm.btnRecord.PerformClick()
                                        ' Adjust reopens the recorded container; recording it
                                        ' again with the type changed to Crate must update it in
                                        ' place.
                                        frm.btnAdjust.PerformClick()
                                        frm.cboType.Text = "Crate"
                                        frm.btnRecord.PerformClick()
                                        strNumber = frm.txtDocNumber.Text
                                        Using cn As New SqlConnection(strCompany)
                                            cn.Open()
                                            ' One container row of type Crate, still two detail
                                            ' rows and the MS counter still at 1: the adjust
                                            ' reused MS-000000001 rather than taking a new number
                                            ' or duplicating rows.
                                            Assert.Equal("1|Crate|2|1", CStr(New SqlCommand("SELECT CAST(COUNT(*) AS varchar) + '|' + MAX(strType) + '|' + CAST((SELECT COUNT(*) FROM tblContainersDT) AS varchar) + '|' + CAST((SELECT lngMSNumber FROM tblLastIDs) AS varchar) FROM tblContainers", cn).ExecuteScalar()))
                                        End Using
                                        frm.mnuFileRemove.PerformClick()
                                        ' The list still holds the first Convert's picks, so it is
                                        ' cleared; whatever the picker adds now shows which
                                        ' shipments are free after the removal.
                                        lstPicked.Clear()
                                        frm.btnConvert.PerformClick()
                                    End Using
                                End Sub,
                                Function(dlg) Play(dlg, lstPicked, DialogResult.Yes))
                mSystemVariables.MainForm = Nothing
            End Using
            Assert.Equal("MS-000000001", strNumber)
            ' Removed, the container's shipments are offered again.
            Assert.Equal({"SH-000000001", "SH-000000002"}, lstPicked.ToArray())
            Using cn As New SqlConnection(strCompany)
                cn.Open()
                ' Remove left no container rows.
                Assert.Equal(0, CInt(New SqlCommand("SELECT COUNT(*) FROM tblContainers", cn).ExecuteScalar()))
            End Using
        End Sub

    End Class

End Namespace
