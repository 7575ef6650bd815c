' Reads the optional-field settings for the sales invoice window and applies them to the form.
' LoadOtherData fetches a caption and a mandatory flag for each of fourteen optional fields from
' the settings table. It writes each caption into its label and records in dicMandatoryFields
' which input controls must be filled. The shared connection cn is opened on demand and closed
' afterwards, and any failure while reading is absorbed, so the labels and dictionary keep
' whatever was set before it.
Imports System.ComponentModel
Imports Palladium.Shared.SalesInvoices
Imports DevExpress.Xpf.Docking
Imports NorreLio.PalladiumEnterprise.Models
Imports System.Windows
Imports Palladium.Shared.SalesQuotes
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.Core


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesInvoiceView
    Inherits System.Windows.Window

    ''' <summary>
    ''' Each call rebuilds dicMandatoryFields from scratch, so its keys list only fields that have a
    ''' caption in the settings table; a field missing from the dictionary carries no mandatory
    ''' rule.
    ''' </summary>
    Sub LoadOtherData()
        Try
            ' cn is shared by the window, so it is opened only when it is not already open.
            If cn.State <> ConnectionState.Open Then cn.Open()
            dicMandatoryFields = New Dictionary(Of String, Boolean)
            ' Columns 0 to 13 hold the fourteen captions and columns 14 to 27 hold their flags, so
            ' caption n is at index n-1 and its flag is at index n+13.
            Dim cmd As New System.Data.SqlClient.SqlCommand("SELECT strRecDoc1, strRecDoc2, strRecDoc3, strRecDoc4, strRecDoc5, strRecDoc6, strRecDoc7, strRecDoc8, strRecDoc9, strRecDoc10, strRecDoc11, " &
                                                    "strRecDoc12, strRecDoc13, strRecDoc14, bitRecDoc1, bitRecDoc2, bitRecDoc3, bitRecDoc4, bitRecDoc5, bitRecDoc6, bitRecDoc7, bitRecDoc8, bitRecDoc9, bitRecDoc10, bitRecDoc11, bitRecDoc12, bitRecDoc13, bitRecDoc14" &
                                                    " FROM tblOptFields", cn)
            Using drSettings As System.Data.SqlClient.SqlDataReader = cmd.ExecuteReader
                ' Every row is applied in turn; if a later row names a field that was already
                ' added, Dictionary.Add throws a duplicate-key error and the Catch ends loading at
                ' that point.
                Do While drSettings.Read
                    ' An empty or NULL name skips the field.
                    If Len(drSettings.Item(0).ToString()) > 0 Then
                        ' The dictionary key is the name of the matching input control, not of the
                        ' label.
                        lblField1.Content = CStr(drSettings.Item(0)) & ":"
                        dicMandatoryFields.Add("txtField1", CBool(drSettings.Item(14)))
                    End If
                    If Len(drSettings.Item(1).ToString()) > 0 Then
                        ' For example, a row with strRecDoc2 = "Region" and bitRecDoc2 = 1 sets
                        ' lblField2 to "Region:" and stores cboField2 as True. A NULL flag beside
                        ' a caption makes CBool throw, which ends the load.
                        lblField2.Content = CStr(drSettings.Item(1)) & ":"
                        dicMandatoryFields.Add("cboField2", CBool(drSettings.Item(15)))
                    End If
                    If Len(drSettings.Item(2).ToString()) > 0 Then
                        lblField3.Content = CStr(drSettings.Item(2)) & ":"
                        dicMandatoryFields.Add("cboField3", CBool(drSettings.Item(16)))
                    End If
                    If Len(drSettings.Item(3).ToString()) > 0 Then
                        lblField4.Content = CStr(drSettings.Item(3)) & ":"
                        dicMandatoryFields.Add("cboField4", CBool(drSettings.Item(17)))
                    End If
                    If Len(drSettings.Item(4).ToString()) > 0 Then
                        lblField5.Content = CStr(drSettings.Item(4)) & ":"
                        dicMandatoryFields.Add("txtField5", CBool(drSettings.Item(18)))
                    End If
                    If Len(drSettings.Item(5).ToString()) > 0 Then
                        lblField6.Content = CStr(drSettings.Item(5)) & ":"
                        dicMandatoryFields.Add("txtField6", CBool(drSettings.Item(19)))
                    End If
                    If Len(drSettings.Item(6).ToString()) > 0 Then
                        lblField7.Content = CStr(drSettings.Item(6)) & ":"
                        dicMandatoryFields.Add("txtField7", CBool(drSettings.Item(20)))
                    End If
                    If Len(drSettings.Item(7).ToString()) > 0 Then
                        lblField8.Content = CStr(drSettings.Item(7)) & ":"
                        dicMandatoryFields.Add("txtField8", CBool(drSettings.Item(21)))
                    End If
                    If Len(drSettings.Item(8).ToString()) > 0 Then
                        lblField9.Content = CStr(drSettings.Item(8)) & ":"
                        dicMandatoryFields.Add("txtField9", CBool(drSettings.Item(22)))
                    End If
                    If Len(drSettings.Item(9).ToString()) > 0 Then
                        lblField10.Content = CStr(drSettings.Item(9)) & ":"
                        dicMandatoryFields.Add("txtField10", CBool(drSettings.Item(23)))
                    End If
                    If Len(drSettings.Item(10).ToString()) > 0 Then
                        lblField11.Content = CStr(drSettings.Item(10)) & ":"
                        dicMandatoryFields.Add("txtField11", CBool(drSettings.Item(24)))
                    End If
                    If Len(drSettings.Item(11).ToString()) > 0 Then
                        lblField12.Content = CStr(drSettings.Item(11)) & ":"
                        dicMandatoryFields.Add("txtField12", CBool(drSettings.Item(25)))
                    End If
                    If Len(drSettings.Item(12).ToString()) > 0 Then
                        lblField13.Content = CStr(drSettings.Item(12)) & ":"
                        dicMandatoryFields.Add("dtpField13", CBool(drSettings.Item(26)))
                    End If
                    If Len(drSettings.Item(13).ToString()) > 0 Then
                        lblField14.Content = CStr(drSettings.Item(13)) & ":"
                        dicMandatoryFields.Add("dtpField14", CBool(drSettings.Item(27)))
                    End If
                Loop
                drSettings.Close()

            End Using
        Catch ex As System.Exception
        Finally
            ' Closing sits in its own Try, so an error while closing is ignored as well.
            Try
                ' ConnectionState converts to a number and Closed is zero, so any other state
                ' closes the connection.
                If cn.State Then cn.Close()
            Catch : End Try
        End Try
    End Sub


End Class
End Namespace
