Partial Class RibbonForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents RemoveGroupRibbonButton As PureComponents.ActionSet.RibbonUI.RibbonButton
    Friend WithEvents AddNodeRibbonButton As PureComponents.ActionSet.RibbonUI.RibbonButton
    Friend WithEvents RemoveNodeRibbonButton As PureComponents.ActionSet.RibbonUI.RibbonButton
    Friend WithEvents DocumentInfoRibbonButton As PureComponents.ActionSet.RibbonUI.RibbonButton
    Friend WithEvents UndoRibbonButton As PureComponents.ActionSet.RibbonUI.RibbonButton
    Friend WithEvents RedoRibbonButton As PureComponents.ActionSet.RibbonUI.RibbonButton
    Friend WithEvents SelectAllRibbonButtonGroupItem As PureComponents.ActionSet.RibbonUI.RibbonButtonGroupItem
    Friend WithEvents NewFileMenuItem As PureComponents.ActionSet.Items.RibbonMenuTopLevelItem
    Friend WithEvents OpenFileParentMenuItem As PureComponents.ActionSet.Items.RibbonMenuTopLevelItem
    Friend WithEvents NewFileFromTemplateMenuItem As PureComponents.ActionSet.Items.RibbonMenuTopLevelItem
    Friend WithEvents SaveFileMenuItem As PureComponents.ActionSet.Items.RibbonMenuTopLevelItem
    Friend WithEvents SaveFileAsParentMenuItem As PureComponents.ActionSet.Items.RibbonMenuTopLevelItem
    Friend WithEvents OpenFileMenuItem As PureComponents.ActionSet.Items.RibbonMenuItem
    Friend WithEvents RibbonMenuSeparator1 As PureComponents.ActionSet.Items.RibbonMenuSeparator
    Friend WithEvents PrintParentMenuItem As PureComponents.ActionSet.Items.RibbonMenuTopLevelItem
    Friend WithEvents RibbonMenuSeparator2 As PureComponents.ActionSet.Items.RibbonMenuSeparator
    Friend WithEvents CloseFileMenuItem As PureComponents.ActionSet.Items.RibbonMenuTopLevelItem
    Friend WithEvents OpenRichTextFileMenuItem As PureComponents.ActionSet.Items.RibbonMenuItem
    Friend WithEvents OpenTextFileMenuItem As PureComponents.ActionSet.Items.RibbonMenuItem
    Friend WithEvents SaveFileAsMenuItem As PureComponents.ActionSet.Items.RibbonMenuItem
    Friend WithEvents SaveAsWriterPadTemplateMenuItem As PureComponents.ActionSet.Items.RibbonMenuItem
    Friend WithEvents SaveAsRichTextFileMenuItem As PureComponents.ActionSet.Items.RibbonMenuItem
    Friend WithEvents SaveAsTextFileMenuItem As PureComponents.ActionSet.Items.RibbonMenuItem
    Friend WithEvents PageSetupMenuItem As PureComponents.ActionSet.Items.RibbonMenuItem
    Friend WithEvents PrintPreviewMenuItem As PureComponents.ActionSet.Items.RibbonMenuItem
    Friend WithEvents PrintMenuItem As PureComponents.ActionSet.Items.RibbonMenuItem
    Friend WithEvents HelpRibbonTab As PureComponents.ActionSet.RibbonUI.RibbonTab
    Friend WithEvents ToolsRibbonGroupPanel As PureComponents.ActionSet.RibbonUI.RibbonGroupPanel
    Friend WithEvents OptionsRibbonButton As PureComponents.ActionSet.RibbonUI.RibbonButton
    Friend WithEvents HelpRibbonGroupPanel As PureComponents.ActionSet.RibbonUI.RibbonGroupPanel
    Friend WithEvents HelpContentsRibbonButton As PureComponents.ActionSet.RibbonUI.RibbonButton
    Friend WithEvents HelpIndexRibbonButton As PureComponents.ActionSet.RibbonUI.RibbonButton
    Friend WithEvents HelpSearchRibbonButton As PureComponents.ActionSet.RibbonUI.RibbonButton
    Friend WithEvents AboutRibbonButton As PureComponents.ActionSet.RibbonUI.RibbonButton
    Friend WithEvents UppercaseRibbonMenuTopLevelItem As PureComponents.ActionSet.Items.RibbonMenuTopLevelItem
    Friend WithEvents LowercaseRibbonMenuTopLevelItem As PureComponents.ActionSet.Items.RibbonMenuTopLevelItem
    Friend WithEvents SentenceCaseRibbonMenuTopLevelItem As PureComponents.ActionSet.Items.RibbonMenuTopLevelItem
    Friend WithEvents TitleCaseRibbonMenuTopLevelItem As PureComponents.ActionSet.Items.RibbonMenuTopLevelItem
    Friend WithEvents IndentLeftRibbonMenuTopLevelItem As PureComponents.ActionSet.Items.RibbonMenuTopLevelItem
    Friend WithEvents IndentRightRibbonMenuTopLevelItem As PureComponents.ActionSet.Items.RibbonMenuTopLevelItem
    Friend WithEvents IndentBothRibbonMenuTopLevelItem As PureComponents.ActionSet.Items.RibbonMenuTopLevelItem
    Friend WithEvents HangingIndentRibbonMenuTopLevelItem As PureComponents.ActionSet.Items.RibbonMenuTopLevelItem
    Friend WithEvents IndentFirstLineRibbonMenuTopLevelItem As PureComponents.ActionSet.Items.RibbonMenuTopLevelItem
    Friend WithEvents RibbonMenuSeparator3 As PureComponents.ActionSet.Items.RibbonMenuSeparator
    Friend WithEvents ClearIndentsRibbonMenuTopLevelItem As PureComponents.ActionSet.Items.RibbonMenuTopLevelItem
    Friend WithEvents FontRibbonButton As PureComponents.ActionSet.RibbonUI.RibbonButton
    Friend WithEvents WordCountRibbonTextBox As PureComponents.ActionSet.RibbonUI.RibbonTextBox
    Friend WithEvents SaveQuickButton As PureComponents.ActionSet.RibbonUI.RibbonQuickAccessBarButton

End Class
