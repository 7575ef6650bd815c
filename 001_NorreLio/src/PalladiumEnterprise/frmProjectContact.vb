' Collects a project contact's details in a dialog whose OK button stays disabled until every
' required field has a value. GoodToGo holds the validation rules: it runs from Load and again
' from the text and selection change handlers, toggling the required-field labels and OK_Button.
' The province list is read from tblProvince through the shared connection cn, both on
' construction and after frmProvince closes with OK. The caller reads the entered values after
' DialogResult is set to OK.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmProjectContact
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Call RefreshProvince()
        ' Caption the province and postal labels with the configured field names, so the wording
        ' can change per region.
        lblProv.Text = PL_NameStateProv & ":"
        lblPost.Text = PL_NamePostal & ":"
    End Sub

    Private Sub frmProjectContact_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs before the user types anything, so OK starts disabled and the required markers are
        ' shown for the empty fields.
        Call GoodToGo()

        Dim intDpiX As Integer
        Dim intDpiY As Integer
        Using G As Graphics = Me.CreateGraphics
            intDpiX = CInt(G.DpiX)
            intDpiY = CInt(G.DpiY)
        End Using
        ' Font resizing applies only to a horizontal DPI strictly between 100 and 125; for
        ' example, 120 qualifies, while 96 and 125 do not.
        If intDpiX > 100 And intDpiX < 125 Then
            Dim FontsToResize As New List(Of String)
            Dim FR As New FontResize
            FontResize.ChangeFontSize(Me, FontsToResize)
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            ' Repeats the name check even though GoodToGo disables OK; on failure the dialog stays
            ' open and the error is shown.
            If Len(txtName.Text) = 0 Then
                Throw New NorreLio.Palladium.Common.Settings.InvalidUserOperationException("Please enter a name to continue.")
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        End Try

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged, txtPostal.TextChanged, txtPostal.TextChanged
        Call GoodToGo()
    End Sub

    Private Sub txtPhone_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPhone.KeyPress
        ' Lets through digits, control keys such as Backspace, and '+', and swallows any other
        ' keystroke.
        If Not (Char.IsNumber(e.KeyChar)) And Not (Char.IsControl(e.KeyChar)) And (e.KeyChar <> "+") Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtPhone_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPhone.TextChanged
        Call GoodToGo()
    End Sub

    ''' <summary>
    ''' The name is always required, while province and postal code are required only when their PL_
    ''' flags are True. If a flag is False, its label is left unchanged.
    ''' </summary>
    Sub GoodToGo()
        Dim blnGoodToGo As Boolean

        blnGoodToGo = True
        '-Has user entered a name?
        If txtName.Text.Length = 0 Then
            lblNameReq.Visible = True
            blnGoodToGo = False
        Else
            lblNameReq.Visible = False
        End If

        '-If province is mandatory has user selected one
        If PL_StateProvMandatory = True Then
            If cboProvince.SelectedIndex = -1 Then
                lblProvReq.Visible = True
                blnGoodToGo = False
            Else
                lblProvReq.Visible = False
            End If
        End If

        '-Does user have a postal code?
        If PL_PostalMandatory = True Then
            If txtPostal.Text.Length = 0 Then
                lblPostReq.Visible = True
                blnGoodToGo = False
            Else
                lblPostReq.Visible = False
            End If
        End If

        OK_Button.Enabled = blnGoodToGo
    End Sub

    Private Sub cboProvince_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboProvince.SelectedIndexChanged
        Call GoodToGo()
    End Sub

    Private Sub cmdProvince_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProvince.Click
        Dim strTempStr As String
        ' Keeps the selected text so it can be found again after the list is rebuilt.
        strTempStr = cboProvince.SelectedItem
        Dim frmTempForm As New frmProvince
        If frmTempForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Call RefreshProvince()
            ' Reselects by exact text and gives -1 if the province no longer exists; a changed
            ' index fires SelectedIndexChanged, which reruns GoodToGo.
            cboProvince.SelectedIndex = cboProvince.FindStringExact(strTempStr)
            If PL_StateProvMandatory = True Then
                If cboProvince.SelectedIndex = -1 Then
                    lblProvReq.Visible = True
                Else
                    lblProvReq.Visible = False
                End If
            End If
        End If
    End Sub

    Private Sub RefreshProvince()
        Dim SQLComm As SqlCommand
        Try
            ' cn is shared and may already be open, so it is opened only when needed.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            cboProvince.Items.Clear()

            SQLComm = New SqlCommand("SELECT strProvince FROM tblProvince ORDER BY strProvince", cn)
            Using SQLRd As SqlDataReader = SQLComm.ExecuteReader
                With SQLRd
                    Do While .Read
                        cboProvince.Items.Add(CType(SQLRd(0), String))
                    Loop
                    .Close()
                End With
            End Using

            ' Leaves no province selected, so a mandatory province must be picked again.
            cboProvince.SelectedIndex = -1
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Closes cn in every case, even if it was open on entry, and ignores any error
                ' raised while closing.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub
End Class
End Namespace
