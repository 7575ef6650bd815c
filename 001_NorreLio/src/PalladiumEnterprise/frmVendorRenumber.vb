' Sets up the renumbering form by reading the vendor code convention from tblCoOpts and turning it
' into an input mask for mtbVendorNumber. The load handler opens the shared connection in
' mSystemVariables if needed, reads every returned row and acts on its convention, then closes the
' connection again in the Finally block. Conventions other than OneSegment close the form.
Imports NorreLio.Palladium.Common.Settings
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmVendorRenumber

    Private Sub frmVendorRenumber_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = $"{mSystemVariables.PL_NameVendors} Renumbering"
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            Dim cmdCoOpts = New SqlCommand("SELECT intPayCodeConvention, intPayCodeConSeg1CharCount, strPayCodeConSeg1CharType, intPayCodeConSeg2CharCount, strPayCodeConSeg2CharType FROM tblCoOpts", mSystemVariables.cn)

            Using drCoOpts As SqlDataReader = cmdCoOpts.ExecuteReader
                Do While drCoOpts.Read
                    ' Column 0 chooses the case; None and TwoSegment both close the form, so only
                    ' OneSegment sets the mask.
                    Select Case CType(drCoOpts.Item(0), mEntEnums.PL_AccountNumberCodeCon)
                        Case mEntEnums.PL_AccountNumberCodeCon.None
                            Me.Close()
                        Case mEntEnums.PL_AccountNumberCodeCon.OneSegment
                            ' The leading ">" upper-cases typed letters; each "L" requires a
                            ' letter and each "0" a digit. Example: counts 3 "A" and 4 other give
                            ' ">LLL0000".
                            Dim str As String = ">"
                            For i As Integer = 1 To CInt(drCoOpts.Item(1))
                                If CStr(drCoOpts.Item(2)) = "A" Then
                                    str += "L"
                                Else
                                    str += "0"
                                End If
                            Next
                            ' Segment 2 characters follow segment 1 with no separator; a count of
                            ' 0 adds nothing.
                            For i As Integer = 1 To CInt(drCoOpts.Item(3))
                                If CStr(drCoOpts.Item(4)) = "A" Then
                                    str += "L"
                                Else
                                    str += "0"
                                End If
                            Next
                            Me.mtbVendorNumber.Mask = str
                        Case mEntEnums.PL_AccountNumberCodeCon.TwoSegment
                            Me.Close()
                    End Select
                Loop
                drCoOpts.Close()
            End Using
        Catch ex As Exception
            ' On any error the mask keeps its designer value.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

End Class
End Namespace
