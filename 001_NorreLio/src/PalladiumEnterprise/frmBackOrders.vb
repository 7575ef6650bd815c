' Presents a modal dialog that lists active sales order reason codes and hands the chosen code
' back to the caller. Loading the form fills the combo box by querying the shared connection cn
' inside the transaction given to the constructor. OK copies the selection into strReasonCode and
' returns DialogResult.OK, while Cancel returns DialogResult.Cancel without setting strReasonCode.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise
Public Class frmBackOrders
    Inherits System.Windows.Forms.Form
    Private blnReasonCodeOpened As Boolean = False
    ''' <summary>
    ''' Holds the chosen code only after OK succeeds; callers read it once the dialog closes with
    ''' DialogResult.OK.
    ''' </summary>
    Friend strReasonCode As String = ""
    Private Trans As SqlTransaction


    Private Sub frmBackOrders_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        RefreshForm()

    End Sub

    ''' <summary>
    ''' The transaction is kept so the reason-code query runs inside the caller's open transaction;
    ''' ADO.NET rejects a command on a connection with a pending transaction unless that transaction
    ''' is assigned to the command.
    ''' </summary>
    Public Sub New(ByVal sqlTrans As SqlTransaction)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Trans = sqlTrans

    End Sub

    Sub RefreshForm()
        '-------------------------------------------------------------------------------
        '  Purpose: Loads and displays the record information.
        '-------------------------------------------------------------------------------
        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            cboSOReason.Items.Clear()
            cboSOReason.SelectedIndex = -1
            ' OK stays disabled until the list has loaded, so a failed query leaves it unusable.
            OK_Button.Enabled = False

            If cn.State <> ConnectionState.Open Then cn.Open()

            '1. Read the sales order reason codes
            Using RsTemp As DataTableReader = Global.Palladium.Controls.JSqlCommand.ExecuteReader(New SqlCommand("SELECT strSOReasonCode, strSOReasonDesc, bitInactive FROM tblSalesOrderReasons " &
                                    "ORDER BY strSOReasonCode", cn, Trans))

                Do While RsTemp.Read

                    ' Column 2 is bitInactive, so inactive reasons are skipped, and only the code
                    ' (not its description) becomes the list text.
                    If Not CBool(RsTemp.Item(2)) Then cboSOReason.Items.Add(CStr(RsTemp.Item(0)))

                Loop

                Try
                    ' With no active reasons the list is empty, so setting index 0 throws and the
                    ' error is ignored; OK_Button_Click later rejects the empty selection.
                    cboSOReason.SelectedIndex = 0
                Catch ex As Exception

                End Try

                OK_Button.Enabled = True

                RsTemp.Close()

            End Using

            Exit Sub

        Catch ex As Exception

            cboSOReason.Items.Clear()
            ErrorDialog.Show(ex, Me, False)

        End Try

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        '-------------------------------------------------------------------------------------------------------
        '   Purpose:   store the selected reason code and close the form
        '-------------------------------------------------------------------------------------------------------
        Try

            If cboSOReason.SelectedIndex = -1 Then
                Throw New InvalidUserOperationException("Please select a Cancellation Code to continue.")
            Else

                strReasonCode = CStr(cboSOReason.SelectedItem)

                Me.DialogResult = DialogResult.OK
                Me.Close()

            End If

        Catch ex As Exception

            ErrorDialog.Show(ex, Me, False)
        
        End Try

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub cboSOReason_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If cboSOReason.SelectedIndex > -1 Then OK_Button.Enabled = True

    End Sub

End Class
End Namespace
