' 001's SMS log report (frmRptSMSLog, from the SMS menu) through its own SQL against a company
' database made by CreateDB on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Reflection
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' The VBSqlServer collection supplies the shared SqlServerFixture and keeps this test from
    ''' running in parallel with others that replace mSystemVariables.cn.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class SMSLogReportTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub HiddenRepliesAreLeftOutAndMessagesCountByTheirDay()
            ' Anna's message and Ben's reply both fall on the window's single day, and Carl's
            ' falls outside it. With replies hidden only Anna remains, even though her message has
            ' a time of day later than the finish value, because messages count by their day.
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblSMSMessages (strSentBy, dteEntered, strCellNumber, strMessage, bitReply) VALUES ('Anna', '2026-03-15T14:30:00', '0821', 'Order ready', 0)",
                "INSERT INTO tblSMSMessages (strSentBy, dteEntered, strCellNumber, strMessage, bitReply) VALUES ('Ben', '2026-03-15T09:00:00', '0822', 'Thanks', 1)",
                "INSERT INTO tblSMSMessages (strSentBy, dteEntered, strCellNumber, strMessage, bitReply) VALUES ('Carl', '2026-03-20T10:00:00', '0823', 'Reminder', 0)"))

            Using frm As New frmRptSMSLog
                Dim options As New frmRptSMSLogSetup
                options.dtpStart.Value = #3/15/2026#
                options.dtpFinish.Value = #3/15/2026#
                options.optHide.Checked = True
                ' The setup form is placed into the private OptionsForm field, so RefreshForm
                ' reads these options without that form ever being shown.
                GetType(frmRptSMSLog).GetField("OptionsForm", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(frm, options)

                frm.RefreshForm()

                ' The report object is read from the private aReport field after RefreshForm so
                ' the rows it was filled with can be checked by their User column.
                Dim report As arSMSLog = CType(GetType(frmRptSMSLog).GetField("aReport", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm), arSMSLog)
                Assert.Equal({"Anna"}, report.DsSMSLog1.tblSMSLog.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("User"))).ToArray())
            End Using
        End Sub

    End Class

End Namespace
