' 001's work centres (frmManufactureWorkCentres, Manufacturing menu): a new centre with labour picked
' through frmManufacturePicker, and its labour rates after its code is changed, against a company
' database made by CreateDB on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' The "VBSqlServer" collection keeps these tests from running in parallel, because both
    ''' rewrite mSystemVariables.cn and MainForm.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class ManufactureWorkCentresTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub NewCentreIsSavedWithThePickedLabourAndItsRates()
            ' The single active WELD labour, with rates 150, 20 and 5, is the only row the picker
            ' will list.
            Dim strCompany As String = server.CreateCompany(
                "INSERT INTO tblManLabour (strLabCode, strDesc, decVariableHourly, decFixedSetup, decFixedBreakdown, bitInactive) VALUES ('WELD', 'Welder', 150, 20, 5, 0)")
            mSystemVariables.cn = New SqlConnection(strCompany)

            ' The centre dialog is filled, its labour picked in frmManufacturePicker, then OK.
            Using main As New frmMain
                mSystemVariables.MainForm = main
                Using frm As New frmManufactureWorkCentres
                    frm.Show()
                    ' The handler is called for the same centre dialog more than once. blnAsked
                    ' marks that its fields are filled and the picker requested, and blnSaved
                    ' marks that OK was pressed.
                    Dim blnAsked, blnSaved As Boolean
                    DialogPlay.Play(AddressOf frm.btnNew.PerformClick,
                        Function(dialog As Form)
                            Dim picker As frmManufacturePicker = TryCast(dialog, frmManufacturePicker)
                            Dim centre As frmManufactureWorkCentre = TryCast(dialog, frmManufactureWorkCentre)
                            ' Row 0 is the header, so Rows.Count > 1 means a labour row exists.
                            ' Ticking cell (1,0) picks WELD, and setting DialogResult closes the
                            ' modal picker.
                            If picker IsNot Nothing AndAlso picker.flxPicker.Rows.Count > 1 Then
                                picker.flxPicker(1, 0) = True
                                picker.DialogResult = DialogResult.OK
                            ElseIf centre Is Nothing OrElse blnSaved Then
                                Return picker IsNot Nothing
                            ElseIf Not blnAsked Then
                                blnAsked = True
                                centre.txtCode.Text = "WC1"
                                centre.txtDesc.Text = "Welding bay"
                                ' BeginInvoke queues the Add Labour click to run after this
                                ' handler returns, so the picker opens from the centre's own
                                ' message loop rather than inside this callback.
                                centre.BeginInvoke(New MethodInvoker(AddressOf centre.btnAddLab.PerformClick))
                            ElseIf centre.flxLabour.Rows.Count > 1 Then
                                blnSaved = True
                                centre.OK_Button.PerformClick()
                            End If
                            Return True
                        End Function)
                    Assert.Equal("WC1", frm.PickedCodeAdded)
                End Using
                mSystemVariables.MainForm = Nothing
            End Using

            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Using cmd As New SqlCommand("SELECT strDesc, bitInactive FROM tblManWorkCentre WHERE strWCCode = 'WC1'", cn), dr As SqlDataReader = cmd.ExecuteReader()
                    Assert.True(dr.Read())
                    Assert.Equal("Welding bay", CStr(dr(0)))
                    Assert.False(CBool(dr(1)))
                End Using
                Using cmd As New SqlCommand("SELECT strLabCode, decVariableHourly, decFixedSetup, decFixedBreakdown FROM tblManWorkCentreLab WHERE strWCCode = 'WC1'", cn), dr As SqlDataReader = cmd.ExecuteReader()
                    Assert.True(dr.Read())
                    ' The centre's labour row copies WELD's rates from tblManLabour. The second
                    ' Read must fail, which proves exactly one row was saved.
                    Assert.Equal("WELD|150|20|5", String.Format("{0}|{1:0.##}|{2:0.##}|{3:0.##}", dr(0), dr(1), dr(2), dr(3)))
                    Assert.False(dr.Read())
                End Using
            End Using
        End Sub

        <Fact>
        Public Sub RenamedCentreKeepsItsLabourRatesUnderTheNewCodeOnly()
            Dim strCompany As String = server.CreateCompany(
                "INSERT INTO tblManLabour (strLabCode, strDesc, decVariableHourly, decFixedSetup, decFixedBreakdown, bitInactive) VALUES ('WELD', 'Welder', 150, 20, 5, 0)")
            mSystemVariables.cn = New SqlConnection(strCompany)

            ' WC1 is added with the welder, then opened again and its code changed to WC2.
            Using main As New frmMain
                mSystemVariables.MainForm = main
                Using frm As New frmManufactureWorkCentres
                    frm.Show()
                    ' added holds the first centre dialog. Any other instance is taken to be the
                    ' edit dialog opened by btnEdit.
                    Dim added As frmManufactureWorkCentre = Nothing
                    Dim blnRenamed As Boolean
                    DialogPlay.Play(Sub()
                                        frm.btnNew.PerformClick()
                                        ' btnEdit runs only after btnNew returns, so its dialog
                                        ' comes later than the one stored in added.
                                        frm.btnEdit.PerformClick()
                                    End Sub,
                        Function(dialog As Form)
                            Dim picker As frmManufacturePicker = TryCast(dialog, frmManufacturePicker)
                            Dim centre As frmManufactureWorkCentre = TryCast(dialog, frmManufactureWorkCentre)
                            If picker IsNot Nothing AndAlso picker.flxPicker.Rows.Count > 1 Then
                                picker.flxPicker(1, 0) = True
                                picker.DialogResult = DialogResult.OK
                            ElseIf centre Is Nothing OrElse blnRenamed Then
                                Return picker IsNot Nothing
                            ElseIf added Is Nothing Then
                                added = centre
                                centre.txtCode.Text = "WC1"
                                centre.txtDesc.Text = "Welding bay"
                                centre.BeginInvoke(New MethodInvoker(AddressOf centre.btnAddLab.PerformClick))
                            ElseIf centre IsNot added Then
                                blnRenamed = True
                                centre.txtCode.Text = "WC2"
                                centre.OK_Button.PerformClick()
                            ElseIf centre.flxLabour.Rows.Count > 1 Then
                                centre.OK_Button.PerformClick()
                            End If
                            Return True
                        End Function)
                    ' blnRenamed proves the edit dialog appeared and was saved.
                    Assert.True(blnRenamed)
                End Using
                mSystemVariables.MainForm = Nothing
            End Using

            Using cn As New SqlConnection(strCompany)
                cn.Open()
                ' The whole table must hold one row, under WC2 with WELD. This shows the rates
                ' moved to the new code and nothing was left under WC1 or duplicated.
                Using cmd As New SqlCommand("SELECT COUNT(*), MIN(strWCCode), MIN(strLabCode) FROM tblManWorkCentreLab", cn), dr As SqlDataReader = cmd.ExecuteReader()
                    Assert.True(dr.Read())
                    Assert.Equal("1|WC2|WELD", String.Format("{0}|{1}|{2}", dr(0), dr(1), dr(2)))
                End Using
            End Using
        End Sub

    End Class

End Namespace
