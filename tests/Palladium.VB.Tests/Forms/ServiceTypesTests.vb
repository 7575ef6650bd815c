' 001's service types (frmServiceTypes with its frmServiceType dialog) through their own SQL, against
' a company database made by CreateDB on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' Checks that editing a service type opens its dialog filled from the selected row, and that a
    ''' changed description reaches both the list and the table. A fresh company database with one
    ''' seeded row comes from the shared fixture, and the forms reach it through the global
    ''' connection. A DialogPlay callback drives the dialog, and the saved row is then read back
    ''' over a separate connection.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class ServiceTypesTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub EditLoadsTheTypeIntoTheDialogAndSavesTheChange()
            Dim strCompany As String = server.CreateCompany(
                "INSERT INTO tblServiceTypes (strServiceTypeCode, strServiceTypeDesc, bitInactive) VALUES ('REPAIR', 'Repairs', 0)")
            mSystemVariables.cn = New SqlConnection(strCompany)

            Dim strLoaded As String = Nothing
            Using main As New frmMain
                mSystemVariables.MainForm = main
                Using frm As New frmServiceTypes
                    frm.Show()
                    ' Only one row is seeded, so index 0 is REPAIR, and Edit works on the selected
                    ' item.
                    frm.lvwStatusType.Items(0).Selected = True
                    DialogPlay.Play(AddressOf frm.btnEdit.PerformClick,
                        Function(dialog As Form)
                            ' The callback handles only the first frmServiceType it is given and
                            ' declines any other form by returning False.
                            If strLoaded IsNot Nothing OrElse TypeOf dialog IsNot frmServiceType Then Return False
                            Dim st As frmServiceType = DirectCast(dialog, frmServiceType)
                            ' Code and description are joined with "|", so the single check after
                            ' the forms close covers both, e.g. "REPAIR|Repairs".
                            strLoaded = st.txtCode.Text & "|" & st.txtDesc.Text
                            st.txtDesc.Text = "Repairs and servicing"
                            st.OK_Button.PerformClick()
                            Return True
                        End Function)
                    ' The list is refreshed before it is read, so the check sees the list as
                    ' redrawn after the save.
                    frm.RefreshForm()
                    Assert.Equal("Repairs and servicing", frm.lvwStatusType.Items(0).SubItems(1).Text)
                End Using
                mSystemVariables.MainForm = Nothing
            End Using

            Assert.Equal("REPAIR|Repairs", strLoaded)
            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("SELECT strServiceTypeDesc FROM tblServiceTypes WHERE strServiceTypeCode = 'REPAIR'", cn)
                cn.Open()
                Assert.Equal("Repairs and servicing", CStr(cmd.ExecuteScalar()))
            End Using
        End Sub

    End Class

End Namespace
