' 001's forms set-up (frmFormsSetup) opened by name as OpenModuleForm opens a form, through its own
' load and save, against a company database made by CreateDB on the SQL Server stand-in. (The
' control panel's Forms Setup item opens the WPF FormsSetup; nothing in 001 opens this form.)
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class FormsSetupTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        ''' <summary>Opens the form on the global set, as its opening question is answered.</summary>
        Private Shared Function OpenGlobal() As frmFormsSetup
            DialogPlay.Play(Sub() OpenModuleForm("frmFormsSetup"),
                            Function(dlg As Form)
                                Dim frmSet As frmFormsSetupSet = TryCast(dlg, frmFormsSetupSet)
                                If frmSet Is Nothing Then Return False
                                frmSet.optGlobal.Checked = True
                                frmSet.OK_Button.PerformClick()
                                Return True
                            End Function)
            Return Application.OpenForms.OfType(Of frmFormsSetup)().Single()
        End Function

        ''' <summary>
        ''' The global set lists the stored documents and label documents; a changed form path and
        ''' an added label document are saved and shown again.
        ''' </summary>
        <Fact>
        Public Sub GlobalSetListsTheDocumentsAndSavesAChangedFormAndALabelDocument()
            Dim strCompany As String = server.CreateCompany(
                "INSERT INTO tblFormsDocs (bitGlobal, strMachine, strName, intType, strForm, strPrinter, bitDocDefault) VALUES (1, NULL, 'Standard', 5, 'C:\Forms\Invoice.rpt', '', 1)",
                "INSERT INTO tblLabelFormsDocs (bitGlobal, strMachine, strName, strForm, strPrinter, bitDocDefault) VALUES (1, NULL, 'Shelf', 'C:\Forms\Shelf.rpt', '', 1)")
            mSystemVariables.cn = New SqlConnection(strCompany)

            Using frm As frmFormsSetup = OpenGlobal()
                Assert.Equal("Forms Setup (Global)", frm.Text)
                Assert.Equal({"Standard", "Sales Invoice", "C:\Forms\Invoice.rpt"}, {CStr(frm.flxInvDoc(1, 0)), CStr(frm.flxInvDoc(1, 1)), CStr(frm.flxInvDoc(1, 3))})
                Assert.Equal("Shelf", CStr(frm.flxLabelDoc(1, 0)))

                frm.txtPO.Text = "C:\Forms\PO.rpt"
                frm.txtLabelDocName.Text = "Bin"
                frm.txtLabelDocForm.Text = "C:\Forms\Bin.rpt"
                frm.btnLabelDocSave.PerformClick()
                DialogPlay.Play(AddressOf frm.OK_Button.PerformClick, Function(dlg As Form) False)
                Assert.True(frm.IsDisposed)
            End Using

            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("SELECT strName + '|' + strForm + '|' + CAST(bitDocDefault AS varchar) FROM tblLabelFormsDocs WHERE bitGlobal = 1 ORDER BY strName", cn)
                cn.Open()
                Dim lstLabels As New List(Of String)
                Using dr As SqlDataReader = cmd.ExecuteReader()
                    While dr.Read()
                        lstLabels.Add(CStr(dr(0)))
                    End While
                End Using
                Assert.Equal({"Bin|C:\Forms\Bin.rpt|0", "Shelf|C:\Forms\Shelf.rpt|1"}, lstLabels) ' the first stays the default
            End Using

            Using frm As frmFormsSetup = OpenGlobal()
                Assert.Equal("C:\Forms\PO.rpt", frm.txtPO.Text)
                Assert.Equal(3, frm.flxLabelDoc.Rows.Count)
                frm.Close()
            End Using
        End Sub

    End Class

End Namespace
