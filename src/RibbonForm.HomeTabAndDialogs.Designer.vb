Partial Class RibbonForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents Ribbon1 As PureComponents.ActionSet.RibbonUI.Ribbon
    Friend WithEvents RibbonScrollablePanel1 As PureComponents.ActionSet.RibbonUI.RibbonScrollablePanel
    Friend WithEvents RibbonPanel1 As PureComponents.ActionSet.RibbonUI.RibbonPanel
    Friend WithEvents HomeRibbonTab As PureComponents.ActionSet.RibbonUI.RibbonTab
    Friend WithEvents ClipboardGroupPanel As PureComponents.ActionSet.RibbonUI.RibbonGroupPanel
    Friend WithEvents FontGroupPanel As PureComponents.ActionSet.RibbonUI.RibbonGroupPanel
    Friend WithEvents ParagraphGroupPanel As PureComponents.ActionSet.RibbonUI.RibbonGroupPanel
    Friend WithEvents EditingGroupPanel As PureComponents.ActionSet.RibbonUI.RibbonGroupPanel
    Friend WithEvents RibbonButtonGroup2 As PureComponents.ActionSet.RibbonUI.RibbonButtonGroup
    Friend WithEvents DeleteRibbonButtonGroupItem As PureComponents.ActionSet.RibbonUI.RibbonButtonGroupItem
    Friend WithEvents CopyRibbonButtonGroupItem As PureComponents.ActionSet.RibbonUI.RibbonButtonGroupItem
    Friend WithEvents CutRibbonButtonGroupItem As PureComponents.ActionSet.RibbonUI.RibbonButtonGroupItem
    Friend WithEvents PasteRibbonButton As PureComponents.ActionSet.RibbonUI.RibbonButton
    Friend WithEvents RibbonButtonGroup1 As PureComponents.ActionSet.RibbonUI.RibbonButtonGroup
    Friend WithEvents BoldRibbonButtonGroupItem As PureComponents.ActionSet.RibbonUI.RibbonButtonGroupItem
    Friend WithEvents ItalicRibbonButtonGroupItem As PureComponents.ActionSet.RibbonUI.RibbonButtonGroupItem
    Friend WithEvents UnderlineRibbonButtonGroupItem As PureComponents.ActionSet.RibbonUI.RibbonButtonGroupItem
    Friend WithEvents CaseRibbonDropDownButton As PureComponents.ActionSet.RibbonUI.RibbonDropDownButton
    Friend WithEvents RibbonButtonGroup3 As PureComponents.ActionSet.RibbonUI.RibbonButtonGroup
    Friend WithEvents BulletsRibbonButtonGroupItem As PureComponents.ActionSet.RibbonUI.RibbonButtonGroupItem
    Friend WithEvents IndentsRibbonDropDownButton As PureComponents.ActionSet.RibbonUI.RibbonDropDownButton
    Friend WithEvents IndentRibbonButtonGroupItem As PureComponents.ActionSet.RibbonUI.RibbonButtonGroupItem
    Friend WithEvents OutdentRibbonButtonGroupItem As PureComponents.ActionSet.RibbonUI.RibbonButtonGroupItem
    Friend WithEvents RibbonButtonGroup4 As PureComponents.ActionSet.RibbonUI.RibbonButtonGroup
    Friend WithEvents LeftRibbonButtonGroupItem As PureComponents.ActionSet.RibbonUI.RibbonButtonGroupItem
    Friend WithEvents CenterRibbonButtonGroupItem As PureComponents.ActionSet.RibbonUI.RibbonButtonGroupItem
    Friend WithEvents RightRibbonButtonGroupItem As PureComponents.ActionSet.RibbonUI.RibbonButtonGroupItem
    Friend WithEvents FixSpacesRibbonButtonGroupItem As PureComponents.ActionSet.RibbonUI.RibbonButtonGroupItem
    Friend WithEvents RibbonThemeController1 As PureComponents.ActionSet.RibbonUI.RibbonThemeController

    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents PrintGroup1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintNode1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents NavRibbonToolbar As PureComponents.ActionSet.RibbonUI.RibbonToolbar

    Friend WithEvents AddGroupRibbonButton As PureComponents.ActionSet.RibbonUI.RibbonButton
End Class
