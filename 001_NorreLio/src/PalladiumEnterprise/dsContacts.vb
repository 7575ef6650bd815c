' Builds a data set with a single contacts table whose fourteen columns are created in the
' constructor, so the table is complete and registered in Tables before any caller reaches it
' through the read-only property.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the contacts report (arContacts): table tblContacts with a row per contact as
''' frmRptCustContacts fills it (name, customer/vendor, job title, phones, address, picture).
''' </summary>
Public Class dsContacts
    Inherits System.Data.DataSet

    Private ReadOnly _tblContacts As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsContacts"
        _tblContacts = New System.Data.DataTable("tblContacts")
        ' Columns take their ordinals in the order they are added, strName at 0 through imgPicture
        ' at 13, so code that sets row values by position must follow this order.
        _tblContacts.Columns.Add("strName", GetType(String))
        _tblContacts.Columns.Add("strCustVendName", GetType(String))
        _tblContacts.Columns.Add("strCustVendDescription", GetType(String))
        _tblContacts.Columns.Add("strJobTitle", GetType(String))
        _tblContacts.Columns.Add("strEmail", GetType(String))
        _tblContacts.Columns.Add("strTel", GetType(String))
        _tblContacts.Columns.Add("strFax", GetType(String))
        _tblContacts.Columns.Add("strCell", GetType(String))
        _tblContacts.Columns.Add("strStreet1", GetType(String))
        _tblContacts.Columns.Add("strStreet2", GetType(String))
        _tblContacts.Columns.Add("strCity", GetType(String))
        _tblContacts.Columns.Add("strProvince", GetType(String))
        _tblContacts.Columns.Add("strPostal", GetType(String))
        ' The picture is kept as a raw byte array, and a row that sets none keeps DBNull in this
        ' column.
        _tblContacts.Columns.Add("imgPicture", GetType(Byte()))
        Me.Tables.Add(_tblContacts)
    End Sub

    Public ReadOnly Property tblContacts As System.Data.DataTable
        Get
            Return _tblContacts
        End Get
    End Property
End Class
End Namespace
