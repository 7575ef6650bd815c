Namespace NorreLio.PalladiumEnterprise
Partial Class frmInvItem
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.txtExtendedDesc = New DevExpress.XtraRichEdit.RichEditControl
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.FontBar1 = New DevExpress.XtraRichEdit.UI.FontBar
        Me.ChangeFontNameItem1 = New DevExpress.XtraRichEdit.UI.ChangeFontNameItem
        Me.RepositoryItemFontEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemFontEdit
        Me.ChangeFontSizeItem1 = New DevExpress.XtraRichEdit.UI.ChangeFontSizeItem
        Me.RepositoryItemRichEditFontSizeEdit1 = New DevExpress.XtraRichEdit.Design.RepositoryItemRichEditFontSizeEdit
        Me.FontSizeIncreaseItem1 = New DevExpress.XtraRichEdit.UI.FontSizeIncreaseItem
        Me.FontSizeDecreaseItem1 = New DevExpress.XtraRichEdit.UI.FontSizeDecreaseItem
        Me.ToggleFontBoldItem1 = New DevExpress.XtraRichEdit.UI.ToggleFontBoldItem
        Me.ToggleFontItalicItem1 = New DevExpress.XtraRichEdit.UI.ToggleFontItalicItem
        Me.ToggleFontUnderlineItem1 = New DevExpress.XtraRichEdit.UI.ToggleFontUnderlineItem
        Me.ToggleFontDoubleUnderlineItem1 = New DevExpress.XtraRichEdit.UI.ToggleFontDoubleUnderlineItem
        Me.ToggleFontStrikeoutItem1 = New DevExpress.XtraRichEdit.UI.ToggleFontStrikeoutItem
        Me.ToggleFontDoubleStrikeoutItem1 = New DevExpress.XtraRichEdit.UI.ToggleFontDoubleStrikeoutItem
        Me.ToggleFontSuperscriptItem1 = New DevExpress.XtraRichEdit.UI.ToggleFontSuperscriptItem
        Me.ToggleFontSubscriptItem1 = New DevExpress.XtraRichEdit.UI.ToggleFontSubscriptItem
        Me.ChangeFontColorItem1 = New DevExpress.XtraRichEdit.UI.ChangeFontColorItem
        Me.ChangeFontBackColorItem1 = New DevExpress.XtraRichEdit.UI.ChangeFontBackColorItem
        Me.ChangeTextCaseItem1 = New DevExpress.XtraRichEdit.UI.ChangeTextCaseItem
        Me.MakeTextUpperCaseItem1 = New DevExpress.XtraRichEdit.UI.MakeTextUpperCaseItem
        Me.MakeTextLowerCaseItem1 = New DevExpress.XtraRichEdit.UI.MakeTextLowerCaseItem
        Me.CapitalizeEachWordCaseItem1 = New DevExpress.XtraRichEdit.UI.CapitalizeEachWordCaseItem
        Me.ToggleTextCaseItem1 = New DevExpress.XtraRichEdit.UI.ToggleTextCaseItem
        Me.ClearFormattingItem1 = New DevExpress.XtraRichEdit.UI.ClearFormattingItem
        Me.ShowFontFormItem1 = New DevExpress.XtraRichEdit.UI.ShowFontFormItem
        Me.ParagraphBar1 = New DevExpress.XtraRichEdit.UI.ParagraphBar
        Me.ToggleBulletedListItem1 = New DevExpress.XtraRichEdit.UI.ToggleBulletedListItem
        Me.ToggleNumberingListItem1 = New DevExpress.XtraRichEdit.UI.ToggleNumberingListItem
        Me.ToggleMultiLevelListItem1 = New DevExpress.XtraRichEdit.UI.ToggleMultiLevelListItem
        Me.DecreaseIndentItem1 = New DevExpress.XtraRichEdit.UI.DecreaseIndentItem
        Me.IncreaseIndentItem1 = New DevExpress.XtraRichEdit.UI.IncreaseIndentItem
        Me.ToggleParagraphAlignmentLeftItem1 = New DevExpress.XtraRichEdit.UI.ToggleParagraphAlignmentLeftItem
        Me.ToggleParagraphAlignmentCenterItem1 = New DevExpress.XtraRichEdit.UI.ToggleParagraphAlignmentCenterItem
        Me.ToggleParagraphAlignmentRightItem1 = New DevExpress.XtraRichEdit.UI.ToggleParagraphAlignmentRightItem
        Me.ToggleParagraphAlignmentJustifyItem1 = New DevExpress.XtraRichEdit.UI.ToggleParagraphAlignmentJustifyItem
        Me.ToggleShowWhitespaceItem1 = New DevExpress.XtraRichEdit.UI.ToggleShowWhitespaceItem
        Me.ChangeParagraphLineSpacingItem1 = New DevExpress.XtraRichEdit.UI.ChangeParagraphLineSpacingItem
        Me.SetSingleParagraphSpacingItem1 = New DevExpress.XtraRichEdit.UI.SetSingleParagraphSpacingItem
        Me.SetSesquialteralParagraphSpacingItem1 = New DevExpress.XtraRichEdit.UI.SetSesquialteralParagraphSpacingItem
        Me.SetDoubleParagraphSpacingItem1 = New DevExpress.XtraRichEdit.UI.SetDoubleParagraphSpacingItem
        Me.ShowLineSpacingFormItem1 = New DevExpress.XtraRichEdit.UI.ShowLineSpacingFormItem
        Me.AddSpacingBeforeParagraphItem1 = New DevExpress.XtraRichEdit.UI.AddSpacingBeforeParagraphItem
        Me.RemoveSpacingBeforeParagraphItem1 = New DevExpress.XtraRichEdit.UI.RemoveSpacingBeforeParagraphItem
        Me.AddSpacingAfterParagraphItem1 = New DevExpress.XtraRichEdit.UI.AddSpacingAfterParagraphItem
        Me.RemoveSpacingAfterParagraphItem1 = New DevExpress.XtraRichEdit.UI.RemoveSpacingAfterParagraphItem
        Me.ChangeParagraphBackColorItem1 = New DevExpress.XtraRichEdit.UI.ChangeParagraphBackColorItem
        Me.ShowParagraphFormItem1 = New DevExpress.XtraRichEdit.UI.ShowParagraphFormItem
        Me.EditingBar1 = New DevExpress.XtraRichEdit.UI.EditingBar
        Me.FindItem1 = New DevExpress.XtraRichEdit.UI.FindItem
        Me.ReplaceItem1 = New DevExpress.XtraRichEdit.UI.ReplaceItem
        Me.LinksBar1 = New DevExpress.XtraRichEdit.UI.LinksBar
        Me.InsertBookmarkItem1 = New DevExpress.XtraRichEdit.UI.InsertBookmarkItem
        Me.InsertHyperlinkItem1 = New DevExpress.XtraRichEdit.UI.InsertHyperlinkItem
        Me.TablesBar1 = New DevExpress.XtraRichEdit.UI.TablesBar
        Me.InsertTableItem1 = New DevExpress.XtraRichEdit.UI.InsertTableItem
        Me.IllustrationsBar1 = New DevExpress.XtraRichEdit.UI.IllustrationsBar
        Me.InsertPictureItem1 = New DevExpress.XtraRichEdit.UI.InsertPictureItem
        Me.TableStylesBar1 = New DevExpress.XtraRichEdit.UI.TableStylesBar
        Me.btnHtmlPreview = New DevExpress.XtraBars.BarButtonItem
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl
        Me.tpgExtendedDesc = New System.Windows.Forms.TabPage
        Me.GroupBox59 = New System.Windows.Forms.GroupBox
        Me.lvwExtDescOnPurchaseDocs = New System.Windows.Forms.ListView
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.GroupBox60 = New System.Windows.Forms.GroupBox
        Me.lvwExtDescOnSalesDocs = New System.Windows.Forms.ListView
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.PasteItem1 = New DevExpress.XtraRichEdit.UI.PasteItem
        Me.CutItem1 = New DevExpress.XtraRichEdit.UI.CutItem
        Me.CopyItem1 = New DevExpress.XtraRichEdit.UI.CopyItem
        Me.PasteSpecialItem1 = New DevExpress.XtraRichEdit.UI.PasteSpecialItem
        Me.ChangeStyleItem1 = New DevExpress.XtraRichEdit.UI.ChangeStyleItem
        Me.RepositoryItemRichEditStyleEdit1 = New DevExpress.XtraRichEdit.Design.RepositoryItemRichEditStyleEdit
        Me.ShowEditStyleFormItem1 = New DevExpress.XtraRichEdit.UI.ShowEditStyleFormItem
        Me.InsertPageBreakItem21 = New DevExpress.XtraRichEdit.UI.InsertPageBreakItem2
        Me.InsertFloatingPictureItem1 = New DevExpress.XtraRichEdit.UI.InsertFloatingPictureItem
        Me.EditPageHeaderItem1 = New DevExpress.XtraRichEdit.UI.EditPageHeaderItem
        Me.EditPageFooterItem1 = New DevExpress.XtraRichEdit.UI.EditPageFooterItem
        Me.InsertPageNumberItem1 = New DevExpress.XtraRichEdit.UI.InsertPageNumberItem
        Me.InsertPageCountItem1 = New DevExpress.XtraRichEdit.UI.InsertPageCountItem
        Me.InsertTextBoxItem1 = New DevExpress.XtraRichEdit.UI.InsertTextBoxItem
        Me.InsertSymbolItem1 = New DevExpress.XtraRichEdit.UI.InsertSymbolItem
        Me.UndoItem1 = New DevExpress.XtraRichEdit.UI.UndoItem
        Me.RedoItem1 = New DevExpress.XtraRichEdit.UI.RedoItem
        Me.FileNewItem1 = New DevExpress.XtraRichEdit.UI.FileNewItem
        Me.FileOpenItem1 = New DevExpress.XtraRichEdit.UI.FileOpenItem
        Me.FileSaveItem1 = New DevExpress.XtraRichEdit.UI.FileSaveItem
        Me.FileSaveAsItem1 = New DevExpress.XtraRichEdit.UI.FileSaveAsItem
        Me.QuickPrintItem1 = New DevExpress.XtraRichEdit.UI.QuickPrintItem
        Me.PrintItem1 = New DevExpress.XtraRichEdit.UI.PrintItem
        Me.PrintPreviewItem1 = New DevExpress.XtraRichEdit.UI.PrintPreviewItem
        Me.ChangeSectionPageMarginsItem1 = New DevExpress.XtraRichEdit.UI.ChangeSectionPageMarginsItem
        Me.SetNormalSectionPageMarginsItem1 = New DevExpress.XtraRichEdit.UI.SetNormalSectionPageMarginsItem
        Me.SetNarrowSectionPageMarginsItem1 = New DevExpress.XtraRichEdit.UI.SetNarrowSectionPageMarginsItem
        Me.SetModerateSectionPageMarginsItem1 = New DevExpress.XtraRichEdit.UI.SetModerateSectionPageMarginsItem
        Me.SetWideSectionPageMarginsItem1 = New DevExpress.XtraRichEdit.UI.SetWideSectionPageMarginsItem
        Me.ShowPageMarginsSetupFormItem1 = New DevExpress.XtraRichEdit.UI.ShowPageMarginsSetupFormItem
        Me.ChangeSectionPageOrientationItem1 = New DevExpress.XtraRichEdit.UI.ChangeSectionPageOrientationItem
        Me.SetPortraitPageOrientationItem1 = New DevExpress.XtraRichEdit.UI.SetPortraitPageOrientationItem
        Me.SetLandscapePageOrientationItem1 = New DevExpress.XtraRichEdit.UI.SetLandscapePageOrientationItem
        Me.ChangeSectionPaperKindItem1 = New DevExpress.XtraRichEdit.UI.ChangeSectionPaperKindItem
        Me.ChangeSectionColumnsItem1 = New DevExpress.XtraRichEdit.UI.ChangeSectionColumnsItem
        Me.SetSectionOneColumnItem1 = New DevExpress.XtraRichEdit.UI.SetSectionOneColumnItem
        Me.SetSectionTwoColumnsItem1 = New DevExpress.XtraRichEdit.UI.SetSectionTwoColumnsItem
        Me.SetSectionThreeColumnsItem1 = New DevExpress.XtraRichEdit.UI.SetSectionThreeColumnsItem
        Me.ShowColumnsSetupFormItem1 = New DevExpress.XtraRichEdit.UI.ShowColumnsSetupFormItem
        Me.InsertBreakItem1 = New DevExpress.XtraRichEdit.UI.InsertBreakItem
        Me.InsertPageBreakItem1 = New DevExpress.XtraRichEdit.UI.InsertPageBreakItem
        Me.InsertColumnBreakItem1 = New DevExpress.XtraRichEdit.UI.InsertColumnBreakItem
        Me.InsertSectionBreakNextPageItem1 = New DevExpress.XtraRichEdit.UI.InsertSectionBreakNextPageItem
        Me.InsertSectionBreakEvenPageItem1 = New DevExpress.XtraRichEdit.UI.InsertSectionBreakEvenPageItem
        Me.InsertSectionBreakOddPageItem1 = New DevExpress.XtraRichEdit.UI.InsertSectionBreakOddPageItem
        Me.ChangeSectionLineNumberingItem1 = New DevExpress.XtraRichEdit.UI.ChangeSectionLineNumberingItem
        Me.SetSectionLineNumberingNoneItem1 = New DevExpress.XtraRichEdit.UI.SetSectionLineNumberingNoneItem
        Me.SetSectionLineNumberingContinuousItem1 = New DevExpress.XtraRichEdit.UI.SetSectionLineNumberingContinuousItem
        Me.SetSectionLineNumberingRestartNewPageItem1 = New DevExpress.XtraRichEdit.UI.SetSectionLineNumberingRestartNewPageItem
        Me.SetSectionLineNumberingRestartNewSectionItem1 = New DevExpress.XtraRichEdit.UI.SetSectionLineNumberingRestartNewSectionItem
        Me.ToggleParagraphSuppressLineNumbersItem1 = New DevExpress.XtraRichEdit.UI.ToggleParagraphSuppressLineNumbersItem
        Me.ShowLineNumberingFormItem1 = New DevExpress.XtraRichEdit.UI.ShowLineNumberingFormItem
        Me.ChangePageColorItem1 = New DevExpress.XtraRichEdit.UI.ChangePageColorItem
        Me.InsertMergeFieldItem1 = New DevExpress.XtraRichEdit.UI.InsertMergeFieldItem
        Me.ShowAllFieldCodesItem1 = New DevExpress.XtraRichEdit.UI.ShowAllFieldCodesItem
        Me.ShowAllFieldResultsItem1 = New DevExpress.XtraRichEdit.UI.ShowAllFieldResultsItem
        Me.ToggleViewMergedDataItem1 = New DevExpress.XtraRichEdit.UI.ToggleViewMergedDataItem
        Me.SwitchToSimpleViewItem1 = New DevExpress.XtraRichEdit.UI.SwitchToSimpleViewItem
        Me.SwitchToDraftViewItem1 = New DevExpress.XtraRichEdit.UI.SwitchToDraftViewItem
        Me.SwitchToPrintLayoutViewItem1 = New DevExpress.XtraRichEdit.UI.SwitchToPrintLayoutViewItem
        Me.ToggleShowHorizontalRulerItem1 = New DevExpress.XtraRichEdit.UI.ToggleShowHorizontalRulerItem
        Me.ToggleShowVerticalRulerItem1 = New DevExpress.XtraRichEdit.UI.ToggleShowVerticalRulerItem
        Me.ZoomOutItem1 = New DevExpress.XtraRichEdit.UI.ZoomOutItem
        Me.ZoomInItem1 = New DevExpress.XtraRichEdit.UI.ZoomInItem
        Me.GoToPageHeaderItem1 = New DevExpress.XtraRichEdit.UI.GoToPageHeaderItem
        Me.GoToPageFooterItem1 = New DevExpress.XtraRichEdit.UI.GoToPageFooterItem
        Me.GoToNextHeaderFooterItem1 = New DevExpress.XtraRichEdit.UI.GoToNextHeaderFooterItem
        Me.GoToPreviousHeaderFooterItem1 = New DevExpress.XtraRichEdit.UI.GoToPreviousHeaderFooterItem
        Me.ToggleLinkToPreviousItem1 = New DevExpress.XtraRichEdit.UI.ToggleLinkToPreviousItem
        Me.ToggleDifferentFirstPageItem1 = New DevExpress.XtraRichEdit.UI.ToggleDifferentFirstPageItem
        Me.ToggleDifferentOddAndEvenPagesItem1 = New DevExpress.XtraRichEdit.UI.ToggleDifferentOddAndEvenPagesItem
        Me.ClosePageHeaderFooterItem1 = New DevExpress.XtraRichEdit.UI.ClosePageHeaderFooterItem
        Me.ToggleFirstRowItem1 = New DevExpress.XtraRichEdit.UI.ToggleFirstRowItem
        Me.ToggleLastRowItem1 = New DevExpress.XtraRichEdit.UI.ToggleLastRowItem
        Me.ToggleBandedRowsItem1 = New DevExpress.XtraRichEdit.UI.ToggleBandedRowsItem
        Me.ToggleFirstColumnItem1 = New DevExpress.XtraRichEdit.UI.ToggleFirstColumnItem
        Me.ToggleLastColumnItem1 = New DevExpress.XtraRichEdit.UI.ToggleLastColumnItem
        Me.ToggleBandedColumnsItem1 = New DevExpress.XtraRichEdit.UI.ToggleBandedColumnsItem
        Me.GalleryChangeTableStyleItem1 = New DevExpress.XtraRichEdit.UI.GalleryChangeTableStyleItem
        Me.ChangeTableBorderLineStyleItem1 = New DevExpress.XtraRichEdit.UI.ChangeTableBorderLineStyleItem
        Me.RepositoryItemBorderLineStyle1 = New DevExpress.XtraRichEdit.Forms.Design.RepositoryItemBorderLineStyle
        Me.ChangeTableBorderLineWeightItem1 = New DevExpress.XtraRichEdit.UI.ChangeTableBorderLineWeightItem
        Me.RepositoryItemBorderLineWeight1 = New DevExpress.XtraRichEdit.Forms.Design.RepositoryItemBorderLineWeight
        Me.ChangeTableBorderColorItem1 = New DevExpress.XtraRichEdit.UI.ChangeTableBorderColorItem
        Me.ChangeTableBordersItem1 = New DevExpress.XtraRichEdit.UI.ChangeTableBordersItem
        Me.ToggleTableCellsBottomBorderItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableCellsBottomBorderItem
        Me.ToggleTableCellsTopBorderItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableCellsTopBorderItem
        Me.ToggleTableCellsLeftBorderItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableCellsLeftBorderItem
        Me.ToggleTableCellsRightBorderItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableCellsRightBorderItem
        Me.ResetTableCellsAllBordersItem1 = New DevExpress.XtraRichEdit.UI.ResetTableCellsAllBordersItem
        Me.ToggleTableCellsAllBordersItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableCellsAllBordersItem
        Me.ToggleTableCellsOutsideBorderItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableCellsOutsideBorderItem
        Me.ToggleTableCellsInsideBorderItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableCellsInsideBorderItem
        Me.ToggleTableCellsInsideHorizontalBorderItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableCellsInsideHorizontalBorderItem
        Me.ToggleTableCellsInsideVerticalBorderItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableCellsInsideVerticalBorderItem
        Me.ToggleShowTableGridLinesItem1 = New DevExpress.XtraRichEdit.UI.ToggleShowTableGridLinesItem
        Me.ChangeTableCellsShadingItem1 = New DevExpress.XtraRichEdit.UI.ChangeTableCellsShadingItem
        Me.SelectTableElementsItem1 = New DevExpress.XtraRichEdit.UI.SelectTableElementsItem
        Me.SelectTableCellItem1 = New DevExpress.XtraRichEdit.UI.SelectTableCellItem
        Me.SelectTableColumnItem1 = New DevExpress.XtraRichEdit.UI.SelectTableColumnItem
        Me.SelectTableRowItem1 = New DevExpress.XtraRichEdit.UI.SelectTableRowItem
        Me.SelectTableItem1 = New DevExpress.XtraRichEdit.UI.SelectTableItem
        Me.ShowTablePropertiesFormItem1 = New DevExpress.XtraRichEdit.UI.ShowTablePropertiesFormItem
        Me.DeleteTableElementsItem1 = New DevExpress.XtraRichEdit.UI.DeleteTableElementsItem
        Me.ShowDeleteTableCellsFormItem1 = New DevExpress.XtraRichEdit.UI.ShowDeleteTableCellsFormItem
        Me.DeleteTableColumnsItem1 = New DevExpress.XtraRichEdit.UI.DeleteTableColumnsItem
        Me.DeleteTableRowsItem1 = New DevExpress.XtraRichEdit.UI.DeleteTableRowsItem
        Me.DeleteTableItem1 = New DevExpress.XtraRichEdit.UI.DeleteTableItem
        Me.InsertTableRowAboveItem1 = New DevExpress.XtraRichEdit.UI.InsertTableRowAboveItem
        Me.InsertTableRowBelowItem1 = New DevExpress.XtraRichEdit.UI.InsertTableRowBelowItem
        Me.InsertTableColumnToLeftItem1 = New DevExpress.XtraRichEdit.UI.InsertTableColumnToLeftItem
        Me.InsertTableColumnToRightItem1 = New DevExpress.XtraRichEdit.UI.InsertTableColumnToRightItem
        Me.ShowInsertTableCellsFormItem1 = New DevExpress.XtraRichEdit.UI.ShowInsertTableCellsFormItem
        Me.MergeTableCellsItem1 = New DevExpress.XtraRichEdit.UI.MergeTableCellsItem
        Me.ShowSplitTableCellsForm1 = New DevExpress.XtraRichEdit.UI.ShowSplitTableCellsForm
        Me.SplitTableItem1 = New DevExpress.XtraRichEdit.UI.SplitTableItem
        Me.ToggleTableAutoFitItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableAutoFitItem
        Me.ToggleTableAutoFitContentsItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableAutoFitContentsItem
        Me.ToggleTableAutoFitWindowItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableAutoFitWindowItem
        Me.ToggleTableFixedColumnWidthItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableFixedColumnWidthItem
        Me.ToggleTableCellsTopLeftAlignmentItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableCellsTopLeftAlignmentItem
        Me.ToggleTableCellsMiddleLeftAlignmentItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableCellsMiddleLeftAlignmentItem
        Me.ToggleTableCellsBottomLeftAlignmentItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableCellsBottomLeftAlignmentItem
        Me.ToggleTableCellsTopCenterAlignmentItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableCellsTopCenterAlignmentItem
        Me.ToggleTableCellsMiddleCenterAlignmentItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableCellsMiddleCenterAlignmentItem
        Me.ToggleTableCellsBottomCenterAlignmentItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableCellsBottomCenterAlignmentItem
        Me.ToggleTableCellsTopRightAlignmentItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableCellsTopRightAlignmentItem
        Me.ToggleTableCellsMiddleRightAlignmentItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableCellsMiddleRightAlignmentItem
        Me.ToggleTableCellsBottomRightAlignmentItem1 = New DevExpress.XtraRichEdit.UI.ToggleTableCellsBottomRightAlignmentItem
        Me.ShowTableOptionsFormItem1 = New DevExpress.XtraRichEdit.UI.ShowTableOptionsFormItem
        Me.CheckSpellingItem1 = New DevExpress.XtraRichEdit.UI.CheckSpellingItem
        Me.ChangeLanguageItem1 = New DevExpress.XtraRichEdit.UI.ChangeLanguageItem
        Me.ProtectDocumentItem1 = New DevExpress.XtraRichEdit.UI.ProtectDocumentItem
        Me.ChangeRangeEditingPermissionsItem1 = New DevExpress.XtraRichEdit.UI.ChangeRangeEditingPermissionsItem
        Me.UnprotectDocumentItem1 = New DevExpress.XtraRichEdit.UI.UnprotectDocumentItem
        Me.ChangeCommentItem1 = New DevExpress.XtraRichEdit.UI.ChangeCommentItem
        Me.ReviewersItem1 = New DevExpress.XtraRichEdit.UI.ReviewersItem
        Me.ReviewingPaneItem1 = New DevExpress.XtraRichEdit.UI.ReviewingPaneItem
        Me.InsertTableOfContentsItem1 = New DevExpress.XtraRichEdit.UI.InsertTableOfContentsItem
        Me.UpdateTableOfContentsItem1 = New DevExpress.XtraRichEdit.UI.UpdateTableOfContentsItem
        Me.AddParagraphsToTableOfContentItem1 = New DevExpress.XtraRichEdit.UI.AddParagraphsToTableOfContentItem
        Me.SetParagraphHeadingLevelItem1 = New DevExpress.XtraRichEdit.UI.SetParagraphHeadingLevelItem
        Me.SetParagraphHeadingLevelItem2 = New DevExpress.XtraRichEdit.UI.SetParagraphHeadingLevelItem
        Me.SetParagraphHeadingLevelItem3 = New DevExpress.XtraRichEdit.UI.SetParagraphHeadingLevelItem
        Me.SetParagraphHeadingLevelItem4 = New DevExpress.XtraRichEdit.UI.SetParagraphHeadingLevelItem
        Me.SetParagraphHeadingLevelItem5 = New DevExpress.XtraRichEdit.UI.SetParagraphHeadingLevelItem
        Me.SetParagraphHeadingLevelItem6 = New DevExpress.XtraRichEdit.UI.SetParagraphHeadingLevelItem
        Me.SetParagraphHeadingLevelItem7 = New DevExpress.XtraRichEdit.UI.SetParagraphHeadingLevelItem
        Me.SetParagraphHeadingLevelItem8 = New DevExpress.XtraRichEdit.UI.SetParagraphHeadingLevelItem
        Me.SetParagraphHeadingLevelItem9 = New DevExpress.XtraRichEdit.UI.SetParagraphHeadingLevelItem
        Me.SetParagraphHeadingLevelItem10 = New DevExpress.XtraRichEdit.UI.SetParagraphHeadingLevelItem
        Me.InsertCaptionPlaceholderItem1 = New DevExpress.XtraRichEdit.UI.InsertCaptionPlaceholderItem
        Me.InsertFiguresCaptionItems1 = New DevExpress.XtraRichEdit.UI.InsertFiguresCaptionItems
        Me.InsertTablesCaptionItems1 = New DevExpress.XtraRichEdit.UI.InsertTablesCaptionItems
        Me.InsertEquationsCaptionItems1 = New DevExpress.XtraRichEdit.UI.InsertEquationsCaptionItems
        Me.InsertTableOfFiguresPlaceholderItem1 = New DevExpress.XtraRichEdit.UI.InsertTableOfFiguresPlaceholderItem
        Me.InsertTableOfFiguresItems1 = New DevExpress.XtraRichEdit.UI.InsertTableOfFiguresItems
        Me.InsertTableOfTablesItems1 = New DevExpress.XtraRichEdit.UI.InsertTableOfTablesItems
        Me.InsertTableOfEquationsItems1 = New DevExpress.XtraRichEdit.UI.InsertTableOfEquationsItems
        Me.UpdateTableOfFiguresItem1 = New DevExpress.XtraRichEdit.UI.UpdateTableOfFiguresItem
        Me.ChangeFloatingObjectFillColorItem1 = New DevExpress.XtraRichEdit.UI.ChangeFloatingObjectFillColorItem
        Me.ChangeFloatingObjectOutlineColorItem1 = New DevExpress.XtraRichEdit.UI.ChangeFloatingObjectOutlineColorItem
        Me.ChangeFloatingObjectOutlineWeightItem1 = New DevExpress.XtraRichEdit.UI.ChangeFloatingObjectOutlineWeightItem
        Me.RepositoryItemFloatingObjectOutlineWeight1 = New DevExpress.XtraRichEdit.Forms.Design.RepositoryItemFloatingObjectOutlineWeight
        Me.ChangeFloatingObjectTextWrapTypeItem1 = New DevExpress.XtraRichEdit.UI.ChangeFloatingObjectTextWrapTypeItem
        Me.SetFloatingObjectSquareTextWrapTypeItem1 = New DevExpress.XtraRichEdit.UI.SetFloatingObjectSquareTextWrapTypeItem
        Me.SetFloatingObjectTightTextWrapTypeItem1 = New DevExpress.XtraRichEdit.UI.SetFloatingObjectTightTextWrapTypeItem
        Me.SetFloatingObjectThroughTextWrapTypeItem1 = New DevExpress.XtraRichEdit.UI.SetFloatingObjectThroughTextWrapTypeItem
        Me.SetFloatingObjectTopAndBottomTextWrapTypeItem1 = New DevExpress.XtraRichEdit.UI.SetFloatingObjectTopAndBottomTextWrapTypeItem
        Me.SetFloatingObjectBehindTextWrapTypeItem1 = New DevExpress.XtraRichEdit.UI.SetFloatingObjectBehindTextWrapTypeItem
        Me.SetFloatingObjectInFrontOfTextWrapTypeItem1 = New DevExpress.XtraRichEdit.UI.SetFloatingObjectInFrontOfTextWrapTypeItem
        Me.ChangeFloatingObjectAlignmentItem1 = New DevExpress.XtraRichEdit.UI.ChangeFloatingObjectAlignmentItem
        Me.SetFloatingObjectTopLeftAlignmentItem1 = New DevExpress.XtraRichEdit.UI.SetFloatingObjectTopLeftAlignmentItem
        Me.SetFloatingObjectTopCenterAlignmentItem1 = New DevExpress.XtraRichEdit.UI.SetFloatingObjectTopCenterAlignmentItem
        Me.SetFloatingObjectTopRightAlignmentItem1 = New DevExpress.XtraRichEdit.UI.SetFloatingObjectTopRightAlignmentItem
        Me.SetFloatingObjectMiddleLeftAlignmentItem1 = New DevExpress.XtraRichEdit.UI.SetFloatingObjectMiddleLeftAlignmentItem
        Me.SetFloatingObjectMiddleCenterAlignmentItem1 = New DevExpress.XtraRichEdit.UI.SetFloatingObjectMiddleCenterAlignmentItem
        Me.SetFloatingObjectMiddleRightAlignmentItem1 = New DevExpress.XtraRichEdit.UI.SetFloatingObjectMiddleRightAlignmentItem
        Me.SetFloatingObjectBottomLeftAlignmentItem1 = New DevExpress.XtraRichEdit.UI.SetFloatingObjectBottomLeftAlignmentItem
        Me.SetFloatingObjectBottomCenterAlignmentItem1 = New DevExpress.XtraRichEdit.UI.SetFloatingObjectBottomCenterAlignmentItem
        Me.SetFloatingObjectBottomRightAlignmentItem1 = New DevExpress.XtraRichEdit.UI.SetFloatingObjectBottomRightAlignmentItem
        Me.FloatingObjectBringForwardSubItem1 = New DevExpress.XtraRichEdit.UI.FloatingObjectBringForwardSubItem
        Me.FloatingObjectBringForwardItem1 = New DevExpress.XtraRichEdit.UI.FloatingObjectBringForwardItem
        Me.FloatingObjectBringToFrontItem1 = New DevExpress.XtraRichEdit.UI.FloatingObjectBringToFrontItem
        Me.FloatingObjectBringInFrontOfTextItem1 = New DevExpress.XtraRichEdit.UI.FloatingObjectBringInFrontOfTextItem
        Me.FloatingObjectSendBackwardSubItem1 = New DevExpress.XtraRichEdit.UI.FloatingObjectSendBackwardSubItem
        Me.FloatingObjectSendBackwardItem1 = New DevExpress.XtraRichEdit.UI.FloatingObjectSendBackwardItem
        Me.FloatingObjectSendToBackItem1 = New DevExpress.XtraRichEdit.UI.FloatingObjectSendToBackItem
        Me.FloatingObjectSendBehindTextItem1 = New DevExpress.XtraRichEdit.UI.FloatingObjectSendBehindTextItem
        Me.BarToggleSwitchItem1 = New DevExpress.XtraBars.BarToggleSwitchItem
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tpgSummary = New System.Windows.Forms.TabPage
        Me.gbxDimensions = New System.Windows.Forms.GroupBox
        Me.chkDimensionPurchases = New System.Windows.Forms.CheckBox
        Me.chkDimensionSales = New System.Windows.Forms.CheckBox
        Me.lblDimProfileReq = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.cboDimensionProfile = New System.Windows.Forms.ComboBox
        Me.gbxWeightDimension = New System.Windows.Forms.GroupBox
        Me.lblUOMReq = New System.Windows.Forms.Label
        Me.btnCalculateCL = New System.Windows.Forms.Button
        Me.nudFactorCL = New System.Windows.Forms.NumericUpDown
        Me.nudCubeCL = New System.Windows.Forms.NumericUpDown
        Me.lblFactor = New System.Windows.Forms.Label
        Me.lblCube = New System.Windows.Forms.Label
        Me.nudDimensionCL = New System.Windows.Forms.NumericUpDown
        Me.nudHeightCL = New System.Windows.Forms.NumericUpDown
        Me.nudWeightCL = New System.Windows.Forms.NumericUpDown
        Me.lblD = New System.Windows.Forms.Label
        Me.lblH = New System.Windows.Forms.Label
        Me.lblW = New System.Windows.Forms.Label
        Me.txtUnitofMeasureCL = New System.Windows.Forms.TextBox
        Me.nudVolWeightCL = New System.Windows.Forms.NumericUpDown
        Me.nudMassCL = New System.Windows.Forms.NumericUpDown
        Me.lblUnitofMeasure = New System.Windows.Forms.Label
        Me.lblVolumentricWeight = New System.Windows.Forms.Label
        Me.lblMass = New System.Windows.Forms.Label
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.txtRSTSync = New System.Windows.Forms.TextBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chkUseLLP = New System.Windows.Forms.CheckBox
        Me.nudCostUsedPOs = New System.Windows.Forms.NumericUpDown
        Me.lblCostUsed = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.hostImage = New System.Windows.Forms.Integration.ElementHost
        Me.gbxLinkedSet = New System.Windows.Forms.GroupBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.cboSubCategoryGroup = New System.Windows.Forms.ComboBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.cboSubCategory = New System.Windows.Forms.ComboBox
        Me.lblCategoryReq = New System.Windows.Forms.Label
        Me.cmdCategory = New System.Windows.Forms.Button
        Me.cboCategory = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.gbxItemControl = New System.Windows.Forms.GroupBox
        Me.chkAllowChgSellingPrice = New System.Windows.Forms.CheckBox
        Me.chkInclInvForecast = New System.Windows.Forms.CheckBox
        Me.chkPalletItem = New System.Windows.Forms.CheckBox
        Me.Label245 = New System.Windows.Forms.Label
        Me.cboDecimalQuantity = New System.Windows.Forms.ComboBox
        Me.nudDefSaleQty = New System.Windows.Forms.NumericUpDown
        Me.Label133 = New System.Windows.Forms.Label
        Me.nudRepairCharge = New System.Windows.Forms.NumericUpDown
        Me.Label30 = New System.Windows.Forms.Label
        Me.nudStandardCost = New System.Windows.Forms.NumericUpDown
        Me.lblStandardCost = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.optBuyout = New System.Windows.Forms.RadioButton
        Me.optItem = New System.Windows.Forms.RadioButton
        Me.optService = New System.Windows.Forms.RadioButton
        Me.gbxAirSettings = New System.Windows.Forms.GroupBox
        Me.txtAirVoucherCode = New System.Windows.Forms.TextBox
        Me.chkAirVoucherLink = New System.Windows.Forms.CheckBox
        Me.lblAirVoucherCodeRequired = New System.Windows.Forms.Label
        Me.cmdAirVoucher = New System.Windows.Forms.Button
        Me.gbxUnits = New System.Windows.Forms.GroupBox
        Me.lblBSUReq = New System.Windows.Forms.Label
        Me.lblSUReq = New System.Windows.Forms.Label
        Me.lblBUReq = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.nudSellFromStock = New System.Windows.Forms.NumericUpDown
        Me.Label25 = New System.Windows.Forms.Label
        Me.txtSellUnits = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.nudBuyToStock = New System.Windows.Forms.NumericUpDown
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtBuyUnits = New System.Windows.Forms.TextBox
        Me.txtStockUnits = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.gbxSerialType = New System.Windows.Forms.GroupBox
        Me.chkSerialTypes = New System.Windows.Forms.CheckBox
        Me.lblSNReq = New System.Windows.Forms.Label
        Me.cmdSerialType = New System.Windows.Forms.Button
        Me.cboSerialType = New System.Windows.Forms.ComboBox
        Me.tpgVendors = New System.Windows.Forms.TabPage
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.flxItemVendors = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnNew = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnDelete = New System.Windows.Forms.ToolStripButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblVend = New System.Windows.Forms.Label
        Me.tpgCustomers = New System.Windows.Forms.TabPage
        Me.flxItemCustomers = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.ToolStrip4 = New System.Windows.Forms.ToolStrip
        Me.btnNewCustItem = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.btnDeleteCustItem = New System.Windows.Forms.ToolStripButton
        Me.tpgPricing = New System.Windows.Forms.TabPage
        Me.flxPricing = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.tpgLocation = New System.Windows.Forms.TabPage
        Me.fgAcctSetLoc = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.ToolStrip5 = New System.Windows.Forms.ToolStrip
        Me.lblDefLocReq = New System.Windows.Forms.ToolStripLabel
        Me.lblDefault = New System.Windows.Forms.ToolStripLabel
        Me.cboDefaultLoc = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel
        Me.pnlWHInfo = New System.Windows.Forms.Panel
        Me.lblWHInfo = New System.Windows.Forms.Label
        Me.tpgUpsell = New System.Windows.Forms.TabPage
        Me.flxItemUpsell = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.btnNewUpsell = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnDeleteUpsell = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.tpContainerItems = New System.Windows.Forms.TabPage
        Me.pnlContainerItems = New System.Windows.Forms.Panel
        Me.flxItemContainers = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip
        Me.btnDeleteItemContainer = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.tpgReorder = New System.Windows.Forms.TabPage
        Me.lblReorderNotAvail = New System.Windows.Forms.Label
        Me.flxReorder = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.pnlReorder = New System.Windows.Forms.Panel
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.nudReorderPoint = New System.Windows.Forms.NumericUpDown
        Me.txtMinLevel = New System.Windows.Forms.NumericUpDown
        Me.cmdReorderAllocate = New System.Windows.Forms.Button
        Me.lblReorder = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.txtMinOrderQty = New System.Windows.Forms.NumericUpDown
        Me.txtEconomicOrderFactor = New System.Windows.Forms.NumericUpDown
        Me.txtDaysSalesStock = New System.Windows.Forms.NumericUpDown
        Me.txtOrderLeadTime = New System.Windows.Forms.NumericUpDown
        Me.txtSafety = New System.Windows.Forms.NumericUpDown
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.tpgTaxes = New System.Windows.Forms.TabPage
        Me.grpKenyaDefaultTaxCode = New System.Windows.Forms.GroupBox
        Me.Label51 = New System.Windows.Forms.Label
        Me.cboKenyaCountryCode = New System.Windows.Forms.ComboBox
        Me.Label53 = New System.Windows.Forms.Label
        Me.cboKenyaItemClassification = New System.Windows.Forms.ComboBox
        Me.txtKenyaItemCode = New System.Windows.Forms.TextBox
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label52 = New System.Windows.Forms.Label
        Me.cboKenyaTaxCode = New System.Windows.Forms.ComboBox
        Me.grpUgandaEFRIS = New System.Windows.Forms.GroupBox
        Me.txtURACode = New System.Windows.Forms.TextBox
        Me.Label49 = New System.Windows.Forms.Label
        Me.grpKenyaHSCode = New System.Windows.Forms.GroupBox
        Me.txtHSDesc = New System.Windows.Forms.TextBox
        Me.mskHSCode = New System.Windows.Forms.MaskedTextBox
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.lstExempt = New System.Windows.Forms.ListBox
        Me.cmdAddTax = New System.Windows.Forms.Button
        Me.cmdRemove = New System.Windows.Forms.Button
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.Label54 = New System.Windows.Forms.Label
        Me.lblAffectedTaxCode1Req = New System.Windows.Forms.Label
        Me.Label65 = New System.Windows.Forms.Label
        Me.cboAffectedTaxCodes = New DevExpress.XtraEditors.CheckedListBoxControl
        Me.chkUseMinTaxValue = New System.Windows.Forms.CheckBox
        Me.txtMinTaxAmount = New System.Windows.Forms.NumericUpDown
        Me.lblRRP = New System.Windows.Forms.Label
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.txtRRP = New System.Windows.Forms.NumericUpDown
        Me.Label55 = New System.Windows.Forms.Label
        Me.chkOverridingTax = New System.Windows.Forms.CheckBox
        Me.lblTaxCode = New System.Windows.Forms.Label
        Me.cboOverridingTaxCode = New System.Windows.Forms.ComboBox
        Me.tpgHistory = New System.Windows.Forms.TabPage
        Me.lblHistoryNotAvail = New System.Windows.Forms.Label
        Me.flxInvHist = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.tpgBOM = New System.Windows.Forms.TabPage
        Me.gbxBOM = New System.Windows.Forms.GroupBox
        Me.chkAllowAdjustKit = New System.Windows.Forms.CheckBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.chkSumComp = New System.Windows.Forms.CheckBox
        Me.chkPrintComp = New System.Windows.Forms.CheckBox
        Me.chkAutoBuildSameLoc = New System.Windows.Forms.CheckBox
        Me.chkAutoBuild = New System.Windows.Forms.CheckBox
        Me.lblBOMReq = New System.Windows.Forms.Label
        Me.tcBOM = New System.Windows.Forms.TabControl
        Me.tpBOMItems = New System.Windows.Forms.TabPage
        Me.flxBOM = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.cmsInsertDelete = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.InsertRowAboveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.cboWorkCentreSelected = New System.Windows.Forms.ComboBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.cboWorkCentre = New System.Windows.Forms.ComboBox
        Me.tpBOMNotes = New System.Windows.Forms.TabPage
        Me.txtBOMNotes = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.nudBOMQty = New System.Windows.Forms.NumericUpDown
        Me.Label10 = New System.Windows.Forms.Label
        Me.tpgFiles = New System.Windows.Forms.TabPage
        Me.lvwFiles = New System.Windows.Forms.ListView
        Me.colName = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.colModified = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.colType = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.clhSize = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.colUsername = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.colAttachOn = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.pnlFileEdit = New System.Windows.Forms.Panel
        Me.gbxFileEdit = New System.Windows.Forms.GroupBox
        Me.btnFSave = New System.Windows.Forms.Button
        Me.btnFCancel = New System.Windows.Forms.Button
        Me.Label64 = New System.Windows.Forms.Label
        Me.cboDocumentTypes = New System.Windows.Forms.ComboBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.txtFileName = New System.Windows.Forms.TextBox
        Me.tbarFiles = New System.Windows.Forms.ToolStrip
        Me.btnFAdd = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.btnFExtract = New System.Windows.Forms.ToolStripButton
        Me.btnFEject = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.btnFEdit = New System.Windows.Forms.ToolStripButton
        Me.btnFEmail = New System.Windows.Forms.ToolStripButton
        Me.btnFDelete = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.btnFEncryption = New System.Windows.Forms.ToolStripButton
        Me.lblFPassword = New System.Windows.Forms.ToolStripLabel
        Me.txtFPassword = New System.Windows.Forms.ToolStripTextBox
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel
        Me.cboDocTypes = New System.Windows.Forms.ToolStripComboBox
        Me.tpgOptional = New System.Windows.Forms.TabPage
        Me.txtField6 = New System.Windows.Forms.TextBox
        Me.txtField1 = New System.Windows.Forms.TextBox
        Me.lblField6 = New System.Windows.Forms.Label
        Me.lblField1 = New System.Windows.Forms.Label
        Me.txtField5 = New System.Windows.Forms.TextBox
        Me.lblField2 = New System.Windows.Forms.Label
        Me.lblField5 = New System.Windows.Forms.Label
        Me.txtField2 = New System.Windows.Forms.TextBox
        Me.txtField4 = New System.Windows.Forms.TextBox
        Me.lblField3 = New System.Windows.Forms.Label
        Me.lblField4 = New System.Windows.Forms.Label
        Me.txtField3 = New System.Windows.Forms.TextBox
        Me.tpgWebstore = New System.Windows.Forms.TabPage
        Me.pnlWebstore = New System.Windows.Forms.Panel
        Me.tpgAddInfo = New System.Windows.Forms.TabPage
        Me.txtNotes = New System.Windows.Forms.TextBox
        Me.tpgStatistics = New System.Windows.Forms.TabPage
        Me.tlp2 = New System.Windows.Forms.TableLayoutPanel
        Me.Label28 = New System.Windows.Forms.Label
        Me.lblQty = New System.Windows.Forms.Label
        Me.lblValue = New System.Windows.Forms.Label
        Me.lblTrans = New System.Windows.Forms.Label
        Me.lblCOGS = New System.Windows.Forms.Label
        Me.lblTransLY = New System.Windows.Forms.Label
        Me.lblCOGSLY = New System.Windows.Forms.Label
        Me.lblValueLY = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.lblQtyLY = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.tlp1 = New System.Windows.Forms.TableLayoutPanel
        Me.lblLastManufacturedPrice = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblLastPaidPrice = New System.Windows.Forms.Label
        Me.lblDateLastUpdated = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.lblDateLastPurchase = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblDateLastSale = New System.Windows.Forms.Label
        Me.tpgTargets = New System.Windows.Forms.TabPage
        Me.chkPurchaseBudget = New System.Windows.Forms.CheckBox
        Me.pnlPurchaseBudget = New System.Windows.Forms.Panel
        Me.nudPurchaseBudget5 = New System.Windows.Forms.NumericUpDown
        Me.lblPurchaseBudget12 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.lblPurchaseBudget11 = New System.Windows.Forms.Label
        Me.nudTotalPurchaseBudget = New System.Windows.Forms.NumericUpDown
        Me.lblPurchaseBudget10 = New System.Windows.Forms.Label
        Me.lblPurchaseBudget1 = New System.Windows.Forms.Label
        Me.lblPurchaseBudget9 = New System.Windows.Forms.Label
        Me.cmdAllocatePurchase = New System.Windows.Forms.Button
        Me.lblPurchaseBudget8 = New System.Windows.Forms.Label
        Me.nudPurchaseBudget1 = New System.Windows.Forms.NumericUpDown
        Me.lblPurchaseBudget7 = New System.Windows.Forms.Label
        Me.nudPurchaseBudget2 = New System.Windows.Forms.NumericUpDown
        Me.lblPurchaseBudget6 = New System.Windows.Forms.Label
        Me.nudPurchaseBudget3 = New System.Windows.Forms.NumericUpDown
        Me.lblPurchaseBudget5 = New System.Windows.Forms.Label
        Me.nudPurchaseBudget4 = New System.Windows.Forms.NumericUpDown
        Me.lblPurchaseBudget4 = New System.Windows.Forms.Label
        Me.nudPurchaseBudget9 = New System.Windows.Forms.NumericUpDown
        Me.lblPurchaseBudget3 = New System.Windows.Forms.Label
        Me.nudPurchaseBudget10 = New System.Windows.Forms.NumericUpDown
        Me.lblPurchaseBudget2 = New System.Windows.Forms.Label
        Me.nudPurchaseBudget11 = New System.Windows.Forms.NumericUpDown
        Me.nudPurchaseBudget6 = New System.Windows.Forms.NumericUpDown
        Me.nudPurchaseBudget12 = New System.Windows.Forms.NumericUpDown
        Me.nudPurchaseBudget7 = New System.Windows.Forms.NumericUpDown
        Me.nudPurchaseBudget8 = New System.Windows.Forms.NumericUpDown
        Me.chkTargets = New System.Windows.Forms.CheckBox
        Me.pnlBudgetInner = New System.Windows.Forms.Panel
        Me.nudBudget5 = New System.Windows.Forms.NumericUpDown
        Me.lblBudget12 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.lblBudget11 = New System.Windows.Forms.Label
        Me.nudTotalBudget = New System.Windows.Forms.NumericUpDown
        Me.lblBudget10 = New System.Windows.Forms.Label
        Me.lblBudget1 = New System.Windows.Forms.Label
        Me.lblBudget9 = New System.Windows.Forms.Label
        Me.cmdAllocate = New System.Windows.Forms.Button
        Me.lblBudget8 = New System.Windows.Forms.Label
        Me.nudBudget1 = New System.Windows.Forms.NumericUpDown
        Me.lblBudget7 = New System.Windows.Forms.Label
        Me.nudBudget2 = New System.Windows.Forms.NumericUpDown
        Me.lblBudget6 = New System.Windows.Forms.Label
        Me.nudBudget3 = New System.Windows.Forms.NumericUpDown
        Me.lblBudget5 = New System.Windows.Forms.Label
        Me.nudBudget4 = New System.Windows.Forms.NumericUpDown
        Me.lblBudget4 = New System.Windows.Forms.Label
        Me.nudBudget9 = New System.Windows.Forms.NumericUpDown
        Me.lblBudget3 = New System.Windows.Forms.Label
        Me.nudBudget10 = New System.Windows.Forms.NumericUpDown
        Me.lblBudget2 = New System.Windows.Forms.Label
        Me.nudBudget11 = New System.Windows.Forms.NumericUpDown
        Me.nudBudget6 = New System.Windows.Forms.NumericUpDown
        Me.nudBudget12 = New System.Windows.Forms.NumericUpDown
        Me.nudBudget7 = New System.Windows.Forms.NumericUpDown
        Me.nudBudget8 = New System.Windows.Forms.NumericUpDown
        Me.tpgTrends = New System.Windows.Forms.TabPage
        Me.C1Chart1 = New C1.Win.C1Chart.C1Chart
        Me.tpActivity = New System.Windows.Forms.TabPage
        Me.fgActivity = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.dtpTo = New System.Windows.Forms.DateTimePicker
        Me.chkInactive = New System.Windows.Forms.CheckBox
        Me.cboInvSets = New System.Windows.Forms.ComboBox
        Me.cboBuyoutSets = New System.Windows.Forms.ComboBox
        Me.cboServSets = New System.Windows.Forms.ComboBox
        Me.cmdAddAnother = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtBarCode = New System.Windows.Forms.TextBox
        Me.cmdPrevious = New System.Windows.Forms.Button
        Me.cmdNext = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.C1SpellChecker1 = New C1.Win.C1SpellChecker.C1SpellChecker(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.fbdFolders = New System.Windows.Forms.FolderBrowserDialog
        Me.mskPartNumber = New System.Windows.Forms.MaskedTextBox
        Me.btnBarcode = New System.Windows.Forms.Button
        Me.cboInvNumConv = New System.Windows.Forms.ComboBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.chkItemNumConv = New System.Windows.Forms.CheckBox
        Me.infoProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.errorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.lblNumReq = New System.Windows.Forms.Label
        Me.lblDescReq = New System.Windows.Forms.Label
        Me.txtPOSDescription = New System.Windows.Forms.TextBox
        Me.lblRequired = New System.Windows.Forms.Label
        Me.lblInvNumConvName = New System.Windows.Forms.Label
        Me.txtBarCode2 = New System.Windows.Forms.TextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.btnBarcode2 = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdAddSegmentCodes = New System.Windows.Forms.Button
        Me.cmdDescriptionBuilder = New System.Windows.Forms.Button
        Me.C1SuperTooltip1 = New C1.Win.C1SuperTooltip.C1SuperTooltip(Me.components)
        Me.RichEditBarController1 = New DevExpress.XtraRichEdit.UI.RichEditBarController(Me.components)
        Me.Label45 = New System.Windows.Forms.Label
        Me.cmdSegmentItmNoBuild = New System.Windows.Forms.Button
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Panel10 = New System.Windows.Forms.Panel
        Me.Panel11 = New System.Windows.Forms.Panel
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemFontEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemRichEditFontSizeEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgExtendedDesc.SuspendLayout()
        Me.GroupBox59.SuspendLayout()
        Me.GroupBox60.SuspendLayout()
        CType(Me.RepositoryItemRichEditStyleEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemBorderLineStyle1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemBorderLineWeight1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemFloatingObjectOutlineWeight1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpgSummary.SuspendLayout()
        Me.gbxDimensions.SuspendLayout()
        Me.gbxWeightDimension.SuspendLayout()
        CType(Me.nudFactorCL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCubeCL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDimensionCL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudHeightCL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudWeightCL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudVolWeightCL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMassCL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.nudCostUsedPOs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.gbxLinkedSet.SuspendLayout()
        Me.gbxItemControl.SuspendLayout()
        CType(Me.nudDefSaleQty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRepairCharge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudStandardCost, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.gbxAirSettings.SuspendLayout()
        Me.gbxUnits.SuspendLayout()
        CType(Me.nudSellFromStock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBuyToStock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxSerialType.SuspendLayout()
        Me.tpgVendors.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.flxItemVendors, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.tpgCustomers.SuspendLayout()
        CType(Me.flxItemCustomers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        Me.ToolStrip4.SuspendLayout()
        Me.tpgPricing.SuspendLayout()
        CType(Me.flxPricing, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgLocation.SuspendLayout()
        CType(Me.fgAcctSetLoc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel9.SuspendLayout()
        Me.ToolStrip5.SuspendLayout()
        Me.pnlWHInfo.SuspendLayout()
        Me.tpgUpsell.SuspendLayout()
        CType(Me.flxItemUpsell, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip2.SuspendLayout()
        Me.tpContainerItems.SuspendLayout()
        Me.pnlContainerItems.SuspendLayout()
        CType(Me.flxItemContainers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip3.SuspendLayout()
        Me.tpgReorder.SuspendLayout()
        CType(Me.flxReorder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlReorder.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.nudReorderPoint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinOrderQty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEconomicOrderFactor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDaysSalesStock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOrderLeadTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSafety, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgTaxes.SuspendLayout()
        Me.grpKenyaDefaultTaxCode.SuspendLayout()
        Me.grpUgandaEFRIS.SuspendLayout()
        Me.grpKenyaHSCode.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.cboAffectedTaxCodes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinTaxAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox11.SuspendLayout()
        CType(Me.txtRRP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgHistory.SuspendLayout()
        CType(Me.flxInvHist, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgBOM.SuspendLayout()
        Me.gbxBOM.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.tcBOM.SuspendLayout()
        Me.tpBOMItems.SuspendLayout()
        CType(Me.flxBOM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsInsertDelete.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.tpBOMNotes.SuspendLayout()
        CType(Me.nudBOMQty, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgFiles.SuspendLayout()
        Me.pnlFileEdit.SuspendLayout()
        Me.gbxFileEdit.SuspendLayout()
        Me.tbarFiles.SuspendLayout()
        Me.tpgOptional.SuspendLayout()
        Me.tpgWebstore.SuspendLayout()
        Me.tpgAddInfo.SuspendLayout()
        Me.tpgStatistics.SuspendLayout()
        Me.tlp2.SuspendLayout()
        Me.tlp1.SuspendLayout()
        Me.tpgTargets.SuspendLayout()
        Me.pnlPurchaseBudget.SuspendLayout()
        CType(Me.nudPurchaseBudget5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTotalPurchaseBudget, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
        Me.InitializeComponentPart6()
        Me.InitializeComponentPart7()

    End Sub


End Class
End Namespace
