' 001's buyers list (frmBuyers) with its card (frmBuyer): a new buyer with a file kept with it, then
' edited, against a company database made by CreateDB on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Windows.Forms
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' Adds a buyer through its card with a file attached, edits the same buyer, and then checks
    ''' the saved rows straight from the database. The card is modal, so btnNew and btnEdit do not
    ''' return until it closes. A Windows Forms timer, ticking on the UI thread during the modal
    ''' loop, fills in and confirms whichever card is open. An empty name box marks the New card;
    ''' otherwise the card is the Edit card. The province the Edit card shows is captured in a
    ''' closure and asserted once the forms are gone.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class BuyersTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub NewBuyerIsSavedWithItsFileAndKeepsItsProvinceWhenEdited()
            ' Two provinces are inserted so the combo has more than one choice and the selection
            ' below means something.
            Dim strCompany As String = server.CreateCompany(
                "INSERT INTO tblProvince (strProvince) VALUES ('Gauteng'), ('KwaZulu-Natal')")
            mSystemVariables.cn = New SqlConnection(strCompany)
            mSystemVariables.oCurrencyFormat = New clCurrencyFormat
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Admin"}
            ' The text written is 17 characters; WriteAllText writes it as UTF-8 without a byte
            ' order mark, which gives the 17 bytes expected in intSize.
            Dim strFile As String = Path.Combine(Path.GetTempPath(), "h39-buyer-terms.txt")
            File.WriteAllText(strFile, "Terms of purchase")

            ' The card is modal: a timer plays the user on it, once for New and once for Edit.
            Dim strEditProvince As String = Nothing
            ' At 200 ms the timer can tick several times while no card is open, and the guard
            ' below ignores those ticks.
            Using main As New frmMain, player As New Timer With {.Interval = 200}
                mSystemVariables.MainForm = main
                AddHandler player.Tick,
                    Sub()
                        Dim card As frmBuyer = Application.OpenForms.OfType(Of frmBuyer)().FirstOrDefault()
                        ' Ticks that come before a card is shown, or after it has closed, do
                        ' nothing.
                        If card Is Nothing OrElse Not card.Visible Then Return
                        If card.txtBuyerName.Text = "" Then
                            card.txtBuyerName.Text = "Jane Buyer"
                            card.TextBox4.Text = "Durban"
                            card.cboProvince.SelectedItem = "KwaZulu-Natal"
                            card.AddFile(strFile)
                        Else
                            ' Read before the city changes, to show that the province saved by New
                            ' is loaded back into the Edit card.
                            strEditProvince = card.cboProvince.Text
                            card.TextBox4.Text = "Pinetown"
                        End If
                        ' OK closes the modal card, which lets the pending PerformClick return.
                        card.OK_Button.PerformClick()
                    End Sub
                player.Start()

                Try
                    Using frm As New frmBuyers
                        frm.Show()
                        frm.btnNew.PerformClick()
                        ' After New, the list must hold exactly this one buyer.
                        Assert.Equal({"Jane Buyer"}, frm.lvwBuyers.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray())
                        ' A row is selected so that Edit has a buyer to open.
                        frm.lvwBuyers.Items(0).Selected = True
                        frm.btnEdit.PerformClick()
                    End Using
                Finally
                    ' The temp file is deleted even if an assertion inside fails.
                    File.Delete(strFile)
                End Try
                mSystemVariables.MainForm = Nothing
            End Using

            ' The province captured by the timer is asserted here, after the card and list are
            ' disposed.
            Assert.Equal("KwaZulu-Natal", strEditProvince)
            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Using cmd As New SqlCommand("SELECT strCity, strProvince FROM tblBuyers WHERE strBuyerName = 'Jane Buyer'", cn), dr As SqlDataReader = cmd.ExecuteReader()
                    Assert.True(dr.Read())
                    ' The city comes from the edit and the province from the first save.
                    Assert.Equal("Pinetown|KwaZulu-Natal", dr(0) & "|" & dr(1))
                End Using
                Using cmd As New SqlCommand("SELECT strFileName, strType, intSize FROM tblBuyersF WHERE strBuyerName = 'Jane Buyer'", cn), dr As SqlDataReader = cmd.ExecuteReader()
                    Assert.True(dr.Read())
                    ' Expects the name without a path, the type in upper case taken from the
                    ' extension, and the byte size; the next line requires exactly one stored
                    ' file.
                    Assert.Equal("h39-buyer-terms.txt|TXT|17", dr(0) & "|" & dr(1) & "|" & dr(2))
                    Assert.False(dr.Read())
                End Using
            End Using
        End Sub

    End Class

End Namespace
