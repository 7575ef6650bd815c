' Loading the form sets its title from the configured customer name, then reads the account-number
' code convention from tblCoOpts over the shared connection. A segment convention turns the two
' segments' lengths and character types into the input mask of the customer-number box, while the
' other listed conventions close the form. The connection is opened only when needed and closed in
' Finally whatever happens, and errors go to the shared error dialog.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise
Public Class frmCustomerRenumber

    Private Sub frmCustomerRenumber_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = String.Format("{0} Renumbering", mSystemVariables.PL_NameCustomer)

        Try
            ' The connection is shared, so it is opened only if it is not already open.
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                ' open connection
                mSystemVariables.cn.Open()
            End If

            Dim cmdGetData As SqlCommand

            cmdGetData = New SqlCommand("SELECT intRecCodeConvention, intRecCodeConSeg1CharCount, strRecCodeConSeg1CharType, intRecCodeConSeg2CharCount, strRecCodeConSeg2CharType FROM tblCoOpts", mSystemVariables.cn)
            Using drGeneric As SqlDataReader = cmdGetData.ExecuteReader
                Do While drGeneric.Read
                    Select Case CType(drGeneric(0), mEntEnums.PL_AccountNumberCodeCon)
                        Case mEntEnums.PL_AccountNumberCodeCon.NONE
                            ' Close does not stop this loop, so any remaining rows are still read.
                            Me.Close()
                        Case mEntEnums.PL_AccountNumberCodeCon.SEGMENTS
                            Dim strmask As String
                            ' ">" upper-cases letters, "L" requires a letter and "0" a digit, so
                            ' two "A" characters plus four of another type give ">LL0000".
                            strmask = ">"
                            For intPosition As Integer = 1 To CInt(drGeneric.Item(1))
                                ' Any type other than "A" yields digit positions.
                                If CStr(drGeneric.Item(2)) = "A" Then
                                    strmask &= "L"
                                Else
                                    strmask &= "0"
                                End If
                            Next
                            For intPosition As Integer = 1 To CInt(drGeneric.Item(3))
                                If CStr(drGeneric.Item(4)) = "A" Then
                                    strmask &= "L"
                                Else
                                    strmask &= "0"
                                End If
                            Next
                            Me.mtbCustNumber.Mask = strmask
                        Case mEntEnums.PL_AccountNumberCodeCon.USERPREFIX
                            Me.Close()
                    End Select
                Loop
                drGeneric.Close()
            End Using

        Catch ex As Exception
            ' display error message
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            ' A failure while closing is swallowed here, so it cannot hide an earlier error.
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    ' close connection
                    mSystemVariables.cn.Close()
                End If
            Catch ex As Exception

            End Try
        End Try
    End Sub

End Class
End Namespace
