Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExtendedDescription
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.FontBar1 = New DevExpress.XtraRichEdit.UI.FontBar()
        Me.txtExtendedDesc = New DevExpress.XtraRichEdit.RichEditControl()
        Me.ChangeFontNameItem1 = New DevExpress.XtraRichEdit.UI.ChangeFontNameItem()
        Me.RepositoryItemFontEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemFontEdit()
        Me.ChangeFontSizeItem1 = New DevExpress.XtraRichEdit.UI.ChangeFontSizeItem()
        Me.RepositoryItemRichEditFontSizeEdit1 = New DevExpress.XtraRichEdit.Design.RepositoryItemRichEditFontSizeEdit()
        Me.FontSizeIncreaseItem1 = New DevExpress.XtraRichEdit.UI.FontSizeIncreaseItem()
        Me.FontSizeDecreaseItem1 = New DevExpress.XtraRichEdit.UI.FontSizeDecreaseItem()
        Me.ToggleFontBoldItem1 = New DevExpress.XtraRichEdit.UI.ToggleFontBoldItem()
        Me.ToggleFontItalicItem1 = New DevExpress.XtraRichEdit.UI.ToggleFontItalicItem()
        Me.ToggleFontUnderlineItem1 = New DevExpress.XtraRichEdit.UI.ToggleFontUnderlineItem()
        Me.ToggleFontDoubleUnderlineItem1 = New DevExpress.XtraRichEdit.UI.ToggleFontDoubleUnderlineItem()
        Me.ToggleFontStrikeoutItem1 = New DevExpress.XtraRichEdit.UI.ToggleFontStrikeoutItem()
        Me.ToggleFontDoubleStrikeoutItem1 = New DevExpress.XtraRichEdit.UI.ToggleFontDoubleStrikeoutItem()
        Me.ToggleFontSuperscriptItem1 = New DevExpress.XtraRichEdit.UI.ToggleFontSuperscriptItem()
        Me.ToggleFontSubscriptItem1 = New DevExpress.XtraRichEdit.UI.ToggleFontSubscriptItem()
        Me.ChangeFontColorItem1 = New DevExpress.XtraRichEdit.UI.ChangeFontColorItem()
        Me.ChangeFontBackColorItem1 = New DevExpress.XtraRichEdit.UI.ChangeFontBackColorItem()
        Me.ChangeTextCaseItem1 = New DevExpress.XtraRichEdit.UI.ChangeTextCaseItem()
        Me.MakeTextUpperCaseItem1 = New DevExpress.XtraRichEdit.UI.MakeTextUpperCaseItem()
        Me.MakeTextLowerCaseItem1 = New DevExpress.XtraRichEdit.UI.MakeTextLowerCaseItem()
        Me.CapitalizeEachWordCaseItem1 = New DevExpress.XtraRichEdit.UI.CapitalizeEachWordCaseItem()
        Me.ToggleTextCaseItem1 = New DevExpress.XtraRichEdit.UI.ToggleTextCaseItem()
        Me.ClearFormattingItem1 = New DevExpress.XtraRichEdit.UI.ClearFormattingItem()
        Me.ShowFontFormItem1 = New DevExpress.XtraRichEdit.UI.ShowFontFormItem()
        Me.EditingBar1 = New DevExpress.XtraRichEdit.UI.EditingBar()
        Me.FindItem1 = New DevExpress.XtraRichEdit.UI.FindItem()
        Me.ReplaceItem1 = New DevExpress.XtraRichEdit.UI.ReplaceItem()
        Me.LinksBar1 = New DevExpress.XtraRichEdit.UI.LinksBar()
        Me.InsertBookmarkItem1 = New DevExpress.XtraRichEdit.UI.InsertBookmarkItem()
        Me.InsertHyperlinkItem1 = New DevExpress.XtraRichEdit.UI.InsertHyperlinkItem()
        Me.ParagraphBar2 = New DevExpress.XtraRichEdit.UI.ParagraphBar()
        Me.ToggleBulletedListItem1 = New DevExpress.XtraRichEdit.UI.ToggleBulletedListItem()
        Me.ToggleNumberingListItem1 = New DevExpress.XtraRichEdit.UI.ToggleNumberingListItem()
        Me.ToggleMultiLevelListItem1 = New DevExpress.XtraRichEdit.UI.ToggleMultiLevelListItem()
        Me.DecreaseIndentItem1 = New DevExpress.XtraRichEdit.UI.DecreaseIndentItem()
        Me.IncreaseIndentItem1 = New DevExpress.XtraRichEdit.UI.IncreaseIndentItem()
        Me.ToggleParagraphAlignmentLeftItem1 = New DevExpress.XtraRichEdit.UI.ToggleParagraphAlignmentLeftItem()
        Me.ToggleParagraphAlignmentCenterItem1 = New DevExpress.XtraRichEdit.UI.ToggleParagraphAlignmentCenterItem()
        Me.ToggleParagraphAlignmentRightItem1 = New DevExpress.XtraRichEdit.UI.ToggleParagraphAlignmentRightItem()
        Me.ToggleParagraphAlignmentJustifyItem1 = New DevExpress.XtraRichEdit.UI.ToggleParagraphAlignmentJustifyItem()
        Me.ToggleShowWhitespaceItem1 = New DevExpress.XtraRichEdit.UI.ToggleShowWhitespaceItem()
        Me.ChangeParagraphLineSpacingItem1 = New DevExpress.XtraRichEdit.UI.ChangeParagraphLineSpacingItem()
        Me.SetSingleParagraphSpacingItem1 = New DevExpress.XtraRichEdit.UI.SetSingleParagraphSpacingItem()
        Me.SetSesquialteralParagraphSpacingItem1 = New DevExpress.XtraRichEdit.UI.SetSesquialteralParagraphSpacingItem()
        Me.SetDoubleParagraphSpacingItem1 = New DevExpress.XtraRichEdit.UI.SetDoubleParagraphSpacingItem()
        Me.ShowLineSpacingFormItem1 = New DevExpress.XtraRichEdit.UI.ShowLineSpacingFormItem()
        Me.AddSpacingBeforeParagraphItem1 = New DevExpress.XtraRichEdit.UI.AddSpacingBeforeParagraphItem()
        Me.RemoveSpacingBeforeParagraphItem1 = New DevExpress.XtraRichEdit.UI.RemoveSpacingBeforeParagraphItem()
        Me.AddSpacingAfterParagraphItem1 = New DevExpress.XtraRichEdit.UI.AddSpacingAfterParagraphItem()
        Me.RemoveSpacingAfterParagraphItem1 = New DevExpress.XtraRichEdit.UI.RemoveSpacingAfterParagraphItem()
        Me.ChangeParagraphBackColorItem1 = New DevExpress.XtraRichEdit.UI.ChangeParagraphBackColorItem()
        Me.ShowParagraphFormItem1 = New DevExpress.XtraRichEdit.UI.ShowParagraphFormItem()
        Me.TablesBar1 = New DevExpress.XtraRichEdit.UI.TablesBar()
        Me.InsertTableItem1 = New DevExpress.XtraRichEdit.UI.InsertTableItem()
        Me.IllustrationsBar1 = New DevExpress.XtraRichEdit.UI.IllustrationsBar()
        Me.InsertPictureItem1 = New DevExpress.XtraRichEdit.UI.InsertPictureItem()
        Me.PageBackgroundBar1 = New DevExpress.XtraRichEdit.UI.PageBackgroundBar()
        Me.btnHtmlPreview = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.PasteItem1 = New DevExpress.XtraRichEdit.UI.PasteItem()
        Me.CutItem1 = New DevExpress.XtraRichEdit.UI.CutItem()
        Me.CopyItem1 = New DevExpress.XtraRichEdit.UI.CopyItem()
        Me.PasteSpecialItem1 = New DevExpress.XtraRichEdit.UI.PasteSpecialItem()
        Me.ChangeStyleItem1 = New DevExpress.XtraRichEdit.UI.ChangeStyleItem()
        Me.RepositoryItemRichEditStyleEdit1 = New DevExpress.XtraRichEdit.Design.RepositoryItemRichEditStyleEdit()
        Me.ShowEditStyleFormItem1 = New DevExpress.XtraRichEdit.UI.ShowEditStyleFormItem()
        Me.InsertPageBreakItem21 = New DevExpress.XtraRichEdit.UI.InsertPageBreakItem2()
        Me.InsertFloatingPictureItem1 = New DevExpress.XtraRichEdit.UI.InsertFloatingPictureItem()
        Me.EditPageHeaderItem1 = New DevExpress.XtraRichEdit.UI.EditPageHeaderItem()
        Me.EditPageFooterItem1 = New DevExpress.XtraRichEdit.UI.EditPageFooterItem()
        Me.InsertPageNumberItem1 = New DevExpress.XtraRichEdit.UI.InsertPageNumberItem()
        Me.InsertPageCountItem1 = New DevExpress.XtraRichEdit.UI.InsertPageCountItem()
        Me.InsertTextBoxItem1 = New DevExpress.XtraRichEdit.UI.InsertTextBoxItem()
        Me.InsertSymbolItem1 = New DevExpress.XtraRichEdit.UI.InsertSymbolItem()
        Me.UndoItem1 = New DevExpress.XtraRichEdit.UI.UndoItem()
        Me.RedoItem1 = New DevExpress.XtraRichEdit.UI.RedoItem()
        Me.FileNewItem1 = New DevExpress.XtraRichEdit.UI.FileNewItem()
        Me.FileOpenItem1 = New DevExpress.XtraRichEdit.UI.FileOpenItem()
        Me.FileSaveItem1 = New DevExpress.XtraRichEdit.UI.FileSaveItem()
        Me.FileSaveAsItem1 = New DevExpress.XtraRichEdit.UI.FileSaveAsItem()
        Me.QuickPrintItem1 = New DevExpress.XtraRichEdit.UI.QuickPrintItem()
        Me.PrintItem1 = New DevExpress.XtraRichEdit.UI.PrintItem()
        Me.PrintPreviewItem1 = New DevExpress.XtraRichEdit.UI.PrintPreviewItem()
        Me.ChangeSectionPageMarginsItem1 = New DevExpress.XtraRichEdit.UI.ChangeSectionPageMarginsItem()
        Me.SetNormalSectionPageMarginsItem1 = New DevExpress.XtraRichEdit.UI.SetNormalSectionPageMarginsItem()
        Me.SetNarrowSectionPageMarginsItem1 = New DevExpress.XtraRichEdit.UI.SetNarrowSectionPageMarginsItem()
        Me.SetModerateSectionPageMarginsItem1 = New DevExpress.XtraRichEdit.UI.SetModerateSectionPageMarginsItem()
        Me.SetWideSectionPageMarginsItem1 = New DevExpress.XtraRichEdit.UI.SetWideSectionPageMarginsItem()
        Me.ShowPageMarginsSetupFormItem1 = New DevExpress.XtraRichEdit.UI.ShowPageMarginsSetupFormItem()
        Me.ChangeSectionPageOrientationItem1 = New DevExpress.XtraRichEdit.UI.ChangeSectionPageOrientationItem()
        Me.SetPortraitPageOrientationItem1 = New DevExpress.XtraRichEdit.UI.SetPortraitPageOrientationItem()
        Me.SetLandscapePageOrientationItem1 = New DevExpress.XtraRichEdit.UI.SetLandscapePageOrientationItem()
        Me.ChangeSectionPaperKindItem1 = New DevExpress.XtraRichEdit.UI.ChangeSectionPaperKindItem()
        Me.ChangeSectionColumnsItem1 = New DevExpress.XtraRichEdit.UI.ChangeSectionColumnsItem()
        Me.SetSectionOneColumnItem1 = New DevExpress.XtraRichEdit.UI.SetSectionOneColumnItem()
        Me.SetSectionTwoColumnsItem1 = New DevExpress.XtraRichEdit.UI.SetSectionTwoColumnsItem()
        Me.SetSectionThreeColumnsItem1 = New DevExpress.XtraRichEdit.UI.SetSectionThreeColumnsItem()
        Me.ShowColumnsSetupFormItem1 = New DevExpress.XtraRichEdit.UI.ShowColumnsSetupFormItem()
        Me.InsertBreakItem1 = New DevExpress.XtraRichEdit.UI.InsertBreakItem()
        Me.InsertPageBreakItem1 = New DevExpress.XtraRichEdit.UI.InsertPageBreakItem()
        Me.InsertColumnBreakItem1 = New DevExpress.XtraRichEdit.UI.InsertColumnBreakItem()
        Me.InsertSectionBreakNextPageItem1 = New DevExpress.XtraRichEdit.UI.InsertSectionBreakNextPageItem()
        Me.InsertSectionBreakEvenPageItem1 = New DevExpress.XtraRichEdit.UI.InsertSectionBreakEvenPageItem()
        Me.InsertSectionBreakOddPageItem1 = New DevExpress.XtraRichEdit.UI.InsertSectionBreakOddPageItem()
        Me.ChangeSectionLineNumberingItem1 = New DevExpress.XtraRichEdit.UI.ChangeSectionLineNumberingItem()
        Me.SetSectionLineNumberingNoneItem1 = New DevExpress.XtraRichEdit.UI.SetSectionLineNumberingNoneItem()
        Me.SetSectionLineNumberingContinuousItem1 = New DevExpress.XtraRichEdit.UI.SetSectionLineNumberingContinuousItem()
        Me.SetSectionLineNumberingRestartNewPageItem1 = New DevExpress.XtraRichEdit.UI.SetSectionLineNumberingRestartNewPageItem()
        Me.SetSectionLineNumberingRestartNewSectionItem1 = New DevExpress.XtraRichEdit.UI.SetSectionLineNumberingRestartNewSectionItem()
        Me.ToggleParagraphSuppressLineNumbersItem1 = New DevExpress.XtraRichEdit.UI.ToggleParagraphSuppressLineNumbersItem()
        Me.ShowLineNumberingFormItem1 = New DevExpress.XtraRichEdit.UI.ShowLineNumberingFormItem()
        Me.ChangePageColorItem1 = New DevExpress.XtraRichEdit.UI.ChangePageColorItem()
        Me.SwitchToSimpleViewItem1 = New DevExpress.XtraRichEdit.UI.SwitchToSimpleViewItem()
        Me.SwitchToDraftViewItem1 = New DevExpress.XtraRichEdit.UI.SwitchToDraftViewItem()
        Me.SwitchToPrintLayoutViewItem1 = New DevExpress.XtraRichEdit.UI.SwitchToPrintLayoutViewItem()
        Me.ToggleShowHorizontalRulerItem1 = New DevExpress.XtraRichEdit.UI.ToggleShowHorizontalRulerItem()
        Me.ToggleShowVerticalRulerItem1 = New DevExpress.XtraRichEdit.UI.ToggleShowVerticalRulerItem()
        Me.ZoomOutItem1 = New DevExpress.XtraRichEdit.UI.ZoomOutItem()
        Me.ZoomInItem1 = New DevExpress.XtraRichEdit.UI.ZoomInItem()
        Me.RichEditBarController1 = New DevExpress.XtraRichEdit.UI.RichEditBarController()
        Me.ParagraphBar1 = New DevExpress.XtraRichEdit.UI.ParagraphBar()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemFontEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemRichEditFontSizeEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemRichEditStyleEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RichEditBarController1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(722, 412)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(641, 412)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'BarManager1
        '
        Me.BarManager1.AllowCustomization = False
        Me.BarManager1.AllowQuickCustomization = False
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.FontBar1, Me.EditingBar1, Me.LinksBar1, Me.ParagraphBar2, Me.TablesBar1, Me.IllustrationsBar1, Me.PageBackgroundBar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.PasteItem1, Me.CutItem1, Me.CopyItem1, Me.PasteSpecialItem1, Me.ChangeFontNameItem1, Me.ChangeFontSizeItem1, Me.FontSizeIncreaseItem1, Me.FontSizeDecreaseItem1, Me.ToggleFontBoldItem1, Me.ToggleFontItalicItem1, Me.ToggleFontUnderlineItem1, Me.ToggleFontDoubleUnderlineItem1, Me.ToggleFontStrikeoutItem1, Me.ToggleFontDoubleStrikeoutItem1, Me.ToggleFontSuperscriptItem1, Me.ToggleFontSubscriptItem1, Me.ChangeFontColorItem1, Me.ChangeFontBackColorItem1, Me.ChangeTextCaseItem1, Me.MakeTextUpperCaseItem1, Me.MakeTextLowerCaseItem1, Me.CapitalizeEachWordCaseItem1, Me.ToggleTextCaseItem1, Me.ClearFormattingItem1, Me.ShowFontFormItem1, Me.ToggleBulletedListItem1, Me.ToggleNumberingListItem1, Me.ToggleMultiLevelListItem1, Me.DecreaseIndentItem1, Me.IncreaseIndentItem1, Me.ToggleParagraphAlignmentLeftItem1, Me.ToggleParagraphAlignmentCenterItem1, Me.ToggleParagraphAlignmentRightItem1, Me.ToggleParagraphAlignmentJustifyItem1, Me.ToggleShowWhitespaceItem1, Me.ChangeParagraphLineSpacingItem1, Me.SetSingleParagraphSpacingItem1, Me.SetSesquialteralParagraphSpacingItem1, Me.SetDoubleParagraphSpacingItem1, Me.ShowLineSpacingFormItem1, Me.AddSpacingBeforeParagraphItem1, Me.RemoveSpacingBeforeParagraphItem1, Me.AddSpacingAfterParagraphItem1, Me.RemoveSpacingAfterParagraphItem1, Me.ChangeParagraphBackColorItem1, Me.ShowParagraphFormItem1, Me.ChangeStyleItem1, Me.ShowEditStyleFormItem1, Me.FindItem1, Me.ReplaceItem1, Me.InsertPageBreakItem21, Me.InsertTableItem1, Me.InsertPictureItem1, Me.InsertFloatingPictureItem1, Me.InsertBookmarkItem1, Me.InsertHyperlinkItem1, Me.EditPageHeaderItem1, Me.EditPageFooterItem1, Me.InsertPageNumberItem1, Me.InsertPageCountItem1, Me.InsertTextBoxItem1, Me.InsertSymbolItem1, Me.UndoItem1, Me.RedoItem1, Me.FileNewItem1, Me.FileOpenItem1, Me.FileSaveItem1, Me.FileSaveAsItem1, Me.QuickPrintItem1, Me.PrintItem1, Me.PrintPreviewItem1, Me.ChangeSectionPageMarginsItem1, Me.SetNormalSectionPageMarginsItem1, Me.SetNarrowSectionPageMarginsItem1, Me.SetModerateSectionPageMarginsItem1, Me.SetWideSectionPageMarginsItem1, Me.ShowPageMarginsSetupFormItem1, Me.ChangeSectionPageOrientationItem1, Me.SetPortraitPageOrientationItem1, Me.SetLandscapePageOrientationItem1, Me.ChangeSectionPaperKindItem1, Me.ChangeSectionColumnsItem1, Me.SetSectionOneColumnItem1, Me.SetSectionTwoColumnsItem1, Me.SetSectionThreeColumnsItem1, Me.ShowColumnsSetupFormItem1, Me.InsertBreakItem1, Me.InsertPageBreakItem1, Me.InsertColumnBreakItem1, Me.InsertSectionBreakNextPageItem1, Me.InsertSectionBreakEvenPageItem1, Me.InsertSectionBreakOddPageItem1, Me.ChangeSectionLineNumberingItem1, Me.SetSectionLineNumberingNoneItem1, Me.SetSectionLineNumberingContinuousItem1, Me.SetSectionLineNumberingRestartNewPageItem1, Me.SetSectionLineNumberingRestartNewSectionItem1, Me.ToggleParagraphSuppressLineNumbersItem1, Me.ShowLineNumberingFormItem1, Me.ChangePageColorItem1, Me.SwitchToSimpleViewItem1, Me.SwitchToDraftViewItem1, Me.SwitchToPrintLayoutViewItem1, Me.ToggleShowHorizontalRulerItem1, Me.ToggleShowVerticalRulerItem1, Me.ZoomOutItem1, Me.ZoomInItem1, Me.btnHtmlPreview})
        Me.BarManager1.MaxItemId = 108
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemFontEdit1, Me.RepositoryItemRichEditFontSizeEdit1, Me.RepositoryItemRichEditStyleEdit1})
        '
        'FontBar1
        '
        Me.FontBar1.Control = Me.txtExtendedDesc
        Me.FontBar1.DockCol = 0
        Me.FontBar1.DockRow = 0
        Me.FontBar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.FontBar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.ChangeFontNameItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ChangeFontSizeItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.FontSizeIncreaseItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.FontSizeDecreaseItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleFontBoldItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleFontItalicItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleFontUnderlineItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleFontDoubleUnderlineItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleFontStrikeoutItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleFontDoubleStrikeoutItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleFontSuperscriptItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleFontSubscriptItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ChangeFontColorItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ChangeFontBackColorItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ChangeTextCaseItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ClearFormattingItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ShowFontFormItem1)})
        Me.FontBar1.Offset = 12
        Me.FontBar1.OptionsBar.DrawDragBorder = False
        '
        'txtExtendedDesc
        '
        Me.txtExtendedDesc.ActiveViewType = DevExpress.XtraRichEdit.RichEditViewType.Simple
        Me.txtExtendedDesc.EnableToolTips = True
        Me.txtExtendedDesc.Location = New System.Drawing.Point(12, 68)
        Me.txtExtendedDesc.MenuManager = Me.BarManager1
        Me.txtExtendedDesc.Name = "txtExtendedDesc"
        Me.txtExtendedDesc.Options.CopyPaste.MaintainDocumentSectionSettings = False
        Me.txtExtendedDesc.Options.Fields.UseCurrentCultureDateTimeFormat = False
        Me.txtExtendedDesc.Options.MailMerge.KeepLastParagraph = False
        Me.txtExtendedDesc.Options.Printing.PrintPreviewFormKind = DevExpress.XtraRichEdit.PrintPreviewFormKind.Bars
        Me.txtExtendedDesc.Size = New System.Drawing.Size(785, 338)
        Me.txtExtendedDesc.TabIndex = 3
        '
        'ChangeFontNameItem1
        '
        Me.ChangeFontNameItem1.Edit = Me.RepositoryItemFontEdit1
        Me.ChangeFontNameItem1.Id = 0
        Me.ChangeFontNameItem1.Name = "ChangeFontNameItem1"
        '
        'RepositoryItemFontEdit1
        '
        Me.RepositoryItemFontEdit1.AutoHeight = False
        Me.RepositoryItemFontEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemFontEdit1.Name = "RepositoryItemFontEdit1"
        '
        'ChangeFontSizeItem1
        '
        Me.ChangeFontSizeItem1.Edit = Me.RepositoryItemRichEditFontSizeEdit1
        Me.ChangeFontSizeItem1.Id = 1
        Me.ChangeFontSizeItem1.Name = "ChangeFontSizeItem1"
        '
        'RepositoryItemRichEditFontSizeEdit1
        '
        Me.RepositoryItemRichEditFontSizeEdit1.AutoHeight = False
        Me.RepositoryItemRichEditFontSizeEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemRichEditFontSizeEdit1.Control = Me.txtExtendedDesc
        Me.RepositoryItemRichEditFontSizeEdit1.Name = "RepositoryItemRichEditFontSizeEdit1"
        '
        'FontSizeIncreaseItem1
        '
        Me.FontSizeIncreaseItem1.Id = 2
        Me.FontSizeIncreaseItem1.Name = "FontSizeIncreaseItem1"
        '
        'FontSizeDecreaseItem1
        '
        Me.FontSizeDecreaseItem1.Id = 3
        Me.FontSizeDecreaseItem1.Name = "FontSizeDecreaseItem1"
        '
        'ToggleFontBoldItem1
        '
        Me.ToggleFontBoldItem1.Id = 4
        Me.ToggleFontBoldItem1.Name = "ToggleFontBoldItem1"
        '
        'ToggleFontItalicItem1
        '
        Me.ToggleFontItalicItem1.Id = 5
        Me.ToggleFontItalicItem1.Name = "ToggleFontItalicItem1"
        '
        'ToggleFontUnderlineItem1
        '
        Me.ToggleFontUnderlineItem1.Id = 6
        Me.ToggleFontUnderlineItem1.Name = "ToggleFontUnderlineItem1"
        '
        'ToggleFontDoubleUnderlineItem1
        '
        Me.ToggleFontDoubleUnderlineItem1.Id = 7
        Me.ToggleFontDoubleUnderlineItem1.Name = "ToggleFontDoubleUnderlineItem1"
        '
        'ToggleFontStrikeoutItem1
        '
        Me.ToggleFontStrikeoutItem1.Id = 8
        Me.ToggleFontStrikeoutItem1.Name = "ToggleFontStrikeoutItem1"
        '
        'ToggleFontDoubleStrikeoutItem1
        '
        Me.ToggleFontDoubleStrikeoutItem1.Id = 9
        Me.ToggleFontDoubleStrikeoutItem1.Name = "ToggleFontDoubleStrikeoutItem1"
        '
        'ToggleFontSuperscriptItem1
        '
        Me.ToggleFontSuperscriptItem1.Id = 10
        Me.ToggleFontSuperscriptItem1.Name = "ToggleFontSuperscriptItem1"
        '
        'ToggleFontSubscriptItem1
        '
        Me.ToggleFontSubscriptItem1.Id = 11
        Me.ToggleFontSubscriptItem1.Name = "ToggleFontSubscriptItem1"
        '
        'ChangeFontColorItem1
        '
        Me.ChangeFontColorItem1.Id = 12
        Me.ChangeFontColorItem1.Name = "ChangeFontColorItem1"
        '
        'ChangeFontBackColorItem1
        '
        Me.ChangeFontBackColorItem1.Id = 13
        Me.ChangeFontBackColorItem1.Name = "ChangeFontBackColorItem1"
        '
        'ChangeTextCaseItem1
        '
        Me.ChangeTextCaseItem1.Id = 14
        Me.ChangeTextCaseItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.MakeTextUpperCaseItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.MakeTextLowerCaseItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.CapitalizeEachWordCaseItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleTextCaseItem1)})
        Me.ChangeTextCaseItem1.Name = "ChangeTextCaseItem1"
        '
        'MakeTextUpperCaseItem1
        '
        Me.MakeTextUpperCaseItem1.Id = 15
        Me.MakeTextUpperCaseItem1.Name = "MakeTextUpperCaseItem1"
        '
        'MakeTextLowerCaseItem1
        '
        Me.MakeTextLowerCaseItem1.Id = 16
        Me.MakeTextLowerCaseItem1.Name = "MakeTextLowerCaseItem1"
        '
        'CapitalizeEachWordCaseItem1
        '
        Me.CapitalizeEachWordCaseItem1.Id = 17
        Me.CapitalizeEachWordCaseItem1.Name = "CapitalizeEachWordCaseItem1"
        '
        'ToggleTextCaseItem1
        '
        Me.ToggleTextCaseItem1.Id = 18
        Me.ToggleTextCaseItem1.Name = "ToggleTextCaseItem1"
        '
        'ClearFormattingItem1
        '
        Me.ClearFormattingItem1.Id = 19
        Me.ClearFormattingItem1.Name = "ClearFormattingItem1"
        '
        'ShowFontFormItem1
        '
        Me.ShowFontFormItem1.Id = 20
        Me.ShowFontFormItem1.Name = "ShowFontFormItem1"
        '
        'EditingBar1
        '
        Me.EditingBar1.Control = Me.txtExtendedDesc
        Me.EditingBar1.DockCol = 1
        Me.EditingBar1.DockRow = 0
        Me.EditingBar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.EditingBar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.FindItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ReplaceItem1)})
        Me.EditingBar1.OptionsBar.DrawDragBorder = False
        '
        'FindItem1
        '
        Me.FindItem1.Id = 44
        Me.FindItem1.Name = "FindItem1"
        '
        'ReplaceItem1
        '
        Me.ReplaceItem1.Id = 45
        Me.ReplaceItem1.Name = "ReplaceItem1"
        '
        'LinksBar1
        '
        Me.LinksBar1.Control = Me.txtExtendedDesc
        Me.LinksBar1.DockCol = 1
        Me.LinksBar1.DockRow = 1
        Me.LinksBar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.LinksBar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.InsertBookmarkItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.InsertHyperlinkItem1)})
        Me.LinksBar1.OptionsBar.DrawDragBorder = False
        '
        'InsertBookmarkItem1
        '
        Me.InsertBookmarkItem1.Id = 51
        Me.InsertBookmarkItem1.Name = "InsertBookmarkItem1"
        '
        'InsertHyperlinkItem1
        '
        Me.InsertHyperlinkItem1.Id = 52
        Me.InsertHyperlinkItem1.Name = "InsertHyperlinkItem1"
        '
        'ParagraphBar2
        '
        Me.ParagraphBar2.Control = Me.txtExtendedDesc
        Me.ParagraphBar2.DockCol = 0
        Me.ParagraphBar2.DockRow = 1
        Me.ParagraphBar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.ParagraphBar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleBulletedListItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleNumberingListItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleMultiLevelListItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.DecreaseIndentItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.IncreaseIndentItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleParagraphAlignmentLeftItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleParagraphAlignmentCenterItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleParagraphAlignmentRightItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleParagraphAlignmentJustifyItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleShowWhitespaceItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ChangeParagraphLineSpacingItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ChangeParagraphBackColorItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ShowParagraphFormItem1)})
        Me.ParagraphBar2.Offset = 12
        Me.ParagraphBar2.OptionsBar.DrawDragBorder = False
        '
        'ToggleBulletedListItem1
        '
        Me.ToggleBulletedListItem1.Id = 21
        Me.ToggleBulletedListItem1.Name = "ToggleBulletedListItem1"
        '
        'ToggleNumberingListItem1
        '
        Me.ToggleNumberingListItem1.Id = 22
        Me.ToggleNumberingListItem1.Name = "ToggleNumberingListItem1"
        '
        'ToggleMultiLevelListItem1
        '
        Me.ToggleMultiLevelListItem1.Id = 23
        Me.ToggleMultiLevelListItem1.Name = "ToggleMultiLevelListItem1"
        '
        'DecreaseIndentItem1
        '
        Me.DecreaseIndentItem1.Id = 24
        Me.DecreaseIndentItem1.Name = "DecreaseIndentItem1"
        '
        'IncreaseIndentItem1
        '
        Me.IncreaseIndentItem1.Id = 25
        Me.IncreaseIndentItem1.Name = "IncreaseIndentItem1"
        '
        'ToggleParagraphAlignmentLeftItem1
        '
        Me.ToggleParagraphAlignmentLeftItem1.Id = 26
        Me.ToggleParagraphAlignmentLeftItem1.Name = "ToggleParagraphAlignmentLeftItem1"
        '
        'ToggleParagraphAlignmentCenterItem1
        '
        Me.ToggleParagraphAlignmentCenterItem1.Id = 27
        Me.ToggleParagraphAlignmentCenterItem1.Name = "ToggleParagraphAlignmentCenterItem1"
        '
        'ToggleParagraphAlignmentRightItem1
        '
        Me.ToggleParagraphAlignmentRightItem1.Id = 28
        Me.ToggleParagraphAlignmentRightItem1.Name = "ToggleParagraphAlignmentRightItem1"
        '
        'ToggleParagraphAlignmentJustifyItem1
        '
        Me.ToggleParagraphAlignmentJustifyItem1.Id = 29
        Me.ToggleParagraphAlignmentJustifyItem1.Name = "ToggleParagraphAlignmentJustifyItem1"
        '
        'ToggleShowWhitespaceItem1
        '
        Me.ToggleShowWhitespaceItem1.Id = 30
        Me.ToggleShowWhitespaceItem1.Name = "ToggleShowWhitespaceItem1"
        '
        'ChangeParagraphLineSpacingItem1
        '
        Me.ChangeParagraphLineSpacingItem1.Id = 31
        Me.ChangeParagraphLineSpacingItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.SetSingleParagraphSpacingItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SetSesquialteralParagraphSpacingItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SetDoubleParagraphSpacingItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ShowLineSpacingFormItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.AddSpacingBeforeParagraphItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.RemoveSpacingBeforeParagraphItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.AddSpacingAfterParagraphItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.RemoveSpacingAfterParagraphItem1)})
        Me.ChangeParagraphLineSpacingItem1.Name = "ChangeParagraphLineSpacingItem1"
        '
        'SetSingleParagraphSpacingItem1
        '
        Me.SetSingleParagraphSpacingItem1.Id = 32
        Me.SetSingleParagraphSpacingItem1.Name = "SetSingleParagraphSpacingItem1"
        '
        'SetSesquialteralParagraphSpacingItem1
        '
        Me.SetSesquialteralParagraphSpacingItem1.Id = 33
        Me.SetSesquialteralParagraphSpacingItem1.Name = "SetSesquialteralParagraphSpacingItem1"
        '
        'SetDoubleParagraphSpacingItem1
        '
        Me.SetDoubleParagraphSpacingItem1.Id = 34
        Me.SetDoubleParagraphSpacingItem1.Name = "SetDoubleParagraphSpacingItem1"
        '
        'ShowLineSpacingFormItem1
        '
        Me.ShowLineSpacingFormItem1.Id = 35
        Me.ShowLineSpacingFormItem1.Name = "ShowLineSpacingFormItem1"
        '
        'AddSpacingBeforeParagraphItem1
        '
        Me.AddSpacingBeforeParagraphItem1.Id = 36
        Me.AddSpacingBeforeParagraphItem1.Name = "AddSpacingBeforeParagraphItem1"
        '
        'RemoveSpacingBeforeParagraphItem1
        '
        Me.RemoveSpacingBeforeParagraphItem1.Id = 37
        Me.RemoveSpacingBeforeParagraphItem1.Name = "RemoveSpacingBeforeParagraphItem1"
        '
        'AddSpacingAfterParagraphItem1
        '
        Me.AddSpacingAfterParagraphItem1.Id = 38
        Me.AddSpacingAfterParagraphItem1.Name = "AddSpacingAfterParagraphItem1"
        '
        'RemoveSpacingAfterParagraphItem1
        '
        Me.RemoveSpacingAfterParagraphItem1.Id = 39
        Me.RemoveSpacingAfterParagraphItem1.Name = "RemoveSpacingAfterParagraphItem1"
        '
        'ChangeParagraphBackColorItem1
        '
        Me.ChangeParagraphBackColorItem1.Id = 40
        Me.ChangeParagraphBackColorItem1.Name = "ChangeParagraphBackColorItem1"
        '
        'ShowParagraphFormItem1
        '
        Me.ShowParagraphFormItem1.Id = 41
        Me.ShowParagraphFormItem1.Name = "ShowParagraphFormItem1"
        '
        'TablesBar1
        '
        Me.TablesBar1.Control = Me.txtExtendedDesc
        Me.TablesBar1.DockCol = 2
        Me.TablesBar1.DockRow = 1
        Me.TablesBar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.TablesBar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.InsertTableItem1)})
        Me.TablesBar1.OptionsBar.DrawDragBorder = False
        '
        'InsertTableItem1
        '
        Me.InsertTableItem1.Id = 50
        Me.InsertTableItem1.Name = "InsertTableItem1"
        '
        'IllustrationsBar1
        '
        Me.IllustrationsBar1.Control = Me.txtExtendedDesc
        Me.IllustrationsBar1.DockCol = 3
        Me.IllustrationsBar1.DockRow = 1
        Me.IllustrationsBar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.IllustrationsBar1.FloatLocation = New System.Drawing.Point(1025, 211)
        Me.IllustrationsBar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.InsertPictureItem1)})
        Me.IllustrationsBar1.OptionsBar.DrawDragBorder = False
        '
        'InsertPictureItem1
        '
        Me.InsertPictureItem1.Id = 55
        Me.InsertPictureItem1.Name = "InsertPictureItem1"
        '
        'PageBackgroundBar1
        '
        Me.PageBackgroundBar1.BarName = ""
        Me.PageBackgroundBar1.Control = Me.txtExtendedDesc
        Me.PageBackgroundBar1.DockCol = 4
        Me.PageBackgroundBar1.DockRow = 1
        Me.PageBackgroundBar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.PageBackgroundBar1.FloatLocation = New System.Drawing.Point(972, 199)
        Me.PageBackgroundBar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.btnHtmlPreview)})
        Me.PageBackgroundBar1.OptionsBar.DrawDragBorder = False
        Me.PageBackgroundBar1.Text = ""
        '
        'btnHtmlPreview
        '
        Me.btnHtmlPreview.Caption = "Html"
        Me.btnHtmlPreview.Id = 107
        Me.btnHtmlPreview.Name = "btnHtmlPreview"
        Me.btnHtmlPreview.Tag = "Html"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Size = New System.Drawing.Size(809, 62)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 447)
        Me.barDockControlBottom.Size = New System.Drawing.Size(809, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 62)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 385)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(809, 62)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 385)
        '
        'PasteItem1
        '
        Me.PasteItem1.Id = 46
        Me.PasteItem1.Name = "PasteItem1"
        '
        'CutItem1
        '
        Me.CutItem1.Id = 47
        Me.CutItem1.Name = "CutItem1"
        '
        'CopyItem1
        '
        Me.CopyItem1.Id = 48
        Me.CopyItem1.Name = "CopyItem1"
        '
        'PasteSpecialItem1
        '
        Me.PasteSpecialItem1.Id = 49
        Me.PasteSpecialItem1.Name = "PasteSpecialItem1"
        '
        'ChangeStyleItem1
        '
        Me.ChangeStyleItem1.Edit = Me.RepositoryItemRichEditStyleEdit1
        Me.ChangeStyleItem1.Id = 42
        Me.ChangeStyleItem1.Name = "ChangeStyleItem1"
        '
        'RepositoryItemRichEditStyleEdit1
        '
        Me.RepositoryItemRichEditStyleEdit1.AutoHeight = False
        Me.RepositoryItemRichEditStyleEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemRichEditStyleEdit1.Control = Me.txtExtendedDesc
        Me.RepositoryItemRichEditStyleEdit1.Name = "RepositoryItemRichEditStyleEdit1"
        '
        'ShowEditStyleFormItem1
        '
        Me.ShowEditStyleFormItem1.Id = 43
        Me.ShowEditStyleFormItem1.Name = "ShowEditStyleFormItem1"
        '
        'InsertPageBreakItem21
        '
        Me.InsertPageBreakItem21.Id = 54
        Me.InsertPageBreakItem21.Name = "InsertPageBreakItem21"
        '
        'InsertFloatingPictureItem1
        '
        Me.InsertFloatingPictureItem1.Id = 56
        Me.InsertFloatingPictureItem1.Name = "InsertFloatingPictureItem1"
        '
        'EditPageHeaderItem1
        '
        Me.EditPageHeaderItem1.Id = 57
        Me.EditPageHeaderItem1.Name = "EditPageHeaderItem1"
        '
        'EditPageFooterItem1
        '
        Me.EditPageFooterItem1.Id = 58
        Me.EditPageFooterItem1.Name = "EditPageFooterItem1"
        '
        'InsertPageNumberItem1
        '
        Me.InsertPageNumberItem1.Id = 59
        Me.InsertPageNumberItem1.Name = "InsertPageNumberItem1"
        '
        'InsertPageCountItem1
        '
        Me.InsertPageCountItem1.Id = 60
        Me.InsertPageCountItem1.Name = "InsertPageCountItem1"
        '
        'InsertTextBoxItem1
        '
        Me.InsertTextBoxItem1.Id = 53
        Me.InsertTextBoxItem1.Name = "InsertTextBoxItem1"
        '
        'InsertSymbolItem1
        '
        Me.InsertSymbolItem1.Id = 61
        Me.InsertSymbolItem1.Name = "InsertSymbolItem1"
        '
        'UndoItem1
        '
        Me.UndoItem1.Id = 62
        Me.UndoItem1.Name = "UndoItem1"
        '
        'RedoItem1
        '
        Me.RedoItem1.Id = 63
        Me.RedoItem1.Name = "RedoItem1"
        '
        'FileNewItem1
        '
        Me.FileNewItem1.Id = 64
        Me.FileNewItem1.Name = "FileNewItem1"
        '
        'FileOpenItem1
        '
        Me.FileOpenItem1.Id = 65
        Me.FileOpenItem1.Name = "FileOpenItem1"
        '
        'FileSaveItem1
        '
        Me.FileSaveItem1.Id = 66
        Me.FileSaveItem1.Name = "FileSaveItem1"
        '
        'FileSaveAsItem1
        '
        Me.FileSaveAsItem1.Id = 67
        Me.FileSaveAsItem1.Name = "FileSaveAsItem1"
        '
        'QuickPrintItem1
        '
        Me.QuickPrintItem1.Id = 68
        Me.QuickPrintItem1.Name = "QuickPrintItem1"
        '
        'PrintItem1
        '
        Me.PrintItem1.Id = 69
        Me.PrintItem1.Name = "PrintItem1"
        '
        'PrintPreviewItem1
        '
        Me.PrintPreviewItem1.Id = 70
        Me.PrintPreviewItem1.Name = "PrintPreviewItem1"
        '
        'ChangeSectionPageMarginsItem1
        '
        Me.ChangeSectionPageMarginsItem1.Id = 71
        Me.ChangeSectionPageMarginsItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.SetNormalSectionPageMarginsItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SetNarrowSectionPageMarginsItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SetModerateSectionPageMarginsItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SetWideSectionPageMarginsItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ShowPageMarginsSetupFormItem1)})
        Me.ChangeSectionPageMarginsItem1.Name = "ChangeSectionPageMarginsItem1"
        '
        'SetNormalSectionPageMarginsItem1
        '
        Me.SetNormalSectionPageMarginsItem1.Id = 72
        Me.SetNormalSectionPageMarginsItem1.Name = "SetNormalSectionPageMarginsItem1"
        '
        'SetNarrowSectionPageMarginsItem1
        '
        Me.SetNarrowSectionPageMarginsItem1.Id = 73
        Me.SetNarrowSectionPageMarginsItem1.Name = "SetNarrowSectionPageMarginsItem1"
        '
        'SetModerateSectionPageMarginsItem1
        '
        Me.SetModerateSectionPageMarginsItem1.Id = 74
        Me.SetModerateSectionPageMarginsItem1.Name = "SetModerateSectionPageMarginsItem1"
        '
        'SetWideSectionPageMarginsItem1
        '
        Me.SetWideSectionPageMarginsItem1.Id = 75
        Me.SetWideSectionPageMarginsItem1.Name = "SetWideSectionPageMarginsItem1"
        '
        'ShowPageMarginsSetupFormItem1
        '
        Me.ShowPageMarginsSetupFormItem1.Id = 76
        Me.ShowPageMarginsSetupFormItem1.Name = "ShowPageMarginsSetupFormItem1"
        '
        'ChangeSectionPageOrientationItem1
        '
        Me.ChangeSectionPageOrientationItem1.Id = 77
        Me.ChangeSectionPageOrientationItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.SetPortraitPageOrientationItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SetLandscapePageOrientationItem1)})
        Me.ChangeSectionPageOrientationItem1.Name = "ChangeSectionPageOrientationItem1"
        '
        'SetPortraitPageOrientationItem1
        '
        Me.SetPortraitPageOrientationItem1.Id = 78
        Me.SetPortraitPageOrientationItem1.Name = "SetPortraitPageOrientationItem1"
        '
        'SetLandscapePageOrientationItem1
        '
        Me.SetLandscapePageOrientationItem1.Id = 79
        Me.SetLandscapePageOrientationItem1.Name = "SetLandscapePageOrientationItem1"
        '
        'ChangeSectionPaperKindItem1
        '
        Me.ChangeSectionPaperKindItem1.Id = 80
        Me.ChangeSectionPaperKindItem1.Name = "ChangeSectionPaperKindItem1"
        '
        'ChangeSectionColumnsItem1
        '
        Me.ChangeSectionColumnsItem1.Id = 81
        Me.ChangeSectionColumnsItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.SetSectionOneColumnItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SetSectionTwoColumnsItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SetSectionThreeColumnsItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ShowColumnsSetupFormItem1)})
        Me.ChangeSectionColumnsItem1.Name = "ChangeSectionColumnsItem1"
        '
        'SetSectionOneColumnItem1
        '
        Me.SetSectionOneColumnItem1.Id = 82
        Me.SetSectionOneColumnItem1.Name = "SetSectionOneColumnItem1"
        '
        'SetSectionTwoColumnsItem1
        '
        Me.SetSectionTwoColumnsItem1.Id = 83
        Me.SetSectionTwoColumnsItem1.Name = "SetSectionTwoColumnsItem1"
        '
        'SetSectionThreeColumnsItem1
        '
        Me.SetSectionThreeColumnsItem1.Id = 84
        Me.SetSectionThreeColumnsItem1.Name = "SetSectionThreeColumnsItem1"
        '
        'ShowColumnsSetupFormItem1
        '
        Me.ShowColumnsSetupFormItem1.Id = 85
        Me.ShowColumnsSetupFormItem1.Name = "ShowColumnsSetupFormItem1"
        '
        'InsertBreakItem1
        '
        Me.InsertBreakItem1.Id = 86
        Me.InsertBreakItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.InsertPageBreakItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.InsertColumnBreakItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.InsertSectionBreakNextPageItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.InsertSectionBreakEvenPageItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.InsertSectionBreakOddPageItem1)})
        Me.InsertBreakItem1.Name = "InsertBreakItem1"
        '
        'InsertPageBreakItem1
        '
        Me.InsertPageBreakItem1.Id = 87
        Me.InsertPageBreakItem1.Name = "InsertPageBreakItem1"
        '
        'InsertColumnBreakItem1
        '
        Me.InsertColumnBreakItem1.Id = 88
        Me.InsertColumnBreakItem1.Name = "InsertColumnBreakItem1"
        '
        'InsertSectionBreakNextPageItem1
        '
        Me.InsertSectionBreakNextPageItem1.Id = 89
        Me.InsertSectionBreakNextPageItem1.Name = "InsertSectionBreakNextPageItem1"
        '
        'InsertSectionBreakEvenPageItem1
        '
        Me.InsertSectionBreakEvenPageItem1.Id = 90
        Me.InsertSectionBreakEvenPageItem1.Name = "InsertSectionBreakEvenPageItem1"
        '
        'InsertSectionBreakOddPageItem1
        '
        Me.InsertSectionBreakOddPageItem1.Id = 91
        Me.InsertSectionBreakOddPageItem1.Name = "InsertSectionBreakOddPageItem1"
        '
        'ChangeSectionLineNumberingItem1
        '
        Me.ChangeSectionLineNumberingItem1.Id = 92
        Me.ChangeSectionLineNumberingItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.SetSectionLineNumberingNoneItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SetSectionLineNumberingContinuousItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SetSectionLineNumberingRestartNewPageItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.SetSectionLineNumberingRestartNewSectionItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleParagraphSuppressLineNumbersItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ShowLineNumberingFormItem1)})
        Me.ChangeSectionLineNumberingItem1.Name = "ChangeSectionLineNumberingItem1"
        '
        'SetSectionLineNumberingNoneItem1
        '
        Me.SetSectionLineNumberingNoneItem1.Id = 93
        Me.SetSectionLineNumberingNoneItem1.Name = "SetSectionLineNumberingNoneItem1"
        '
        'SetSectionLineNumberingContinuousItem1
        '
        Me.SetSectionLineNumberingContinuousItem1.Id = 94
        Me.SetSectionLineNumberingContinuousItem1.Name = "SetSectionLineNumberingContinuousItem1"
        '
        'SetSectionLineNumberingRestartNewPageItem1
        '
        Me.SetSectionLineNumberingRestartNewPageItem1.Id = 95
        Me.SetSectionLineNumberingRestartNewPageItem1.Name = "SetSectionLineNumberingRestartNewPageItem1"
        '
        'SetSectionLineNumberingRestartNewSectionItem1
        '
        Me.SetSectionLineNumberingRestartNewSectionItem1.Id = 96
        Me.SetSectionLineNumberingRestartNewSectionItem1.Name = "SetSectionLineNumberingRestartNewSectionItem1"
        '
        'ToggleParagraphSuppressLineNumbersItem1
        '
        Me.ToggleParagraphSuppressLineNumbersItem1.Id = 97
        Me.ToggleParagraphSuppressLineNumbersItem1.Name = "ToggleParagraphSuppressLineNumbersItem1"
        '
        'ShowLineNumberingFormItem1
        '
        Me.ShowLineNumberingFormItem1.Id = 98
        Me.ShowLineNumberingFormItem1.Name = "ShowLineNumberingFormItem1"
        '
        'ChangePageColorItem1
        '
        Me.ChangePageColorItem1.Id = 99
        Me.ChangePageColorItem1.Name = "ChangePageColorItem1"
        '
        'SwitchToSimpleViewItem1
        '
        Me.SwitchToSimpleViewItem1.Id = 100
        Me.SwitchToSimpleViewItem1.Name = "SwitchToSimpleViewItem1"
        '
        'SwitchToDraftViewItem1
        '
        Me.SwitchToDraftViewItem1.Id = 101
        Me.SwitchToDraftViewItem1.Name = "SwitchToDraftViewItem1"
        '
        'SwitchToPrintLayoutViewItem1
        '
        Me.SwitchToPrintLayoutViewItem1.Id = 102
        Me.SwitchToPrintLayoutViewItem1.Name = "SwitchToPrintLayoutViewItem1"
        '
        'ToggleShowHorizontalRulerItem1
        '
        Me.ToggleShowHorizontalRulerItem1.Id = 103
        Me.ToggleShowHorizontalRulerItem1.Name = "ToggleShowHorizontalRulerItem1"
        '
        'ToggleShowVerticalRulerItem1
        '
        Me.ToggleShowVerticalRulerItem1.Id = 104
        Me.ToggleShowVerticalRulerItem1.Name = "ToggleShowVerticalRulerItem1"
        '
        'ZoomOutItem1
        '
        Me.ZoomOutItem1.Id = 105
        Me.ZoomOutItem1.Name = "ZoomOutItem1"
        '
        'ZoomInItem1
        '
        Me.ZoomInItem1.Id = 106
        Me.ZoomInItem1.Name = "ZoomInItem1"
        '
        'RichEditBarController1
        '
        Me.RichEditBarController1.BarItems.Add(Me.PasteItem1)
        Me.RichEditBarController1.BarItems.Add(Me.CutItem1)
        Me.RichEditBarController1.BarItems.Add(Me.CopyItem1)
        Me.RichEditBarController1.BarItems.Add(Me.PasteSpecialItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ChangeFontNameItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ChangeFontSizeItem1)
        Me.RichEditBarController1.BarItems.Add(Me.FontSizeIncreaseItem1)
        Me.RichEditBarController1.BarItems.Add(Me.FontSizeDecreaseItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ToggleFontBoldItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ToggleFontItalicItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ToggleFontUnderlineItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ToggleFontDoubleUnderlineItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ToggleFontStrikeoutItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ToggleFontDoubleStrikeoutItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ToggleFontSuperscriptItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ToggleFontSubscriptItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ChangeFontColorItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ChangeFontBackColorItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ChangeTextCaseItem1)
        Me.RichEditBarController1.BarItems.Add(Me.MakeTextUpperCaseItem1)
        Me.RichEditBarController1.BarItems.Add(Me.MakeTextLowerCaseItem1)
        Me.RichEditBarController1.BarItems.Add(Me.CapitalizeEachWordCaseItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ToggleTextCaseItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ClearFormattingItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ShowFontFormItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ToggleBulletedListItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ToggleNumberingListItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ToggleMultiLevelListItem1)
        Me.RichEditBarController1.BarItems.Add(Me.DecreaseIndentItem1)
        Me.RichEditBarController1.BarItems.Add(Me.IncreaseIndentItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ToggleParagraphAlignmentLeftItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ToggleParagraphAlignmentCenterItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ToggleParagraphAlignmentRightItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ToggleParagraphAlignmentJustifyItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ToggleShowWhitespaceItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ChangeParagraphLineSpacingItem1)
        Me.RichEditBarController1.BarItems.Add(Me.SetSingleParagraphSpacingItem1)
        Me.RichEditBarController1.BarItems.Add(Me.SetSesquialteralParagraphSpacingItem1)
        Me.RichEditBarController1.BarItems.Add(Me.SetDoubleParagraphSpacingItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ShowLineSpacingFormItem1)
        Me.RichEditBarController1.BarItems.Add(Me.AddSpacingBeforeParagraphItem1)
        Me.RichEditBarController1.BarItems.Add(Me.RemoveSpacingBeforeParagraphItem1)
        Me.RichEditBarController1.BarItems.Add(Me.AddSpacingAfterParagraphItem1)
        Me.RichEditBarController1.BarItems.Add(Me.RemoveSpacingAfterParagraphItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ChangeParagraphBackColorItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ShowParagraphFormItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ChangeStyleItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ShowEditStyleFormItem1)
        Me.RichEditBarController1.BarItems.Add(Me.FindItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ReplaceItem1)
        Me.RichEditBarController1.BarItems.Add(Me.InsertPageBreakItem21)
        Me.RichEditBarController1.BarItems.Add(Me.InsertTableItem1)
        Me.RichEditBarController1.BarItems.Add(Me.InsertPictureItem1)
        Me.RichEditBarController1.BarItems.Add(Me.InsertFloatingPictureItem1)
        Me.RichEditBarController1.BarItems.Add(Me.InsertBookmarkItem1)
        Me.RichEditBarController1.BarItems.Add(Me.InsertHyperlinkItem1)
        Me.RichEditBarController1.BarItems.Add(Me.EditPageHeaderItem1)
        Me.RichEditBarController1.BarItems.Add(Me.EditPageFooterItem1)
        Me.RichEditBarController1.BarItems.Add(Me.InsertPageNumberItem1)
        Me.RichEditBarController1.BarItems.Add(Me.InsertPageCountItem1)
        Me.RichEditBarController1.BarItems.Add(Me.InsertTextBoxItem1)
        Me.RichEditBarController1.BarItems.Add(Me.InsertSymbolItem1)
        Me.RichEditBarController1.BarItems.Add(Me.UndoItem1)
        Me.RichEditBarController1.BarItems.Add(Me.RedoItem1)
        Me.RichEditBarController1.BarItems.Add(Me.FileNewItem1)
        Me.RichEditBarController1.BarItems.Add(Me.FileOpenItem1)
        Me.RichEditBarController1.BarItems.Add(Me.FileSaveItem1)
        Me.RichEditBarController1.BarItems.Add(Me.FileSaveAsItem1)
        Me.RichEditBarController1.BarItems.Add(Me.QuickPrintItem1)
        Me.RichEditBarController1.BarItems.Add(Me.PrintItem1)
        Me.RichEditBarController1.BarItems.Add(Me.PrintPreviewItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ChangeSectionPageMarginsItem1)
        Me.RichEditBarController1.BarItems.Add(Me.SetNormalSectionPageMarginsItem1)
        Me.RichEditBarController1.BarItems.Add(Me.SetNarrowSectionPageMarginsItem1)
        Me.RichEditBarController1.BarItems.Add(Me.SetModerateSectionPageMarginsItem1)
        Me.RichEditBarController1.BarItems.Add(Me.SetWideSectionPageMarginsItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ShowPageMarginsSetupFormItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ChangeSectionPageOrientationItem1)
        Me.RichEditBarController1.BarItems.Add(Me.SetPortraitPageOrientationItem1)
        Me.RichEditBarController1.BarItems.Add(Me.SetLandscapePageOrientationItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ChangeSectionPaperKindItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ChangeSectionColumnsItem1)
        Me.RichEditBarController1.BarItems.Add(Me.SetSectionOneColumnItem1)
        Me.RichEditBarController1.BarItems.Add(Me.SetSectionTwoColumnsItem1)
        Me.RichEditBarController1.BarItems.Add(Me.SetSectionThreeColumnsItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ShowColumnsSetupFormItem1)
        Me.RichEditBarController1.BarItems.Add(Me.InsertBreakItem1)
        Me.RichEditBarController1.BarItems.Add(Me.InsertPageBreakItem1)
        Me.RichEditBarController1.BarItems.Add(Me.InsertColumnBreakItem1)
        Me.RichEditBarController1.BarItems.Add(Me.InsertSectionBreakNextPageItem1)
        Me.RichEditBarController1.BarItems.Add(Me.InsertSectionBreakEvenPageItem1)
        Me.RichEditBarController1.BarItems.Add(Me.InsertSectionBreakOddPageItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ChangeSectionLineNumberingItem1)
        Me.RichEditBarController1.BarItems.Add(Me.SetSectionLineNumberingNoneItem1)
        Me.RichEditBarController1.BarItems.Add(Me.SetSectionLineNumberingContinuousItem1)
        Me.RichEditBarController1.BarItems.Add(Me.SetSectionLineNumberingRestartNewPageItem1)
        Me.RichEditBarController1.BarItems.Add(Me.SetSectionLineNumberingRestartNewSectionItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ToggleParagraphSuppressLineNumbersItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ShowLineNumberingFormItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ChangePageColorItem1)
        Me.RichEditBarController1.BarItems.Add(Me.SwitchToSimpleViewItem1)
        Me.RichEditBarController1.BarItems.Add(Me.SwitchToDraftViewItem1)
        Me.RichEditBarController1.BarItems.Add(Me.SwitchToPrintLayoutViewItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ToggleShowHorizontalRulerItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ToggleShowVerticalRulerItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ZoomOutItem1)
        Me.RichEditBarController1.BarItems.Add(Me.ZoomInItem1)
        Me.RichEditBarController1.Control = Me.txtExtendedDesc
        '
        'ParagraphBar1
        '
        Me.ParagraphBar1.BarName = ""
        Me.ParagraphBar1.Control = Me.txtExtendedDesc
        Me.ParagraphBar1.DockCol = 0
        Me.ParagraphBar1.DockRow = 3
        Me.ParagraphBar1.FloatLocation = New System.Drawing.Point(669, 248)
        Me.ParagraphBar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleBulletedListItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleNumberingListItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleMultiLevelListItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.DecreaseIndentItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.IncreaseIndentItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleParagraphAlignmentLeftItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleParagraphAlignmentCenterItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleParagraphAlignmentRightItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleParagraphAlignmentJustifyItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleShowWhitespaceItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ChangeParagraphLineSpacingItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ChangeParagraphBackColorItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ShowParagraphFormItem1)})
        Me.ParagraphBar1.Offset = 440
        Me.ParagraphBar1.Text = ""
        '
        'frmExtendedDescription
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(809, 447)
        Me.Controls.Add(Me.txtExtendedDesc)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExtendedDescription"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Extended Description"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemFontEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemRichEditFontSizeEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemRichEditStyleEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RichEditBarController1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents ChangeFontNameItem1 As DevExpress.XtraRichEdit.UI.ChangeFontNameItem
    Friend WithEvents RepositoryItemFontEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemFontEdit
    Friend WithEvents ChangeFontSizeItem1 As DevExpress.XtraRichEdit.UI.ChangeFontSizeItem
    Friend WithEvents RepositoryItemRichEditFontSizeEdit1 As DevExpress.XtraRichEdit.Design.RepositoryItemRichEditFontSizeEdit
    Friend WithEvents FontSizeIncreaseItem1 As DevExpress.XtraRichEdit.UI.FontSizeIncreaseItem
    Friend WithEvents FontSizeDecreaseItem1 As DevExpress.XtraRichEdit.UI.FontSizeDecreaseItem
    Friend WithEvents ToggleFontBoldItem1 As DevExpress.XtraRichEdit.UI.ToggleFontBoldItem
    Friend WithEvents ToggleFontItalicItem1 As DevExpress.XtraRichEdit.UI.ToggleFontItalicItem
    Friend WithEvents ToggleFontUnderlineItem1 As DevExpress.XtraRichEdit.UI.ToggleFontUnderlineItem
    Friend WithEvents ToggleFontDoubleUnderlineItem1 As DevExpress.XtraRichEdit.UI.ToggleFontDoubleUnderlineItem
    Friend WithEvents ToggleFontStrikeoutItem1 As DevExpress.XtraRichEdit.UI.ToggleFontStrikeoutItem
    Friend WithEvents ToggleFontDoubleStrikeoutItem1 As DevExpress.XtraRichEdit.UI.ToggleFontDoubleStrikeoutItem
    Friend WithEvents ToggleFontSuperscriptItem1 As DevExpress.XtraRichEdit.UI.ToggleFontSuperscriptItem
    Friend WithEvents ToggleFontSubscriptItem1 As DevExpress.XtraRichEdit.UI.ToggleFontSubscriptItem
    Friend WithEvents ChangeFontColorItem1 As DevExpress.XtraRichEdit.UI.ChangeFontColorItem
    Friend WithEvents ChangeFontBackColorItem1 As DevExpress.XtraRichEdit.UI.ChangeFontBackColorItem
    Friend WithEvents ChangeTextCaseItem1 As DevExpress.XtraRichEdit.UI.ChangeTextCaseItem
    Friend WithEvents MakeTextUpperCaseItem1 As DevExpress.XtraRichEdit.UI.MakeTextUpperCaseItem
    Friend WithEvents MakeTextLowerCaseItem1 As DevExpress.XtraRichEdit.UI.MakeTextLowerCaseItem
    Friend WithEvents CapitalizeEachWordCaseItem1 As DevExpress.XtraRichEdit.UI.CapitalizeEachWordCaseItem
    Friend WithEvents ToggleTextCaseItem1 As DevExpress.XtraRichEdit.UI.ToggleTextCaseItem
    Friend WithEvents ClearFormattingItem1 As DevExpress.XtraRichEdit.UI.ClearFormattingItem
    Friend WithEvents ShowFontFormItem1 As DevExpress.XtraRichEdit.UI.ShowFontFormItem
    Friend WithEvents ToggleBulletedListItem1 As DevExpress.XtraRichEdit.UI.ToggleBulletedListItem
    Friend WithEvents ToggleNumberingListItem1 As DevExpress.XtraRichEdit.UI.ToggleNumberingListItem
    Friend WithEvents ToggleMultiLevelListItem1 As DevExpress.XtraRichEdit.UI.ToggleMultiLevelListItem
    Friend WithEvents DecreaseIndentItem1 As DevExpress.XtraRichEdit.UI.DecreaseIndentItem
    Friend WithEvents IncreaseIndentItem1 As DevExpress.XtraRichEdit.UI.IncreaseIndentItem
    Friend WithEvents ToggleParagraphAlignmentLeftItem1 As DevExpress.XtraRichEdit.UI.ToggleParagraphAlignmentLeftItem
    Friend WithEvents ToggleParagraphAlignmentCenterItem1 As DevExpress.XtraRichEdit.UI.ToggleParagraphAlignmentCenterItem
    Friend WithEvents ToggleParagraphAlignmentRightItem1 As DevExpress.XtraRichEdit.UI.ToggleParagraphAlignmentRightItem
    Friend WithEvents ToggleParagraphAlignmentJustifyItem1 As DevExpress.XtraRichEdit.UI.ToggleParagraphAlignmentJustifyItem
    Friend WithEvents ToggleShowWhitespaceItem1 As DevExpress.XtraRichEdit.UI.ToggleShowWhitespaceItem
    Friend WithEvents ChangeParagraphLineSpacingItem1 As DevExpress.XtraRichEdit.UI.ChangeParagraphLineSpacingItem
    Friend WithEvents SetSingleParagraphSpacingItem1 As DevExpress.XtraRichEdit.UI.SetSingleParagraphSpacingItem
    Friend WithEvents SetSesquialteralParagraphSpacingItem1 As DevExpress.XtraRichEdit.UI.SetSesquialteralParagraphSpacingItem
    Friend WithEvents SetDoubleParagraphSpacingItem1 As DevExpress.XtraRichEdit.UI.SetDoubleParagraphSpacingItem
    Friend WithEvents ShowLineSpacingFormItem1 As DevExpress.XtraRichEdit.UI.ShowLineSpacingFormItem
    Friend WithEvents AddSpacingBeforeParagraphItem1 As DevExpress.XtraRichEdit.UI.AddSpacingBeforeParagraphItem
    Friend WithEvents RemoveSpacingBeforeParagraphItem1 As DevExpress.XtraRichEdit.UI.RemoveSpacingBeforeParagraphItem
    Friend WithEvents AddSpacingAfterParagraphItem1 As DevExpress.XtraRichEdit.UI.AddSpacingAfterParagraphItem
    Friend WithEvents RemoveSpacingAfterParagraphItem1 As DevExpress.XtraRichEdit.UI.RemoveSpacingAfterParagraphItem
    Friend WithEvents ChangeParagraphBackColorItem1 As DevExpress.XtraRichEdit.UI.ChangeParagraphBackColorItem
    Friend WithEvents ShowParagraphFormItem1 As DevExpress.XtraRichEdit.UI.ShowParagraphFormItem
    Friend WithEvents ChangeStyleItem1 As DevExpress.XtraRichEdit.UI.ChangeStyleItem
    Friend WithEvents RepositoryItemRichEditStyleEdit1 As DevExpress.XtraRichEdit.Design.RepositoryItemRichEditStyleEdit
    Friend WithEvents ShowEditStyleFormItem1 As DevExpress.XtraRichEdit.UI.ShowEditStyleFormItem
    Friend WithEvents FindItem1 As DevExpress.XtraRichEdit.UI.FindItem
    Friend WithEvents ReplaceItem1 As DevExpress.XtraRichEdit.UI.ReplaceItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents PasteItem1 As DevExpress.XtraRichEdit.UI.PasteItem
    Friend WithEvents CutItem1 As DevExpress.XtraRichEdit.UI.CutItem
    Friend WithEvents CopyItem1 As DevExpress.XtraRichEdit.UI.CopyItem
    Friend WithEvents PasteSpecialItem1 As DevExpress.XtraRichEdit.UI.PasteSpecialItem
    Friend WithEvents RichEditBarController1 As DevExpress.XtraRichEdit.UI.RichEditBarController
    Friend WithEvents FontBar1 As DevExpress.XtraRichEdit.UI.FontBar
    Friend WithEvents EditingBar1 As DevExpress.XtraRichEdit.UI.EditingBar
    Friend WithEvents InsertTableItem1 As DevExpress.XtraRichEdit.UI.InsertTableItem
    Friend WithEvents LinksBar1 As DevExpress.XtraRichEdit.UI.LinksBar
    Friend WithEvents InsertBookmarkItem1 As DevExpress.XtraRichEdit.UI.InsertBookmarkItem
    Friend WithEvents InsertHyperlinkItem1 As DevExpress.XtraRichEdit.UI.InsertHyperlinkItem
    Friend WithEvents InsertTextBoxItem1 As DevExpress.XtraRichEdit.UI.InsertTextBoxItem
    Friend WithEvents InsertPageBreakItem21 As DevExpress.XtraRichEdit.UI.InsertPageBreakItem2
    Friend WithEvents InsertPictureItem1 As DevExpress.XtraRichEdit.UI.InsertPictureItem
    Friend WithEvents InsertFloatingPictureItem1 As DevExpress.XtraRichEdit.UI.InsertFloatingPictureItem
    Friend WithEvents EditPageHeaderItem1 As DevExpress.XtraRichEdit.UI.EditPageHeaderItem
    Friend WithEvents EditPageFooterItem1 As DevExpress.XtraRichEdit.UI.EditPageFooterItem
    Friend WithEvents InsertPageNumberItem1 As DevExpress.XtraRichEdit.UI.InsertPageNumberItem
    Friend WithEvents InsertPageCountItem1 As DevExpress.XtraRichEdit.UI.InsertPageCountItem
    Friend WithEvents InsertSymbolItem1 As DevExpress.XtraRichEdit.UI.InsertSymbolItem
    Friend WithEvents txtExtendedDesc As DevExpress.XtraRichEdit.RichEditControl
    Friend WithEvents ParagraphBar2 As DevExpress.XtraRichEdit.UI.ParagraphBar
    Friend WithEvents UndoItem1 As DevExpress.XtraRichEdit.UI.UndoItem
    Friend WithEvents RedoItem1 As DevExpress.XtraRichEdit.UI.RedoItem
    Friend WithEvents FileNewItem1 As DevExpress.XtraRichEdit.UI.FileNewItem
    Friend WithEvents FileOpenItem1 As DevExpress.XtraRichEdit.UI.FileOpenItem
    Friend WithEvents FileSaveItem1 As DevExpress.XtraRichEdit.UI.FileSaveItem
    Friend WithEvents FileSaveAsItem1 As DevExpress.XtraRichEdit.UI.FileSaveAsItem
    Friend WithEvents QuickPrintItem1 As DevExpress.XtraRichEdit.UI.QuickPrintItem
    Friend WithEvents PrintItem1 As DevExpress.XtraRichEdit.UI.PrintItem
    Friend WithEvents PrintPreviewItem1 As DevExpress.XtraRichEdit.UI.PrintPreviewItem
    Friend WithEvents ChangeSectionPageMarginsItem1 As DevExpress.XtraRichEdit.UI.ChangeSectionPageMarginsItem
    Friend WithEvents SetNormalSectionPageMarginsItem1 As DevExpress.XtraRichEdit.UI.SetNormalSectionPageMarginsItem
    Friend WithEvents SetNarrowSectionPageMarginsItem1 As DevExpress.XtraRichEdit.UI.SetNarrowSectionPageMarginsItem
    Friend WithEvents SetModerateSectionPageMarginsItem1 As DevExpress.XtraRichEdit.UI.SetModerateSectionPageMarginsItem
    Friend WithEvents SetWideSectionPageMarginsItem1 As DevExpress.XtraRichEdit.UI.SetWideSectionPageMarginsItem
    Friend WithEvents ShowPageMarginsSetupFormItem1 As DevExpress.XtraRichEdit.UI.ShowPageMarginsSetupFormItem
    Friend WithEvents ChangeSectionPageOrientationItem1 As DevExpress.XtraRichEdit.UI.ChangeSectionPageOrientationItem
    Friend WithEvents SetPortraitPageOrientationItem1 As DevExpress.XtraRichEdit.UI.SetPortraitPageOrientationItem
    Friend WithEvents SetLandscapePageOrientationItem1 As DevExpress.XtraRichEdit.UI.SetLandscapePageOrientationItem
    Friend WithEvents ChangeSectionPaperKindItem1 As DevExpress.XtraRichEdit.UI.ChangeSectionPaperKindItem
    Friend WithEvents ChangeSectionColumnsItem1 As DevExpress.XtraRichEdit.UI.ChangeSectionColumnsItem
    Friend WithEvents SetSectionOneColumnItem1 As DevExpress.XtraRichEdit.UI.SetSectionOneColumnItem
    Friend WithEvents SetSectionTwoColumnsItem1 As DevExpress.XtraRichEdit.UI.SetSectionTwoColumnsItem
    Friend WithEvents SetSectionThreeColumnsItem1 As DevExpress.XtraRichEdit.UI.SetSectionThreeColumnsItem
    Friend WithEvents ShowColumnsSetupFormItem1 As DevExpress.XtraRichEdit.UI.ShowColumnsSetupFormItem
    Friend WithEvents InsertBreakItem1 As DevExpress.XtraRichEdit.UI.InsertBreakItem
    Friend WithEvents InsertPageBreakItem1 As DevExpress.XtraRichEdit.UI.InsertPageBreakItem
    Friend WithEvents InsertColumnBreakItem1 As DevExpress.XtraRichEdit.UI.InsertColumnBreakItem
    Friend WithEvents InsertSectionBreakNextPageItem1 As DevExpress.XtraRichEdit.UI.InsertSectionBreakNextPageItem
    Friend WithEvents InsertSectionBreakEvenPageItem1 As DevExpress.XtraRichEdit.UI.InsertSectionBreakEvenPageItem
    Friend WithEvents InsertSectionBreakOddPageItem1 As DevExpress.XtraRichEdit.UI.InsertSectionBreakOddPageItem
    Friend WithEvents ChangeSectionLineNumberingItem1 As DevExpress.XtraRichEdit.UI.ChangeSectionLineNumberingItem
    Friend WithEvents SetSectionLineNumberingNoneItem1 As DevExpress.XtraRichEdit.UI.SetSectionLineNumberingNoneItem
    Friend WithEvents SetSectionLineNumberingContinuousItem1 As DevExpress.XtraRichEdit.UI.SetSectionLineNumberingContinuousItem
    Friend WithEvents SetSectionLineNumberingRestartNewPageItem1 As DevExpress.XtraRichEdit.UI.SetSectionLineNumberingRestartNewPageItem
    Friend WithEvents SetSectionLineNumberingRestartNewSectionItem1 As DevExpress.XtraRichEdit.UI.SetSectionLineNumberingRestartNewSectionItem
    Friend WithEvents ToggleParagraphSuppressLineNumbersItem1 As DevExpress.XtraRichEdit.UI.ToggleParagraphSuppressLineNumbersItem
    Friend WithEvents ShowLineNumberingFormItem1 As DevExpress.XtraRichEdit.UI.ShowLineNumberingFormItem
    Friend WithEvents ChangePageColorItem1 As DevExpress.XtraRichEdit.UI.ChangePageColorItem
    Friend WithEvents SwitchToSimpleViewItem1 As DevExpress.XtraRichEdit.UI.SwitchToSimpleViewItem
    Friend WithEvents SwitchToDraftViewItem1 As DevExpress.XtraRichEdit.UI.SwitchToDraftViewItem
    Friend WithEvents SwitchToPrintLayoutViewItem1 As DevExpress.XtraRichEdit.UI.SwitchToPrintLayoutViewItem
    Friend WithEvents ToggleShowHorizontalRulerItem1 As DevExpress.XtraRichEdit.UI.ToggleShowHorizontalRulerItem
    Friend WithEvents ToggleShowVerticalRulerItem1 As DevExpress.XtraRichEdit.UI.ToggleShowVerticalRulerItem
    Friend WithEvents ZoomOutItem1 As DevExpress.XtraRichEdit.UI.ZoomOutItem
    Friend WithEvents ZoomInItem1 As DevExpress.XtraRichEdit.UI.ZoomInItem
    Friend WithEvents ParagraphBar1 As DevExpress.XtraRichEdit.UI.ParagraphBar
    Friend WithEvents TablesBar1 As DevExpress.XtraRichEdit.UI.TablesBar
    Friend WithEvents IllustrationsBar1 As DevExpress.XtraRichEdit.UI.IllustrationsBar
    Friend WithEvents PageBackgroundBar1 As DevExpress.XtraRichEdit.UI.PageBackgroundBar
    Friend WithEvents btnHtmlPreview As DevExpress.XtraBars.BarButtonItem
End Class
End Namespace
