Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The optional line fields of a document's lines, as its callers (the sales form, the contract
''' billing invoices, the warehouse receiving) fill them: column 1 is the line's item, columns 2 to
''' 13 its twelve line fields, captioned by the company's optional fields (tblOptFields strRecLine
''' for sales, strPayLine for purchases); a field without a caption is hidden, one flagged
''' (bitRecLine/bitPayLine) must be filled when the dialog is mandatory.
''' </summary>
Public Class frmOptDocLines

    Public Enum LoadType
        Sales
        Purchases
    End Enum

    Private ReadOnly blnMandatory As Boolean
    Private ReadOnly blnRequired(13) As Boolean

    Public Sub New(ByVal Type As LoadType, ByVal Mandatory As Boolean)
        InitializeComponent()
        blnMandatory = Mandatory

        Dim strPrefix As String = If(Type = LoadType.Sales, "RecLine", "PayLine")
        flxOptional.Cols(1).Caption = "Item"
        flxOptional.Cols(1).AllowEditing = False
        Dim strSQL As String = "SELECT "
        For i As Integer = 1 To 12
            strSQL &= "str" & strPrefix & i & ", bit" & strPrefix & i & If(i < 12, ", ", " ")
        Next
        strSQL &= "FROM tblOptFields"

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Using rdr As SqlDataReader = New SqlCommand(strSQL, mSystemVariables.cn).ExecuteReader()
                If rdr.Read() Then
                    For i As Integer = 1 To 12
                        Dim strCaption As String = If(IsDBNull(rdr((i - 1) * 2)), "", CStr(rdr((i - 1) * 2)))
                        flxOptional.Cols(i + 1).Caption = strCaption
                        flxOptional.Cols(i + 1).Visible = strCaption.Length > 0
                        blnRequired(i + 1) = strCaption.Length > 0 AndAlso Not IsDBNull(rdr((i - 1) * 2 + 1)) AndAlso CBool(rdr((i - 1) * 2 + 1))
                    Next
                Else
                    For i As Integer = 2 To 13
                        flxOptional.Cols(i).Visible = False
                    Next
                End If
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>True when every line holds each field the company flags as required.</summary>
    Public ReadOnly Property GoodToGo As Boolean
        Get
            For r As Integer = 1 To flxOptional.Rows.Count - 1
                If Len(CStr(flxOptional(r, 1))) = 0 Then Continue For
                For c As Integer = 2 To 13
                    If blnRequired(c) AndAlso Len(Trim(CStr(flxOptional(r, c)))) = 0 Then Return False
                Next
            Next
            Return True
        End Get
    End Property

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        If blnMandatory AndAlso Not GoodToGo Then
            MessageBox.Show("Please complete the required line fields.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>Lets the line fields be changed or only read (the contract billing invoice opens them read-only once it cannot be recorded).</summary>
    Public Sub AllowEditing(ByVal blnAllow As Boolean)
        flxOptional.AllowEditing = blnAllow
    End Sub

End Class
End Namespace
