' Provides the main window of a multi-company reporting tool, which connects to a SQL Server and
' lists the company databases that pass a check. On load, LoadTheForm repeats a login dialog until
' a connection succeeds or the user cancels. It then fills lvwCompanies with databases named with
' the paldb prefix and drops any whose tblVersion row fails the check. The report link handlers
' require checked companies and a non-empty title before opening a setup form. The title is read
' from clRegistry at load, saved back on close, and copied into a shared variable whenever it
' changes.
Imports System.Data.SqlClient

Public Class frmMCR
    ''' <summary>
    ''' handles on load event
    ''' </summary>
    Private Sub frmMCR_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The form stays hidden while LoadTheForm runs its dialogs, and LoadTheForm shows it at
        ' the end. The shared MCRMain reference is set before loading, so other code can reach
        ' this form during that time.
        Hide()
        Text = Application.ProductName & " (Multi-Company Reporting Tool)"
        NorreLio.GarmeTec.mSystemVariables.MCRMain = Me
        LoadTheForm()

        Dim dispdpiX As Integer
        Dim dispdpiY As Integer
        Using GraphicObject As Graphics = CreateGraphics()
            dispdpiX = CType(GraphicObject.DpiX, Integer)
            dispdpiY = CType(GraphicObject.DpiY, Integer)
        End Using

        ' The font change runs only for horizontal DPI from 101 to 124. For example, 120 passes,
        ' while 96 and 144 leave the designer fonts unchanged.
        If dispdpiX > 100 And dispdpiX < 125 Then
            Dim ctrls As New List(Of String)
            Dim static_cls As New FontResize
            FontResize.ChangeFontSize(Me, ctrls)
        End If

    End Sub

    ''' <summary>
    ''' handles closing event
    ''' </summary>
    Private Sub frmMCR_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            Dim clReg As New clRegistry
            clReg.cuReportTitle = txtTitle.Text
        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' connects to the server and loads the companies
    ''' </summary>
    Private Sub LoadTheForm()

        Dim frmS As New frmSplash
        ' Each pass shows the login dialog and tries to connect. Any failure shows an error and
        ' loops back to the dialog, so the loop ends only through Exit While on success or End on
        ' cancel.
        While (True)

            ' Any result other than OK runs End, which stops the whole application, not just this
            ' form.
            If frmS.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
               
            Else
                End

            End If

            Dim frmP As New frmProgressDialog
            frmP.Text = Application.ProductName & " (Multi-Company Reporting Tool)"
            frmP.lblStatus.Text = "Connecting to Server. Please Wait..."
            frmP.Show()
            Application.DoEvents()

            Try
                Dim strPort As String = String.Empty
                ' Port 1433 is left out of the data source. Any other port is appended after a
                ' comma, so server "srv" with port 1500 gives "srv,1500".
                If StrComp(CStr(frmS.nudPort.Value), "1433") = 0 Then
                    strPort = ""
                Else
                    strPort = "," & frmS.nudPort.Value.ToString()
                End If

                Dim csb As New SqlConnectionStringBuilder()
                csb.ApplicationName = "PalladiumMCR"
                csb.InitialCatalog = "Master"
                csb.DataSource = frmS.txtServer.Text & strPort
                csb.UserID = frmS.txtUser.Text
                csb.Password = frmS.txtPassword.Text
                csb.ConnectTimeout = 30
                Dim strConnection As String = csb.ConnectionString
                cn = New SqlClient.SqlConnection(strConnection)


                If cn.State <> ConnectionState.Open Then
                    cn.Open()

                End If

                Dim dtD As Date = CDate(New SqlCommand("SELECT GETDATE()", cn).ExecuteScalar)
                ' Only the calendar days are compared, so the clocks may differ in time of day and
                ' still pass, but a server date one day off from the local date raises the error.
                If DateDiff(DateInterval.Day, dtD.Date, Date.Today) <> 0 Then
                    Throw New Exception("Your System Clock does not Match the Server Clock." & ControlChars.NewLine & ControlChars.NewLine & "Your Clock: " & Now & ControlChars.NewLine & "Server Clock: " & dtD)
                End If

                frmP.lblStatus.Text = "Connection Established. Reading Companies..."
                Application.DoEvents()

                Dim cmd As New SqlCommand("SELECT sys.databases.name from sys.databases", cn)

                lvwCompanies.Items.Clear()
                Using rdr As SqlDataReader = cmd.ExecuteReader

                    Do While rdr.Read
                        Dim strC As String = CType(rdr.Item(0), String)
                        ' The prefix test ignores case, and the list shows only the rest of the
                        ' name. For example, "PALDB001" is added as "001" with image index 0.
                        If StrComp(Mid(strC, 1, Len("paldb")), "paldb", CompareMethod.Text) = 0 Then
                            lvwCompanies.Items.Add(Mid(strC, Len("paldb") + 1), 0)
                        End If
                    Loop

                    rdr.Close()

                End Using

                For Each idName As ListViewItem In lvwCompanies.Items
                    frmP.lblStatus.Text = "Checking Company: " & idName.Text
                    Application.DoEvents()
                    Try
                        ' The database name is rebuilt from the lowercase prefix plus the item
                        ' text. Any exception in this block, such as a failed switch, a missing
                        ' table or a rejected value, removes the company from the list instead of
                        ' stopping the load.
                        cn.ChangeDatabase("paldb" & idName.Text)
                        Dim nwcmd As New SqlCommand("SELECT * FROM tblVersion", cn)
                        Using rdr As SqlDataReader = nwcmd.ExecuteReader

                            rdr.Read()
                            ' The first row must hold 2023 in column 2 and 9 in column 4, or the
                            ' company is rejected with the matching message.
                            If CInt(rdr.Item(2)) <> 2023 Then Throw New Exception(String.Format("Palladium data is NOT {0} year version.", 2023))
                            If CInt(rdr.Item(4)) <> 9 Then Throw New Exception("Palladium data is NOT Premium product version.")
                            rdr.Close()
                        End Using
                    Catch ex As Exception
                        lvwCompanies.Items.Remove(idName)
                    End Try
                Next

                Dim cuR As clRegistry
                cuR = New clRegistry
                txtTitle.Text = cuR.cuReportTitle
                ' Exit While still runs the Finally block, so the progress dialog and the
                ' connection are closed after a successful load as well.
                Exit While
            Catch ex As Exception
                frmP.Close()
                MessageBox.Show("Connection Error: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                frmP.Close()
                Try
                    ' Closing errors are swallowed so that a half-open connection cannot block the
                    ' retry loop or the form from showing.
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch
                End Try

            End Try
        End While

        Me.Show()

    End Sub


    Private Sub txtTitle_TextChanged(sender As Object, e As EventArgs) Handles txtTitle.TextChanged
        ' This also fires when LoadTheForm assigns the saved title, so the shared name is set
        ' before the user types anything.
        mSystemVariables.PL_CurrentCompanyName = txtTitle.Text
    End Sub

    Private Sub lnkTrialBal_Click(sender As Object, e As EventArgs) Handles lnkTrialBal.Click
        ' Each report link uses the same two checks: at least one checked company and a non-empty
        ' title. The setup form then opens modeless, with this form as owner.
        If lvwCompanies.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select companies on left to continue.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Len(txtTitle.Text) = 0 Then
            MessageBox.Show("Please enter a report title to continue.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim frm As New frmRptGLTrialBalSetup
        frm.Show(Me)
    End Sub

    Private Sub lnkBalSheet_Click(sender As Object, e As EventArgs) Handles lnkBalSheet.Click
        If lvwCompanies.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select companies on left to continue.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Len(txtTitle.Text) = 0 Then
            MessageBox.Show("Please enter a report title to continue.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim frm As New frmRptGLBalSheetSetup
        frm.Show(Me)
    End Sub

    Private Sub lnkIncome_Click(sender As Object, e As EventArgs) Handles lnkIncome.Click
        If lvwCompanies.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select companies on left to continue.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Len(txtTitle.Text) = 0 Then
            MessageBox.Show("Please enter a report title to continue.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim frm As New frmRptGLIncomeSetup
        frm.Show(Me)
    End Sub

    Private Sub lnkSummaryAged_Click(sender As Object, e As EventArgs) Handles lnkSummaryAged.Click
        If lvwCompanies.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select companies on left to continue.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Len(txtTitle.Text) = 0 Then
            MessageBox.Show("Please enter a report title to continue.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim frm As New frmRptGLAgedSet
        frm.Show(Me)
    End Sub

    Private Sub lnkIncomeDT_Click(sender As Object, e As EventArgs) Handles lnkIncomeDT.Click
        If lvwCompanies.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select companies on left to continue.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Len(txtTitle.Text) = 0 Then
            MessageBox.Show("Please enter a report title to continue.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim frm As New frmRptGLIncomeDTSet
        frm.Show(Me)
    End Sub

    Private Sub lnkIncomeSum_Click(sender As Object, e As EventArgs) Handles lnkIncomeSum.Click
        ' Unlike the other report links, this summary needs at least two checked companies, so a
        ' single checked company is rejected here.
        If lvwCompanies.CheckedItems.Count <= 1 Then
            MessageBox.Show("Please select MULTIPLE companies on left to continue.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Len(txtTitle.Text) = 0 Then
            MessageBox.Show("Please enter a report title to continue.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim frm As New frmRptGLIncomeSumSet
        frm.Show(Me)
    End Sub

End Class
