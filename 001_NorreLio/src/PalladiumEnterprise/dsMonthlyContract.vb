Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the active contracts report (arMonthlyContract): table dtMonthly, one row per
''' contract period filled by position by winRptGLActiveContract from prRptMonthlyContractDtls
''' (responsible person, contract number and type, description, account, the period's dates as text
''' and its amount).
''' </summary>
Public Class dsMonthlyContract
    Inherits System.Data.DataSet

    Private ReadOnly _dtMonthly As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsMonthlyContract"
        _dtMonthly = New System.Data.DataTable("dtMonthly")
        With _dtMonthly.Columns
            .Add("strContactPerson", GetType(String))
            .Add("strContractNumber", GetType(String))
            .Add("strContractType", GetType(String))
            .Add("strDescription", GetType(String))
            .Add("intGLNumber", GetType(String))
            .Add("dteFromDate", GetType(String))
            .Add("dteToDate", GetType(String))
            .Add("decAmount", GetType(Decimal))
        End With
        Me.Tables.Add(_dtMonthly)
    End Sub

    Public ReadOnly Property dtMonthly As System.Data.DataTable
        Get
            Return _dtMonthly
        End Get
    End Property
End Class
End Namespace
