' Fills five depreciation-method combo boxes from the active methods, with a "- None -" entry on
' top, and preselects each box from the matching code of the selected asset type. A custom total
' summary on the depreciation history grid adds up each of the five other-value columns and adds
' the opening accumulated depreciation entered for that column. The depreciationAmount field holds
' the running sum between the summary's Start, Calculate and Finalize steps. Editing any of the
' five opening amounts calls RefreshHistory.
Option Strict Off
Option Explicit On

Imports Palladium.DAL
Imports Palladium.ViewModels
Imports Palladium.Controls
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API
Imports DevExpress.XtraRichEdit.API.Native
Imports GrapeCity.ActiveReports
Imports System.Runtime.CompilerServices
Imports DevExpress.Xpf
Imports System.Linq
Imports DevExpress.Utils.Drawing

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucAsset
    Inherits System.Windows.Controls.UserControl
    Implements System.Windows.Markup.IComponentConnector

    ''' <summary>
    ''' intUpdateOnly chooses which boxes get a new item list: 0 binds all five, and 1 to 5 binds
    ''' only that box. The preselection step still sets all five boxes, so with 3 only
    ''' cboMethodOther3 is rebound but cboMethodOther1 to 5 all get new selected values.
    ''' </summary>
    Private Sub LoadDepreciationMethods(Optional ByVal intUpdateOnly As Integer = 0)
        Try


            Dim tcrit As New DepreciationMethod
            ' Only methods not marked inactive are offered.
            tcrit.bitInactive = False
            Dim DepreciationMethods As List(Of DepreciationMethod) = dal.DepreciationMethods_Search(tcrit)
            Dim tmpM As New DepreciationMethod
            tmpM.strDescription = "- None -"
            tmpM.strCode = ""
            ' The placeholder goes at index 0 with an empty code, which the fallback at
            ' SelectedIndex = 0 relies on. All five boxes share this one list instance.
            DepreciationMethods.Insert(0, tmpM)

            If intUpdateOnly = 0 Or intUpdateOnly = 1 Then
                cboMethodOther1.ItemsSource = DepreciationMethods
                cboMethodOther1.DisplayMemberPath = "strDescription"
                cboMethodOther1.SelectedValuePath = "strCode"
            End If
            If intUpdateOnly = 0 Or intUpdateOnly = 2 Then
                cboMethodOther2.ItemsSource = DepreciationMethods
                cboMethodOther2.DisplayMemberPath = "strDescription"
                cboMethodOther2.SelectedValuePath = "strCode"
            End If
            If intUpdateOnly = 0 Or intUpdateOnly = 3 Then
                cboMethodOther3.ItemsSource = DepreciationMethods
                cboMethodOther3.DisplayMemberPath = "strDescription"
                cboMethodOther3.SelectedValuePath = "strCode"
            End If
            If intUpdateOnly = 0 Or intUpdateOnly = 4 Then
                cboMethodOther4.ItemsSource = DepreciationMethods
                cboMethodOther4.DisplayMemberPath = "strDescription"
                cboMethodOther4.SelectedValuePath = "strCode"
            End If
            If intUpdateOnly = 0 Or intUpdateOnly = 5 Then
                cboMethodOther5.ItemsSource = DepreciationMethods
                cboMethodOther5.DisplayMemberPath = "strDescription"
                cboMethodOther5.SelectedValuePath = "strCode"
            End If

            ' With no asset type selected, the current selections in the five boxes are left as
            ' they are.
            If cboAssetTypes.SelectedIndex > -1 Then
                Dim tcritA As New AssetType
                tcritA.bitInactive = False
                ' The search uses the selected code, and only the first match's five depreciation
                ' codes are used below.
                tcritA.strCode = CStr(cboAssetTypes.SelectedValue)
                Dim AssetTypes As List(Of AssetType) = dal.AssetTypes_Search(tcritA)
                If AssetTypes.Count > 0 Then
                    cboMethodOther1.SelectedValue = AssetTypes(0).strDepreciationCode1
                    cboMethodOther2.SelectedValue = AssetTypes(0).strDepreciationCode2
                    cboMethodOther3.SelectedValue = AssetTypes(0).strDepreciationCode3
                    cboMethodOther4.SelectedValue = AssetTypes(0).strDepreciationCode4
                    cboMethodOther5.SelectedValue = AssetTypes(0).strDepreciationCode5
                Else
                    ' If no active asset type matches the code, all five boxes fall back to the "-
                    ' None -" entry.
                    cboMethodOther1.SelectedIndex = 0
                    cboMethodOther2.SelectedIndex = 0
                    cboMethodOther3.SelectedIndex = 0
                    cboMethodOther4.SelectedIndex = 0
                    cboMethodOther5.SelectedIndex = 0
                End If
            End If
        Catch ex As Exception
            ' Any failure while loading or selecting is shown in the error dialog and is not
            ' passed on to the caller.
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    ''' <summary>
    ''' Only total summaries are handled, and depreciationAmount is shared across calls. Each
    ''' summary item therefore needs its Start, Calculate and Finalize steps to run in turn without
    ''' mixing with another item's steps.
    ''' </summary>
    Private Sub dgDeprecationHist_CustomSummary(sender As Object, e As DevExpress.Data.CustomSummaryEventArgs) Handles dgDeprecationHist.CustomSummary
        If e.IsTotalSummary Then
            If e.SummaryProcess = DevExpress.Data.CustomSummaryProcess.Start Then
                ' Resetting here keeps one column's sum out of the next column's total.
                depreciationAmount = 0
            End If
            If e.SummaryProcess = DevExpress.Data.CustomSummaryProcess.Calculate Then
                ' The summary item's field name picks which of the five values of the row is
                ' added. A field name outside decOtherValue1 to 5 adds nothing.
                If CType(e.Item, DevExpress.Xpf.Grid.GridSummaryItem).FieldName = "decOtherValue1" Then
                    depreciationAmount += TryCast(e.Row, DepreciationHistory).decOtherValue1
                ElseIf CType(e.Item, DevExpress.Xpf.Grid.GridSummaryItem).FieldName = "decOtherValue2" Then
                    depreciationAmount += TryCast(e.Row, DepreciationHistory).decOtherValue2
                ElseIf CType(e.Item, DevExpress.Xpf.Grid.GridSummaryItem).FieldName = "decOtherValue3" Then
                    depreciationAmount += TryCast(e.Row, DepreciationHistory).decOtherValue3
                ElseIf CType(e.Item, DevExpress.Xpf.Grid.GridSummaryItem).FieldName = "decOtherValue4" Then
                    depreciationAmount += TryCast(e.Row, DepreciationHistory).decOtherValue4
                ElseIf CType(e.Item, DevExpress.Xpf.Grid.GridSummaryItem).FieldName = "decOtherValue5" Then
                    depreciationAmount += TryCast(e.Row, DepreciationHistory).decOtherValue5
                End If
            End If
            If e.SummaryProcess = DevExpress.Data.CustomSummaryProcess.Finalize Then
                If CType(e.Item, DevExpress.Xpf.Grid.GridSummaryItem).FieldName = "decOtherValue1" Then
                    ' The column's row sum plus its own opening amount gives the total. For
                    ' example, rows of 100 and 250 in decOtherValue1 with an opening amount of
                    ' 1000 give 1350.
                    e.TotalValue = depreciationAmount + CDbl(nudOpeningAccumulatedDepreciation1.EditValue)
                ElseIf CType(e.Item, DevExpress.Xpf.Grid.GridSummaryItem).FieldName = "decOtherValue2" Then
                    e.TotalValue = depreciationAmount + CDbl(nudOpeningAccumulatedDepreciation2.EditValue)
                ElseIf CType(e.Item, DevExpress.Xpf.Grid.GridSummaryItem).FieldName = "decOtherValue3" Then
                    e.TotalValue = depreciationAmount + CDbl(nudOpeningAccumulatedDepreciation3.EditValue)
                ElseIf CType(e.Item, DevExpress.Xpf.Grid.GridSummaryItem).FieldName = "decOtherValue4" Then
                    e.TotalValue = depreciationAmount + CDbl(nudOpeningAccumulatedDepreciation4.EditValue)
                ElseIf CType(e.Item, DevExpress.Xpf.Grid.GridSummaryItem).FieldName = "decOtherValue5" Then
                    e.TotalValue = depreciationAmount + CDbl(nudOpeningAccumulatedDepreciation5.EditValue)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' This one handler serves all five opening-amount editors, because the Finalize step reads
    ''' those editors when it builds the totals.
    ''' </summary>
    Private Sub nudOpeningAccumulatedDepreciation1_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs) Handles nudOpeningAccumulatedDepreciation1.EditValueChanged, nudOpeningAccumulatedDepreciation2.EditValueChanged, nudOpeningAccumulatedDepreciation3.EditValueChanged, nudOpeningAccumulatedDepreciation4.EditValueChanged, nudOpeningAccumulatedDepreciation5.EditValueChanged
        RefreshHistory()
    End Sub
End Class
End Namespace
