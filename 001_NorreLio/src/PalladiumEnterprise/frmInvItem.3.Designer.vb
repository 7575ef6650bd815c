Namespace NorreLio.PalladiumEnterprise
Partial Class frmInvItem
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.




    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Me.GalleryChangeTableStyleItem1.ModifyItemLink = Nothing
        Me.GalleryChangeTableStyleItem1.Name = "GalleryChangeTableStyleItem1"
        Me.GalleryChangeTableStyleItem1.NewItemLink = Nothing
        Me.GalleryChangeTableStyleItem1.PopupGallery = Nothing
        Me.ChangeTableBorderLineStyleItem1.Edit = Me.RepositoryItemBorderLineStyle1
        Me.ChangeTableBorderLineStyleItem1.EditWidth = 130
        Me.ChangeTableBorderLineStyleItem1.Id = 126
        Me.ChangeTableBorderLineStyleItem1.Name = "ChangeTableBorderLineStyleItem1"
        Me.RepositoryItemBorderLineStyle1.AutoHeight = False
        Me.RepositoryItemBorderLineStyle1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemBorderLineStyle1.Control = Me.txtExtendedDesc
        Me.RepositoryItemBorderLineStyle1.Name = "RepositoryItemBorderLineStyle1"
        Me.ChangeTableBorderLineWeightItem1.Edit = Me.RepositoryItemBorderLineWeight1
        Me.ChangeTableBorderLineWeightItem1.EditValue = 20
        Me.ChangeTableBorderLineWeightItem1.EditWidth = 130
        Me.ChangeTableBorderLineWeightItem1.Id = 127
        Me.ChangeTableBorderLineWeightItem1.Name = "ChangeTableBorderLineWeightItem1"
        Me.RepositoryItemBorderLineWeight1.AutoHeight = False
        Me.RepositoryItemBorderLineWeight1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemBorderLineWeight1.Control = Me.txtExtendedDesc
        Me.RepositoryItemBorderLineWeight1.Name = "RepositoryItemBorderLineWeight1"
        Me.ChangeTableBorderColorItem1.Id = 128
        Me.ChangeTableBorderColorItem1.Name = "ChangeTableBorderColorItem1"
        Me.ChangeTableBordersItem1.Id = 129
        Me.ChangeTableBordersItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleTableCellsBottomBorderItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleTableCellsTopBorderItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleTableCellsLeftBorderItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleTableCellsRightBorderItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ResetTableCellsAllBordersItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleTableCellsAllBordersItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleTableCellsOutsideBorderItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleTableCellsInsideBorderItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleTableCellsInsideHorizontalBorderItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleTableCellsInsideVerticalBorderItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleShowTableGridLinesItem1)})
        Me.ChangeTableBordersItem1.Name = "ChangeTableBordersItem1"
        Me.ToggleTableCellsBottomBorderItem1.Id = 130
        Me.ToggleTableCellsBottomBorderItem1.Name = "ToggleTableCellsBottomBorderItem1"
        Me.ToggleTableCellsTopBorderItem1.Id = 131
        Me.ToggleTableCellsTopBorderItem1.Name = "ToggleTableCellsTopBorderItem1"
        Me.ToggleTableCellsLeftBorderItem1.Id = 132
        Me.ToggleTableCellsLeftBorderItem1.Name = "ToggleTableCellsLeftBorderItem1"
        Me.ToggleTableCellsRightBorderItem1.Id = 133
        Me.ToggleTableCellsRightBorderItem1.Name = "ToggleTableCellsRightBorderItem1"
        Me.ResetTableCellsAllBordersItem1.Id = 134
        Me.ResetTableCellsAllBordersItem1.Name = "ResetTableCellsAllBordersItem1"
        Me.ToggleTableCellsAllBordersItem1.Id = 135
        Me.ToggleTableCellsAllBordersItem1.Name = "ToggleTableCellsAllBordersItem1"
        Me.ToggleTableCellsOutsideBorderItem1.Id = 136
        Me.ToggleTableCellsOutsideBorderItem1.Name = "ToggleTableCellsOutsideBorderItem1"
        Me.ToggleTableCellsInsideBorderItem1.Id = 137
        Me.ToggleTableCellsInsideBorderItem1.Name = "ToggleTableCellsInsideBorderItem1"
        Me.ToggleTableCellsInsideHorizontalBorderItem1.Id = 138
        Me.ToggleTableCellsInsideHorizontalBorderItem1.Name = "ToggleTableCellsInsideHorizontalBorderItem1"
        Me.ToggleTableCellsInsideVerticalBorderItem1.Id = 139
        Me.ToggleTableCellsInsideVerticalBorderItem1.Name = "ToggleTableCellsInsideVerticalBorderItem1"
        Me.ToggleShowTableGridLinesItem1.Id = 140
        Me.ToggleShowTableGridLinesItem1.Name = "ToggleShowTableGridLinesItem1"
        Me.ChangeTableCellsShadingItem1.Id = 141
        Me.ChangeTableCellsShadingItem1.Name = "ChangeTableCellsShadingItem1"
        Me.SelectTableElementsItem1.Id = 142
        Me.SelectTableElementsItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.SelectTableCellItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SelectTableColumnItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SelectTableRowItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SelectTableItem1)})
        Me.SelectTableElementsItem1.Name = "SelectTableElementsItem1"
        Me.SelectTableCellItem1.Id = 143
        Me.SelectTableCellItem1.Name = "SelectTableCellItem1"
        Me.SelectTableColumnItem1.Id = 144
        Me.SelectTableColumnItem1.Name = "SelectTableColumnItem1"
        Me.SelectTableRowItem1.Id = 145
        Me.SelectTableRowItem1.Name = "SelectTableRowItem1"
        Me.SelectTableItem1.Id = 146
        Me.SelectTableItem1.Name = "SelectTableItem1"
        Me.ShowTablePropertiesFormItem1.Id = 147
        Me.ShowTablePropertiesFormItem1.Name = "ShowTablePropertiesFormItem1"
        Me.DeleteTableElementsItem1.Id = 148
        Me.DeleteTableElementsItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.ShowDeleteTableCellsFormItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.DeleteTableColumnsItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.DeleteTableRowsItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.DeleteTableItem1)})
        Me.DeleteTableElementsItem1.Name = "DeleteTableElementsItem1"
        Me.ShowDeleteTableCellsFormItem1.Id = 149
        Me.ShowDeleteTableCellsFormItem1.Name = "ShowDeleteTableCellsFormItem1"
        Me.DeleteTableColumnsItem1.Id = 150
        Me.DeleteTableColumnsItem1.Name = "DeleteTableColumnsItem1"
        Me.DeleteTableRowsItem1.Id = 151
        Me.DeleteTableRowsItem1.Name = "DeleteTableRowsItem1"
        Me.DeleteTableItem1.Id = 152
        Me.DeleteTableItem1.Name = "DeleteTableItem1"
        Me.InsertTableRowAboveItem1.Id = 153
        Me.InsertTableRowAboveItem1.Name = "InsertTableRowAboveItem1"
        Me.InsertTableRowBelowItem1.Id = 154
        Me.InsertTableRowBelowItem1.Name = "InsertTableRowBelowItem1"
        Me.InsertTableColumnToLeftItem1.Id = 155
        Me.InsertTableColumnToLeftItem1.Name = "InsertTableColumnToLeftItem1"
        Me.InsertTableColumnToRightItem1.Id = 156
        Me.InsertTableColumnToRightItem1.Name = "InsertTableColumnToRightItem1"
        Me.ShowInsertTableCellsFormItem1.Id = 157
        Me.ShowInsertTableCellsFormItem1.Name = "ShowInsertTableCellsFormItem1"
        Me.MergeTableCellsItem1.Id = 158
        Me.MergeTableCellsItem1.Name = "MergeTableCellsItem1"
        Me.ShowSplitTableCellsForm1.Id = 159
        Me.ShowSplitTableCellsForm1.Name = "ShowSplitTableCellsForm1"
        Me.SplitTableItem1.Id = 160
        Me.SplitTableItem1.Name = "SplitTableItem1"
        Me.ToggleTableAutoFitItem1.Id = 161
        Me.ToggleTableAutoFitItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleTableAutoFitContentsItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleTableAutoFitWindowItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleTableFixedColumnWidthItem1)})
        Me.ToggleTableAutoFitItem1.Name = "ToggleTableAutoFitItem1"
        Me.ToggleTableAutoFitContentsItem1.Id = 162
        Me.ToggleTableAutoFitContentsItem1.Name = "ToggleTableAutoFitContentsItem1"
        Me.ToggleTableAutoFitWindowItem1.Id = 163
        Me.ToggleTableAutoFitWindowItem1.Name = "ToggleTableAutoFitWindowItem1"
        Me.ToggleTableFixedColumnWidthItem1.Id = 164
        Me.ToggleTableFixedColumnWidthItem1.Name = "ToggleTableFixedColumnWidthItem1"
        Me.ToggleTableCellsTopLeftAlignmentItem1.Id = 165
        Me.ToggleTableCellsTopLeftAlignmentItem1.Name = "ToggleTableCellsTopLeftAlignmentItem1"
        Me.ToggleTableCellsMiddleLeftAlignmentItem1.Id = 166
        Me.ToggleTableCellsMiddleLeftAlignmentItem1.Name = "ToggleTableCellsMiddleLeftAlignmentItem1"
        Me.ToggleTableCellsBottomLeftAlignmentItem1.Id = 167
        Me.ToggleTableCellsBottomLeftAlignmentItem1.Name = "ToggleTableCellsBottomLeftAlignmentItem1"
        Me.ToggleTableCellsTopCenterAlignmentItem1.Id = 168
        Me.ToggleTableCellsTopCenterAlignmentItem1.Name = "ToggleTableCellsTopCenterAlignmentItem1"
        Me.ToggleTableCellsMiddleCenterAlignmentItem1.Id = 169
        Me.ToggleTableCellsMiddleCenterAlignmentItem1.Name = "ToggleTableCellsMiddleCenterAlignmentItem1"
        Me.ToggleTableCellsBottomCenterAlignmentItem1.Id = 170
        Me.ToggleTableCellsBottomCenterAlignmentItem1.Name = "ToggleTableCellsBottomCenterAlignmentItem1"
        Me.ToggleTableCellsTopRightAlignmentItem1.Id = 171
        Me.ToggleTableCellsTopRightAlignmentItem1.Name = "ToggleTableCellsTopRightAlignmentItem1"
        Me.ToggleTableCellsMiddleRightAlignmentItem1.Id = 172
        Me.ToggleTableCellsMiddleRightAlignmentItem1.Name = "ToggleTableCellsMiddleRightAlignmentItem1"
        Me.ToggleTableCellsBottomRightAlignmentItem1.Id = 173
        Me.ToggleTableCellsBottomRightAlignmentItem1.Name = "ToggleTableCellsBottomRightAlignmentItem1"
        Me.ShowTableOptionsFormItem1.Id = 174
        Me.ShowTableOptionsFormItem1.Name = "ShowTableOptionsFormItem1"
        Me.CheckSpellingItem1.Id = 175
        Me.CheckSpellingItem1.Name = "CheckSpellingItem1"
        Me.ChangeLanguageItem1.Id = 176
        Me.ChangeLanguageItem1.Name = "ChangeLanguageItem1"
        Me.ProtectDocumentItem1.Id = 177
        Me.ProtectDocumentItem1.Name = "ProtectDocumentItem1"
        Me.ChangeRangeEditingPermissionsItem1.Id = 178
        Me.ChangeRangeEditingPermissionsItem1.Name = "ChangeRangeEditingPermissionsItem1"
        Me.UnprotectDocumentItem1.Id = 179
        Me.UnprotectDocumentItem1.Name = "UnprotectDocumentItem1"
        Me.ChangeCommentItem1.Id = 180
        Me.ChangeCommentItem1.Name = "ChangeCommentItem1"
        Me.ReviewersItem1.Id = 181
        Me.ReviewersItem1.Name = "ReviewersItem1"
        Me.ReviewingPaneItem1.Id = 182
        Me.ReviewingPaneItem1.Name = "ReviewingPaneItem1"
        Me.InsertTableOfContentsItem1.Id = 183
        Me.InsertTableOfContentsItem1.Name = "InsertTableOfContentsItem1"
        Me.UpdateTableOfContentsItem1.Id = 184
        Me.UpdateTableOfContentsItem1.Name = "UpdateTableOfContentsItem1"
        Me.AddParagraphsToTableOfContentItem1.Id = 185
        Me.AddParagraphsToTableOfContentItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.SetParagraphHeadingLevelItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SetParagraphHeadingLevelItem2), New DevExpress.XtraBars.LinkPersistInfo(Me.SetParagraphHeadingLevelItem3), New DevExpress.XtraBars.LinkPersistInfo(Me.SetParagraphHeadingLevelItem4), New DevExpress.XtraBars.LinkPersistInfo(Me.SetParagraphHeadingLevelItem5), New DevExpress.XtraBars.LinkPersistInfo(Me.SetParagraphHeadingLevelItem6), New DevExpress.XtraBars.LinkPersistInfo(Me.SetParagraphHeadingLevelItem7), New DevExpress.XtraBars.LinkPersistInfo(Me.SetParagraphHeadingLevelItem8), New DevExpress.XtraBars.LinkPersistInfo(Me.SetParagraphHeadingLevelItem9), New DevExpress.XtraBars.LinkPersistInfo(Me.SetParagraphHeadingLevelItem10)})
        Me.AddParagraphsToTableOfContentItem1.Name = "AddParagraphsToTableOfContentItem1"
        Me.SetParagraphHeadingLevelItem1.Id = 186
        Me.SetParagraphHeadingLevelItem1.Name = "SetParagraphHeadingLevelItem1"
        Me.SetParagraphHeadingLevelItem1.OutlineLevel = 0
        Me.SetParagraphHeadingLevelItem2.Id = 187
        Me.SetParagraphHeadingLevelItem2.Name = "SetParagraphHeadingLevelItem2"
        Me.SetParagraphHeadingLevelItem2.OutlineLevel = 1
        Me.SetParagraphHeadingLevelItem3.Id = 188
        Me.SetParagraphHeadingLevelItem3.Name = "SetParagraphHeadingLevelItem3"
        Me.SetParagraphHeadingLevelItem3.OutlineLevel = 2
        Me.SetParagraphHeadingLevelItem4.Id = 189
        Me.SetParagraphHeadingLevelItem4.Name = "SetParagraphHeadingLevelItem4"
        Me.SetParagraphHeadingLevelItem4.OutlineLevel = 3
        Me.SetParagraphHeadingLevelItem5.Id = 190
        Me.SetParagraphHeadingLevelItem5.Name = "SetParagraphHeadingLevelItem5"
        Me.SetParagraphHeadingLevelItem5.OutlineLevel = 4
        Me.SetParagraphHeadingLevelItem6.Id = 191
        Me.SetParagraphHeadingLevelItem6.Name = "SetParagraphHeadingLevelItem6"
        Me.SetParagraphHeadingLevelItem6.OutlineLevel = 5
        Me.SetParagraphHeadingLevelItem7.Id = 192
        Me.SetParagraphHeadingLevelItem7.Name = "SetParagraphHeadingLevelItem7"
        Me.SetParagraphHeadingLevelItem7.OutlineLevel = 6
        Me.SetParagraphHeadingLevelItem8.Id = 193
        Me.SetParagraphHeadingLevelItem8.Name = "SetParagraphHeadingLevelItem8"
        Me.SetParagraphHeadingLevelItem8.OutlineLevel = 7
        Me.SetParagraphHeadingLevelItem9.Id = 194
        Me.SetParagraphHeadingLevelItem9.Name = "SetParagraphHeadingLevelItem9"
        Me.SetParagraphHeadingLevelItem9.OutlineLevel = 8
        Me.SetParagraphHeadingLevelItem10.Id = 195
        Me.SetParagraphHeadingLevelItem10.Name = "SetParagraphHeadingLevelItem10"
        Me.SetParagraphHeadingLevelItem10.OutlineLevel = 9
        Me.InsertCaptionPlaceholderItem1.Id = 196
        Me.InsertCaptionPlaceholderItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.InsertFiguresCaptionItems1), New DevExpress.XtraBars.LinkPersistInfo(Me.InsertTablesCaptionItems1), New DevExpress.XtraBars.LinkPersistInfo(Me.InsertEquationsCaptionItems1)})
        Me.InsertCaptionPlaceholderItem1.Name = "InsertCaptionPlaceholderItem1"
        Me.InsertFiguresCaptionItems1.Id = 197
        Me.InsertFiguresCaptionItems1.Name = "InsertFiguresCaptionItems1"
        Me.InsertTablesCaptionItems1.Id = 198
        Me.InsertTablesCaptionItems1.Name = "InsertTablesCaptionItems1"
        Me.InsertEquationsCaptionItems1.Id = 199
        Me.InsertEquationsCaptionItems1.Name = "InsertEquationsCaptionItems1"
        Me.InsertTableOfFiguresPlaceholderItem1.Id = 200
        Me.InsertTableOfFiguresPlaceholderItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.InsertTableOfFiguresItems1), New DevExpress.XtraBars.LinkPersistInfo(Me.InsertTableOfTablesItems1), New DevExpress.XtraBars.LinkPersistInfo(Me.InsertTableOfEquationsItems1)})
        Me.InsertTableOfFiguresPlaceholderItem1.Name = "InsertTableOfFiguresPlaceholderItem1"
        Me.InsertTableOfFiguresItems1.Id = 201
        Me.InsertTableOfFiguresItems1.Name = "InsertTableOfFiguresItems1"
        Me.InsertTableOfTablesItems1.Id = 202
        Me.InsertTableOfTablesItems1.Name = "InsertTableOfTablesItems1"
        Me.InsertTableOfEquationsItems1.Id = 203
        Me.InsertTableOfEquationsItems1.Name = "InsertTableOfEquationsItems1"
        Me.UpdateTableOfFiguresItem1.Id = 204
        Me.UpdateTableOfFiguresItem1.Name = "UpdateTableOfFiguresItem1"
        Me.ChangeFloatingObjectFillColorItem1.Id = 205
        Me.ChangeFloatingObjectFillColorItem1.Name = "ChangeFloatingObjectFillColorItem1"
        Me.ChangeFloatingObjectOutlineColorItem1.Id = 206
        Me.ChangeFloatingObjectOutlineColorItem1.Name = "ChangeFloatingObjectOutlineColorItem1"
        Me.ChangeFloatingObjectOutlineWeightItem1.Edit = Me.RepositoryItemFloatingObjectOutlineWeight1
        Me.ChangeFloatingObjectOutlineWeightItem1.EditValue = 20
        Me.ChangeFloatingObjectOutlineWeightItem1.Id = 207
        Me.ChangeFloatingObjectOutlineWeightItem1.Name = "ChangeFloatingObjectOutlineWeightItem1"
        Me.RepositoryItemFloatingObjectOutlineWeight1.AutoHeight = False
        Me.RepositoryItemFloatingObjectOutlineWeight1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemFloatingObjectOutlineWeight1.Control = Me.txtExtendedDesc
        Me.RepositoryItemFloatingObjectOutlineWeight1.Name = "RepositoryItemFloatingObjectOutlineWeight1"
        Me.ChangeFloatingObjectTextWrapTypeItem1.Id = 208
        Me.ChangeFloatingObjectTextWrapTypeItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.SetFloatingObjectSquareTextWrapTypeItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SetFloatingObjectTightTextWrapTypeItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SetFloatingObjectThroughTextWrapTypeItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SetFloatingObjectTopAndBottomTextWrapTypeItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SetFloatingObjectBehindTextWrapTypeItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SetFloatingObjectInFrontOfTextWrapTypeItem1)})
        Me.ChangeFloatingObjectTextWrapTypeItem1.Name = "ChangeFloatingObjectTextWrapTypeItem1"
        Me.SetFloatingObjectSquareTextWrapTypeItem1.Id = 209
        Me.SetFloatingObjectSquareTextWrapTypeItem1.Name = "SetFloatingObjectSquareTextWrapTypeItem1"
        Me.SetFloatingObjectTightTextWrapTypeItem1.Id = 210
        Me.SetFloatingObjectTightTextWrapTypeItem1.Name = "SetFloatingObjectTightTextWrapTypeItem1"
        Me.SetFloatingObjectThroughTextWrapTypeItem1.Id = 211
        Me.SetFloatingObjectThroughTextWrapTypeItem1.Name = "SetFloatingObjectThroughTextWrapTypeItem1"
        Me.SetFloatingObjectTopAndBottomTextWrapTypeItem1.Id = 212
        Me.SetFloatingObjectTopAndBottomTextWrapTypeItem1.Name = "SetFloatingObjectTopAndBottomTextWrapTypeItem1"
        Me.SetFloatingObjectBehindTextWrapTypeItem1.Id = 213
        Me.SetFloatingObjectBehindTextWrapTypeItem1.Name = "SetFloatingObjectBehindTextWrapTypeItem1"
        Me.SetFloatingObjectInFrontOfTextWrapTypeItem1.Id = 214
        Me.SetFloatingObjectInFrontOfTextWrapTypeItem1.Name = "SetFloatingObjectInFrontOfTextWrapTypeItem1"
        Me.ChangeFloatingObjectAlignmentItem1.Id = 215
        Me.ChangeFloatingObjectAlignmentItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.SetFloatingObjectTopLeftAlignmentItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SetFloatingObjectTopCenterAlignmentItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SetFloatingObjectTopRightAlignmentItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SetFloatingObjectMiddleLeftAlignmentItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SetFloatingObjectMiddleCenterAlignmentItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SetFloatingObjectMiddleRightAlignmentItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SetFloatingObjectBottomLeftAlignmentItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SetFloatingObjectBottomCenterAlignmentItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SetFloatingObjectBottomRightAlignmentItem1)})
        Me.ChangeFloatingObjectAlignmentItem1.Name = "ChangeFloatingObjectAlignmentItem1"
        Me.SetFloatingObjectTopLeftAlignmentItem1.Id = 216
        Me.SetFloatingObjectTopLeftAlignmentItem1.Name = "SetFloatingObjectTopLeftAlignmentItem1"
        Me.SetFloatingObjectTopCenterAlignmentItem1.Id = 217
        Me.SetFloatingObjectTopCenterAlignmentItem1.Name = "SetFloatingObjectTopCenterAlignmentItem1"
        Me.SetFloatingObjectTopRightAlignmentItem1.Id = 218
        Me.SetFloatingObjectTopRightAlignmentItem1.Name = "SetFloatingObjectTopRightAlignmentItem1"
        Me.SetFloatingObjectMiddleLeftAlignmentItem1.Id = 219
        Me.SetFloatingObjectMiddleLeftAlignmentItem1.Name = "SetFloatingObjectMiddleLeftAlignmentItem1"
        Me.SetFloatingObjectMiddleCenterAlignmentItem1.Id = 220
        Me.SetFloatingObjectMiddleCenterAlignmentItem1.Name = "SetFloatingObjectMiddleCenterAlignmentItem1"
        Me.SetFloatingObjectMiddleRightAlignmentItem1.Id = 221
        Me.SetFloatingObjectMiddleRightAlignmentItem1.Name = "SetFloatingObjectMiddleRightAlignmentItem1"
        Me.SetFloatingObjectBottomLeftAlignmentItem1.Id = 222
        Me.SetFloatingObjectBottomLeftAlignmentItem1.Name = "SetFloatingObjectBottomLeftAlignmentItem1"
        Me.SetFloatingObjectBottomCenterAlignmentItem1.Id = 223
        Me.SetFloatingObjectBottomCenterAlignmentItem1.Name = "SetFloatingObjectBottomCenterAlignmentItem1"
        Me.SetFloatingObjectBottomRightAlignmentItem1.Id = 224
        Me.SetFloatingObjectBottomRightAlignmentItem1.Name = "SetFloatingObjectBottomRightAlignmentItem1"
        Me.FloatingObjectBringForwardSubItem1.Id = 225
        Me.FloatingObjectBringForwardSubItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.FloatingObjectBringForwardItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.FloatingObjectBringToFrontItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.FloatingObjectBringInFrontOfTextItem1)})
        Me.FloatingObjectBringForwardSubItem1.Name = "FloatingObjectBringForwardSubItem1"
        Me.FloatingObjectBringForwardItem1.Id = 226
        Me.FloatingObjectBringForwardItem1.Name = "FloatingObjectBringForwardItem1"
        Me.FloatingObjectBringToFrontItem1.Id = 227
        Me.FloatingObjectBringToFrontItem1.Name = "FloatingObjectBringToFrontItem1"
        Me.FloatingObjectBringInFrontOfTextItem1.Id = 228
        Me.FloatingObjectBringInFrontOfTextItem1.Name = "FloatingObjectBringInFrontOfTextItem1"
        Me.FloatingObjectSendBackwardSubItem1.Id = 229
        Me.FloatingObjectSendBackwardSubItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.FloatingObjectSendBackwardItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.FloatingObjectSendToBackItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.FloatingObjectSendBehindTextItem1)})
        Me.FloatingObjectSendBackwardSubItem1.Name = "FloatingObjectSendBackwardSubItem1"
        Me.FloatingObjectSendBackwardItem1.Id = 230
        Me.FloatingObjectSendBackwardItem1.Name = "FloatingObjectSendBackwardItem1"
        Me.FloatingObjectSendToBackItem1.Id = 231
        Me.FloatingObjectSendToBackItem1.Name = "FloatingObjectSendToBackItem1"
        Me.FloatingObjectSendBehindTextItem1.Id = 232
        Me.FloatingObjectSendBehindTextItem1.Name = "FloatingObjectSendBehindTextItem1"
        Me.BarToggleSwitchItem1.Caption = "BarToggleSwitchItem1"
        Me.BarToggleSwitchItem1.Id = 233
        Me.BarToggleSwitchItem1.Name = "BarToggleSwitchItem1"
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(1075, 8)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 16
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
        Me.OK_Button.Enabled = False
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(74, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Number:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(74, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 13)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Description:"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(170, 66)
        Me.txtDescription.MaxLength = 500
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(469, 22)
        Me.txtDescription.TabIndex = 3
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpgSummary)
        Me.TabControl1.Controls.Add(Me.tpgVendors)
        Me.TabControl1.Controls.Add(Me.tpgCustomers)
        Me.TabControl1.Controls.Add(Me.tpgPricing)
        Me.TabControl1.Controls.Add(Me.tpgLocation)
        Me.TabControl1.Controls.Add(Me.tpgUpsell)
        Me.TabControl1.Controls.Add(Me.tpContainerItems)
        Me.TabControl1.Controls.Add(Me.tpgReorder)
        Me.TabControl1.Controls.Add(Me.tpgTaxes)
        Me.TabControl1.Controls.Add(Me.tpgHistory)
        Me.TabControl1.Controls.Add(Me.tpgBOM)
        Me.TabControl1.Controls.Add(Me.tpgFiles)
        Me.TabControl1.Controls.Add(Me.tpgOptional)
        Me.TabControl1.Controls.Add(Me.tpgWebstore)
        Me.TabControl1.Controls.Add(Me.tpgExtendedDesc)
        Me.TabControl1.Controls.Add(Me.tpgAddInfo)
        Me.TabControl1.Controls.Add(Me.tpgStatistics)
        Me.TabControl1.Controls.Add(Me.tpgTargets)
        Me.TabControl1.Controls.Add(Me.tpgTrends)
        Me.TabControl1.Controls.Add(Me.tpActivity)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(30, 3)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1237, 470)
        Me.TabControl1.TabIndex = 11
        '
        'tpgSummary
        '
        Me.tpgSummary.AutoScroll = True
        Me.tpgSummary.Controls.Add(Me.gbxDimensions)
        Me.tpgSummary.Controls.Add(Me.gbxWeightDimension)
        Me.tpgSummary.Controls.Add(Me.GroupBox10)
        Me.tpgSummary.Controls.Add(Me.GroupBox3)
        Me.tpgSummary.Controls.Add(Me.GroupBox2)
        Me.tpgSummary.Controls.Add(Me.gbxLinkedSet)
        Me.tpgSummary.Controls.Add(Me.gbxItemControl)
        Me.tpgSummary.Controls.Add(Me.GroupBox1)
        Me.tpgSummary.Controls.Add(Me.gbxAirSettings)
        Me.tpgSummary.Controls.Add(Me.gbxUnits)
        Me.tpgSummary.Controls.Add(Me.gbxSerialType)
        Me.tpgSummary.Location = New System.Drawing.Point(4, 40)
        Me.tpgSummary.Name = "tpgSummary"
        Me.tpgSummary.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgSummary.Size = New System.Drawing.Size(1229, 426)
        Me.tpgSummary.TabIndex = 0
        Me.tpgSummary.Text = "Item Summary"
        Me.tpgSummary.UseVisualStyleBackColor = True
        '
        'gbxDimensions
        '
        Me.gbxDimensions.Controls.Add(Me.chkDimensionPurchases)
        Me.gbxDimensions.Controls.Add(Me.chkDimensionSales)
        Me.gbxDimensions.Controls.Add(Me.lblDimProfileReq)
        Me.gbxDimensions.Controls.Add(Me.Label27)
        Me.gbxDimensions.Controls.Add(Me.cboDimensionProfile)
        Me.gbxDimensions.Location = New System.Drawing.Point(432, 243)
        Me.gbxDimensions.Name = "gbxDimensions"
        Me.gbxDimensions.Size = New System.Drawing.Size(338, 77)
        Me.gbxDimensions.TabIndex = 7
        Me.gbxDimensions.TabStop = False
        Me.gbxDimensions.Text = "Item Dimensions"
        '
        'chkDimensionPurchases
        '
        Me.chkDimensionPurchases.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDimensionPurchases.Location = New System.Drawing.Point(180, 45)
        Me.chkDimensionPurchases.Name = "chkDimensionPurchases"
        Me.chkDimensionPurchases.Size = New System.Drawing.Size(145, 17)
        Me.chkDimensionPurchases.TabIndex = 2
        Me.chkDimensionPurchases.Text = "Purchase Documents:"
        Me.ToolTip1.SetToolTip(Me.chkDimensionPurchases, "Use in Purchase Documents")
        Me.chkDimensionPurchases.UseVisualStyleBackColor = True
        '
        'chkDimensionSales
        '
        Me.chkDimensionSales.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDimensionSales.Location = New System.Drawing.Point(7, 45)
        Me.chkDimensionSales.Name = "chkDimensionSales"
        Me.chkDimensionSales.Size = New System.Drawing.Size(145, 17)
        Me.chkDimensionSales.TabIndex = 1
        Me.chkDimensionSales.Text = "Sales Documents:"
        Me.ToolTip1.SetToolTip(Me.chkDimensionSales, "Use in Sales Documents")
        Me.chkDimensionSales.UseVisualStyleBackColor = True
        '
        'lblDimProfileReq
        '
        Me.lblDimProfileReq.AutoSize = True
        Me.lblDimProfileReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDimProfileReq.ForeColor = System.Drawing.Color.Red
        Me.lblDimProfileReq.Location = New System.Drawing.Point(-1, 21)
        Me.lblDimProfileReq.Name = "lblDimProfileReq"
        Me.lblDimProfileReq.Size = New System.Drawing.Size(12, 13)
        Me.lblDimProfileReq.TabIndex = 3
        Me.lblDimProfileReq.Text = "*"
        Me.lblDimProfileReq.Visible = False
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(7, 21)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(101, 13)
        Me.Label27.TabIndex = 4
        Me.Label27.Text = "Dimension Profile:"
        '
        'cboDimensionProfile
        '
        Me.cboDimensionProfile.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboDimensionProfile.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboDimensionProfile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDimensionProfile.FormattingEnabled = True
        Me.cboDimensionProfile.Location = New System.Drawing.Point(138, 18)
        Me.cboDimensionProfile.Name = "cboDimensionProfile"
        Me.cboDimensionProfile.Size = New System.Drawing.Size(187, 21)
        Me.cboDimensionProfile.TabIndex = 0
        '
        'gbxWeightDimension
        '
        Me.gbxWeightDimension.Controls.Add(Me.lblUOMReq)
        Me.gbxWeightDimension.Controls.Add(Me.btnCalculateCL)
        Me.gbxWeightDimension.Controls.Add(Me.nudFactorCL)
        Me.gbxWeightDimension.Controls.Add(Me.nudCubeCL)
        Me.gbxWeightDimension.Controls.Add(Me.lblFactor)
        Me.gbxWeightDimension.Controls.Add(Me.lblCube)
        Me.gbxWeightDimension.Controls.Add(Me.nudDimensionCL)
        Me.gbxWeightDimension.Controls.Add(Me.nudHeightCL)
        Me.gbxWeightDimension.Controls.Add(Me.nudWeightCL)
        Me.gbxWeightDimension.Controls.Add(Me.lblD)
        Me.gbxWeightDimension.Controls.Add(Me.lblH)
        Me.gbxWeightDimension.Controls.Add(Me.lblW)
        Me.gbxWeightDimension.Controls.Add(Me.txtUnitofMeasureCL)
        Me.gbxWeightDimension.Controls.Add(Me.nudVolWeightCL)
        Me.gbxWeightDimension.Controls.Add(Me.nudMassCL)
        Me.gbxWeightDimension.Controls.Add(Me.lblUnitofMeasure)
        Me.gbxWeightDimension.Controls.Add(Me.lblVolumentricWeight)
        Me.gbxWeightDimension.Controls.Add(Me.lblMass)
        Me.gbxWeightDimension.Location = New System.Drawing.Point(9, 323)
        Me.gbxWeightDimension.Name = "gbxWeightDimension"
        Me.gbxWeightDimension.Size = New System.Drawing.Size(761, 99)
        Me.gbxWeightDimension.TabIndex = 8
        Me.gbxWeightDimension.TabStop = False
        Me.gbxWeightDimension.Text = "Weight and Dimension"
        '
        'lblUOMReq
        '
        Me.lblUOMReq.AutoSize = True
        Me.lblUOMReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUOMReq.ForeColor = System.Drawing.Color.Red
        Me.lblUOMReq.Location = New System.Drawing.Point(7, 72)
        Me.lblUOMReq.Name = "lblUOMReq"
        Me.lblUOMReq.Size = New System.Drawing.Size(12, 13)
        Me.lblUOMReq.TabIndex = 11
        Me.lblUOMReq.Text = "*"
        Me.lblUOMReq.Visible = False
        '
        'btnCalculateCL
        '
        Me.btnCalculateCL.Location = New System.Drawing.Point(537, 71)
        Me.btnCalculateCL.Name = "btnCalculateCL"
        Me.btnCalculateCL.Size = New System.Drawing.Size(98, 22)
        Me.btnCalculateCL.TabIndex = 8
        Me.btnCalculateCL.Text = "Calculate"
        Me.ToolTip1.SetToolTip(Me.btnCalculateCL, "Calculate Volumetric Weight and Cube")
        Me.btnCalculateCL.UseVisualStyleBackColor = True
        '
        'nudFactorCL
        '
        Me.nudFactorCL.DecimalPlaces = 2
        Me.nudFactorCL.Location = New System.Drawing.Point(538, 44)
        Me.nudFactorCL.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudFactorCL.Name = "nudFactorCL"
        Me.nudFactorCL.Size = New System.Drawing.Size(96, 22)
        Me.nudFactorCL.TabIndex = 7
        Me.nudFactorCL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudFactorCL.ThousandsSeparator = True
        '
        'nudCubeCL
        '
        Me.nudCubeCL.DecimalPlaces = 3
        Me.nudCubeCL.Location = New System.Drawing.Point(538, 17)
        Me.nudCubeCL.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudCubeCL.Name = "nudCubeCL"
        Me.nudCubeCL.Size = New System.Drawing.Size(96, 22)
        Me.nudCubeCL.TabIndex = 6
        Me.nudCubeCL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudCubeCL.ThousandsSeparator = True
        Me.ToolTip1.SetToolTip(Me.nudCubeCL, "Weight (W) * Height (H) * Dimension (D)")
        '
        'lblFactor
        '
        Me.lblFactor.AutoSize = True
        Me.lblFactor.Location = New System.Drawing.Point(469, 47)
        Me.lblFactor.Name = "lblFactor"
        Me.lblFactor.Size = New System.Drawing.Size(42, 13)
        Me.lblFactor.TabIndex = 17
        Me.lblFactor.Text = "Factor:"
        '
        'lblCube
        '
        Me.lblCube.AutoSize = True
        Me.lblCube.Location = New System.Drawing.Point(469, 20)
        Me.lblCube.Name = "lblCube"
        Me.lblCube.Size = New System.Drawing.Size(37, 13)
        Me.lblCube.TabIndex = 16
        Me.lblCube.Text = "Cube:"
        '
        'nudDimensionCL
        '
        Me.nudDimensionCL.DecimalPlaces = 2
        Me.nudDimensionCL.Location = New System.Drawing.Point(314, 71)
        Me.nudDimensionCL.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudDimensionCL.Name = "nudDimensionCL"
        Me.nudDimensionCL.Size = New System.Drawing.Size(96, 22)
        Me.nudDimensionCL.TabIndex = 5
        Me.nudDimensionCL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudDimensionCL.ThousandsSeparator = True
        '
        'nudHeightCL
        '
        Me.nudHeightCL.DecimalPlaces = 2
        Me.nudHeightCL.Location = New System.Drawing.Point(314, 44)
        Me.nudHeightCL.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudHeightCL.Name = "nudHeightCL"
        Me.nudHeightCL.Size = New System.Drawing.Size(96, 22)
        Me.nudHeightCL.TabIndex = 4
        Me.nudHeightCL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudHeightCL.ThousandsSeparator = True
        '
        'nudWeightCL
        '
        Me.nudWeightCL.DecimalPlaces = 2
        Me.nudWeightCL.Location = New System.Drawing.Point(314, 17)
        Me.nudWeightCL.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudWeightCL.Name = "nudWeightCL"
        Me.nudWeightCL.Size = New System.Drawing.Size(96, 22)
        Me.nudWeightCL.TabIndex = 3
        Me.nudWeightCL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudWeightCL.ThousandsSeparator = True
        '
        'lblD
        '
        Me.lblD.AutoSize = True
        Me.lblD.Location = New System.Drawing.Point(281, 74)
        Me.lblD.Name = "lblD"
        Me.lblD.Size = New System.Drawing.Size(18, 13)
        Me.lblD.TabIndex = 15
        Me.lblD.Text = "D:"
        '
        'lblH
        '
        Me.lblH.AutoSize = True
        Me.lblH.Location = New System.Drawing.Point(281, 47)
        Me.lblH.Name = "lblH"
        Me.lblH.Size = New System.Drawing.Size(18, 13)
        Me.lblH.TabIndex = 14
        Me.lblH.Text = "H:"
        '
        'lblW
        '
        Me.lblW.AutoSize = True
        Me.lblW.Location = New System.Drawing.Point(281, 20)
        Me.lblW.Name = "lblW"
        Me.lblW.Size = New System.Drawing.Size(21, 13)
        Me.lblW.TabIndex = 13
        Me.lblW.Text = "W:"
        '
        'txtUnitofMeasureCL
        '
        Me.txtUnitofMeasureCL.Location = New System.Drawing.Point(131, 71)
        Me.txtUnitofMeasureCL.Name = "txtUnitofMeasureCL"
        Me.txtUnitofMeasureCL.Size = New System.Drawing.Size(96, 22)
        Me.txtUnitofMeasureCL.TabIndex = 2
        Me.txtUnitofMeasureCL.Text = "kg"
        '
        'nudVolWeightCL
        '
        Me.nudVolWeightCL.DecimalPlaces = 3
        Me.nudVolWeightCL.Location = New System.Drawing.Point(131, 44)
        Me.nudVolWeightCL.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudVolWeightCL.Name = "nudVolWeightCL"
        Me.nudVolWeightCL.Size = New System.Drawing.Size(96, 22)
        Me.nudVolWeightCL.TabIndex = 1
        Me.nudVolWeightCL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudVolWeightCL.ThousandsSeparator = True
        Me.ToolTip1.SetToolTip(Me.nudVolWeightCL, "Cube * Factor")
        '
        'nudMassCL
        '
        Me.nudMassCL.DecimalPlaces = 3
        Me.nudMassCL.Location = New System.Drawing.Point(131, 17)
        Me.nudMassCL.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudMassCL.Name = "nudMassCL"
        Me.nudMassCL.Size = New System.Drawing.Size(96, 22)
        Me.nudMassCL.TabIndex = 0
        Me.nudMassCL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudMassCL.ThousandsSeparator = True
        '
        'lblUnitofMeasure
        '
        Me.lblUnitofMeasure.AutoSize = True
        Me.lblUnitofMeasure.Location = New System.Drawing.Point(18, 74)
        Me.lblUnitofMeasure.Name = "lblUnitofMeasure"
        Me.lblUnitofMeasure.Size = New System.Drawing.Size(87, 13)
        Me.lblUnitofMeasure.TabIndex = 12
        Me.lblUnitofMeasure.Text = "Unit of Weight:"
        '
        'lblVolumentricWeight
        '
        Me.lblVolumentricWeight.AutoSize = True
        Me.lblVolumentricWeight.Location = New System.Drawing.Point(19, 47)
        Me.lblVolumentricWeight.Name = "lblVolumentricWeight"
        Me.lblVolumentricWeight.Size = New System.Drawing.Size(105, 13)
        Me.lblVolumentricWeight.TabIndex = 10
        Me.lblVolumentricWeight.Text = "Volumetric Weight:"
        '
        'lblMass
        '
        Me.lblMass.AutoSize = True
        Me.lblMass.Location = New System.Drawing.Point(20, 20)
        Me.lblMass.Name = "lblMass"
        Me.lblMass.Size = New System.Drawing.Size(48, 13)
        Me.lblMass.TabIndex = 9
        Me.lblMass.Text = "Weight:"
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Label36)
        Me.GroupBox10.Controls.Add(Me.txtRSTSync)
        Me.GroupBox10.Location = New System.Drawing.Point(9, 119)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(417, 51)
        Me.GroupBox10.TabIndex = 2
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Remote Sales Terminal Sync"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label36.Location = New System.Drawing.Point(207, 24)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(168, 13)
        Me.Label36.TabIndex = 1
        Me.Label36.Text = "Terminal Numbers: 1,2,3 or 4-10"
        '
        'txtRSTSync
        '
        Me.txtRSTSync.Location = New System.Drawing.Point(18, 20)
        Me.txtRSTSync.Name = "txtRSTSync"
        Me.txtRSTSync.Size = New System.Drawing.Size(182, 22)
        Me.txtRSTSync.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkUseLLP)
        Me.GroupBox3.Controls.Add(Me.nudCostUsedPOs)
        Me.GroupBox3.Controls.Add(Me.lblCostUsed)
        Me.GroupBox3.Location = New System.Drawing.Point(432, 7)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(338, 48)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Default Purchase Price"
        '
        'chkUseLLP
        '
        Me.chkUseLLP.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUseLLP.Location = New System.Drawing.Point(7, 20)
        Me.chkUseLLP.Name = "chkUseLLP"
        Me.chkUseLLP.Size = New System.Drawing.Size(123, 17)
        Me.chkUseLLP.TabIndex = 0
        Me.chkUseLLP.Text = "Last Received Cost:"
        Me.chkUseLLP.UseVisualStyleBackColor = True
        '
        'nudCostUsedPOs
        '
        Me.nudCostUsedPOs.DecimalPlaces = 4
        Me.nudCostUsedPOs.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudCostUsedPOs.Location = New System.Drawing.Point(236, 18)
        Me.nudCostUsedPOs.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudCostUsedPOs.Name = "nudCostUsedPOs"
        Me.nudCostUsedPOs.Size = New System.Drawing.Size(96, 22)
        Me.nudCostUsedPOs.TabIndex = 1
        Me.nudCostUsedPOs.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudCostUsedPOs.ThousandsSeparator = True
        '
        'lblCostUsed
        '
        Me.lblCostUsed.AutoSize = True
        Me.lblCostUsed.Location = New System.Drawing.Point(136, 21)
        Me.lblCostUsed.Name = "lblCostUsed"
        Me.lblCostUsed.Size = New System.Drawing.Size(99, 13)
        Me.lblCostUsed.TabIndex = 2
        Me.lblCostUsed.Text = "Default Item Cost:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Panel2)
        Me.GroupBox2.Location = New System.Drawing.Point(776, 7)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(5)
        Me.GroupBox2.Size = New System.Drawing.Size(441, 415)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Item Images"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.hostImage)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(5, 20)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(431, 390)
        Me.Panel2.TabIndex = 0
        '
        'hostImage
        '
        Me.hostImage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hostImage.Location = New System.Drawing.Point(0, 0)
        Me.hostImage.Name = "hostImage"
        Me.hostImage.Size = New System.Drawing.Size(431, 390)
        Me.hostImage.TabIndex = 1
        Me.hostImage.Text = "ElementHost1"
        Me.hostImage.Child = Nothing
        '
        'gbxLinkedSet
        '
        Me.gbxLinkedSet.Controls.Add(Me.Label44)
        Me.gbxLinkedSet.Controls.Add(Me.cboSubCategoryGroup)
        Me.gbxLinkedSet.Controls.Add(Me.Label18)
        Me.gbxLinkedSet.Controls.Add(Me.cboSubCategory)
        Me.gbxLinkedSet.Controls.Add(Me.lblCategoryReq)
        Me.gbxLinkedSet.Controls.Add(Me.cmdCategory)
        Me.gbxLinkedSet.Controls.Add(Me.cboCategory)
        Me.gbxLinkedSet.Controls.Add(Me.Label3)
        Me.gbxLinkedSet.Location = New System.Drawing.Point(97, 7)
        Me.gbxLinkedSet.Name = "gbxLinkedSet"
        Me.gbxLinkedSet.Size = New System.Drawing.Size(329, 106)
        Me.gbxLinkedSet.TabIndex = 1
        Me.gbxLinkedSet.TabStop = False
        Me.gbxLinkedSet.Text = "Category"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(15, 75)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(43, 13)
        Me.Label44.TabIndex = 6
        Me.Label44.Text = "Group:"
        '
        'cboSubCategoryGroup
        '
        Me.cboSubCategoryGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSubCategoryGroup.DropDownWidth = 350
        Me.cboSubCategoryGroup.FormattingEnabled = True
        Me.cboSubCategoryGroup.Location = New System.Drawing.Point(70, 72)
        Me.cboSubCategoryGroup.Name = "cboSubCategoryGroup"
        Me.cboSubCategoryGroup.Size = New System.Drawing.Size(211, 21)
        Me.cboSubCategoryGroup.TabIndex = 3
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(15, 48)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(30, 13)
    End Sub

End Class
End Namespace
