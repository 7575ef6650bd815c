Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of a bulk SMS send: one row per message (cell number, message text, a reference the
''' senders leave empty); frmSMSMarketing and frmSMSBulk fill it by position and hand it to the
''' gateway's BulkSMS.
''' </summary>
Public Class dsSMSBulk
    Inherits System.Data.DataSet

    Public Sub New()
        Me.DataSetName = "dsSMSBulk"
        Dim tblMessages As New System.Data.DataTable("tblMessages")
        tblMessages.Columns.Add("strCellNumber", GetType(String))
        tblMessages.Columns.Add("strMessage", GetType(String))
        tblMessages.Columns.Add("strReference", GetType(String))
        Me.Tables.Add(tblMessages)
    End Sub
End Class
End Namespace
