' Collects the settings for a report: a date basis (document date or entry date), a start and
' finish date, and one or more document types that are turned into numeric codes in lstModule.
' Load sets default dates and may scale the fonts. The OK click checks the input and closes with
' DialogResult.OK, and the caller then reads lstModule. The ItemChecked handler keeps the "All"
' entry in step with the other items.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptOrigInvSet
    Public lstModule As New List(Of Int32)
    Public blnAllChecked As Boolean = False
    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Defaults are applied only when neither date option is set, so options set before the
        ' form is shown are kept.
        If optDocDate.Checked = False And optEntDate.Checked = False Then
            optEntDate.Checked = True
            dtpStart.Value = mSysVariables.dteCurrentYearBegan
            dtpFinish.Value = mSysVariables.dteSessionDate
        End If

        Dim x As Integer
        Using currentGraphics As Graphics = Me.CreateGraphics()
            x = CInt(currentGraphics.DpiX)
            Dim y As Integer
            y = CInt(currentGraphics.DpiY)
        End Using
        ' Only a horizontal DPI strictly between 100 and 125 triggers font scaling. For example,
        ' 120 qualifies, but 96 and 144 do not.
        If x > 100 And x < 125 Then
            Dim exclude As List(Of String) = New List(Of String)()
            Dim font As FontResize = New FontResize()
            FontResize.ChangeFontSize(Me, exclude)
        End If
    End Sub
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim i As Int32

        ' The list is rebuilt on each click, so an earlier click that failed validation does not
        ' leave duplicate codes.
        lstModule.Clear()

        ' A checked caption that matches none of these texts, such as "All", adds no code.
        For i = 0 To lvwDocumentType.CheckedItems.Count - 1
            If lvwDocumentType.CheckedItems.Item(i).Text = "Sales Invoice" Then
                lstModule.Add(1)
            ElseIf lvwDocumentType.CheckedItems.Item(i).Text = "Sales Order" Then
                lstModule.Add(2)
            ElseIf lvwDocumentType.CheckedItems.Item(i).Text = "Lay-By" Then
                lstModule.Add(13)
            ElseIf lvwDocumentType.CheckedItems.Item(i).Text = "Sales Quote" Then
                lstModule.Add(3)
            ElseIf lvwDocumentType.CheckedItems.Item(i).Text = "Credit Notes" Then
                lstModule.Add(7)
            ElseIf lvwDocumentType.CheckedItems.Item(i).Text = "Credit Request" Then
                lstModule.Add(8)
            End If
        Next
        If lstModule.Count = 0 Then
            MessageBox.Show("A Document Type hasn't been Selected.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' This compares full DateTime values, so the time of day counts as well as the date.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub lvwDocumentType_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwDocumentType.ItemChecked
        Try
            ' The handler is detached so that the Checked changes made below do not call it again.
            ' The Finally block reattaches it, even after Exit Try or an error.
            RemoveHandler lvwDocumentType.ItemChecked, AddressOf lvwDocumentType_ItemChecked

            If e.Item.Text = "All" Then
                For Each item As ListViewItem In lvwDocumentType.Items
                    item.Checked = e.Item.Checked
                Next
                Exit Try
            End If

            ' The list is declared as Object, so Add and Count are late-bound calls.
            Dim listArrangements As Object = New List(Of Integer)
            If lvwDocumentType.Items IsNot Nothing Then
                For Each li As ListViewItem In lvwDocumentType.Items
                    If Not li Is Nothing AndAlso li.Text <> "All" AndAlso li.Checked = False Then
                        listArrangements.Add(li.Index)
                    End If
                Next
            End If
            ' The item at index 6 is checked only when no item other than "All" is unchecked.
            lvwDocumentType.Items(6).Checked = False
            If listArrangements.Count = 0 Then
                lvwDocumentType.Items(6).Checked = True
            End If

        Catch
        Finally
            AddHandler lvwDocumentType.ItemChecked, AddressOf lvwDocumentType_ItemChecked

            Try
                ' The shared connection is closed here, and any error from closing it is ignored.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub
End Class
End Namespace
