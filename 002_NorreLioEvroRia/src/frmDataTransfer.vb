' Sets up a transfer screen that reads its target SQL Server connection from the command line and
' lets the user choose between two source kinds (optPastelPartner or optEvolution), test that
' source and start an import. On load, the command-line values are parsed (the process ends if any
' required one is missing), `cn` is built from them, the Pastel option is selected and the saved
' wizard connection is loaded. `gbxDTS` stays disabled after any change to the mode or the data
' source; only a successful `TestConnection` enables it, and `btnTransfer` then runs `DataImport`
' and saves the connection settings. `DBConnectEvo` is shared between `TestConnection`, which
' fills it and drops then recreates stored procedures, and the closing handler, which drops them
' again.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDataTransfer
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#End Region

#Region " Connectivity Enumerations "

    ''' <summary>
    ''' ODBC driver-manager call that returns one data source name and its description on each call;
    ''' with `SQL_FETCH_NEXT` it carries on from the previous call and returns a code other than
    ''' `SQL_SUCCESS` once no names remain. Both string buffers must already be at least as long as
    ''' the Max lengths passed in.
    ''' </summary>
    Private Declare Function SQLDataSources Lib "ODBC32.DLL" (ByVal henv As IntPtr, ByVal fDirection As Short, _
    ByVal szDSN As String, ByVal cbDSNMax As Short, ByRef pcbDSN As Short, _
    ByVal szDescription As String, ByVal cbDescriptionMax As Short, ByRef pcbDescription As Short) As Short
    Private Const SQL_SUCCESS As Integer = 0
    Private Const SQL_FETCH_NEXT As Integer = 1
    ''' <summary>
    ''' Allocates the ODBC environment handle that `SQLDataSources` needs as its `henv` argument;
    ''' the handle is written back through `env`.
    ''' </summary>
    Private Declare Function SQLAllocEnv Lib "ODBC32.DLL" (ByRef env As IntPtr) _
            As Short

#End Region

#Region " Import Variables "
    ''' <summary>
    ''' Previously saved data source name that `cboDataSourceName_SelectedIndexChanged` compares
    ''' with the new selection; while it is empty, changing the selection never prompts or clears
    ''' anything.
    ''' </summary>
    Private strDataSourceName As String = ""
    ''' <summary>
    ''' Set True or False by the optEvolution branch of `TestConnection` to record whether its last
    ''' connection attempt succeeded.
    ''' </summary>
    Private blnWizardSetupCon As Boolean = True

    ''' <summary>
    ''' These values are filled by `ParseCommandLineArgs` and used to build the `cn` connection
    ''' string and the status labels.
    ''' </summary>
    Private strDatabaseName As String = ""
    Private strServerLocation As String = ""
    ''' <summary>
    ''' Optional, and appended straight after the server value with no separator added, so the
    ''' argument must carry its own separator, e.g. `/portstring=,1500` gives `Server=SRV,1500`.
    ''' </summary>
    Private strPortString As String = ""
    Private strUserID As String = ""
    Private strPassword As String = ""
    ''' <summary>
    ''' Optional and used only for display in `tslCoName`.
    ''' </summary>
    Private strCompanyName As String = ""

#End Region

