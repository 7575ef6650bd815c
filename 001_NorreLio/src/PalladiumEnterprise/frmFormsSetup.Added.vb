Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Members of frmFormsSetup that LoadTheForm and the label documents' Save call and no piece held.
''' </summary>
Partial Public Class frmFormsSetup

    ''' <summary>Reads the company option bitAPToMDaP (pick tickets by location) into blnAPToMDap, as frmWHPickTickets does.</summary>
    Private Sub SetAPToMDaP()
        Try
            If Not mSystemVariables.cn.State = ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim cmdOptions = New SqlCommand("SELECT bitAPToMDaP FROM tblCoOpts", mSystemVariables.cn)
            Using drlOptions As SqlDataReader = cmdOptions.ExecuteReader
                If drlOptions.HasRows Then
                    drlOptions.Read()
                    blnAPToMDap = CBool(drlOptions(0))
                End If
            End Using
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills the pick-tickets-by-location grid (fgPTbL) with the company's locations, one row each
    ''' (location, description), when the company prints pick tickets by location; SetPTbL records
    ''' that it was filled.
    ''' </summary>
    Private Sub PopulatePTbL()
        If Not mSystemVariables.cn.State = ConnectionState.Open Then mSystemVariables.cn.Open()
        fgPTbL.Rows.Count = fgPTbL.Rows.Fixed
        Using rdr As SqlDataReader = New SqlCommand("SELECT strLocName, strDesc FROM tblInvLoc ORDER BY strLocName", mSystemVariables.cn).ExecuteReader
            While rdr.Read
                Dim objRow As C1.Win.C1FlexGrid.Row = fgPTbL.Rows.Add
                objRow.Item(0) = CStr(rdr(0))
                objRow.Item(1) = If(IsDBNull(rdr(1)), "", CStr(rdr(1)))
            End While
        End Using
        SetPTbL = True
    End Sub

    ''' <summary>Empties the label document's entry fields and leaves the list with no entry being added or edited.</summary>
    Private Sub ClearLabelDocs()
        txtLabelDocName.Text = ""
        txtLabelDocName.Tag = ""
        cboLabelDocName.Text = ""
        txtLabelDocForm.Text = ""
        chkLabelDocPrinterDefault.Checked = False
        cboLabelDocPrinter.Text = ""
        tsLabelDoc.Tag = ""
    End Sub

End Class
End Namespace
