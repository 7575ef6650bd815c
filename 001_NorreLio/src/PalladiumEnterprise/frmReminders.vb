' Shows the current user's overdue to-do items that are not in status 2, in a topmost form. The
' constructor stores a task count for the heading. On load, RefreshForm reads the matching tblToDo
' rows through the shared connection cn into the list view, then closes that connection.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmReminders

    ''' <summary>
    ''' Set only by the constructor and used only for the heading; it is never compared with the
    ''' rows actually loaded.
    ''' </summary>
    Private intTaskAmount As Integer = 0

    Public Sub New(ByVal Tasks As Integer)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.CenterToScreen()
        intTaskAmount = Tasks
    End Sub

    Private Sub frmReminders_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblHeading.Text = String.Format("{0} Tasks", intTaskAmount)
        RefreshForm()
        Me.TopMost = True
    End Sub

    Sub RefreshForm()
        Dim cmdPL_ToDoLstRemnd As SqlCommand

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' GETDATE() includes the server's time of day, so an item due later today is left out.
            cmdPL_ToDoLstRemnd = New SqlCommand("SELECT strTitle, dteDateDue FROM tblToDo WHERE strAssUser = @SQstrAssUser AND intStatus <> 2 AND dteDateDue <= GETDATE() ORDER BY dteDateDue", cn)
            cmdPL_ToDoLstRemnd.Parameters.AddWithValue("@SQstrAssUser", PL_oCurrentUser.UserName)

            Using drPL_ToDoLstRemnd As SqlDataReader = cmdPL_ToDoLstRemnd.ExecuteReader
                While drPL_ToDoLstRemnd.Read
                    Dim itmXB As New ListViewItem(CStr(drPL_ToDoLstRemnd.Item(0)))
                    itmXB.SubItems.Add(CDate(drPL_ToDoLstRemnd.Item(1)).ToShortDateString)
                    ' Rows are appended without clearing first, so a second call adds duplicate
                    ' rows.
                    lvwTasks.Items.Add(itmXB)
                End While

                drPL_ToDoLstRemnd.Close()
            End Using
        Catch ex As Exception
            ' The error is shown, but the form still opens with whatever rows were read.
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Closes cn even if it was already open before this method ran.
                If cn.State = ConnectionState.Open Then cn.Close()
            Catch

            End Try

        End Try
    End Sub

    Private Sub blnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles blnOK.Click
        Me.Close()
    End Sub
End Class
End Namespace
