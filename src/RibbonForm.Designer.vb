Partial Class RibbonForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RibbonForm))
        Dim ActionScreenTip1 As PureComponents.ActionSet.Controls.ActionScreenTip = New PureComponents.ActionSet.Controls.ActionScreenTip()
        Dim ActionScreenTip12 As PureComponents.ActionSet.Controls.ActionScreenTip = New PureComponents.ActionSet.Controls.ActionScreenTip()
        Dim ActionScreenTip23 As PureComponents.ActionSet.Controls.ActionScreenTip = New PureComponents.ActionSet.Controls.ActionScreenTip()
        Dim ActionScreenTip27 As PureComponents.ActionSet.Controls.ActionScreenTip = New PureComponents.ActionSet.Controls.ActionScreenTip()
        Dim ActionScreenTip28 As PureComponents.ActionSet.Controls.ActionScreenTip = New PureComponents.ActionSet.Controls.ActionScreenTip()
        Dim ActionScreenTip2 As PureComponents.ActionSet.Controls.ActionScreenTip = New PureComponents.ActionSet.Controls.ActionScreenTip()
        Dim ActionScreenTip29 As PureComponents.ActionSet.Controls.ActionScreenTip = New PureComponents.ActionSet.Controls.ActionScreenTip()
        Dim ActionScreenTip30 As PureComponents.ActionSet.Controls.ActionScreenTip = New PureComponents.ActionSet.Controls.ActionScreenTip()
        Dim ActionScreenTip31 As PureComponents.ActionSet.Controls.ActionScreenTip = New PureComponents.ActionSet.Controls.ActionScreenTip()
        Dim ActionScreenTip32 As PureComponents.ActionSet.Controls.ActionScreenTip = New PureComponents.ActionSet.Controls.ActionScreenTip()
        Dim ActionScreenTip8 As PureComponents.ActionSet.Controls.ActionScreenTip = New PureComponents.ActionSet.Controls.ActionScreenTip()
        Dim ActionScreenTip3 As PureComponents.ActionSet.Controls.ActionScreenTip = New PureComponents.ActionSet.Controls.ActionScreenTip()
        Dim ActionScreenTip4 As PureComponents.ActionSet.Controls.ActionScreenTip = New PureComponents.ActionSet.Controls.ActionScreenTip()
        Dim ActionScreenTip5 As PureComponents.ActionSet.Controls.ActionScreenTip = New PureComponents.ActionSet.Controls.ActionScreenTip()
        Dim ActionScreenTip6 As PureComponents.ActionSet.Controls.ActionScreenTip = New PureComponents.ActionSet.Controls.ActionScreenTip()
        Dim ActionScreenTip7 As PureComponents.ActionSet.Controls.ActionScreenTip = New PureComponents.ActionSet.Controls.ActionScreenTip()
        Dim ActionScreenTip18 As PureComponents.ActionSet.Controls.ActionScreenTip = New PureComponents.ActionSet.Controls.ActionScreenTip()
        Dim ActionScreenTip9 As PureComponents.ActionSet.Controls.ActionScreenTip = New PureComponents.ActionSet.Controls.ActionScreenTip()
        Dim ActionScreenTip10 As PureComponents.ActionSet.Controls.ActionScreenTip = New PureComponents.ActionSet.Controls.ActionScreenTip()
        Dim ActionScreenTip11 As PureComponents.ActionSet.Controls.ActionScreenTip = New PureComponents.ActionSet.Controls.ActionScreenTip()
        Dim ActionScreenTip13 As PureComponents.ActionSet.Controls.ActionScreenTip = New PureComponents.ActionSet.Controls.ActionScreenTip()
        Dim ActionScreenTip14 As PureComponents.ActionSet.Controls.ActionScreenTip = New PureComponents.ActionSet.Controls.ActionScreenTip()
        Dim ActionScreenTip15 As PureComponents.ActionSet.Controls.ActionScreenTip = New PureComponents.ActionSet.Controls.ActionScreenTip()
        Dim ActionScreenTip16 As PureComponents.ActionSet.Controls.ActionScreenTip = New PureComponents.ActionSet.Controls.ActionScreenTip()
        Dim ActionScreenTip17 As PureComponents.ActionSet.Controls.ActionScreenTip = New PureComponents.ActionSet.Controls.ActionScreenTip()
        Dim ActionScreenTip22 As PureComponents.ActionSet.Controls.ActionScreenTip = New PureComponents.ActionSet.Controls.ActionScreenTip()
        Dim ActionScreenTip19 As PureComponents.ActionSet.Controls.ActionScreenTip = New PureComponents.ActionSet.Controls.ActionScreenTip()
        Dim ActionScreenTip20 As PureComponents.ActionSet.Controls.ActionScreenTip = New PureComponents.ActionSet.Controls.ActionScreenTip()
        Dim ActionScreenTip21 As PureComponents.ActionSet.Controls.ActionScreenTip = New PureComponents.ActionSet.Controls.ActionScreenTip()
        Dim ActionScreenTip24 As PureComponents.ActionSet.Controls.ActionScreenTip = New PureComponents.ActionSet.Controls.ActionScreenTip()
        Dim ActionScreenTip25 As PureComponents.ActionSet.Controls.ActionScreenTip = New PureComponents.ActionSet.Controls.ActionScreenTip()
        Dim ActionScreenTip26 As PureComponents.ActionSet.Controls.ActionScreenTip = New PureComponents.ActionSet.Controls.ActionScreenTip()
        Me.Ribbon1 = New PureComponents.ActionSet.RibbonUI.Ribbon()
        Me.NewFileMenuItem = New PureComponents.ActionSet.Items.RibbonMenuTopLevelItem()
        Me.NewFileFromTemplateMenuItem = New PureComponents.ActionSet.Items.RibbonMenuTopLevelItem()
        Me.OpenFileParentMenuItem = New PureComponents.ActionSet.Items.RibbonMenuTopLevelItem()
        Me.OpenFileMenuItem = New PureComponents.ActionSet.Items.RibbonMenuItem()
        Me.OpenRichTextFileMenuItem = New PureComponents.ActionSet.Items.RibbonMenuItem()
        Me.OpenTextFileMenuItem = New PureComponents.ActionSet.Items.RibbonMenuItem()
        Me.SaveFileMenuItem = New PureComponents.ActionSet.Items.RibbonMenuTopLevelItem()
        Me.SaveFileAsParentMenuItem = New PureComponents.ActionSet.Items.RibbonMenuTopLevelItem()
        Me.SaveFileAsMenuItem = New PureComponents.ActionSet.Items.RibbonMenuItem()
        Me.SaveAsWriterPadTemplateMenuItem = New PureComponents.ActionSet.Items.RibbonMenuItem()
        Me.SaveAsRichTextFileMenuItem = New PureComponents.ActionSet.Items.RibbonMenuItem()
        Me.SaveAsTextFileMenuItem = New PureComponents.ActionSet.Items.RibbonMenuItem()
        Me.RibbonMenuSeparator1 = New PureComponents.ActionSet.Items.RibbonMenuSeparator()
        Me.PrintParentMenuItem = New PureComponents.ActionSet.Items.RibbonMenuTopLevelItem()
        Me.PageSetupMenuItem = New PureComponents.ActionSet.Items.RibbonMenuItem()
        Me.PrintPreviewMenuItem = New PureComponents.ActionSet.Items.RibbonMenuItem()
        Me.PrintMenuItem = New PureComponents.ActionSet.Items.RibbonMenuItem()
        Me.RibbonMenuSeparator2 = New PureComponents.ActionSet.Items.RibbonMenuSeparator()
        Me.CloseFileMenuItem = New PureComponents.ActionSet.Items.RibbonMenuTopLevelItem()
        Me.RibbonScrollablePanel1 = New PureComponents.ActionSet.RibbonUI.RibbonScrollablePanel()
        Me.RibbonPanel1 = New PureComponents.ActionSet.RibbonUI.RibbonPanel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.NavRibbonToolbar = New PureComponents.ActionSet.RibbonUI.RibbonToolbar()
        Me.AddGroupRibbonButton = New PureComponents.ActionSet.RibbonUI.RibbonButton()
        Me.RemoveGroupRibbonButton = New PureComponents.ActionSet.RibbonUI.RibbonButton()
        Me.AddNodeRibbonButton = New PureComponents.ActionSet.RibbonUI.RibbonButton()
        Me.RemoveNodeRibbonButton = New PureComponents.ActionSet.RibbonUI.RibbonButton()
        Me.DocumentInfoRibbonButton = New PureComponents.ActionSet.RibbonUI.RibbonButton()
        Me.HomeRibbonTab = New PureComponents.ActionSet.RibbonUI.RibbonTab()
        Me.ClipboardGroupPanel = New PureComponents.ActionSet.RibbonUI.RibbonGroupPanel()
        Me.PasteRibbonButton = New PureComponents.ActionSet.RibbonUI.RibbonButton()
        Me.RibbonButtonGroup2 = New PureComponents.ActionSet.RibbonUI.RibbonButtonGroup()
        Me.CopyRibbonButtonGroupItem = New PureComponents.ActionSet.RibbonUI.RibbonButtonGroupItem()
        Me.CutRibbonButtonGroupItem = New PureComponents.ActionSet.RibbonUI.RibbonButtonGroupItem()
        Me.DeleteRibbonButtonGroupItem = New PureComponents.ActionSet.RibbonUI.RibbonButtonGroupItem()
        Me.FontGroupPanel = New PureComponents.ActionSet.RibbonUI.RibbonGroupPanel()
        Me.FontRibbonButton = New PureComponents.ActionSet.RibbonUI.RibbonButton()
        Me.RibbonButtonGroup1 = New PureComponents.ActionSet.RibbonUI.RibbonButtonGroup()
        Me.BoldRibbonButtonGroupItem = New PureComponents.ActionSet.RibbonUI.RibbonButtonGroupItem()
        Me.ItalicRibbonButtonGroupItem = New PureComponents.ActionSet.RibbonUI.RibbonButtonGroupItem()
        Me.UnderlineRibbonButtonGroupItem = New PureComponents.ActionSet.RibbonUI.RibbonButtonGroupItem()
        Me.CaseRibbonDropDownButton = New PureComponents.ActionSet.RibbonUI.RibbonDropDownButton()
        Me.UppercaseRibbonMenuTopLevelItem = New PureComponents.ActionSet.Items.RibbonMenuTopLevelItem()
        Me.LowercaseRibbonMenuTopLevelItem = New PureComponents.ActionSet.Items.RibbonMenuTopLevelItem()
        Me.SentenceCaseRibbonMenuTopLevelItem = New PureComponents.ActionSet.Items.RibbonMenuTopLevelItem()
        Me.TitleCaseRibbonMenuTopLevelItem = New PureComponents.ActionSet.Items.RibbonMenuTopLevelItem()
        Me.ParagraphGroupPanel = New PureComponents.ActionSet.RibbonUI.RibbonGroupPanel()
        Me.RibbonButtonGroup3 = New PureComponents.ActionSet.RibbonUI.RibbonButtonGroup()
        Me.BulletsRibbonButtonGroupItem = New PureComponents.ActionSet.RibbonUI.RibbonButtonGroupItem()
        Me.IndentsRibbonDropDownButton = New PureComponents.ActionSet.RibbonUI.RibbonDropDownButton()
        Me.IndentLeftRibbonMenuTopLevelItem = New PureComponents.ActionSet.Items.RibbonMenuTopLevelItem()
        Me.IndentRightRibbonMenuTopLevelItem = New PureComponents.ActionSet.Items.RibbonMenuTopLevelItem()
        Me.IndentBothRibbonMenuTopLevelItem = New PureComponents.ActionSet.Items.RibbonMenuTopLevelItem()
        Me.HangingIndentRibbonMenuTopLevelItem = New PureComponents.ActionSet.Items.RibbonMenuTopLevelItem()
        Me.IndentFirstLineRibbonMenuTopLevelItem = New PureComponents.ActionSet.Items.RibbonMenuTopLevelItem()
        Me.RibbonMenuSeparator3 = New PureComponents.ActionSet.Items.RibbonMenuSeparator()
        Me.ClearIndentsRibbonMenuTopLevelItem = New PureComponents.ActionSet.Items.RibbonMenuTopLevelItem()
        Me.IndentRibbonButtonGroupItem = New PureComponents.ActionSet.RibbonUI.RibbonButtonGroupItem()
        Me.OutdentRibbonButtonGroupItem = New PureComponents.ActionSet.RibbonUI.RibbonButtonGroupItem()
        Me.RibbonButtonGroup4 = New PureComponents.ActionSet.RibbonUI.RibbonButtonGroup()
        Me.LeftRibbonButtonGroupItem = New PureComponents.ActionSet.RibbonUI.RibbonButtonGroupItem()
        Me.CenterRibbonButtonGroupItem = New PureComponents.ActionSet.RibbonUI.RibbonButtonGroupItem()
        Me.RightRibbonButtonGroupItem = New PureComponents.ActionSet.RibbonUI.RibbonButtonGroupItem()
        Me.FixSpacesRibbonButtonGroupItem = New PureComponents.ActionSet.RibbonUI.RibbonButtonGroupItem()
        Me.EditingGroupPanel = New PureComponents.ActionSet.RibbonUI.RibbonGroupPanel()
        Me.UndoRibbonButton = New PureComponents.ActionSet.RibbonUI.RibbonButton()
        Me.RedoRibbonButton = New PureComponents.ActionSet.RibbonUI.RibbonButton()
        Me.SelectAllRibbonButtonGroupItem = New PureComponents.ActionSet.RibbonUI.RibbonButtonGroupItem()
        Me.HelpRibbonTab = New PureComponents.ActionSet.RibbonUI.RibbonTab()
        Me.ToolsRibbonGroupPanel = New PureComponents.ActionSet.RibbonUI.RibbonGroupPanel()
        Me.OptionsRibbonButton = New PureComponents.ActionSet.RibbonUI.RibbonButton()
        Me.HelpRibbonGroupPanel = New PureComponents.ActionSet.RibbonUI.RibbonGroupPanel()
        Me.HelpContentsRibbonButton = New PureComponents.ActionSet.RibbonUI.RibbonButton()
        Me.HelpIndexRibbonButton = New PureComponents.ActionSet.RibbonUI.RibbonButton()
        Me.HelpSearchRibbonButton = New PureComponents.ActionSet.RibbonUI.RibbonButton()
        Me.AboutRibbonButton = New PureComponents.ActionSet.RibbonUI.RibbonButton()
        Me.SaveQuickButton = New PureComponents.ActionSet.RibbonUI.RibbonQuickAccessBarButton()
        Me.RibbonThemeController1 = New PureComponents.ActionSet.RibbonUI.RibbonThemeController()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.PrintGroup1 = New System.Drawing.Printing.PrintDocument()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PrintNode1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.WordCountRibbonTextBox = New PureComponents.ActionSet.RibbonUI.RibbonTextBox()
        CType(Me.Ribbon1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Ribbon1.SuspendLayout()
        CType(Me.RibbonScrollablePanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonPanel1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.NavRibbonToolbar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NavRibbonToolbar.SuspendLayout()
        CType(Me.HomeRibbonTab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.HomeRibbonTab.SuspendLayout()
        CType(Me.ClipboardGroupPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClipboardGroupPanel.SuspendLayout()
        CType(Me.RibbonButtonGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonButtonGroup2.SuspendLayout()
        CType(Me.FontGroupPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FontGroupPanel.SuspendLayout()
        CType(Me.RibbonButtonGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonButtonGroup1.SuspendLayout()
        CType(Me.ParagraphGroupPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ParagraphGroupPanel.SuspendLayout()
        CType(Me.RibbonButtonGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonButtonGroup3.SuspendLayout()
        CType(Me.RibbonButtonGroup4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonButtonGroup4.SuspendLayout()
        CType(Me.EditingGroupPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.EditingGroupPanel.SuspendLayout()
        CType(Me.HelpRibbonTab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.HelpRibbonTab.SuspendLayout()
        CType(Me.ToolsRibbonGroupPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolsRibbonGroupPanel.SuspendLayout()
        CType(Me.HelpRibbonGroupPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.HelpRibbonGroupPanel.SuspendLayout()
        CType(Me.RibbonThemeController1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Ribbon1
        '
        '
        'Ribbon1.ApplicationButton
        '
        Me.Ribbon1.ApplicationButton.Icon = CType(resources.GetObject("Ribbon1.ApplicationButton.Icon"), System.Drawing.Image)
        Me.Ribbon1.ApplicationButton.MenuItems.Add(Me.NewFileMenuItem)
        Me.Ribbon1.ApplicationButton.MenuItems.Add(Me.NewFileFromTemplateMenuItem)
        Me.Ribbon1.ApplicationButton.MenuItems.Add(Me.OpenFileParentMenuItem)
        Me.Ribbon1.ApplicationButton.MenuItems.Add(Me.SaveFileMenuItem)
        Me.Ribbon1.ApplicationButton.MenuItems.Add(Me.SaveFileAsParentMenuItem)
        Me.Ribbon1.ApplicationButton.MenuItems.Add(Me.RibbonMenuSeparator1)
        Me.Ribbon1.ApplicationButton.MenuItems.Add(Me.PrintParentMenuItem)
        Me.Ribbon1.ApplicationButton.MenuItems.Add(Me.RibbonMenuSeparator2)
        Me.Ribbon1.ApplicationButton.MenuItems.Add(Me.CloseFileMenuItem)
        Me.Ribbon1.ApplicationButton.OptionsButtonVisible = True
        Me.Ribbon1.ClientContainer = Me.RibbonScrollablePanel1
        Me.Ribbon1.Controls.Add(Me.RibbonScrollablePanel1)
        Me.Ribbon1.Controls.Add(Me.HomeRibbonTab)
        Me.Ribbon1.Controls.Add(Me.HelpRibbonTab)
        Me.Ribbon1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Ribbon1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Ribbon1.DropShadow = False
        Me.Ribbon1.FormBackground = PureComponents.ActionSet.RibbonUI.RibbonBackground.None
        Me.Ribbon1.Location = New System.Drawing.Point(0, 0)
        Me.Ribbon1.Name = "Ribbon1"
        Me.Ribbon1.QuickAccessToolbar.Items.Add(Me.SaveQuickButton)
        Me.Ribbon1.QuickAccessToolbar.Text = ""
        Me.Ribbon1.Size = New System.Drawing.Size(859, 600)
        Me.Ribbon1.StatusBar.Text = ""
        Me.Ribbon1.TabIndex = 0
        Me.Ribbon1.Tabs.Add(Me.HomeRibbonTab)
        Me.Ribbon1.Tabs.Add(Me.HelpRibbonTab)
        Me.Ribbon1.Text = "WriterPad"
        '
        'NewFileMenuItem
        '
        Me.NewFileMenuItem.Description = "Open a blank WriterPad Document file."
        Me.NewFileMenuItem.Image = CType(resources.GetObject("NewFileMenuItem.Image"), System.Drawing.Image)
        Me.NewFileMenuItem.Text = "New"
        '
        'NewFileFromTemplateMenuItem
        '
        Me.NewFileFromTemplateMenuItem.Description = "Open a new WriterPad Document file based on a template."
        Me.NewFileFromTemplateMenuItem.Image = CType(resources.GetObject("NewFileFromTemplateMenuItem.Image"), System.Drawing.Image)
        Me.NewFileFromTemplateMenuItem.Text = "New from Template"
        '
        'OpenFileParentMenuItem
        '
        Me.OpenFileParentMenuItem.Description = "Open an existing file."
        Me.OpenFileParentMenuItem.Image = CType(resources.GetObject("OpenFileParentMenuItem.Image"), System.Drawing.Image)
        Me.OpenFileParentMenuItem.Subitems.Add(Me.OpenFileMenuItem)
        Me.OpenFileParentMenuItem.Subitems.Add(Me.OpenRichTextFileMenuItem)
        Me.OpenFileParentMenuItem.Subitems.Add(Me.OpenTextFileMenuItem)
        Me.OpenFileParentMenuItem.Text = "Open"
        '
        'OpenFileMenuItem
        '
        Me.OpenFileMenuItem.Description = "Open a WriterPad Document file."
        Me.OpenFileMenuItem.Image = CType(resources.GetObject("OpenFileMenuItem.Image"), System.Drawing.Image)
        Me.OpenFileMenuItem.Text = "Open WriterPad Document"
        '
        'OpenRichTextFileMenuItem
        '
        Me.OpenRichTextFileMenuItem.Description = "Open a rich text file."
        Me.OpenRichTextFileMenuItem.Image = CType(resources.GetObject("OpenRichTextFileMenuItem.Image"), System.Drawing.Image)
        Me.OpenRichTextFileMenuItem.Text = "Open RTF File"
        '
        'OpenTextFileMenuItem
        '
        Me.OpenTextFileMenuItem.Description = "Open a plain text file."
        Me.OpenTextFileMenuItem.Image = CType(resources.GetObject("OpenTextFileMenuItem.Image"), System.Drawing.Image)
        Me.OpenTextFileMenuItem.Text = "Open Text File"
        '
        'SaveFileMenuItem
        '
        Me.SaveFileMenuItem.Description = "Save the current WriterPad Document."
        Me.SaveFileMenuItem.Image = CType(resources.GetObject("SaveFileMenuItem.Image"), System.Drawing.Image)
        Me.SaveFileMenuItem.Text = "Save"
        '
        'SaveFileAsParentMenuItem
        '
        Me.SaveFileAsParentMenuItem.Description = "Save the current WriterPad Document with a different name or format."
        Me.SaveFileAsParentMenuItem.Image = CType(resources.GetObject("SaveFileAsParentMenuItem.Image"), System.Drawing.Image)
        Me.SaveFileAsParentMenuItem.Subitems.Add(Me.SaveFileAsMenuItem)
        Me.SaveFileAsParentMenuItem.Subitems.Add(Me.SaveAsWriterPadTemplateMenuItem)
        Me.SaveFileAsParentMenuItem.Subitems.Add(Me.SaveAsRichTextFileMenuItem)
        Me.SaveFileAsParentMenuItem.Subitems.Add(Me.SaveAsTextFileMenuItem)
        Me.SaveFileAsParentMenuItem.Text = "Save As"
        '
        'SaveFileAsMenuItem
        '
        Me.SaveFileAsMenuItem.Description = "Save as a WriterPad Document file."
        Me.SaveFileAsMenuItem.Image = CType(resources.GetObject("SaveFileAsMenuItem.Image"), System.Drawing.Image)
        Me.SaveFileAsMenuItem.Text = "Save as WriterPad Document"
        '
        'SaveAsWriterPadTemplateMenuItem
        '
        Me.SaveAsWriterPadTemplateMenuItem.Description = "Save as a WriterPad template file."
        Me.SaveAsWriterPadTemplateMenuItem.Text = "Save as Template"
        '
        'SaveAsRichTextFileMenuItem
        '
        Me.SaveAsRichTextFileMenuItem.Description = "Save as a rich text file."
        Me.SaveAsRichTextFileMenuItem.Image = CType(resources.GetObject("SaveAsRichTextFileMenuItem.Image"), System.Drawing.Image)
        Me.SaveAsRichTextFileMenuItem.Text = "Save as RTF File"
        '
        'SaveAsTextFileMenuItem
        '
        Me.SaveAsTextFileMenuItem.Description = "Save as a plain text file."
        Me.SaveAsTextFileMenuItem.Image = CType(resources.GetObject("SaveAsTextFileMenuItem.Image"), System.Drawing.Image)
        Me.SaveAsTextFileMenuItem.Text = "Save as Text File"
        '
        'PrintParentMenuItem
        '
        Me.PrintParentMenuItem.Description = "Options for printing the current WriterPad Document."
        Me.PrintParentMenuItem.Image = CType(resources.GetObject("PrintParentMenuItem.Image"), System.Drawing.Image)
        Me.PrintParentMenuItem.Subitems.Add(Me.PageSetupMenuItem)
        Me.PrintParentMenuItem.Subitems.Add(Me.PrintPreviewMenuItem)
        Me.PrintParentMenuItem.Subitems.Add(Me.PrintMenuItem)
        Me.PrintParentMenuItem.Text = "Print"
        '
        'PageSetupMenuItem
        '
        Me.PageSetupMenuItem.Description = "Configure the page layout for printing."
        Me.PageSetupMenuItem.Image = CType(resources.GetObject("PageSetupMenuItem.Image"), System.Drawing.Image)
        Me.PageSetupMenuItem.Text = "Page Setup"
        '
        'PrintPreviewMenuItem
        '
        Me.PrintPreviewMenuItem.Description = "Preview the print version of the current WriterPad Document."
        Me.PrintPreviewMenuItem.Image = CType(resources.GetObject("PrintPreviewMenuItem.Image"), System.Drawing.Image)
        Me.PrintPreviewMenuItem.Text = "Print Preview"
        '
        'PrintMenuItem
        '
        Me.PrintMenuItem.Description = "Print the current WriterPad Document."
        Me.PrintMenuItem.Image = CType(resources.GetObject("PrintMenuItem.Image"), System.Drawing.Image)
        Me.PrintMenuItem.Text = "Print"
        '
        'CloseFileMenuItem
        '
        Me.CloseFileMenuItem.Description = "Close the current WriterPad Document."
        Me.CloseFileMenuItem.Image = CType(resources.GetObject("CloseFileMenuItem.Image"), System.Drawing.Image)
        Me.CloseFileMenuItem.Text = "Close"
        '
        'RibbonScrollablePanel1
        '
        Me.RibbonScrollablePanel1.BackColor = System.Drawing.Color.Transparent
        Me.RibbonScrollablePanel1.FormBackground = PureComponents.ActionSet.RibbonUI.RibbonBackground.None
        Me.RibbonScrollablePanel1.InnerControl = Me.RibbonPanel1
        Me.RibbonScrollablePanel1.Location = New System.Drawing.Point(1, 155)
        Me.RibbonScrollablePanel1.Name = "RibbonScrollablePanel1"
        Me.RibbonScrollablePanel1.Size = New System.Drawing.Size(856, 423)
        Me.RibbonScrollablePanel1.TabIndex = 7
        '
        'RibbonPanel1
        '
        Me.RibbonPanel1.BackColor = System.Drawing.Color.Transparent
        Me.RibbonPanel1.Controls.Add(Me.SplitContainer1)
        Me.RibbonPanel1.FormBackground = PureComponents.ActionSet.RibbonUI.RibbonBackground.None
        Me.RibbonPanel1.Location = New System.Drawing.Point(0, 0)
        Me.RibbonPanel1.Name = "RibbonPanel1"
        Me.RibbonPanel1.Size = New System.Drawing.Size(856, 423)
        Me.RibbonPanel1.TabIndex = 0
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.NavRibbonToolbar)
        Me.SplitContainer1.Size = New System.Drawing.Size(856, 423)
        Me.SplitContainer1.SplitterDistance = 202
        Me.SplitContainer1.TabIndex = 0
        '
        'NavRibbonToolbar
        '
        Me.NavRibbonToolbar.Controls.Add(Me.AddGroupRibbonButton)
        Me.NavRibbonToolbar.Controls.Add(Me.RemoveGroupRibbonButton)
        Me.NavRibbonToolbar.Controls.Add(Me.AddNodeRibbonButton)
        Me.NavRibbonToolbar.Controls.Add(Me.RemoveNodeRibbonButton)
        Me.NavRibbonToolbar.Controls.Add(Me.DocumentInfoRibbonButton)
        Me.NavRibbonToolbar.Cursor = System.Windows.Forms.Cursors.Default
        Me.NavRibbonToolbar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.NavRibbonToolbar.Location = New System.Drawing.Point(0, 395)
        Me.NavRibbonToolbar.Name = "NavRibbonToolbar"
        Me.NavRibbonToolbar.Size = New System.Drawing.Size(202, 28)
        Me.NavRibbonToolbar.TabIndex = 3
        Me.NavRibbonToolbar.Text = "RibbonToolbar1"
        '
        'AddGroupRibbonButton
        '
        Me.AddGroupRibbonButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.AddGroupRibbonButton.Image = CType(resources.GetObject("AddGroupRibbonButton.Image"), System.Drawing.Image)
        Me.AddGroupRibbonButton.Location = New System.Drawing.Point(3, 3)
        Me.AddGroupRibbonButton.Name = "AddGroupRibbonButton"
        ActionScreenTip1.Active = True
        ActionScreenTip1.Description = ""
        ActionScreenTip1.Image = Nothing
        ActionScreenTip1.Text = "New Section"
        Me.AddGroupRibbonButton.ScreenTip = ActionScreenTip1
        Me.AddGroupRibbonButton.Size = New System.Drawing.Size(33, 21)
        Me.AddGroupRibbonButton.TabIndex = 2
        Me.AddGroupRibbonButton.Text = "New Section"
        '
        'RemoveGroupRibbonButton
        '
        Me.RemoveGroupRibbonButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.RemoveGroupRibbonButton.Image = CType(resources.GetObject("RemoveGroupRibbonButton.Image"), System.Drawing.Image)
        Me.RemoveGroupRibbonButton.Location = New System.Drawing.Point(39, 3)
        Me.RemoveGroupRibbonButton.Name = "RemoveGroupRibbonButton"
        ActionScreenTip12.Active = True
        ActionScreenTip12.Description = ""
        ActionScreenTip12.Image = Nothing
        ActionScreenTip12.Text = "Delete Section"
        Me.RemoveGroupRibbonButton.ScreenTip = ActionScreenTip12
        Me.RemoveGroupRibbonButton.Size = New System.Drawing.Size(33, 21)
        Me.RemoveGroupRibbonButton.TabIndex = 3
        '
        'AddNodeRibbonButton
        '
        Me.AddNodeRibbonButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.AddNodeRibbonButton.Image = CType(resources.GetObject("AddNodeRibbonButton.Image"), System.Drawing.Image)
        Me.AddNodeRibbonButton.Location = New System.Drawing.Point(75, 3)
        Me.AddNodeRibbonButton.Name = "AddNodeRibbonButton"
        ActionScreenTip23.Active = True
        ActionScreenTip23.Description = ""
        ActionScreenTip23.Image = Nothing
        ActionScreenTip23.Text = "New Item"
        Me.AddNodeRibbonButton.ScreenTip = ActionScreenTip23
        Me.AddNodeRibbonButton.Size = New System.Drawing.Size(33, 21)
        Me.AddNodeRibbonButton.TabIndex = 4
        '
        'RemoveNodeRibbonButton
        '
        Me.RemoveNodeRibbonButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.RemoveNodeRibbonButton.Image = CType(resources.GetObject("RemoveNodeRibbonButton.Image"), System.Drawing.Image)
        Me.RemoveNodeRibbonButton.Location = New System.Drawing.Point(111, 3)
        Me.RemoveNodeRibbonButton.Name = "RemoveNodeRibbonButton"
        ActionScreenTip27.Active = True
        ActionScreenTip27.Description = ""
        ActionScreenTip27.Image = Nothing
        ActionScreenTip27.Text = "Delete Item"
        Me.RemoveNodeRibbonButton.ScreenTip = ActionScreenTip27
        Me.RemoveNodeRibbonButton.Size = New System.Drawing.Size(33, 21)
        Me.RemoveNodeRibbonButton.TabIndex = 5
        '
        'DocumentInfoRibbonButton
        '
        Me.DocumentInfoRibbonButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.DocumentInfoRibbonButton.Image = CType(resources.GetObject("DocumentInfoRibbonButton.Image"), System.Drawing.Image)
        Me.DocumentInfoRibbonButton.Location = New System.Drawing.Point(147, 3)
        Me.DocumentInfoRibbonButton.Name = "DocumentInfoRibbonButton"
        ActionScreenTip28.Active = True
        ActionScreenTip28.Description = ""
        ActionScreenTip28.Image = Nothing
        ActionScreenTip28.Text = "Document Information"
        Me.DocumentInfoRibbonButton.ScreenTip = ActionScreenTip28
        Me.DocumentInfoRibbonButton.Size = New System.Drawing.Size(33, 21)
        Me.DocumentInfoRibbonButton.TabIndex = 6
        '
        'HomeRibbonTab
        '
        Me.HomeRibbonTab.Controls.Add(Me.ClipboardGroupPanel)
        Me.HomeRibbonTab.Controls.Add(Me.FontGroupPanel)
        Me.HomeRibbonTab.Controls.Add(Me.ParagraphGroupPanel)
        Me.HomeRibbonTab.Controls.Add(Me.EditingGroupPanel)
        Me.HomeRibbonTab.Cursor = System.Windows.Forms.Cursors.Default
        Me.HomeRibbonTab.Name = "HomeRibbonTab"
        Me.HomeRibbonTab.TabIndex = 5
        Me.HomeRibbonTab.Text = "Home"
        '
        'ClipboardGroupPanel
        '
        Me.ClipboardGroupPanel.Controls.Add(Me.PasteRibbonButton)
        Me.ClipboardGroupPanel.Controls.Add(Me.RibbonButtonGroup2)
        Me.ClipboardGroupPanel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ClipboardGroupPanel.DialogLauncherScreenTip = ActionScreenTip2
        Me.ClipboardGroupPanel.Location = New System.Drawing.Point(3, 3)
        Me.ClipboardGroupPanel.Name = "ClipboardGroupPanel"
        Me.ClipboardGroupPanel.ShowDialogLauncher = False
        Me.ClipboardGroupPanel.Size = New System.Drawing.Size(160, 91)
        Me.ClipboardGroupPanel.TabIndex = 2
        Me.ClipboardGroupPanel.Text = "Clipboard"
        '
        'PasteRibbonButton
        '
        Me.PasteRibbonButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.PasteRibbonButton.Image = CType(resources.GetObject("PasteRibbonButton.Image"), System.Drawing.Image)
        Me.PasteRibbonButton.Location = New System.Drawing.Point(3, 3)
        Me.PasteRibbonButton.Name = "PasteRibbonButton"
        ActionScreenTip29.Active = True
        ActionScreenTip29.Description = "Paste the contents of the clipboard."
        ActionScreenTip29.Image = Nothing
        ActionScreenTip29.Text = "Paste (Ctrl + V)"
        Me.PasteRibbonButton.ScreenTip = ActionScreenTip29
        Me.PasteRibbonButton.Size = New System.Drawing.Size(60, 70)
        Me.PasteRibbonButton.TabIndex = 4
        Me.PasteRibbonButton.Text = "Paste"
        '
        'RibbonButtonGroup2
        '
        Me.RibbonButtonGroup2.Controls.Add(Me.CopyRibbonButtonGroupItem)
        Me.RibbonButtonGroup2.Controls.Add(Me.CutRibbonButtonGroupItem)
        Me.RibbonButtonGroup2.Controls.Add(Me.DeleteRibbonButtonGroupItem)
        Me.RibbonButtonGroup2.Cursor = System.Windows.Forms.Cursors.Default
        Me.RibbonButtonGroup2.FillLayout = True
        Me.RibbonButtonGroup2.Location = New System.Drawing.Point(63, 3)
        Me.RibbonButtonGroup2.Name = "RibbonButtonGroup2"
        Me.RibbonButtonGroup2.Size = New System.Drawing.Size(75, 70)
        Me.RibbonButtonGroup2.TabIndex = 3
        Me.RibbonButtonGroup2.Text = "RibbonButtonGroup2"
        '
        'CopyRibbonButtonGroupItem
        '
        Me.CopyRibbonButtonGroupItem.Cursor = System.Windows.Forms.Cursors.Default
        Me.CopyRibbonButtonGroupItem.Image = CType(resources.GetObject("CopyRibbonButtonGroupItem.Image"), System.Drawing.Image)
        Me.CopyRibbonButtonGroupItem.ImageAlign = PureComponents.ActionSet.Common.ImageAlignment.Left
        Me.CopyRibbonButtonGroupItem.LeftEdge = True
        Me.CopyRibbonButtonGroupItem.Location = New System.Drawing.Point(1, 1)
        Me.CopyRibbonButtonGroupItem.Name = "CopyRibbonButtonGroupItem"
        Me.CopyRibbonButtonGroupItem.RightEdge = False
        ActionScreenTip30.Active = True
        ActionScreenTip30.Description = "Copy the selected text to the clipboard."
        ActionScreenTip30.Image = Nothing
        ActionScreenTip30.Text = "Copy (Ctrl + C)"
        Me.CopyRibbonButtonGroupItem.ScreenTip = ActionScreenTip30
        Me.CopyRibbonButtonGroupItem.Selectable = False
        Me.CopyRibbonButtonGroupItem.Size = New System.Drawing.Size(73, 22)
        Me.CopyRibbonButtonGroupItem.TabIndex = 4
        Me.CopyRibbonButtonGroupItem.Text = "Copy"
        '
        'CutRibbonButtonGroupItem
        '
        Me.CutRibbonButtonGroupItem.Cursor = System.Windows.Forms.Cursors.Default
        Me.CutRibbonButtonGroupItem.Image = CType(resources.GetObject("CutRibbonButtonGroupItem.Image"), System.Drawing.Image)
        Me.CutRibbonButtonGroupItem.ImageAlign = PureComponents.ActionSet.Common.ImageAlignment.Left
        Me.CutRibbonButtonGroupItem.LeftEdge = False
        Me.CutRibbonButtonGroupItem.Location = New System.Drawing.Point(1, 23)
        Me.CutRibbonButtonGroupItem.Name = "CutRibbonButtonGroupItem"
        Me.CutRibbonButtonGroupItem.RightEdge = False
        ActionScreenTip31.Active = True
        ActionScreenTip31.Description = "Move the selected text to the clipboard."
        ActionScreenTip31.Image = Nothing
        ActionScreenTip31.Text = "Cut (Ctrl + X)"
        Me.CutRibbonButtonGroupItem.ScreenTip = ActionScreenTip31
        Me.CutRibbonButtonGroupItem.Selectable = False
        Me.CutRibbonButtonGroupItem.Size = New System.Drawing.Size(73, 22)
        Me.CutRibbonButtonGroupItem.TabIndex = 2
        Me.CutRibbonButtonGroupItem.Text = "Cut"
        '
        'DeleteRibbonButtonGroupItem
        '
        Me.DeleteRibbonButtonGroupItem.Cursor = System.Windows.Forms.Cursors.Default
        Me.DeleteRibbonButtonGroupItem.Image = CType(resources.GetObject("DeleteRibbonButtonGroupItem.Image"), System.Drawing.Image)
        Me.DeleteRibbonButtonGroupItem.ImageAlign = PureComponents.ActionSet.Common.ImageAlignment.Left
        Me.DeleteRibbonButtonGroupItem.LeftEdge = False
        Me.DeleteRibbonButtonGroupItem.Location = New System.Drawing.Point(1, 45)
        Me.DeleteRibbonButtonGroupItem.Name = "DeleteRibbonButtonGroupItem"
        Me.DeleteRibbonButtonGroupItem.RightEdge = True
        ActionScreenTip32.Active = True
        ActionScreenTip32.Description = "Delete the selected text."
        ActionScreenTip32.Image = Nothing
        ActionScreenTip32.Text = "Delete (Del)"
        Me.DeleteRibbonButtonGroupItem.ScreenTip = ActionScreenTip32
        Me.DeleteRibbonButtonGroupItem.Selectable = False
        Me.DeleteRibbonButtonGroupItem.Size = New System.Drawing.Size(73, 24)
        Me.DeleteRibbonButtonGroupItem.TabIndex = 5
        Me.DeleteRibbonButtonGroupItem.Text = "Delete"
        '
        'FontGroupPanel
        '
        Me.FontGroupPanel.Controls.Add(Me.FontRibbonButton)
        Me.FontGroupPanel.Controls.Add(Me.RibbonButtonGroup1)
        Me.FontGroupPanel.Controls.Add(Me.CaseRibbonDropDownButton)
        Me.FontGroupPanel.Cursor = System.Windows.Forms.Cursors.Default
        Me.FontGroupPanel.DialogLauncherScreenTip = ActionScreenTip8
        Me.FontGroupPanel.LayoutType = PureComponents.ActionSet.RibbonUI.RibbonLayoutType.Flow
        Me.FontGroupPanel.Location = New System.Drawing.Point(166, 3)
        Me.FontGroupPanel.Name = "FontGroupPanel"
        Me.FontGroupPanel.ShowDialogLauncher = False
        Me.FontGroupPanel.Size = New System.Drawing.Size(153, 91)
        Me.FontGroupPanel.TabIndex = 3
        Me.FontGroupPanel.Text = "Font"
        '
        'FontRibbonButton
        '
        Me.FontRibbonButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.FontRibbonButton.Image = CType(resources.GetObject("FontRibbonButton.Image"), System.Drawing.Image)
        Me.FontRibbonButton.Location = New System.Drawing.Point(3, 4)
        Me.FontRibbonButton.Name = "FontRibbonButton"
        ActionScreenTip3.Active = True
        ActionScreenTip3.Description = "Show the font dialog box to format the selected text."
        ActionScreenTip3.Image = Nothing
        ActionScreenTip3.Text = "Font"
        Me.FontRibbonButton.ScreenTip = ActionScreenTip3
        Me.FontRibbonButton.Size = New System.Drawing.Size(60, 70)
        Me.FontRibbonButton.TabIndex = 4
        Me.FontRibbonButton.Text = "Font"
        '
        'RibbonButtonGroup1
        '
        Me.RibbonButtonGroup1.Controls.Add(Me.BoldRibbonButtonGroupItem)
        Me.RibbonButtonGroup1.Controls.Add(Me.ItalicRibbonButtonGroupItem)
        Me.RibbonButtonGroup1.Controls.Add(Me.UnderlineRibbonButtonGroupItem)
        Me.RibbonButtonGroup1.Cursor = System.Windows.Forms.Cursors.Default
        Me.RibbonButtonGroup1.LayoutType = PureComponents.ActionSet.RibbonUI.RibbonLayoutType.Horizontal
        Me.RibbonButtonGroup1.Location = New System.Drawing.Point(65, 4)
        Me.RibbonButtonGroup1.Name = "RibbonButtonGroup1"
        Me.RibbonButtonGroup1.Size = New System.Drawing.Size(82, 23)
        Me.RibbonButtonGroup1.TabIndex = 3
        Me.RibbonButtonGroup1.Text = "RibbonButtonGroup1"
        '
        'BoldRibbonButtonGroupItem
        '
        Me.BoldRibbonButtonGroupItem.Cursor = System.Windows.Forms.Cursors.Default
        Me.BoldRibbonButtonGroupItem.Image = CType(resources.GetObject("BoldRibbonButtonGroupItem.Image"), System.Drawing.Image)
        Me.BoldRibbonButtonGroupItem.ImageAlign = PureComponents.ActionSet.Common.ImageAlignment.Left
        Me.BoldRibbonButtonGroupItem.LeftEdge = True
        Me.BoldRibbonButtonGroupItem.Location = New System.Drawing.Point(1, 1)
        Me.BoldRibbonButtonGroupItem.Name = "BoldRibbonButtonGroupItem"
        Me.BoldRibbonButtonGroupItem.RightEdge = False
        ActionScreenTip4.Active = True
        ActionScreenTip4.Description = "Make the selected text bold."
        ActionScreenTip4.Image = Nothing
        ActionScreenTip4.Text = "Bold (Ctrl + B)"
        Me.BoldRibbonButtonGroupItem.ScreenTip = ActionScreenTip4
        Me.BoldRibbonButtonGroupItem.Size = New System.Drawing.Size(24, 21)
        Me.BoldRibbonButtonGroupItem.TabIndex = 0
        '
        'ItalicRibbonButtonGroupItem
        '
        Me.ItalicRibbonButtonGroupItem.Cursor = System.Windows.Forms.Cursors.Default
        Me.ItalicRibbonButtonGroupItem.Image = CType(resources.GetObject("ItalicRibbonButtonGroupItem.Image"), System.Drawing.Image)
        Me.ItalicRibbonButtonGroupItem.ImageAlign = PureComponents.ActionSet.Common.ImageAlignment.Left
        Me.ItalicRibbonButtonGroupItem.LeftEdge = False
        Me.ItalicRibbonButtonGroupItem.Location = New System.Drawing.Point(25, 1)
        Me.ItalicRibbonButtonGroupItem.Name = "ItalicRibbonButtonGroupItem"
        Me.ItalicRibbonButtonGroupItem.RightEdge = False
        ActionScreenTip5.Active = True
        ActionScreenTip5.Description = "Italicize the selected text."
        ActionScreenTip5.Image = Nothing
        ActionScreenTip5.Text = "Italics (Ctrl + I)"
        Me.ItalicRibbonButtonGroupItem.ScreenTip = ActionScreenTip5
        Me.ItalicRibbonButtonGroupItem.Size = New System.Drawing.Size(24, 21)
        Me.ItalicRibbonButtonGroupItem.TabIndex = 1
        '
        'UnderlineRibbonButtonGroupItem
        '
        Me.UnderlineRibbonButtonGroupItem.Cursor = System.Windows.Forms.Cursors.Default
        Me.UnderlineRibbonButtonGroupItem.Image = CType(resources.GetObject("UnderlineRibbonButtonGroupItem.Image"), System.Drawing.Image)
        Me.UnderlineRibbonButtonGroupItem.ImageAlign = PureComponents.ActionSet.Common.ImageAlignment.Left
        Me.UnderlineRibbonButtonGroupItem.LeftEdge = False
        Me.UnderlineRibbonButtonGroupItem.Location = New System.Drawing.Point(49, 1)
        Me.UnderlineRibbonButtonGroupItem.Name = "UnderlineRibbonButtonGroupItem"
        Me.UnderlineRibbonButtonGroupItem.RightEdge = True
        ActionScreenTip6.Active = True
        ActionScreenTip6.Description = "Underline the selected text."
        ActionScreenTip6.Image = Nothing
        ActionScreenTip6.Text = "Underline (Ctrl + U)"
        Me.UnderlineRibbonButtonGroupItem.ScreenTip = ActionScreenTip6
        Me.UnderlineRibbonButtonGroupItem.Size = New System.Drawing.Size(24, 21)
        Me.UnderlineRibbonButtonGroupItem.TabIndex = 2
        '
        'CaseRibbonDropDownButton
        '
        Me.CaseRibbonDropDownButton.AssociatedMenu = Nothing
        Me.CaseRibbonDropDownButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.CaseRibbonDropDownButton.Image = CType(resources.GetObject("CaseRibbonDropDownButton.Image"), System.Drawing.Image)
        Me.CaseRibbonDropDownButton.ImageAlign = PureComponents.ActionSet.Common.ImageAlignment.Left
        Me.CaseRibbonDropDownButton.Location = New System.Drawing.Point(65, 29)
        Me.CaseRibbonDropDownButton.MenuItems.Add(Me.UppercaseRibbonMenuTopLevelItem)
        Me.CaseRibbonDropDownButton.MenuItems.Add(Me.LowercaseRibbonMenuTopLevelItem)
        Me.CaseRibbonDropDownButton.MenuItems.Add(Me.SentenceCaseRibbonMenuTopLevelItem)
        Me.CaseRibbonDropDownButton.MenuItems.Add(Me.TitleCaseRibbonMenuTopLevelItem)
        Me.CaseRibbonDropDownButton.Name = "CaseRibbonDropDownButton"
        ActionScreenTip7.Active = True
        ActionScreenTip7.Description = "Show options for changing the case of the selected text."
        ActionScreenTip7.Image = Nothing
        ActionScreenTip7.Text = "Case"
        Me.CaseRibbonDropDownButton.ScreenTip = ActionScreenTip7
        Me.CaseRibbonDropDownButton.Size = New System.Drawing.Size(73, 21)
        Me.CaseRibbonDropDownButton.TabIndex = 3
        Me.CaseRibbonDropDownButton.Text = "Case"
        '
        'UppercaseRibbonMenuTopLevelItem
        '
        Me.UppercaseRibbonMenuTopLevelItem.Description = "Changes entire selection to uppercase."
        Me.UppercaseRibbonMenuTopLevelItem.Text = "UPPERCASE"
        '
        'LowercaseRibbonMenuTopLevelItem
        '
        Me.LowercaseRibbonMenuTopLevelItem.Description = "Changes entire selection to lowercase."
        Me.LowercaseRibbonMenuTopLevelItem.Text = "lowercase"
        '
        'SentenceCaseRibbonMenuTopLevelItem
        '
        Me.SentenceCaseRibbonMenuTopLevelItem.Description = "Capitalizes first letter in selection and changes remaining selection to lowercase" & _
            "."
        Me.SentenceCaseRibbonMenuTopLevelItem.Text = "Sentence case"
        '
        'TitleCaseRibbonMenuTopLevelItem
        '
        Me.TitleCaseRibbonMenuTopLevelItem.Description = "Capitalizes first letter of each word in selection."
        Me.TitleCaseRibbonMenuTopLevelItem.Text = "Title Case"
        '
        'ParagraphGroupPanel
        '
        Me.ParagraphGroupPanel.Controls.Add(Me.RibbonButtonGroup3)
        Me.ParagraphGroupPanel.Controls.Add(Me.RibbonButtonGroup4)
        Me.ParagraphGroupPanel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ParagraphGroupPanel.DialogLauncherScreenTip = ActionScreenTip18
        Me.ParagraphGroupPanel.LayoutType = PureComponents.ActionSet.RibbonUI.RibbonLayoutType.Flow
        Me.ParagraphGroupPanel.Location = New System.Drawing.Point(322, 3)
        Me.ParagraphGroupPanel.Name = "ParagraphGroupPanel"
        Me.ParagraphGroupPanel.ShowDialogLauncher = False
        Me.ParagraphGroupPanel.Size = New System.Drawing.Size(126, 91)
        Me.ParagraphGroupPanel.TabIndex = 4
        Me.ParagraphGroupPanel.Text = "Paragraph"
        '
        'RibbonButtonGroup3
        '
        Me.RibbonButtonGroup3.Controls.Add(Me.BulletsRibbonButtonGroupItem)
        Me.RibbonButtonGroup3.Controls.Add(Me.IndentsRibbonDropDownButton)
        Me.RibbonButtonGroup3.Controls.Add(Me.IndentRibbonButtonGroupItem)
        Me.RibbonButtonGroup3.Controls.Add(Me.OutdentRibbonButtonGroupItem)
        Me.RibbonButtonGroup3.Cursor = System.Windows.Forms.Cursors.Default
        Me.RibbonButtonGroup3.LayoutType = PureComponents.ActionSet.RibbonUI.RibbonLayoutType.Horizontal
        Me.RibbonButtonGroup3.Location = New System.Drawing.Point(4, 3)
        Me.RibbonButtonGroup3.Name = "RibbonButtonGroup3"
        Me.RibbonButtonGroup3.Size = New System.Drawing.Size(118, 23)
        Me.RibbonButtonGroup3.TabIndex = 1
        Me.RibbonButtonGroup3.Text = "RibbonButtonGroup3"
        '
        'BulletsRibbonButtonGroupItem
        '
        Me.BulletsRibbonButtonGroupItem.Cursor = System.Windows.Forms.Cursors.Default
        Me.BulletsRibbonButtonGroupItem.Image = CType(resources.GetObject("BulletsRibbonButtonGroupItem.Image"), System.Drawing.Image)
        Me.BulletsRibbonButtonGroupItem.ImageAlign = PureComponents.ActionSet.Common.ImageAlignment.Left
        Me.BulletsRibbonButtonGroupItem.LeftEdge = True
        Me.BulletsRibbonButtonGroupItem.Location = New System.Drawing.Point(1, 1)
        Me.BulletsRibbonButtonGroupItem.Name = "BulletsRibbonButtonGroupItem"
        Me.BulletsRibbonButtonGroupItem.RightEdge = False
        ActionScreenTip9.Active = True
        ActionScreenTip9.Description = "Start a bulleted list."
        ActionScreenTip9.Image = Nothing
        ActionScreenTip9.Text = "Bulleted List"
        Me.BulletsRibbonButtonGroupItem.ScreenTip = ActionScreenTip9
        Me.BulletsRibbonButtonGroupItem.Size = New System.Drawing.Size(24, 21)
        Me.BulletsRibbonButtonGroupItem.TabIndex = 0
        '
        'IndentsRibbonDropDownButton
        '
        Me.IndentsRibbonDropDownButton.AssociatedMenu = Nothing
        Me.IndentsRibbonDropDownButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.IndentsRibbonDropDownButton.Image = CType(resources.GetObject("IndentsRibbonDropDownButton.Image"), System.Drawing.Image)
        Me.IndentsRibbonDropDownButton.ImageAlign = PureComponents.ActionSet.Common.ImageAlignment.Left
        Me.IndentsRibbonDropDownButton.Location = New System.Drawing.Point(25, 1)
        Me.IndentsRibbonDropDownButton.MenuItems.Add(Me.IndentLeftRibbonMenuTopLevelItem)
        Me.IndentsRibbonDropDownButton.MenuItems.Add(Me.IndentRightRibbonMenuTopLevelItem)
        Me.IndentsRibbonDropDownButton.MenuItems.Add(Me.IndentBothRibbonMenuTopLevelItem)
        Me.IndentsRibbonDropDownButton.MenuItems.Add(Me.HangingIndentRibbonMenuTopLevelItem)
        Me.IndentsRibbonDropDownButton.MenuItems.Add(Me.IndentFirstLineRibbonMenuTopLevelItem)
        Me.IndentsRibbonDropDownButton.MenuItems.Add(Me.RibbonMenuSeparator3)
        Me.IndentsRibbonDropDownButton.MenuItems.Add(Me.ClearIndentsRibbonMenuTopLevelItem)
        Me.IndentsRibbonDropDownButton.Name = "IndentsRibbonDropDownButton"
        ActionScreenTip10.Active = True
        ActionScreenTip10.Description = "Show options for indenting text."
        ActionScreenTip10.Image = Nothing
        ActionScreenTip10.Text = "Text Indents"
        Me.IndentsRibbonDropDownButton.ScreenTip = ActionScreenTip10
        Me.IndentsRibbonDropDownButton.Size = New System.Drawing.Size(40, 21)
        Me.IndentsRibbonDropDownButton.TabIndex = 1
        '
        'IndentLeftRibbonMenuTopLevelItem
        '
        Me.IndentLeftRibbonMenuTopLevelItem.Description = "Left indents selection."
        Me.IndentLeftRibbonMenuTopLevelItem.Image = CType(resources.GetObject("IndentLeftRibbonMenuTopLevelItem.Image"), System.Drawing.Image)
        Me.IndentLeftRibbonMenuTopLevelItem.Text = "Indent Left"
        '
        'IndentRightRibbonMenuTopLevelItem
        '
        Me.IndentRightRibbonMenuTopLevelItem.Description = "Right indents selection."
        Me.IndentRightRibbonMenuTopLevelItem.Image = CType(resources.GetObject("IndentRightRibbonMenuTopLevelItem.Image"), System.Drawing.Image)
        Me.IndentRightRibbonMenuTopLevelItem.Text = "Indent Right"
        '
        'IndentBothRibbonMenuTopLevelItem
        '
        Me.IndentBothRibbonMenuTopLevelItem.Description = "Left and right indents selection."
        Me.IndentBothRibbonMenuTopLevelItem.Text = "Indent Both"
        '
        'HangingIndentRibbonMenuTopLevelItem
        '
        Me.HangingIndentRibbonMenuTopLevelItem.Description = "Left indents all of the selection except the first line."
        Me.HangingIndentRibbonMenuTopLevelItem.Text = "Hanging Indent"
        '
        'IndentFirstLineRibbonMenuTopLevelItem
        '
        Me.IndentFirstLineRibbonMenuTopLevelItem.Description = "Left indents first line of selection."
        Me.IndentFirstLineRibbonMenuTopLevelItem.Text = "Indent First Line"
        '
        'ClearIndentsRibbonMenuTopLevelItem
        '
        Me.ClearIndentsRibbonMenuTopLevelItem.Description = "Clears all indents."
        Me.ClearIndentsRibbonMenuTopLevelItem.Text = "Clear Indents"
        '
        'IndentRibbonButtonGroupItem
        '
        Me.IndentRibbonButtonGroupItem.Cursor = System.Windows.Forms.Cursors.Default
        Me.IndentRibbonButtonGroupItem.Image = CType(resources.GetObject("IndentRibbonButtonGroupItem.Image"), System.Drawing.Image)
        Me.IndentRibbonButtonGroupItem.ImageAlign = PureComponents.ActionSet.Common.ImageAlignment.Left
        Me.IndentRibbonButtonGroupItem.LeftEdge = False
        Me.IndentRibbonButtonGroupItem.Location = New System.Drawing.Point(65, 1)
        Me.IndentRibbonButtonGroupItem.Name = "IndentRibbonButtonGroupItem"
        Me.IndentRibbonButtonGroupItem.RightEdge = False
        ActionScreenTip11.Active = True
        ActionScreenTip11.Description = "Increase the indent of the selected text."
        ActionScreenTip11.Image = Nothing
        ActionScreenTip11.Text = "Increase Indent"
        Me.IndentRibbonButtonGroupItem.ScreenTip = ActionScreenTip11
        Me.IndentRibbonButtonGroupItem.Selectable = False
        Me.IndentRibbonButtonGroupItem.Size = New System.Drawing.Size(24, 21)
        Me.IndentRibbonButtonGroupItem.TabIndex = 2
        Me.IndentRibbonButtonGroupItem.Text = "Increase Indent"
        '
        'OutdentRibbonButtonGroupItem
        '
        Me.OutdentRibbonButtonGroupItem.Cursor = System.Windows.Forms.Cursors.Default
        Me.OutdentRibbonButtonGroupItem.Image = CType(resources.GetObject("OutdentRibbonButtonGroupItem.Image"), System.Drawing.Image)
        Me.OutdentRibbonButtonGroupItem.ImageAlign = PureComponents.ActionSet.Common.ImageAlignment.Left
        Me.OutdentRibbonButtonGroupItem.LeftEdge = False
        Me.OutdentRibbonButtonGroupItem.Location = New System.Drawing.Point(89, 1)
        Me.OutdentRibbonButtonGroupItem.Name = "OutdentRibbonButtonGroupItem"
        Me.OutdentRibbonButtonGroupItem.RightEdge = True
        ActionScreenTip13.Active = True
        ActionScreenTip13.Description = "Decrease the indent of the selected text."
        ActionScreenTip13.Image = Nothing
        ActionScreenTip13.Text = "Decrease Indent"
        Me.OutdentRibbonButtonGroupItem.ScreenTip = ActionScreenTip13
        Me.OutdentRibbonButtonGroupItem.Selectable = False
        Me.OutdentRibbonButtonGroupItem.Size = New System.Drawing.Size(24, 21)
        Me.OutdentRibbonButtonGroupItem.TabIndex = 3
        '
        'RibbonButtonGroup4
        '
        Me.RibbonButtonGroup4.Controls.Add(Me.LeftRibbonButtonGroupItem)
        Me.RibbonButtonGroup4.Controls.Add(Me.CenterRibbonButtonGroupItem)
        Me.RibbonButtonGroup4.Controls.Add(Me.RightRibbonButtonGroupItem)
        Me.RibbonButtonGroup4.Controls.Add(Me.FixSpacesRibbonButtonGroupItem)
        Me.RibbonButtonGroup4.Cursor = System.Windows.Forms.Cursors.Default
        Me.RibbonButtonGroup4.LayoutType = PureComponents.ActionSet.RibbonUI.RibbonLayoutType.Horizontal
        Me.RibbonButtonGroup4.Location = New System.Drawing.Point(5, 29)
        Me.RibbonButtonGroup4.Name = "RibbonButtonGroup4"
        Me.RibbonButtonGroup4.Size = New System.Drawing.Size(118, 23)
        Me.RibbonButtonGroup4.TabIndex = 2
        Me.RibbonButtonGroup4.Text = "RibbonButtonGroup4"
        '
        'LeftRibbonButtonGroupItem
        '
        Me.LeftRibbonButtonGroupItem.Cursor = System.Windows.Forms.Cursors.Default
        Me.LeftRibbonButtonGroupItem.Image = CType(resources.GetObject("LeftRibbonButtonGroupItem.Image"), System.Drawing.Image)
        Me.LeftRibbonButtonGroupItem.ImageAlign = PureComponents.ActionSet.Common.ImageAlignment.Left
        Me.LeftRibbonButtonGroupItem.LeftEdge = True
        Me.LeftRibbonButtonGroupItem.Location = New System.Drawing.Point(1, 1)
        Me.LeftRibbonButtonGroupItem.Name = "LeftRibbonButtonGroupItem"
        Me.LeftRibbonButtonGroupItem.RightEdge = False
        ActionScreenTip14.Active = True
        ActionScreenTip14.Description = "Left align the selected text."
        ActionScreenTip14.Image = Nothing
        ActionScreenTip14.Text = "Align Left"
        Me.LeftRibbonButtonGroupItem.ScreenTip = ActionScreenTip14
        Me.LeftRibbonButtonGroupItem.Selectable = False
        Me.LeftRibbonButtonGroupItem.Size = New System.Drawing.Size(24, 21)
        Me.LeftRibbonButtonGroupItem.TabIndex = 0
        '
        'CenterRibbonButtonGroupItem
        '
        Me.CenterRibbonButtonGroupItem.Cursor = System.Windows.Forms.Cursors.Default
        Me.CenterRibbonButtonGroupItem.Image = CType(resources.GetObject("CenterRibbonButtonGroupItem.Image"), System.Drawing.Image)
        Me.CenterRibbonButtonGroupItem.ImageAlign = PureComponents.ActionSet.Common.ImageAlignment.Left
        Me.CenterRibbonButtonGroupItem.LeftEdge = False
        Me.CenterRibbonButtonGroupItem.Location = New System.Drawing.Point(25, 1)
        Me.CenterRibbonButtonGroupItem.Name = "CenterRibbonButtonGroupItem"
        Me.CenterRibbonButtonGroupItem.RightEdge = False
        ActionScreenTip15.Active = True
        ActionScreenTip15.Description = "Center the selected text."
        ActionScreenTip15.Image = Nothing
        ActionScreenTip15.Text = "Center"
        Me.CenterRibbonButtonGroupItem.ScreenTip = ActionScreenTip15
        Me.CenterRibbonButtonGroupItem.Selectable = False
        Me.CenterRibbonButtonGroupItem.Size = New System.Drawing.Size(24, 21)
        Me.CenterRibbonButtonGroupItem.TabIndex = 1
        '
        'RightRibbonButtonGroupItem
        '
        Me.RightRibbonButtonGroupItem.Cursor = System.Windows.Forms.Cursors.Default
        Me.RightRibbonButtonGroupItem.Image = CType(resources.GetObject("RightRibbonButtonGroupItem.Image"), System.Drawing.Image)
        Me.RightRibbonButtonGroupItem.ImageAlign = PureComponents.ActionSet.Common.ImageAlignment.Left
        Me.RightRibbonButtonGroupItem.LeftEdge = False
        Me.RightRibbonButtonGroupItem.Location = New System.Drawing.Point(49, 1)
        Me.RightRibbonButtonGroupItem.Name = "RightRibbonButtonGroupItem"
        Me.RightRibbonButtonGroupItem.RightEdge = False
        ActionScreenTip16.Active = True
        ActionScreenTip16.Description = "Right align the selected text."
        ActionScreenTip16.Image = Nothing
        ActionScreenTip16.Text = "Align Right"
        Me.RightRibbonButtonGroupItem.ScreenTip = ActionScreenTip16
        Me.RightRibbonButtonGroupItem.Selectable = False
        Me.RightRibbonButtonGroupItem.Size = New System.Drawing.Size(24, 21)
        Me.RightRibbonButtonGroupItem.TabIndex = 2
        '
        'FixSpacesRibbonButtonGroupItem
        '
        Me.FixSpacesRibbonButtonGroupItem.Cursor = System.Windows.Forms.Cursors.Default
        Me.FixSpacesRibbonButtonGroupItem.Image = CType(resources.GetObject("FixSpacesRibbonButtonGroupItem.Image"), System.Drawing.Image)
        Me.FixSpacesRibbonButtonGroupItem.ImageAlign = PureComponents.ActionSet.Common.ImageAlignment.Left
        Me.FixSpacesRibbonButtonGroupItem.LeftEdge = False
        Me.FixSpacesRibbonButtonGroupItem.Location = New System.Drawing.Point(73, 1)
        Me.FixSpacesRibbonButtonGroupItem.Name = "FixSpacesRibbonButtonGroupItem"
        Me.FixSpacesRibbonButtonGroupItem.RightEdge = True
        ActionScreenTip17.Active = True
        ActionScreenTip17.Description = "Removes extra spaces from between sentences and elsewhere."
        ActionScreenTip17.Image = Nothing
        ActionScreenTip17.Text = "Fix Spaces"
        Me.FixSpacesRibbonButtonGroupItem.ScreenTip = ActionScreenTip17
        Me.FixSpacesRibbonButtonGroupItem.Selectable = False
        Me.FixSpacesRibbonButtonGroupItem.Size = New System.Drawing.Size(24, 21)
        Me.FixSpacesRibbonButtonGroupItem.TabIndex = 3
        '
        'EditingGroupPanel
        '
        Me.EditingGroupPanel.Controls.Add(Me.UndoRibbonButton)
        Me.EditingGroupPanel.Controls.Add(Me.RedoRibbonButton)
        Me.EditingGroupPanel.Controls.Add(Me.SelectAllRibbonButtonGroupItem)
        Me.EditingGroupPanel.Cursor = System.Windows.Forms.Cursors.Default
        Me.EditingGroupPanel.DialogLauncherScreenTip = ActionScreenTip22
        Me.EditingGroupPanel.Location = New System.Drawing.Point(451, 3)
        Me.EditingGroupPanel.Name = "EditingGroupPanel"
        Me.EditingGroupPanel.ShowDialogLauncher = False
        Me.EditingGroupPanel.Size = New System.Drawing.Size(214, 91)
        Me.EditingGroupPanel.TabIndex = 5
        Me.EditingGroupPanel.Text = "Editing"
        '
        'UndoRibbonButton
        '
        Me.UndoRibbonButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.UndoRibbonButton.Image = CType(resources.GetObject("UndoRibbonButton.Image"), System.Drawing.Image)
        Me.UndoRibbonButton.Location = New System.Drawing.Point(3, 3)
        Me.UndoRibbonButton.Name = "UndoRibbonButton"
        ActionScreenTip19.Active = True
        ActionScreenTip19.Description = ""
        ActionScreenTip19.Image = Nothing
        ActionScreenTip19.Text = "Undo (Ctrl + Z)"
        Me.UndoRibbonButton.ScreenTip = ActionScreenTip19
        Me.UndoRibbonButton.Size = New System.Drawing.Size(60, 70)
        Me.UndoRibbonButton.TabIndex = 1
        Me.UndoRibbonButton.Text = "Undo"
        '
        'RedoRibbonButton
        '
        Me.RedoRibbonButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.RedoRibbonButton.Image = CType(resources.GetObject("RedoRibbonButton.Image"), System.Drawing.Image)
        Me.RedoRibbonButton.Location = New System.Drawing.Point(63, 3)
        Me.RedoRibbonButton.Name = "RedoRibbonButton"
        ActionScreenTip20.Active = True
        ActionScreenTip20.Description = ""
        ActionScreenTip20.Image = Nothing
        ActionScreenTip20.Text = "Redo (Ctrl + Y)"
        Me.RedoRibbonButton.ScreenTip = ActionScreenTip20
        Me.RedoRibbonButton.Size = New System.Drawing.Size(60, 70)
        Me.RedoRibbonButton.TabIndex = 2
        Me.RedoRibbonButton.Text = "Redo"
        '
        'SelectAllRibbonButtonGroupItem
        '
        Me.SelectAllRibbonButtonGroupItem.Cursor = System.Windows.Forms.Cursors.Default
        Me.SelectAllRibbonButtonGroupItem.Image = CType(resources.GetObject("SelectAllRibbonButtonGroupItem.Image"), System.Drawing.Image)
        Me.SelectAllRibbonButtonGroupItem.LeftEdge = True
        Me.SelectAllRibbonButtonGroupItem.Location = New System.Drawing.Point(123, 3)
        Me.SelectAllRibbonButtonGroupItem.Name = "SelectAllRibbonButtonGroupItem"
        Me.SelectAllRibbonButtonGroupItem.RightEdge = True
        ActionScreenTip21.Active = True
        ActionScreenTip21.Description = "Select all the current text."
        ActionScreenTip21.Image = Nothing
        ActionScreenTip21.Text = "Select All (Ctrl + A)"
        Me.SelectAllRibbonButtonGroupItem.ScreenTip = ActionScreenTip21
        Me.SelectAllRibbonButtonGroupItem.Selectable = False
        Me.SelectAllRibbonButtonGroupItem.Size = New System.Drawing.Size(84, 70)
        Me.SelectAllRibbonButtonGroupItem.TabIndex = 2
        Me.SelectAllRibbonButtonGroupItem.Text = "Select All"
        '
        'HelpRibbonTab
        '
        Me.HelpRibbonTab.Controls.Add(Me.ToolsRibbonGroupPanel)
        Me.HelpRibbonTab.Controls.Add(Me.HelpRibbonGroupPanel)
        Me.HelpRibbonTab.Cursor = System.Windows.Forms.Cursors.Default
        Me.HelpRibbonTab.Name = "HelpRibbonTab"
        Me.HelpRibbonTab.TabIndex = 12
        Me.HelpRibbonTab.Text = "Help"
        '
        'ToolsRibbonGroupPanel
        '
        Me.ToolsRibbonGroupPanel.Controls.Add(Me.OptionsRibbonButton)
        Me.ToolsRibbonGroupPanel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ToolsRibbonGroupPanel.DialogLauncherScreenTip = ActionScreenTip24
        Me.ToolsRibbonGroupPanel.Location = New System.Drawing.Point(11, 3)
        Me.ToolsRibbonGroupPanel.Name = "ToolsRibbonGroupPanel"
        Me.ToolsRibbonGroupPanel.ShowDialogLauncher = False
        Me.ToolsRibbonGroupPanel.Size = New System.Drawing.Size(100, 91)
        Me.ToolsRibbonGroupPanel.TabIndex = 2
        Me.ToolsRibbonGroupPanel.Text = "Tools"
        '
        'OptionsRibbonButton
        '
        Me.OptionsRibbonButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptionsRibbonButton.Image = CType(resources.GetObject("OptionsRibbonButton.Image"), System.Drawing.Image)
        Me.OptionsRibbonButton.Location = New System.Drawing.Point(3, 3)
        Me.OptionsRibbonButton.Name = "OptionsRibbonButton"
        Me.OptionsRibbonButton.Size = New System.Drawing.Size(60, 70)
        Me.OptionsRibbonButton.TabIndex = 1
        Me.OptionsRibbonButton.Text = "Options"
        '
        'HelpRibbonGroupPanel
        '
        Me.HelpRibbonGroupPanel.Controls.Add(Me.HelpContentsRibbonButton)
        Me.HelpRibbonGroupPanel.Controls.Add(Me.HelpIndexRibbonButton)
        Me.HelpRibbonGroupPanel.Controls.Add(Me.HelpSearchRibbonButton)
        Me.HelpRibbonGroupPanel.Controls.Add(Me.AboutRibbonButton)
        Me.HelpRibbonGroupPanel.Cursor = System.Windows.Forms.Cursors.Default
        Me.HelpRibbonGroupPanel.DialogLauncherScreenTip = ActionScreenTip25
        Me.HelpRibbonGroupPanel.Location = New System.Drawing.Point(0, 0)
        Me.HelpRibbonGroupPanel.Name = "HelpRibbonGroupPanel"
        Me.HelpRibbonGroupPanel.ShowDialogLauncher = False
        Me.HelpRibbonGroupPanel.Size = New System.Drawing.Size(250, 91)
        Me.HelpRibbonGroupPanel.TabIndex = 3
        Me.HelpRibbonGroupPanel.Text = "Help"
        '
        'HelpContentsRibbonButton
        '
        Me.HelpContentsRibbonButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.HelpContentsRibbonButton.Image = CType(resources.GetObject("HelpContentsRibbonButton.Image"), System.Drawing.Image)
        Me.HelpContentsRibbonButton.Location = New System.Drawing.Point(3, 3)
        Me.HelpContentsRibbonButton.Name = "HelpContentsRibbonButton"
        Me.HelpContentsRibbonButton.Size = New System.Drawing.Size(60, 70)
        Me.HelpContentsRibbonButton.TabIndex = 1
        Me.HelpContentsRibbonButton.Text = "Contents"
        '
        'HelpIndexRibbonButton
        '
        Me.HelpIndexRibbonButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.HelpIndexRibbonButton.Image = CType(resources.GetObject("HelpIndexRibbonButton.Image"), System.Drawing.Image)
        Me.HelpIndexRibbonButton.Location = New System.Drawing.Point(63, 3)
        Me.HelpIndexRibbonButton.Name = "HelpIndexRibbonButton"
        Me.HelpIndexRibbonButton.Size = New System.Drawing.Size(60, 70)
        Me.HelpIndexRibbonButton.TabIndex = 2
        Me.HelpIndexRibbonButton.Text = "Index"
        '
        'HelpSearchRibbonButton
        '
        Me.HelpSearchRibbonButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.HelpSearchRibbonButton.Image = CType(resources.GetObject("HelpSearchRibbonButton.Image"), System.Drawing.Image)
        Me.HelpSearchRibbonButton.Location = New System.Drawing.Point(123, 3)
        Me.HelpSearchRibbonButton.Name = "HelpSearchRibbonButton"
        Me.HelpSearchRibbonButton.Size = New System.Drawing.Size(60, 70)
        Me.HelpSearchRibbonButton.TabIndex = 3
        Me.HelpSearchRibbonButton.Text = "Search"
        '
        'AboutRibbonButton
        '
        Me.AboutRibbonButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.AboutRibbonButton.Image = CType(resources.GetObject("AboutRibbonButton.Image"), System.Drawing.Image)
        Me.AboutRibbonButton.Location = New System.Drawing.Point(183, 3)
        Me.AboutRibbonButton.Name = "AboutRibbonButton"
        Me.AboutRibbonButton.Size = New System.Drawing.Size(60, 70)
        Me.AboutRibbonButton.TabIndex = 4
        Me.AboutRibbonButton.Text = "About"
        '
        'SaveQuickButton
        '
        Me.SaveQuickButton.Image = CType(resources.GetObject("SaveQuickButton.Image"), System.Drawing.Image)
        ActionScreenTip26.Active = True
        ActionScreenTip26.Description = "Save the current WriterPad Document."
        ActionScreenTip26.Image = Nothing
        ActionScreenTip26.Text = "Save"
        Me.SaveQuickButton.ScreenTip = ActionScreenTip26
        '
        'RibbonThemeController1
        '
        Me.RibbonThemeController1.Color = PureComponents.ActionSet.RibbonUI.RibbonThemeColor.Blue
        Me.RibbonThemeController1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.RibbonThemeController1.ScreenTipFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.RibbonThemeController1.TransitionTime = 300
        '
        'FontDialog1
        '
        Me.FontDialog1.FontMustExist = True
        Me.FontDialog1.ShowApply = True
        Me.FontDialog1.ShowColor = True
        Me.FontDialog1.ShowHelp = True
        '
        'PageSetupDialog1
        '
        Me.PageSetupDialog1.Document = Me.PrintDocument1
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Document = Me.PrintDocument1
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'PrintDialog1
        '
        Me.PrintDialog1.Document = Me.PrintDocument1
        Me.PrintDialog1.UseEXDialog = True
        '
        'WordCountRibbonTextBox
        '
        Me.WordCountRibbonTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WordCountRibbonTextBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.WordCountRibbonTextBox.Enabled = False
        Me.WordCountRibbonTextBox.Location = New System.Drawing.Point(697, 580)
        Me.WordCountRibbonTextBox.Name = "WordCountRibbonTextBox"
        Me.WordCountRibbonTextBox.ReadOnly = True
        Me.WordCountRibbonTextBox.Size = New System.Drawing.Size(133, 16)
        Me.WordCountRibbonTextBox.TabIndex = 1
        Me.WordCountRibbonTextBox.Text = "words"
        '
        'RibbonForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(859, 600)
        Me.Controls.Add(Me.WordCountRibbonTextBox)
        Me.Controls.Add(Me.Ribbon1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(320, 320)
        Me.Name = "RibbonForm"
        Me.Text = "WriterPad"
        CType(Me.Ribbon1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Ribbon1.ResumeLayout(False)
        CType(Me.RibbonScrollablePanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonPanel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.NavRibbonToolbar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NavRibbonToolbar.ResumeLayout(False)
        CType(Me.HomeRibbonTab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.HomeRibbonTab.ResumeLayout(False)
        CType(Me.ClipboardGroupPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClipboardGroupPanel.ResumeLayout(False)
        CType(Me.RibbonButtonGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonButtonGroup2.ResumeLayout(False)
        CType(Me.FontGroupPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FontGroupPanel.ResumeLayout(False)
        CType(Me.RibbonButtonGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonButtonGroup1.ResumeLayout(False)
        CType(Me.ParagraphGroupPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ParagraphGroupPanel.ResumeLayout(False)
        CType(Me.RibbonButtonGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonButtonGroup3.ResumeLayout(False)
        CType(Me.RibbonButtonGroup4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonButtonGroup4.ResumeLayout(False)
        CType(Me.EditingGroupPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.EditingGroupPanel.ResumeLayout(False)
        CType(Me.HelpRibbonTab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.HelpRibbonTab.ResumeLayout(False)
        CType(Me.ToolsRibbonGroupPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolsRibbonGroupPanel.ResumeLayout(False)
        CType(Me.HelpRibbonGroupPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.HelpRibbonGroupPanel.ResumeLayout(False)
        CType(Me.RibbonThemeController1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
