' Holds one buyer's card for editing. The constructor loads the province list before any caller
' picks a value. Load makes sure oFileList exists and shows it in lvwFiles. The file buttons add
' or remove clFile entries in oFileList and then redraw the list. Row i of lvwFiles always stands
' for oFileList(i), so a selected list index is also a list index. OK and Cancel only set
' DialogResult and close, and the caller reads the controls and oFileList afterwards.
Imports System.Data.SqlClient
Imports System.IO
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' One buyer's card, as the buyers list (frmBuyers) fills it before showing it and saves it after
''' OK: name, address, contact details, since/last updated, inactive, notes, a picture and the
''' files kept with the buyer (oFileList, written to tblBuyersF by the list).
''' </summary>
Public Class frmBuyer
    ''' <summary>
    ''' AddFile adds to this list directly, so it must be set before AddFile is called, either by
    ''' the caller or by Load.
    ''' </summary>
    Friend oFileList As List(Of clFile)

    Public Sub New()
        InitializeComponent()
        'The list selects the stored province right after creating the card, so the provinces are
        'loaded here rather than on Load
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlCommand("SELECT strProvince FROM tblProvince ORDER BY strProvince", cn)
            Using dr As SqlDataReader = cmd.ExecuteReader()
                Do While dr.Read()
                    ' Each province is added as the raw value the reader returns.
                    cboProvince.Items.Add(dr.Item(0))
                Loop
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' A failure while closing is ignored, so it cannot replace an error already shown for
            ' the read.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub frmBuyer_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' A list the caller set before showing the form is kept; otherwise an empty one is
        ' started.
        If oFileList Is Nothing Then oFileList = New List(Of clFile)
        RefreshFiles()
    End Sub

    Private Sub RefreshFiles()
        ' The list is rebuilt from scratch so its order always matches oFileList, which
        ' btnFRemove_Click relies on.
        lvwFiles.Items.Clear()
        For Each xFile As clFile In oFileList
            lvwFiles.Items.Add(xFile.strFileName)
        Next
    End Sub

    Private Sub btnImage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnImage.Click
        Using dlg As New OpenFileDialog With {.Filter = "Images|*.jpg;*.jpeg;*.png;*.bmp;*.gif"}
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                ' The bytes are read into memory before the image is built, so the chosen file is
                ' not held open.
                pbImage.Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(dlg.FileName)))
                chkCustomImage.Checked = True
            End If
        End Using
    End Sub

    Private Sub btnFAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFAdd.Click
        Using dlg As New OpenFileDialog With {.Multiselect = True}
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                For Each strFile As String In dlg.FileNames
                    AddFile(strFile)
                Next
                RefreshFiles()
            End If
        End Using
    End Sub

    Friend Sub AddFile(ByVal PathAndName As String)
        Dim fi As New FileInfo(PathAndName)
        ' The file's full contents are kept in imgFile. strType is the extension upper-cased
        ' without its dot, so "report.pdf" gives "PDF" and a file with no extension gives "".
        ' strVendName takes the buyer name as typed at the moment of adding. CInt throws for a
        ' file longer than Integer.MaxValue bytes.
        oFileList.Add(New clFile With {.strVendName = txtBuyerName.Text, .strFileName = fi.Name, .dteModified = fi.LastWriteTime,
                                       .strType = fi.Extension.Replace(".", "").ToUpper(), .intSize = CInt(fi.Length),
                                       .strUserName = mSystemVariables.PL_oCurrentUser.UserName, .bitEnc = False, .imgFile = File.ReadAllBytes(PathAndName)})
    End Sub

    Private Sub btnFRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFRemove.Click
        If lvwFiles.SelectedIndices.Count = 0 Then Exit Sub
        ' Only the first selected file is removed, even when several are selected.
        oFileList.RemoveAt(lvwFiles.SelectedIndices(0))
        RefreshFiles()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
