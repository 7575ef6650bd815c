' Authorization dialog that asks for a user from a list, a password, an optional reason code and,
' for inventory work, a reference number. LoadForm runs from the constructor: it reads how
' strictly a reason is required for the chosen module and fills the reason list from active reason
' codes. GoodToGo is called after every relevant edit to decide whether OK is enabled. OK then
' applies the reason requirement and closes with DialogResult.OK, leaving the entered values in
' the controls.
Namespace NorreLio.PalladiumEnterprise
Public Class frmAuthorization
    Friend Enum AuthType As Integer
        Purchases = 0
        Sales = 1
        POS = 2
        Manufacture = 3
        Inventory = 4
    End Enum
    ''' <summary>
    ''' Fixed by the constructor; it picks which company option column LoadForm reads.
    ''' </summary>
    Friend AuthorizationType As AuthType
    ''' <summary>
    ''' A value of 1 asks for confirmation when the reason is blank, and 2 blocks a blank reason.
    ''' Any other value lets OK through, including the default 0 and Inventory, which reads no
    ''' column.
    ''' </summary>
    Private intAuthReq As Integer = 0
    ''' <summary>
    ''' Only has an effect for Inventory, where OK stays disabled until the reference number has
    ''' non-whitespace text.
    ''' </summary>
    Public bitRefMandatory As Boolean = False

    Friend Sub New(ByVal AuthorizeForm As AuthType)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        AuthorizationType = AuthorizeForm
        LoadForm()

    End Sub
    Private Sub LoadForm()
        Try
            ' The shared connection is opened only if needed, and the Finally block closes it on
            ' every path.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If


            Dim cmd As New SqlClient.SqlCommand("SELECT intAPAuthReq,intARAuthReq,intPOSAuthReq,intManAuthReq FROM tblCoOpts(NOLOCK)", cn)
            Using rdr As SqlClient.SqlDataReader = cmd.ExecuteReader
                ' If several option rows come back, the last one wins; if there are none,
                ' intAuthReq stays 0.
                While rdr.Read
                    Select Case AuthorizationType
                        Case AuthType.Purchases
                            intAuthReq = CInt(rdr(0))
                        Case AuthType.Sales
                            intAuthReq = CInt(rdr(1))
                        Case AuthType.POS
                            intAuthReq = CInt(rdr(2))
                        Case AuthType.Manufacture
                            intAuthReq = CInt(rdr(3))
                    End Select
                End While
                rdr.Close()
            End Using

            ' Only active reasons are loaded, sorted by code. Items are appended without clearing
            ' the list first.
            cmd = New SqlClient.SqlCommand("SELECT strAuthReasonCode FROM tblAuthorizeReasons(NOLOCK) WHERE bitInactive = 0 ORDER BY strAuthReasonCode", cn)
            Using rdr As SqlClient.SqlDataReader = cmd.ExecuteReader
                While rdr.Read
                    cboAuthReason.Items.Add(CStr(rdr(0)))
                End While
                rdr.Close()
            End Using

            ' For every type except Inventory, the reference row is hidden and the form shrinks by
            ' 30 pixels.
            If AuthorizationType <> AuthType.Inventory Then
                lblRefNo.Visible = False
                txtRefNo.Visible = False
                Me.Height = Me.Height - 30
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' Exit Sub still runs Finally but skips the focus on the user list.
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
        lvwUsers.Focus()
    End Sub

    ''' <summary>
    ''' This runs on both show and hide, so the OK state is refreshed whenever the form appears.
    ''' </summary>
    Private Sub frmAuthorization_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        txtPassword.Focus()
        GoodToGo()
    End Sub


    Private Sub lvwUsers_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwUsers.ItemActivate
        txtPassword.Enabled = True
        txtPassword.Focus()
        GoodToGo()
    End Sub

#Region " Control Events "

    'Assigns Return key to OK_Button_Click functionality.
    Private Sub txtPassword_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPassword.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            e.SuppressKeyPress = True
            OK_Button.PerformClick()
        End If
    End Sub

    'Enables/Disables OK_Button.
    Private Sub txtPassword_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged
        GoodToGo()
    End Sub
    Private Sub GoodToGo()
        ' The checks run in order: a user selection (only while the list is enabled), then the
        ' password (only while its box is enabled), then the reference rule. For example, with a
        ' user selected, password "x" and type Sales, OK is enabled.
        If lvwUsers.SelectedItems.Count = 0 And lvwUsers.Enabled Then
            OK_Button.Enabled = False
        ElseIf Len(txtPassword.Text) = 0 And txtPassword.Enabled Then
            OK_Button.Enabled = False
        ElseIf AuthorizationType = AuthType.Inventory AndAlso bitRefMandatory AndAlso String.IsNullOrWhiteSpace(txtRefNo.Text) Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    'If authorization reason is required, display warning or prevent saving.
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The reason is checked only here and not in GoodToGo, so OK can be enabled while the
        ' reason is blank.
        If cboAuthReason.SelectedIndex < 0 Then
            If intAuthReq = 1 Then
                ' Answering Yes falls through to close with OK; any other answer keeps the dialog
                ' open.
                If MessageBox.Show("Authorization Reason is Blank." & Microsoft.VisualBasic.vbCrLf & Microsoft.VisualBasic.vbCrLf & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                    Exit Sub
                End If
            ElseIf intAuthReq = 2 Then
                MessageBox.Show("Your System Administrator Has Determined That Authorization Reason Cannot Be Left Blank. Please Add The Appropriate Authorization Reason And Try Again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        End If

        txtPassword.Focus()
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    'For Cancel_Button
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

    Private Sub frmAuthorization_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim screenWidth As Integer
        Dim screenHeight As Integer
        ' Despite their names, these variables hold the horizontal and vertical DPI, not pixel
        ' sizes.
        Using graphics = CreateGraphics()
            screenWidth = CInt(graphics.DpiX)
            screenHeight = CInt(graphics.DpiY)
        End Using
        ' The bounds are strict, so 120 DPI triggers the resize while 96, 100 and 125 do not.
        If 100 < screenWidth And 125 > screenWidth Then
            Dim ctrlNames As New List(Of String)
            Dim fontResizer As New FontResize
            fontResizer.ChangeFontSize(Me, ctrlNames)
        End If
    End Sub

    ''' <summary>
    ''' Edits to the reference number refresh the OK state, which the mandatory reference rule
    ''' depends on.
    ''' </summary>
    Private Sub txtRefNo_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtRefNo.TextChanged
        Call GoodToGo()
    End Sub
End Class
End Namespace
