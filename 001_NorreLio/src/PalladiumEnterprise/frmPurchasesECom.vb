' Lets the user confirm a purchase grid: pressing OK sums column 5 over the rows of flxPurchases
' and, if the total is zero, asks whether to keep the order, closing with Abort for yes and Cancel
' for no; otherwise it closes with OK. Loading the form rescales fonts only when horizontal DPI
' lies between 101 and 124.
Namespace NorreLio.PalladiumEnterprise
Public Class frmPurchasesECom

    Private Sub OK_Button_Click(ByVal sender As System.Object, _
   ByVal e As System.EventArgs) Handles OK_Button.Click 

        If CheckNoStockAvailable() Then

            If MessageBox.Show("There is no stock available for the entire Purchase Order. Would you like to retain the current Purchase Order?", _
                               Application.ProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                Me.DialogResult = Windows.Forms.DialogResult.Abort
                Me.Close()

            Else

                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()

            End If

        Else

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        End If

    End Sub

    Private Function CheckNoStockAvailable() As Boolean


        Try

            Dim intQty As Decimal = Nothing
            Dim intTQty As Decimal = Nothing

            intTQty = 0

            ' Row 0 is never summed; quantities 2 and -2 cancel to 0, which counts as no stock.
            For intRow = 1 To flxPurchases.Rows.Count - 1

                intQty = flxPurchases(intRow, 5)
                intTQty = intTQty + intQty

            Next

            If intTQty = 0 Then

                Return True

            Else

                Return False

            End If

        Catch ex As Exception

            ' After an error the order is treated as having stock, so OK closes the form with
            ' DialogResult.OK.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Return False

        End Try

    End Function

    Private Sub frmPurchasesECom_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim _DotsPerInchX As Integer = Nothing
        Dim _DotsPerInchY As Integer = Nothing

        Using _Graphic As Graphics = Me.CreateGraphics()

            _DotsPerInchX = CInt(_Graphic.DpiX)
            _DotsPerInchY = CInt(_Graphic.DpiY)

        End Using

        ' At 120 DPI fonts are resized; at 96 or 125 they are not.
        If _DotsPerInchX > 100 And _DotsPerInchX < 125 Then

            Dim _FontResize As New FontResize
            Dim _ProcessedControls As New System.Collections.Generic.List(Of String)

            FontResize.ChangeFontSize(Me, _ProcessedControls)

        End If

    End Sub
End Class
End Namespace
