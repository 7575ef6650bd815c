' Extends the income statement setup window with a list of active departments, placed to the right
' of the base layout and filled when the form loads, with the first department preselected.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The departmental income statement's setup (frmRptIncomeDept's OptionsForm): the income statement
''' setup's year, period, currency and account-code choices, beside them the department list of the
''' departmental trial balance setup, which are all frmRptIncomeDept reads.
''' </summary>
Public Class frmRptIncomeDeptSet
    Inherits frmRptIncomeSetup

    Friend WithEvents lvwDepartment As New System.Windows.Forms.ListView

    Public Sub New()
        MyBase.New()
        ' The group is placed from the base form's client size. For a client area of 500 by 400,
        ' it starts at x 506 and is 376 high, and the list inside it is 345 high; the width then
        ' grows by 300.
        Dim grpDept As New System.Windows.Forms.GroupBox With {.Text = "Department", .Location = New System.Drawing.Point(Me.ClientSize.Width + 6, 12), .Size = New System.Drawing.Size(290, Me.ClientSize.Height - 24)}
        lvwDepartment.Columns.Add("", 60)
        lvwDepartment.Columns.Add("", 200)
        lvwDepartment.FullRowSelect = True
        lvwDepartment.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        lvwDepartment.HideSelection = False
        lvwDepartment.MultiSelect = False
        lvwDepartment.View = System.Windows.Forms.View.Details
        lvwDepartment.Location = New System.Drawing.Point(12, 19)
        lvwDepartment.Size = New System.Drawing.Size(266, grpDept.Height - 31)
        grpDept.Controls.Add(lvwDepartment)
        Me.Controls.Add(grpDept)
        Me.ClientSize = New System.Drawing.Size(Me.ClientSize.Width + 300, Me.ClientSize.Height)
    End Sub

    Private Sub frmRptIncomeDeptSet_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' A filled list means Load has run before, so the departments and the user's choice are
        ' kept; an empty list is queried again.
        If lvwDepartment.Items.Count > 0 Then Exit Sub
        Me.Text = "Income Statement by Department"
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Inactive departments are left out, and the rest are sorted by number.
            Dim cmdDept As New SqlClient.SqlCommand("SELECT intDept,strDesc FROM tblDepartments WHERE bitInactive = 0 ORDER BY intDept", cn)
            Using drdDept As SqlClient.SqlDataReader = cmdDept.ExecuteReader
                While drdDept.Read
                    With lvwDepartment.Items.Add(CStr(drdDept(0)))
                        .SubItems.Add(CStr(drdDept(1)))
                    End With
                End While
            End Using
            ' Selecting the lowest-numbered department gives the report a department when the user
            ' picks none.
            If lvwDepartment.Items.Count > 0 Then lvwDepartment.Items.Item(0).Selected = True
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try
    End Sub

End Class
End Namespace
