' Prepares the sales import/export form on load and returns to the home screen when the home
' button is clicked. Loading sets the company name and a default date range, then opens the shared
' connection to read optional field captions, payment method details, sales tax codes and default
' notes, and closes it whether or not an error occurred. Fonts are resized only on displays
' between 100 and 125 DPI.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesImportExport
    Inherits System.Windows.Forms.Form

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click

        NorreLio.Palladium.Common.Settings.clCommon.BackToHome(Me)

    End Sub

    Private Sub frmCustomersImportExport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dpiX As Integer

        ' Kept so that message boxes, such as the one in the Catch below, use the form's title.
        strFormText = Me.Text
        ' Save the Current Form Text in a variable 

        tslCoName.Text = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName 'display company in toolstrip
        dtpStart.Value = DateAdd(DateInterval.Month, -1, NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate)
        dtpEnd.Value = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds

        cboType.SelectedIndex = 0


        Try

            ' The connection is shared, so it is opened only if not already open, and the Finally
            ' block closes it.
            If mSystemVariables.cn.State = ConnectionState.Open Then
            Else
                mSystemVariables.cn.Open()
            End If

            Dim cmd As SqlClient.SqlCommand

            cmd = New SqlClient.SqlCommand("SELECT * FROM tblOptFields", mSystemVariables.cn)

            Using rd As SqlClient.SqlDataReader = cmd.ExecuteReader

                While rd.Read
                    ' Columns are read by position, so these captions depend on the table's column
                    ' order. A null or empty value leaves the label unchanged, and with several
                    ' rows the last non-empty value wins.
                    If Len(Convert.ToString(rd.Item(96))) > 0 Then
                        optField13.Text = rd.Item(96)
                    End If
                    If Len(Convert.ToString(rd.Item(97))) > 0 Then
                        optField14.Text = rd.Item(97)

                    End If
                End While

                rd.Close()

            End Using

            If blnOnAccount = False Then
                GetPaymentMethodDetails()

            End If
            oTaxCodes = New NorreLio.Palladium.Common.Tax.clTaxCodes(NorreLio.Palladium.Common.Tax.modTxFunctions.PL_TaxType.Sales, mSystemVariables.cn)

            Dim db As Global.Palladium.DataAccess.Repository.CommonAccessDB = New Global.Palladium.DataAccess.Repository.CommonAccessDB
            DefaultOptions = db.GetDefaultNotesForVB()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strFormText)

        Finally

            Try

                ' Errors while closing are ignored so they do not replace the outcome of the load.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If

            Catch

            End Try

        End Try

        Using g As Graphics = CreateGraphics()
            dpiX = g.DpiX
            Dim dpiY As Integer = g.DpiY
        End Using


        'Set Resolutions

        If 100 < dpiX And 125 > dpiX Then 'Monitor Set to 120 DPI's
            Dim myList As New List(Of String)
            Dim myfont As New FontResize

            myfont.ChangeFontSize(Me, myList)
        End If

    End Sub
End Class
End Namespace
