' Shows purchase prices in a flex grid and decides whether the selling price can be edited. Load
' reads TransactionType together with the current user's blnInvPricelists flag from tblUsers to
' unlock the decSelling column, so the caller must set TransactionType before the form loads. Each
' edit to column 2 recomputes that row's margin in column 4 and flags the row in bitValueChanged.
' OK and Cancel only set DialogResult and close.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmPurchasePriceNew

    Friend DocumentDate As Date
    ''' <summary>
    ''' If left unset, this stays PurchaseInvoice, the first enum member, so selling prices may
    ''' become editable.
    ''' </summary>
    Friend TransactionType As PurchaseType

    Friend Enum PurchaseType
        PurchaseInvoice
        PurchaseOrder
        Requisition
        PurchaseReturns
    End Enum

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmPurchasePriceNew_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim blnEditPrice As Boolean = False

        '------------------[CHECK IF USER HAS AN ALLOCATION TO EDIT PRICE OR NOT]
        'add open connection
        If mSystemVariables.cn.State <> ConnectionState.Open Then
            ' The shared connection is opened only if needed and is not closed here.
            mSystemVariables.cn.Open()
        End If
        Dim sqlcmd As New SqlClient.SqlCommand("SELECT blnInvPricelists FROM tblUsers WHERE strUserName=@SQstrUserName", mSystemVariables.cn)
        sqlcmd.Parameters.AddWithValue("@SQstrUserName", mSystemVariables.PL_oCurrentUser.UserName)

        Using dr As SqlDataReader = sqlcmd.ExecuteReader

            If dr.HasRows = True Then
                dr.Read()
                ' A NULL flag counts as no permission.
                blnEditPrice = If(IsDBNull(dr("blnInvPricelists")), False, CBool(dr("blnInvPricelists")))
            Else
                ' When the user has no row, only the name Administrator gets edit rights.
                blnEditPrice = If(mSystemVariables.PL_oCurrentUser.UserName = "Administrator", True, False)
            End If

        End Using


        ' Requisitions and returns keep the selling price read-only whatever the user's rights.
        If TransactionType = PurchaseType.PurchaseInvoice Or TransactionType = PurchaseType.PurchaseOrder Then
            If blnEditPrice = True Then
                flxPurchasePrice.Cols("decSelling").AllowEditing = True
            Else
                flxPurchasePrice.Cols("decSelling").AllowEditing = False
            End If
        Else
            flxPurchasePrice.Cols("decSelling").AllowEditing = False
        End If


    End Sub

    Private Sub flxPurchasePrice_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxPurchasePrice.AfterEdit
        ' Column 2 holds the selling price, so only edits to it change the margin.
        If e.Col = 2 Then
            CalculateLineMarginPercentage(e.Row)
        End If
    End Sub
    Private Sub CalculateLineMarginPercentage(row As Integer)


        'CHECK IF LINE VALUE IS 0
        Dim decSelling As Decimal = flxPurchasePrice(row, 2)
        Dim decCost As Decimal = flxPurchasePrice(row, 3)

        Dim decMarginPercentage As Decimal = 0
        ' Margin is a share of the selling price: selling 100 with cost 80 gives 20, and selling
        ' 50 with cost 60 gives -20. A zero selling price gives 0 instead of dividing by zero.
        If decSelling <> 0 Then
            decMarginPercentage = ((decSelling - decCost) / decSelling) * 100
        Else
            decMarginPercentage = 0
        End If

        flxPurchasePrice(row, 4) = decMarginPercentage
    End Sub

    Private Sub flxPurchasePrice_CellChanged(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxPurchasePrice.CellChanged
        ' This marks the row as changed even in cases where AfterEdit does not fire.
        If e.Col = 2 Then

            '#TAKENOTE HERE- this is how to store the value changed event because when value is 0, it does not fire off the "AfterEdit" or cellChanged event. sad but true... (this event is fired second)
            flxPurchasePrice(e.Row, "bitValueChanged") = True

        End If
    End Sub
End Class
End Namespace