#Region " Command Line Parameters "

    ''' <summary>
    ''' Each argument is matched against each prefix in lower case, but the value is cut from the
    ''' original string, so `/DataBase=Acme` is accepted and yields "Acme" with its case kept. A
    ''' repeated prefix overwrites the earlier value. Port and company are optional; the other four
    ''' values are required.
    ''' </summary>
    Private Function ParseCommandLineArgs() As Boolean
        Dim cmd As String

        Const cnstDatabaseName As String = "/database="
        Const cnstServerLocation As String = "/serverlocation="
        Const cnstPortString As String = "/portstring="
        Const cnstUserID As String = "/userid="
        Const cnstPassword As String = "/password="
        Const cnstCompanyName As String = "/companyname="

        For Each cmd In My.Application.CommandLineArgs
            If cmd.ToLower.StartsWith(cnstDatabaseName) Then
                strDatabaseName = cmd.Remove(0, cnstDatabaseName.Length)
            End If
            If cmd.ToLower.StartsWith(cnstServerLocation) Then
                strServerLocation = cmd.Remove(0, cnstServerLocation.Length)
            End If
            If cmd.ToLower.StartsWith(cnstPortString) Then
                strPortString = cmd.Remove(0, cnstPortString.Length)
            End If
            If cmd.ToLower.StartsWith(cnstUserID) Then
                strUserID = cmd.Remove(0, cnstUserID.Length)
            End If
            If cmd.ToLower.StartsWith(cnstPassword) Then
                strPassword = cmd.Remove(0, cnstPassword.Length)
            End If
            If cmd.ToLower.StartsWith(cnstCompanyName) Then
                ' Since "<<>>" becomes a space, a company name can be passed without spaces, e.g.
                ' `/companyname=North<<>>Ltd` gives "North Ltd".
                strCompanyName = cmd.Remove(0, cnstCompanyName.Length).Replace("<<>>", " ")
            End If
        Next
        ' Checks run in a fixed order (database, server, user ID, password), and only the first
        ' missing value is reported before returning False.
        If Len(strDatabaseName) = 0 Then
            MessageBox.Show("Database Name: Parameter not passed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        ElseIf Len(strServerLocation) = 0 Then
            MessageBox.Show("Server Location: Parameter not passed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        ElseIf Len(strUserID) = 0 Then
            MessageBox.Show("UserID: Parameter not passed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        ElseIf Len(strPassword) = 0 Then
            MessageBox.Show("Password: Parameter not passed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        Else
            Return True

        End If
    End Function
#End Region

    Private Sub frmDataTransfer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            lblSetupConMsg.Text = ""
            Dim Path As String
            ' `End` stops the whole process at once, so the form is never shown when a required
            ' argument is missing.
            If ParseCommandLineArgs() = False Then
                End
            End If
            tslServer.Text = strServerLocation
            tslDB.Text = strDatabaseName
            tslCoName.Text = strCompanyName
            ' With server "SRV", port string ",1500" and database "DB1", this gives
            ' `Database=DB1;Server=SRV,1500;...` with a 90-second connection timeout.
            Path = "Application Name=Palladium;Database=" & strDatabaseName & ";Server=" & strServerLocation & strPortString & ";User ID=" _
                & strUserID & ";Password=" & strPassword & ";Connection Timeout=90"
            cn = New SqlClient.SqlConnection(Path)
            ' This raises `optPastelPartner_CheckedChanged` only if the option was not already
            ' checked, setting up the Pastel layout before the saved connection is loaded.
            optPastelPartner.Checked = True
            LoadWizardSetupConnection()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        DialogResult = DialogResult.OK
        Close()
    End Sub

    ''' <summary>
    ''' Stored procedures are dropped on close only in optEvolution mode, and only once
    ''' `TestConnection` has built `DBConnectEvo`; both conditions are always evaluated because
    ''' `And` does not short-circuit.
    ''' </summary>
    Private Sub frmDataTransfer_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If (optEvolution.Checked = True And DBConnectEvo.Length > 0) Then
            RunScript(My.Resources.DBScripts.DropSPs)
        End If
    End Sub

    ''' <summary>
    ''' A new connection object is created on every optEvolution test and is closed in that test's
    ''' `Finally` block.
    ''' </summary>
    Private cnEvo As System.Data.SqlClient.SqlConnection
    ''' <summary>
    ''' `TestConnection` assigns this before calling `Open`, so it is still non-empty even after a
    ''' failed connection attempt.
    ''' </summary>
    Private DBConnectEvo As String = String.Empty
#Region " Setup Connection "

#Region " Load Wizard Connection "

    ''' <summary>
    ''' Any selection change resets the transfer area and requires a new test. Utility data is
    ''' checked only when a saved name exists and differs from the new one, ignoring case.
    ''' </summary>
    Private Sub cboDataSourceName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDataSource.SelectedIndexChanged
        lblSetupConMsg.Text = ""
        gbxDTS.Enabled = False
        ClearTransfer(False)
        If Len(strDataSourceName) > 0 And StrComp(strDataSourceName, cboDataSource.Text, CompareMethod.Text) <> 0 Then
            Dim intCount As Integer = 0
            Try
                ' Any error while opening the connection or counting rows leaves the method
                ' silently, so the utility tables are left untouched.
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim cmd As New SqlClient.SqlCommand("SELECT COUNT(intGLNumber) FROM tblUtilityAccounts", cn)
                intCount = cmd.ExecuteScalar()
            Catch
                Exit Sub
            Finally
                Try
                    ' `State` is converted to Boolean; `Closed` is 0, so any other state counts as
                    ' True and closes the connection.
                    If cn.State Then cn.Close()
                Catch
                End Try
            End Try
            If intCount > 0 Then
                ' Any answer other than No clears the tables, which happens only when
                ' `tblUtilityAccounts` held at least one row.
                If MessageBox.Show("Data Source Name Has Been Changed From (" & strDataSourceName & ") To (" & cboDataSource.Text & ")." & vbNewLine & _
                        "Previously Saved Utility Data Will Be Removed." & vbNewLine & vbNewLine & _
                        "Do You Wish To Continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.No Then
                    ClearUtilityTables()
                End If
            End If
        End If
    End Sub
#End Region

    Private Sub btnTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTest.Click
        TestConnection()
    End Sub

    ''' <summary>
    ''' In Pastel mode, a False from `CheckMinimumDate` stops the transfer before the import and the
    ''' save, but `Finally` still re-enables `OK_Button`. The settings are saved only when
    ''' `DataImport` returns without throwing.
    ''' </summary>
    Private Sub btnTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransfer.Click
        Try
            OK_Button.Enabled = False
            If optPastelPartner.Checked = True Then
                If CheckMinimumDate() = False Then Exit Sub

                DataImport()
            Else
                DataImport()
            End If
            SaveWizardSetupConnection()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            OK_Button.Enabled = True
        End Try
    End Sub

    Private Sub cboConnectionTypes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboConnectionTypes.SelectedIndexChanged
        lblSetupConMsg.Text = ""
    End Sub

    Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUser.TextChanged, txtPassword.TextChanged
        lblSetupConMsg.Text = ""
    End Sub

    Private Sub txtEvo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtServerName.TextChanged, txtCompany.TextChanged
        lblSetupConMsg.Text = ""
    End Sub
    Private Sub nudPort_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudPort.ValueChanged
        lblSetupConMsg.Text = ""
    End Sub


    ''' <summary>
    ''' This applies only in optPastelPartner mode. Hiding `chkOverride` also unchecks it, which
    ''' through the two handlers below disables and hides `dtpMinDate`.
    ''' </summary>
    Private Sub chkTransfer_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles chkTransfer21.CheckedChanged, chkTransfer04.CheckedChanged, chkTransfer03.CheckedChanged
        If optPastelPartner.Checked = True Then
            If chkTransfer03.Checked = True Or chkTransfer04.Checked = True Or chkTransfer21.Checked = True Then
                chkOverride.Visible = True
            Else
                chkOverride.Checked = False
                chkOverride.Visible = False
            End If
        End If
    End Sub

    Private Sub chkOverride_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOverride.CheckedChanged
        dtpMinDate.Enabled = chkOverride.Checked
    End Sub

    ''' <summary>
    ''' Keeps the date picker's visibility tied to the override checkbox, so the date is only
    ''' visible while the override can be used.
    ''' </summary>
    Private Sub chkOverride_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOverride.VisibleChanged
        dtpMinDate.Visible = chkOverride.Visible
    End Sub

    Private Sub optPastelPartner_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optPastelPartner.CheckedChanged
        If optPastelPartner.Checked = True Then
            lblName.Text = "Data Source Name:"
            txtServerName.Visible = False
            lblCompany.Visible = False
            txtCompany.Visible = False
            cboDataSource.Visible = True
            lblConnection.Text = "Connection Types:"
            nudPort.Visible = False
            cboConnectionTypes.Visible = True
            ' Setting `PasswordChar` to the null character turns masking off, so in this mode the
            ' text shows as typed.
            txtPassword.PasswordChar = Nothing
            gbxDTS.Text = "Data Importing Process from Pervasive SQL to MS SQL Server"
            lblSetupConMsg.Text = ""
            ' Switching mode disables the transfer group, so a new test is needed before
            ' transferring.
            gbxDTS.Enabled = False
            ClearTransfer(False)
        End If
    End Sub

    Private Sub optEvolution_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optEvolution.CheckedChanged
        If optEvolution.Checked = True Then
            lblName.Text = "Server Name:"
            cboDataSource.Visible = False
            txtServerName.Visible = True
            lblCompany.Visible = True
            txtCompany.Visible = True
            lblConnection.Text = "Port:"
            cboConnectionTypes.Visible = False
            nudPort.Visible = True
            txtPassword.PasswordChar = "*"
            gbxDTS.Text = "Data Importing Process"
            lblSetupConMsg.Text = ""
            gbxDTS.Enabled = False
            ClearTransfer(False)
        End If
    End Sub

#End Region

#Region " Test Connection "

    ''' <summary>
    ''' Runs one of two paths, depending on the selected option. In either path, `gbxDTS` is enabled
    ''' only once the connection succeeds, and the transfer checkboxes are reset according to
    ''' whether an import has already been completed.
    ''' </summary>
    Private Sub TestConnection()
        Try
            If optEvolution.Checked = True Then
                gbxDTS.Enabled = False

                Try
                    Dim Port As String = String.Empty

                    ' `nudPort.Value` is compared as text; 1433, SQL Server's default port, is
                    ' left out of the server value, and any other value such as 1500 is appended
                    ' as ",1500".
                    If StrComp(nudPort.Value, "1433", CompareMethod.Binary) = 0 Then
                        'ignore port
                        Port = ""
                    Else
                        Port = "," & nudPort.Value.ToString
                    End If

                    DBConnectEvo = "Application Name=Palladium;Database=" & txtCompany.Text & ";Server=" & txtServerName.Text & Port & ";User ID=" _
                    & txtUser.Text & ";Password=" & txtPassword.Text & ";Connection Timeout=30"


                    cnEvo = New SqlClient.SqlConnection(DBConnectEvo)
                    cnEvo.Open()
                    lblSetupConMsg.Text = "Connection Successful!"
                    lblSetupConMsg.ForeColor = Drawing.Color.Blue

                    blnWizardSetupCon = True
                    If DataImportCompleted() Then
                        lblTransferCompleted.Visible = True
                        ClearTransfer(False)
                    Else
                        lblTransferCompleted.Visible = False
                        ClearTransfer(True)
                    End If
                    ' The stored procedures are dropped before being created, so repeating the
                    ' test replaces them rather than failing on existing ones.
                    RunScript(My.Resources.DBScripts.DropSPs)
                    RunScript(My.Resources.DBScripts.CreateSPs)
                    gbxDTS.Enabled = True
                Catch ex As Exception
                    lblSetupConMsg.Text = "Connection Unsuccessful!"
                    lblSetupConMsg.ForeColor = Drawing.Color.Red
                    blnWizardSetupCon = False
                    gbxDTS.Enabled = False
                Finally
                    ' Runs on success and failure alike; `cnEvo` is Nothing only if the error
                    ' happened before it was created.
                    If cnEvo IsNot Nothing Then cnEvo.Close()
                End Try
            Else

                ' Success here is judged only by the label colour after `FetchPastelData` returns;
                ' anything other than blue leaves `gbxDTS` disabled.
                FetchPastelData(1, True, "", 0L, "", "", 1, Date.MinValue, Date.MinValue, 0L)
                gbxDTS.Enabled = False
                If lblSetupConMsg.ForeColor = Drawing.Color.Blue Then
                    'Check Existing Version
                    If CheckPastelVersion() = False Then
                        ' Answering No leaves `gbxDTS` disabled and the completion label hidden.
                        If MessageBox.Show("If the Pastel Database is in a Prior Version, then the Database will need to be Upgraded to Version 11 or a later Version." & vbNewLine & vbNewLine & _
                                        "Would you like to Continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
                            lblTransferCompleted.Visible = False
                            Exit Sub
                        End If
                    End If
                    If DataImportCompleted() Then
                        lblTransferCompleted.Visible = True
                        ClearTransfer(False)
                    Else
                        lblTransferCompleted.Visible = False
                        ClearTransfer(True)
                    End If
                    gbxDTS.Enabled = True
                End If
            End If

        Catch ex As Exception
            ' Catches errors from the Pastel path and reports them in a message box as well as in
            ' the status label.
            lblSetupConMsg.Text = "Connection Unsuccessful!"
            lblSetupConMsg.ForeColor = Drawing.Color.Red
            gbxDTS.Enabled = False
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Looks only at the first row of the first table: the result is True if that row's Version
    ''' text contains any of the listed substrings, and False otherwise.
    ''' </summary>
    Private Function CheckPastelVersion() As Boolean
        Try
            Dim dtsVersion As New DataSet
            dtsVersion = FetchPastelData(2, False, "", 0L, "", "", 1, Date.MinValue, Date.MinValue, 0L)
            ' With no rows, the loop body never runs and the function ends with its default False.
            For intCounter As Integer = 0 To dtsVersion.Tables(0).Rows.Count - 1
                If CStr(dtsVersion.Tables(0).Rows(intCounter).Item("Version")).Contains("n") Or _
                   CStr(dtsVersion.Tables(0).Rows(intCounter).Item("Version")).Contains("x") Or _
                   CStr(dtsVersion.Tables(0).Rows(intCounter).Item("Version")).Contains("11") Or _
                   CStr(dtsVersion.Tables(0).Rows(intCounter).Item("Version")).Contains("Œ") Or _
                   CStr(dtsVersion.Tables(0).Rows(intCounter).Item("Version")).Contains("ª¯") Then
                    Return True
                Else
                    Return False
                End If
            Next
            dtsVersion = Nothing

        Catch
            ' Any error, such as a missing table or a null Version that `CStr` cannot convert, is
            ' treated as an unrecognised version.
            Return False
        End Try

    End Function

End Class
