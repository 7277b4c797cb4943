Namespace Emanage
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.ToolStripButtonNew = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonOpen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSaveAll = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton12 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton10 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton11 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonPaste = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonUndo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonRedo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton13 = New System.Windows.Forms.ToolStripButton()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReloadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DuplicateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConvertCaseToToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UPPERCASEToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LowercaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IndentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IncreaseLineIndentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DecreaseLineIndentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LineNuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowSymbolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WhiteSpacesAndTabsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowIndentGuideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.ContextMenuStripTab = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CloseToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseAllBUTThisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuControlSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RenameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.UploadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripSeparator()
        Me.NextFileTabToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileTabToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TabControl1 = New FlatTabControl.FlatTabControl()
        Me.ListBoxFiles = New System.Windows.Forms.ListBox()
        Me.TimerFileStamp = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFileStamp = New System.Windows.Forms.ListBox()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReloadToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveACopyAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RenameToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseAllButActiveDocumentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteFromDiskToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.OpenWebPageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.FTPToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SiteManagerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileUploadMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.RecentFilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.EXITToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RedoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.CutToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectAllToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.CopyToClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CurrentFullFilePathToClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CurrentFilenamePathToClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CurrentDirectoryPathToClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConvertCaseToToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.UPPERCASEToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LowercaseToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LineOperationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DuplicateCurrentLineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LineSplitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LinesJoinToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveUpCurrentLineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveDownCurrentLineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReindentCodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IndentToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.IncreaseLineIndentToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DecreaseLineIndentToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FindToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReplaceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FindNextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FindPreviousToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FindNextPasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FindPreviousAndPasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GotoLineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GotoMatchingBraceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.BookmarkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToggleBookmarkToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.NextBookmarkToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreviousBookmarkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearAllBookmarksToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CutBookmarkedLinesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyBookmarkedLinesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteBookmarkedLinesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.InverseBookmarkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlwaysOnTopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FullScreenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToggleFullScreenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ZoomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomInToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomOutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RestoreDefaultZoomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator()
        Me.FoldAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnfoldAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator()
        Me.WordWrapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EncodingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ANSIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UTF8ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UTF8WithoutBOMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UCSBIGToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UCSLittleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LanguageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HTMLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NormalTextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PHPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreferencesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StyleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MacroToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StartRecordingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StopRecordingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContinueRecordingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlaybackToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PluginsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColorPickerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExplorerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutEmanageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.ApiListBox = New System.Windows.Forms.ListBox()
        Me.Macro = New System.Windows.Forms.ListBox()
        Me.PanelMacro = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.ExpTree1 = New ExpTreeLib.ExpTree()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.MacroClose = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolStripStatusLabelLanguage = New System.Windows.Forms.ToolStripStatusLabel()
        Me.CharsNoLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LinesNoLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LineLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ColLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.EncodingLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusStrip2 = New System.Windows.Forms.StatusStrip()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.FavoritesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripSeparator()
        Me.ContextMenuStripFavorites = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddToFavoritesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EmanageIsOnFacebookToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripSeparator()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.EmanageCMSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripSeparator()
        Me.DonorsAndSponsorsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripSeparator()
        Me.Www1plan4ucomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WwwmaadionlinecomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WwwnileestatecomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Dim ToolStrip1 As System.Windows.Forms.ToolStrip
        ToolStrip1 = New System.Windows.Forms.ToolStrip()
        ToolStrip1.SuspendLayout()
        Me.ContextMenuStripTab.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.PanelMacro.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStripFavorites.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        ToolStrip1.CanOverflow = False
        ToolStrip1.GripMargin = New System.Windows.Forms.Padding(0)
        ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonNew, Me.ToolStripButtonOpen, Me.ToolStripButtonSave, Me.ToolStripSaveAll, Me.ToolStripButton4, Me.ToolStripButton12, Me.ToolStripSeparator2, Me.ToolStripButton10, Me.ToolStripButton11, Me.ToolStripButtonPaste, Me.ToolStripSeparator4, Me.ToolStripButton9, Me.ToolStripButtonUndo, Me.ToolStripButtonRedo, Me.ToolStripSeparator5, Me.ToolStripButton13})
        ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        resources.ApplyResources(ToolStrip1, "ToolStrip1")
        ToolStrip1.Name = "ToolStrip1"
        ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        '
        'ToolStripButtonNew
        '
        Me.ToolStripButtonNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButtonNew, "ToolStripButtonNew")
        Me.ToolStripButtonNew.Margin = New System.Windows.Forms.Padding(10, 1, 0, 2)
        Me.ToolStripButtonNew.Name = "ToolStripButtonNew"
        '
        'ToolStripButtonOpen
        '
        Me.ToolStripButtonOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButtonOpen, "ToolStripButtonOpen")
        Me.ToolStripButtonOpen.Name = "ToolStripButtonOpen"
        '
        'ToolStripButtonSave
        '
        Me.ToolStripButtonSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButtonSave, "ToolStripButtonSave")
        Me.ToolStripButtonSave.Name = "ToolStripButtonSave"
        '
        'ToolStripSaveAll
        '
        Me.ToolStripSaveAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripSaveAll, "ToolStripSaveAll")
        Me.ToolStripSaveAll.Name = "ToolStripSaveAll"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton4, "ToolStripButton4")
        Me.ToolStripButton4.Name = "ToolStripButton4"
        '
        'ToolStripButton12
        '
        Me.ToolStripButton12.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton12, "ToolStripButton12")
        Me.ToolStripButton12.Name = "ToolStripButton12"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'ToolStripButton10
        '
        Me.ToolStripButton10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton10, "ToolStripButton10")
        Me.ToolStripButton10.Name = "ToolStripButton10"
        '
        'ToolStripButton11
        '
        Me.ToolStripButton11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton11, "ToolStripButton11")
        Me.ToolStripButton11.Name = "ToolStripButton11"
        '
        'ToolStripButtonPaste
        '
        Me.ToolStripButtonPaste.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButtonPaste, "ToolStripButtonPaste")
        Me.ToolStripButtonPaste.Name = "ToolStripButtonPaste"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton9, "ToolStripButton9")
        Me.ToolStripButton9.Name = "ToolStripButton9"
        '
        'ToolStripButtonUndo
        '
        Me.ToolStripButtonUndo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButtonUndo, "ToolStripButtonUndo")
        Me.ToolStripButtonUndo.Name = "ToolStripButtonUndo"
        '
        'ToolStripButtonRedo
        '
        Me.ToolStripButtonRedo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButtonRedo, "ToolStripButtonRedo")
        Me.ToolStripButtonRedo.Name = "ToolStripButtonRedo"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        resources.ApplyResources(Me.ToolStripSeparator5, "ToolStripSeparator5")
        '
        'ToolStripButton13
        '
        Me.ToolStripButton13.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton13, "ToolStripButton13")
        Me.ToolStripButton13.Name = "ToolStripButton13"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.OpenToolStripMenuItem, Me.ReloadToolStripMenuItem, Me.SaveToolStripMenuItem, Me.CloseToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        resources.ApplyResources(Me.FileToolStripMenuItem, "FileToolStripMenuItem")
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        resources.ApplyResources(Me.NewToolStripMenuItem, "NewToolStripMenuItem")
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        resources.ApplyResources(Me.OpenToolStripMenuItem, "OpenToolStripMenuItem")
        '
        'ReloadToolStripMenuItem
        '
        Me.ReloadToolStripMenuItem.Name = "ReloadToolStripMenuItem"
        resources.ApplyResources(Me.ReloadToolStripMenuItem, "ReloadToolStripMenuItem")
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        resources.ApplyResources(Me.SaveToolStripMenuItem, "SaveToolStripMenuItem")
        '
        'CloseToolStripMenuItem
        '
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        resources.ApplyResources(Me.CloseToolStripMenuItem, "CloseToolStripMenuItem")
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        resources.ApplyResources(Me.ExitToolStripMenuItem, "ExitToolStripMenuItem")
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelectAllToolStripMenuItem, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem, Me.CutToolStripMenuItem, Me.DeleteToolStripMenuItem, Me.DuplicateToolStripMenuItem, Me.ConvertCaseToToolStripMenuItem, Me.IndentToolStripMenuItem})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        resources.ApplyResources(Me.EditToolStripMenuItem, "EditToolStripMenuItem")
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        resources.ApplyResources(Me.SelectAllToolStripMenuItem, "SelectAllToolStripMenuItem")
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        resources.ApplyResources(Me.CopyToolStripMenuItem, "CopyToolStripMenuItem")
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        resources.ApplyResources(Me.PasteToolStripMenuItem, "PasteToolStripMenuItem")
        '
        'CutToolStripMenuItem
        '
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        resources.ApplyResources(Me.CutToolStripMenuItem, "CutToolStripMenuItem")
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        resources.ApplyResources(Me.DeleteToolStripMenuItem, "DeleteToolStripMenuItem")
        '
        'DuplicateToolStripMenuItem
        '
        Me.DuplicateToolStripMenuItem.Name = "DuplicateToolStripMenuItem"
        resources.ApplyResources(Me.DuplicateToolStripMenuItem, "DuplicateToolStripMenuItem")
        '
        'ConvertCaseToToolStripMenuItem
        '
        Me.ConvertCaseToToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UPPERCASEToolStripMenuItem, Me.LowercaseToolStripMenuItem})
        Me.ConvertCaseToToolStripMenuItem.Name = "ConvertCaseToToolStripMenuItem"
        resources.ApplyResources(Me.ConvertCaseToToolStripMenuItem, "ConvertCaseToToolStripMenuItem")
        '
        'UPPERCASEToolStripMenuItem
        '
        Me.UPPERCASEToolStripMenuItem.Name = "UPPERCASEToolStripMenuItem"
        resources.ApplyResources(Me.UPPERCASEToolStripMenuItem, "UPPERCASEToolStripMenuItem")
        '
        'LowercaseToolStripMenuItem
        '
        Me.LowercaseToolStripMenuItem.Name = "LowercaseToolStripMenuItem"
        resources.ApplyResources(Me.LowercaseToolStripMenuItem, "LowercaseToolStripMenuItem")
        '
        'IndentToolStripMenuItem
        '
        Me.IndentToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IncreaseLineIndentToolStripMenuItem, Me.DecreaseLineIndentToolStripMenuItem})
        Me.IndentToolStripMenuItem.Name = "IndentToolStripMenuItem"
        resources.ApplyResources(Me.IndentToolStripMenuItem, "IndentToolStripMenuItem")
        '
        'IncreaseLineIndentToolStripMenuItem
        '
        Me.IncreaseLineIndentToolStripMenuItem.Name = "IncreaseLineIndentToolStripMenuItem"
        resources.ApplyResources(Me.IncreaseLineIndentToolStripMenuItem, "IncreaseLineIndentToolStripMenuItem")
        '
        'DecreaseLineIndentToolStripMenuItem
        '
        Me.DecreaseLineIndentToolStripMenuItem.Name = "DecreaseLineIndentToolStripMenuItem"
        resources.ApplyResources(Me.DecreaseLineIndentToolStripMenuItem, "DecreaseLineIndentToolStripMenuItem")
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LineNuToolStripMenuItem, Me.ShowSymbolToolStripMenuItem})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        resources.ApplyResources(Me.ViewToolStripMenuItem, "ViewToolStripMenuItem")
        '
        'LineNuToolStripMenuItem
        '
        Me.LineNuToolStripMenuItem.Name = "LineNuToolStripMenuItem"
        resources.ApplyResources(Me.LineNuToolStripMenuItem, "LineNuToolStripMenuItem")
        '
        'ShowSymbolToolStripMenuItem
        '
        Me.ShowSymbolToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WhiteSpacesAndTabsToolStripMenuItem, Me.ShowIndentGuideToolStripMenuItem})
        Me.ShowSymbolToolStripMenuItem.Name = "ShowSymbolToolStripMenuItem"
        resources.ApplyResources(Me.ShowSymbolToolStripMenuItem, "ShowSymbolToolStripMenuItem")
        '
        'WhiteSpacesAndTabsToolStripMenuItem
        '
        Me.WhiteSpacesAndTabsToolStripMenuItem.Name = "WhiteSpacesAndTabsToolStripMenuItem"
        resources.ApplyResources(Me.WhiteSpacesAndTabsToolStripMenuItem, "WhiteSpacesAndTabsToolStripMenuItem")
        '
        'ShowIndentGuideToolStripMenuItem
        '
        Me.ShowIndentGuideToolStripMenuItem.Checked = True
        Me.ShowIndentGuideToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ShowIndentGuideToolStripMenuItem.Name = "ShowIndentGuideToolStripMenuItem"
        resources.ApplyResources(Me.ShowIndentGuideToolStripMenuItem, "ShowIndentGuideToolStripMenuItem")
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "_disabled__save.gif")
        Me.ImageList1.Images.SetKeyName(1, "_active__save.gif")
        Me.ImageList1.Images.SetKeyName(2, "folder.gif")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton3, "ToolStripButton3")
        Me.ToolStripButton3.Name = "ToolStripButton3"
        '
        'ListBox1
        '
        resources.ApplyResources(Me.ListBox1, "ListBox1")
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Name = "ListBox1"
        '
        'ContextMenuStripTab
        '
        Me.ContextMenuStripTab.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CloseToolStripMenuItem2, Me.CloseAllBUTThisToolStripMenuItem, Me.MenuControlSave, Me.SaveAsToolStripMenuItem1, Me.RenameToolStripMenuItem, Me.DeleteToolStripMenuItem1, Me.UploadToolStripMenuItem, Me.ToolStripMenuItem12, Me.NextFileTabToolStripMenuItem, Me.FileTabToolStripMenuItem})
        Me.ContextMenuStripTab.Name = "ContextMenuStripTab"
        resources.ApplyResources(Me.ContextMenuStripTab, "ContextMenuStripTab")
        '
        'CloseToolStripMenuItem2
        '
        Me.CloseToolStripMenuItem2.Name = "CloseToolStripMenuItem2"
        resources.ApplyResources(Me.CloseToolStripMenuItem2, "CloseToolStripMenuItem2")
        '
        'CloseAllBUTThisToolStripMenuItem
        '
        Me.CloseAllBUTThisToolStripMenuItem.Name = "CloseAllBUTThisToolStripMenuItem"
        resources.ApplyResources(Me.CloseAllBUTThisToolStripMenuItem, "CloseAllBUTThisToolStripMenuItem")
        '
        'MenuControlSave
        '
        Me.MenuControlSave.Name = "MenuControlSave"
        resources.ApplyResources(Me.MenuControlSave, "MenuControlSave")
        '
        'SaveAsToolStripMenuItem1
        '
        Me.SaveAsToolStripMenuItem1.Name = "SaveAsToolStripMenuItem1"
        resources.ApplyResources(Me.SaveAsToolStripMenuItem1, "SaveAsToolStripMenuItem1")
        '
        'RenameToolStripMenuItem
        '
        Me.RenameToolStripMenuItem.Name = "RenameToolStripMenuItem"
        resources.ApplyResources(Me.RenameToolStripMenuItem, "RenameToolStripMenuItem")
        '
        'DeleteToolStripMenuItem1
        '
        Me.DeleteToolStripMenuItem1.Name = "DeleteToolStripMenuItem1"
        resources.ApplyResources(Me.DeleteToolStripMenuItem1, "DeleteToolStripMenuItem1")
        '
        'UploadToolStripMenuItem
        '
        Me.UploadToolStripMenuItem.Name = "UploadToolStripMenuItem"
        resources.ApplyResources(Me.UploadToolStripMenuItem, "UploadToolStripMenuItem")
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        resources.ApplyResources(Me.ToolStripMenuItem12, "ToolStripMenuItem12")
        '
        'NextFileTabToolStripMenuItem
        '
        Me.NextFileTabToolStripMenuItem.Name = "NextFileTabToolStripMenuItem"
        resources.ApplyResources(Me.NextFileTabToolStripMenuItem, "NextFileTabToolStripMenuItem")
        '
        'FileTabToolStripMenuItem
        '
        Me.FileTabToolStripMenuItem.Name = "FileTabToolStripMenuItem"
        resources.ApplyResources(Me.FileTabToolStripMenuItem, "FileTabToolStripMenuItem")
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.Panel1.Controls.Add(Me.TabControl1)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'TabControl1
        '
        Me.TabControl1.CausesValidation = False
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.TabControl1.ImageList = Me.ImageList1
        Me.TabControl1.myBackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.TabControl1.TabStop = False
        '
        'ListBoxFiles
        '
        Me.ListBoxFiles.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ListBoxFiles.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListBoxFiles.FormattingEnabled = True
        resources.ApplyResources(Me.ListBoxFiles, "ListBoxFiles")
        Me.ListBoxFiles.Name = "ListBoxFiles"
        '
        'TimerFileStamp
        '
        Me.TimerFileStamp.Enabled = True
        Me.TimerFileStamp.Interval = 6000
        '
        'SaveFileStamp
        '
        Me.SaveFileStamp.FormattingEnabled = True
        resources.ApplyResources(Me.SaveFileStamp, "SaveFileStamp")
        Me.SaveFileStamp.Name = "SaveFileStamp"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem1, Me.EditToolStripMenuItem1, Me.SearchToolStripMenuItem, Me.ViewToolStripMenuItem1, Me.EncodingToolStripMenuItem, Me.LanguageToolStripMenuItem, Me.SetToolStripMenuItem, Me.MacroToolStripMenuItem, Me.PluginsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Name = "MenuStrip1"
        '
        'FileToolStripMenuItem1
        '
        Me.FileToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem1, Me.OpenToolStripMenuItem1, Me.ReloadToolStripMenuItem1, Me.MenuFileSave, Me.SaveAsToolStripMenuItem, Me.SaveACopyAsToolStripMenuItem, Me.SaveAllToolStripMenuItem, Me.RenameToolStripMenuItem1, Me.CloseToolStripMenuItem1, Me.CloseAllToolStripMenuItem, Me.CloseAllButActiveDocumentToolStripMenuItem, Me.DeleteFromDiskToolStripMenuItem, Me.ToolStripMenuItem6, Me.FavoritesToolStripMenuItem, Me.ToolStripMenuItem13, Me.OpenWebPageToolStripMenuItem, Me.ToolStripMenuItem8, Me.FTPToolStripMenuItem1, Me.FileUploadMenu, Me.ToolStripMenuItem4, Me.RecentFilesToolStripMenuItem, Me.ToolStripMenuItem3, Me.EXITToolStripMenuItem1})
        Me.FileToolStripMenuItem1.Name = "FileToolStripMenuItem1"
        resources.ApplyResources(Me.FileToolStripMenuItem1, "FileToolStripMenuItem1")
        '
        'NewToolStripMenuItem1
        '
        resources.ApplyResources(Me.NewToolStripMenuItem1, "NewToolStripMenuItem1")
        Me.NewToolStripMenuItem1.Name = "NewToolStripMenuItem1"
        '
        'OpenToolStripMenuItem1
        '
        resources.ApplyResources(Me.OpenToolStripMenuItem1, "OpenToolStripMenuItem1")
        Me.OpenToolStripMenuItem1.Name = "OpenToolStripMenuItem1"
        '
        'ReloadToolStripMenuItem1
        '
        Me.ReloadToolStripMenuItem1.Name = "ReloadToolStripMenuItem1"
        resources.ApplyResources(Me.ReloadToolStripMenuItem1, "ReloadToolStripMenuItem1")
        '
        'MenuFileSave
        '
        resources.ApplyResources(Me.MenuFileSave, "MenuFileSave")
        Me.MenuFileSave.Name = "MenuFileSave"
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        resources.ApplyResources(Me.SaveAsToolStripMenuItem, "SaveAsToolStripMenuItem")
        '
        'SaveACopyAsToolStripMenuItem
        '
        Me.SaveACopyAsToolStripMenuItem.Name = "SaveACopyAsToolStripMenuItem"
        resources.ApplyResources(Me.SaveACopyAsToolStripMenuItem, "SaveACopyAsToolStripMenuItem")
        '
        'SaveAllToolStripMenuItem
        '
        Me.SaveAllToolStripMenuItem.Name = "SaveAllToolStripMenuItem"
        resources.ApplyResources(Me.SaveAllToolStripMenuItem, "SaveAllToolStripMenuItem")
        '
        'RenameToolStripMenuItem1
        '
        Me.RenameToolStripMenuItem1.Name = "RenameToolStripMenuItem1"
        resources.ApplyResources(Me.RenameToolStripMenuItem1, "RenameToolStripMenuItem1")
        '
        'CloseToolStripMenuItem1
        '
        Me.CloseToolStripMenuItem1.Name = "CloseToolStripMenuItem1"
        resources.ApplyResources(Me.CloseToolStripMenuItem1, "CloseToolStripMenuItem1")
        '
        'CloseAllToolStripMenuItem
        '
        Me.CloseAllToolStripMenuItem.Name = "CloseAllToolStripMenuItem"
        resources.ApplyResources(Me.CloseAllToolStripMenuItem, "CloseAllToolStripMenuItem")
        '
        'CloseAllButActiveDocumentToolStripMenuItem
        '
        Me.CloseAllButActiveDocumentToolStripMenuItem.Name = "CloseAllButActiveDocumentToolStripMenuItem"
        resources.ApplyResources(Me.CloseAllButActiveDocumentToolStripMenuItem, "CloseAllButActiveDocumentToolStripMenuItem")
        '
        'DeleteFromDiskToolStripMenuItem
        '
        Me.DeleteFromDiskToolStripMenuItem.Name = "DeleteFromDiskToolStripMenuItem"
        resources.ApplyResources(Me.DeleteFromDiskToolStripMenuItem, "DeleteFromDiskToolStripMenuItem")
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        resources.ApplyResources(Me.ToolStripMenuItem6, "ToolStripMenuItem6")
        '
        'OpenWebPageToolStripMenuItem
        '
        Me.OpenWebPageToolStripMenuItem.Name = "OpenWebPageToolStripMenuItem"
        resources.ApplyResources(Me.OpenWebPageToolStripMenuItem, "OpenWebPageToolStripMenuItem")
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        resources.ApplyResources(Me.ToolStripMenuItem8, "ToolStripMenuItem8")
        '
        'FTPToolStripMenuItem1
        '
        Me.FTPToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SiteManagerToolStripMenuItem})
        Me.FTPToolStripMenuItem1.Name = "FTPToolStripMenuItem1"
        resources.ApplyResources(Me.FTPToolStripMenuItem1, "FTPToolStripMenuItem1")
        '
        'SiteManagerToolStripMenuItem
        '
        Me.SiteManagerToolStripMenuItem.Name = "SiteManagerToolStripMenuItem"
        resources.ApplyResources(Me.SiteManagerToolStripMenuItem, "SiteManagerToolStripMenuItem")
        '
        'FileUploadMenu
        '
        Me.FileUploadMenu.Name = "FileUploadMenu"
        resources.ApplyResources(Me.FileUploadMenu, "FileUploadMenu")
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        resources.ApplyResources(Me.ToolStripMenuItem4, "ToolStripMenuItem4")
        '
        'RecentFilesToolStripMenuItem
        '
        Me.RecentFilesToolStripMenuItem.Name = "RecentFilesToolStripMenuItem"
        resources.ApplyResources(Me.RecentFilesToolStripMenuItem, "RecentFilesToolStripMenuItem")
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        resources.ApplyResources(Me.ToolStripMenuItem3, "ToolStripMenuItem3")
        '
        'EXITToolStripMenuItem1
        '
        Me.EXITToolStripMenuItem1.Name = "EXITToolStripMenuItem1"
        resources.ApplyResources(Me.EXITToolStripMenuItem1, "EXITToolStripMenuItem1")
        '
        'EditToolStripMenuItem1
        '
        Me.EditToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UndoToolStripMenuItem, Me.RedoToolStripMenuItem, Me.ToolStripMenuItem2, Me.CutToolStripMenuItem1, Me.CopyToolStripMenuItem1, Me.PasteToolStripMenuItem1, Me.DeleteToolStripMenuItem2, Me.SelectAllToolStripMenuItem1, Me.ToolStripMenuItem1, Me.CopyToClipboardToolStripMenuItem, Me.ConvertCaseToToolStripMenuItem1, Me.LineOperationsToolStripMenuItem, Me.ToolStripMenuItem5, Me.ReindentCodeToolStripMenuItem, Me.IndentToolStripMenuItem1})
        Me.EditToolStripMenuItem1.Name = "EditToolStripMenuItem1"
        resources.ApplyResources(Me.EditToolStripMenuItem1, "EditToolStripMenuItem1")
        '
        'UndoToolStripMenuItem
        '
        Me.UndoToolStripMenuItem.Name = "UndoToolStripMenuItem"
        resources.ApplyResources(Me.UndoToolStripMenuItem, "UndoToolStripMenuItem")
        '
        'RedoToolStripMenuItem
        '
        Me.RedoToolStripMenuItem.Name = "RedoToolStripMenuItem"
        resources.ApplyResources(Me.RedoToolStripMenuItem, "RedoToolStripMenuItem")
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        '
        'CutToolStripMenuItem1
        '
        Me.CutToolStripMenuItem1.Name = "CutToolStripMenuItem1"
        resources.ApplyResources(Me.CutToolStripMenuItem1, "CutToolStripMenuItem1")
        '
        'CopyToolStripMenuItem1
        '
        Me.CopyToolStripMenuItem1.Name = "CopyToolStripMenuItem1"
        resources.ApplyResources(Me.CopyToolStripMenuItem1, "CopyToolStripMenuItem1")
        '
        'PasteToolStripMenuItem1
        '
        Me.PasteToolStripMenuItem1.Name = "PasteToolStripMenuItem1"
        resources.ApplyResources(Me.PasteToolStripMenuItem1, "PasteToolStripMenuItem1")
        '
        'DeleteToolStripMenuItem2
        '
        Me.DeleteToolStripMenuItem2.Name = "DeleteToolStripMenuItem2"
        resources.ApplyResources(Me.DeleteToolStripMenuItem2, "DeleteToolStripMenuItem2")
        '
        'SelectAllToolStripMenuItem1
        '
        Me.SelectAllToolStripMenuItem1.Name = "SelectAllToolStripMenuItem1"
        resources.ApplyResources(Me.SelectAllToolStripMenuItem1, "SelectAllToolStripMenuItem1")
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'CopyToClipboardToolStripMenuItem
        '
        Me.CopyToClipboardToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CurrentFullFilePathToClipboardToolStripMenuItem, Me.CurrentFilenamePathToClipboardToolStripMenuItem, Me.CurrentDirectoryPathToClipboardToolStripMenuItem})
        Me.CopyToClipboardToolStripMenuItem.Name = "CopyToClipboardToolStripMenuItem"
        resources.ApplyResources(Me.CopyToClipboardToolStripMenuItem, "CopyToClipboardToolStripMenuItem")
        '
        'CurrentFullFilePathToClipboardToolStripMenuItem
        '
        Me.CurrentFullFilePathToClipboardToolStripMenuItem.Name = "CurrentFullFilePathToClipboardToolStripMenuItem"
        resources.ApplyResources(Me.CurrentFullFilePathToClipboardToolStripMenuItem, "CurrentFullFilePathToClipboardToolStripMenuItem")
        '
        'CurrentFilenamePathToClipboardToolStripMenuItem
        '
        Me.CurrentFilenamePathToClipboardToolStripMenuItem.Name = "CurrentFilenamePathToClipboardToolStripMenuItem"
        resources.ApplyResources(Me.CurrentFilenamePathToClipboardToolStripMenuItem, "CurrentFilenamePathToClipboardToolStripMenuItem")
        '
        'CurrentDirectoryPathToClipboardToolStripMenuItem
        '
        Me.CurrentDirectoryPathToClipboardToolStripMenuItem.Name = "CurrentDirectoryPathToClipboardToolStripMenuItem"
        resources.ApplyResources(Me.CurrentDirectoryPathToClipboardToolStripMenuItem, "CurrentDirectoryPathToClipboardToolStripMenuItem")
        '
        'ConvertCaseToToolStripMenuItem1
        '
        Me.ConvertCaseToToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UPPERCASEToolStripMenuItem1, Me.LowercaseToolStripMenuItem1})
        Me.ConvertCaseToToolStripMenuItem1.Name = "ConvertCaseToToolStripMenuItem1"
        resources.ApplyResources(Me.ConvertCaseToToolStripMenuItem1, "ConvertCaseToToolStripMenuItem1")
        '
        'UPPERCASEToolStripMenuItem1
        '
        Me.UPPERCASEToolStripMenuItem1.Name = "UPPERCASEToolStripMenuItem1"
        resources.ApplyResources(Me.UPPERCASEToolStripMenuItem1, "UPPERCASEToolStripMenuItem1")
        '
        'LowercaseToolStripMenuItem1
        '
        Me.LowercaseToolStripMenuItem1.Name = "LowercaseToolStripMenuItem1"
        resources.ApplyResources(Me.LowercaseToolStripMenuItem1, "LowercaseToolStripMenuItem1")
        '
        'LineOperationsToolStripMenuItem
        '
        Me.LineOperationsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DuplicateCurrentLineToolStripMenuItem, Me.LineSplitToolStripMenuItem, Me.LinesJoinToolStripMenuItem, Me.MoveUpCurrentLineToolStripMenuItem, Me.MoveDownCurrentLineToolStripMenuItem})
        Me.LineOperationsToolStripMenuItem.Name = "LineOperationsToolStripMenuItem"
        resources.ApplyResources(Me.LineOperationsToolStripMenuItem, "LineOperationsToolStripMenuItem")
        '
        'DuplicateCurrentLineToolStripMenuItem
        '
        Me.DuplicateCurrentLineToolStripMenuItem.Name = "DuplicateCurrentLineToolStripMenuItem"
        resources.ApplyResources(Me.DuplicateCurrentLineToolStripMenuItem, "DuplicateCurrentLineToolStripMenuItem")
        '
        'LineSplitToolStripMenuItem
        '
        Me.LineSplitToolStripMenuItem.Name = "LineSplitToolStripMenuItem"
        resources.ApplyResources(Me.LineSplitToolStripMenuItem, "LineSplitToolStripMenuItem")
        '
        'LinesJoinToolStripMenuItem
        '
        Me.LinesJoinToolStripMenuItem.Name = "LinesJoinToolStripMenuItem"
        resources.ApplyResources(Me.LinesJoinToolStripMenuItem, "LinesJoinToolStripMenuItem")
        '
        'MoveUpCurrentLineToolStripMenuItem
        '
        Me.MoveUpCurrentLineToolStripMenuItem.Name = "MoveUpCurrentLineToolStripMenuItem"
        resources.ApplyResources(Me.MoveUpCurrentLineToolStripMenuItem, "MoveUpCurrentLineToolStripMenuItem")
        '
        'MoveDownCurrentLineToolStripMenuItem
        '
        Me.MoveDownCurrentLineToolStripMenuItem.Name = "MoveDownCurrentLineToolStripMenuItem"
        resources.ApplyResources(Me.MoveDownCurrentLineToolStripMenuItem, "MoveDownCurrentLineToolStripMenuItem")
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        resources.ApplyResources(Me.ToolStripMenuItem5, "ToolStripMenuItem5")
        '
        'ReindentCodeToolStripMenuItem
        '
        Me.ReindentCodeToolStripMenuItem.Name = "ReindentCodeToolStripMenuItem"
        resources.ApplyResources(Me.ReindentCodeToolStripMenuItem, "ReindentCodeToolStripMenuItem")
        '
        'IndentToolStripMenuItem1
        '
        Me.IndentToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IncreaseLineIndentToolStripMenuItem1, Me.DecreaseLineIndentToolStripMenuItem1})
        Me.IndentToolStripMenuItem1.Name = "IndentToolStripMenuItem1"
        resources.ApplyResources(Me.IndentToolStripMenuItem1, "IndentToolStripMenuItem1")
        '
        'IncreaseLineIndentToolStripMenuItem1
        '
        Me.IncreaseLineIndentToolStripMenuItem1.Name = "IncreaseLineIndentToolStripMenuItem1"
        resources.ApplyResources(Me.IncreaseLineIndentToolStripMenuItem1, "IncreaseLineIndentToolStripMenuItem1")
        '
        'DecreaseLineIndentToolStripMenuItem1
        '
        Me.DecreaseLineIndentToolStripMenuItem1.Name = "DecreaseLineIndentToolStripMenuItem1"
        resources.ApplyResources(Me.DecreaseLineIndentToolStripMenuItem1, "DecreaseLineIndentToolStripMenuItem1")
        '
        'SearchToolStripMenuItem
        '
        Me.SearchToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FindToolStripMenuItem, Me.ReplaceToolStripMenuItem, Me.FindNextToolStripMenuItem, Me.FindPreviousToolStripMenuItem, Me.FindNextPasteToolStripMenuItem, Me.FindPreviousAndPasteToolStripMenuItem, Me.GotoLineToolStripMenuItem, Me.GotoMatchingBraceToolStripMenuItem, Me.ToolStripMenuItem7, Me.BookmarkToolStripMenuItem})
        Me.SearchToolStripMenuItem.Name = "SearchToolStripMenuItem"
        resources.ApplyResources(Me.SearchToolStripMenuItem, "SearchToolStripMenuItem")
        '
        'FindToolStripMenuItem
        '
        Me.FindToolStripMenuItem.Name = "FindToolStripMenuItem"
        resources.ApplyResources(Me.FindToolStripMenuItem, "FindToolStripMenuItem")
        '
        'ReplaceToolStripMenuItem
        '
        Me.ReplaceToolStripMenuItem.Name = "ReplaceToolStripMenuItem"
        resources.ApplyResources(Me.ReplaceToolStripMenuItem, "ReplaceToolStripMenuItem")
        '
        'FindNextToolStripMenuItem
        '
        Me.FindNextToolStripMenuItem.Name = "FindNextToolStripMenuItem"
        resources.ApplyResources(Me.FindNextToolStripMenuItem, "FindNextToolStripMenuItem")
        '
        'FindPreviousToolStripMenuItem
        '
        Me.FindPreviousToolStripMenuItem.Name = "FindPreviousToolStripMenuItem"
        resources.ApplyResources(Me.FindPreviousToolStripMenuItem, "FindPreviousToolStripMenuItem")
        '
        'FindNextPasteToolStripMenuItem
        '
        Me.FindNextPasteToolStripMenuItem.Name = "FindNextPasteToolStripMenuItem"
        resources.ApplyResources(Me.FindNextPasteToolStripMenuItem, "FindNextPasteToolStripMenuItem")
        '
        'FindPreviousAndPasteToolStripMenuItem
        '
        Me.FindPreviousAndPasteToolStripMenuItem.Name = "FindPreviousAndPasteToolStripMenuItem"
        resources.ApplyResources(Me.FindPreviousAndPasteToolStripMenuItem, "FindPreviousAndPasteToolStripMenuItem")
        '
        'GotoLineToolStripMenuItem
        '
        Me.GotoLineToolStripMenuItem.Name = "GotoLineToolStripMenuItem"
        resources.ApplyResources(Me.GotoLineToolStripMenuItem, "GotoLineToolStripMenuItem")
        '
        'GotoMatchingBraceToolStripMenuItem
        '
        Me.GotoMatchingBraceToolStripMenuItem.Name = "GotoMatchingBraceToolStripMenuItem"
        resources.ApplyResources(Me.GotoMatchingBraceToolStripMenuItem, "GotoMatchingBraceToolStripMenuItem")
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        resources.ApplyResources(Me.ToolStripMenuItem7, "ToolStripMenuItem7")
        '
        'BookmarkToolStripMenuItem
        '
        Me.BookmarkToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToggleBookmarkToolStripMenuItem1, Me.NextBookmarkToolStripMenuItem1, Me.PreviousBookmarkToolStripMenuItem, Me.ClearAllBookmarksToolStripMenuItem1, Me.CutBookmarkedLinesToolStripMenuItem1, Me.CopyBookmarkedLinesToolStripMenuItem1, Me.DeleteBookmarkedLinesToolStripMenuItem1, Me.InverseBookmarkToolStripMenuItem})
        Me.BookmarkToolStripMenuItem.Name = "BookmarkToolStripMenuItem"
        resources.ApplyResources(Me.BookmarkToolStripMenuItem, "BookmarkToolStripMenuItem")
        '
        'ToggleBookmarkToolStripMenuItem1
        '
        Me.ToggleBookmarkToolStripMenuItem1.Name = "ToggleBookmarkToolStripMenuItem1"
        resources.ApplyResources(Me.ToggleBookmarkToolStripMenuItem1, "ToggleBookmarkToolStripMenuItem1")
        '
        'NextBookmarkToolStripMenuItem1
        '
        Me.NextBookmarkToolStripMenuItem1.Name = "NextBookmarkToolStripMenuItem1"
        resources.ApplyResources(Me.NextBookmarkToolStripMenuItem1, "NextBookmarkToolStripMenuItem1")
        '
        'PreviousBookmarkToolStripMenuItem
        '
        Me.PreviousBookmarkToolStripMenuItem.Name = "PreviousBookmarkToolStripMenuItem"
        resources.ApplyResources(Me.PreviousBookmarkToolStripMenuItem, "PreviousBookmarkToolStripMenuItem")
        '
        'ClearAllBookmarksToolStripMenuItem1
        '
        Me.ClearAllBookmarksToolStripMenuItem1.Name = "ClearAllBookmarksToolStripMenuItem1"
        resources.ApplyResources(Me.ClearAllBookmarksToolStripMenuItem1, "ClearAllBookmarksToolStripMenuItem1")
        '
        'CutBookmarkedLinesToolStripMenuItem1
        '
        Me.CutBookmarkedLinesToolStripMenuItem1.Name = "CutBookmarkedLinesToolStripMenuItem1"
        resources.ApplyResources(Me.CutBookmarkedLinesToolStripMenuItem1, "CutBookmarkedLinesToolStripMenuItem1")
        '
        'CopyBookmarkedLinesToolStripMenuItem1
        '
        Me.CopyBookmarkedLinesToolStripMenuItem1.Name = "CopyBookmarkedLinesToolStripMenuItem1"
        resources.ApplyResources(Me.CopyBookmarkedLinesToolStripMenuItem1, "CopyBookmarkedLinesToolStripMenuItem1")
        '
        'DeleteBookmarkedLinesToolStripMenuItem1
        '
        Me.DeleteBookmarkedLinesToolStripMenuItem1.Name = "DeleteBookmarkedLinesToolStripMenuItem1"
        resources.ApplyResources(Me.DeleteBookmarkedLinesToolStripMenuItem1, "DeleteBookmarkedLinesToolStripMenuItem1")
        '
        'InverseBookmarkToolStripMenuItem
        '
        Me.InverseBookmarkToolStripMenuItem.Name = "InverseBookmarkToolStripMenuItem"
        resources.ApplyResources(Me.InverseBookmarkToolStripMenuItem, "InverseBookmarkToolStripMenuItem")
        '
        'ViewToolStripMenuItem1
        '
        Me.ViewToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AlwaysOnTopToolStripMenuItem, Me.FullScreenToolStripMenuItem, Me.ToggleFullScreenToolStripMenuItem, Me.ToolStripMenuItem9, Me.ZoomToolStripMenuItem, Me.ToolStripMenuItem11, Me.FoldAllToolStripMenuItem, Me.UnfoldAllToolStripMenuItem, Me.ToolStripMenuItem10, Me.WordWrapToolStripMenuItem})
        Me.ViewToolStripMenuItem1.Name = "ViewToolStripMenuItem1"
        resources.ApplyResources(Me.ViewToolStripMenuItem1, "ViewToolStripMenuItem1")
        '
        'AlwaysOnTopToolStripMenuItem
        '
        Me.AlwaysOnTopToolStripMenuItem.Name = "AlwaysOnTopToolStripMenuItem"
        resources.ApplyResources(Me.AlwaysOnTopToolStripMenuItem, "AlwaysOnTopToolStripMenuItem")
        '
        'FullScreenToolStripMenuItem
        '
        Me.FullScreenToolStripMenuItem.Name = "FullScreenToolStripMenuItem"
        resources.ApplyResources(Me.FullScreenToolStripMenuItem, "FullScreenToolStripMenuItem")
        '
        'ToggleFullScreenToolStripMenuItem
        '
        Me.ToggleFullScreenToolStripMenuItem.Name = "ToggleFullScreenToolStripMenuItem"
        resources.ApplyResources(Me.ToggleFullScreenToolStripMenuItem, "ToggleFullScreenToolStripMenuItem")
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        resources.ApplyResources(Me.ToolStripMenuItem9, "ToolStripMenuItem9")
        '
        'ZoomToolStripMenuItem
        '
        Me.ZoomToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ZoomInToolStripMenuItem, Me.ZoomOutToolStripMenuItem, Me.RestoreDefaultZoomToolStripMenuItem})
        Me.ZoomToolStripMenuItem.Name = "ZoomToolStripMenuItem"
        resources.ApplyResources(Me.ZoomToolStripMenuItem, "ZoomToolStripMenuItem")
        '
        'ZoomInToolStripMenuItem
        '
        Me.ZoomInToolStripMenuItem.Name = "ZoomInToolStripMenuItem"
        resources.ApplyResources(Me.ZoomInToolStripMenuItem, "ZoomInToolStripMenuItem")
        '
        'ZoomOutToolStripMenuItem
        '
        Me.ZoomOutToolStripMenuItem.Name = "ZoomOutToolStripMenuItem"
        resources.ApplyResources(Me.ZoomOutToolStripMenuItem, "ZoomOutToolStripMenuItem")
        '
        'RestoreDefaultZoomToolStripMenuItem
        '
        Me.RestoreDefaultZoomToolStripMenuItem.Name = "RestoreDefaultZoomToolStripMenuItem"
        resources.ApplyResources(Me.RestoreDefaultZoomToolStripMenuItem, "RestoreDefaultZoomToolStripMenuItem")
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        resources.ApplyResources(Me.ToolStripMenuItem11, "ToolStripMenuItem11")
        '
        'FoldAllToolStripMenuItem
        '
        Me.FoldAllToolStripMenuItem.Name = "FoldAllToolStripMenuItem"
        resources.ApplyResources(Me.FoldAllToolStripMenuItem, "FoldAllToolStripMenuItem")
        '
        'UnfoldAllToolStripMenuItem
        '
        Me.UnfoldAllToolStripMenuItem.Name = "UnfoldAllToolStripMenuItem"
        resources.ApplyResources(Me.UnfoldAllToolStripMenuItem, "UnfoldAllToolStripMenuItem")
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        resources.ApplyResources(Me.ToolStripMenuItem10, "ToolStripMenuItem10")
        '
        'WordWrapToolStripMenuItem
        '
        Me.WordWrapToolStripMenuItem.Name = "WordWrapToolStripMenuItem"
        resources.ApplyResources(Me.WordWrapToolStripMenuItem, "WordWrapToolStripMenuItem")
        '
        'EncodingToolStripMenuItem
        '
        Me.EncodingToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ANSIToolStripMenuItem, Me.UTF8ToolStripMenuItem, Me.UTF8WithoutBOMToolStripMenuItem, Me.UCSBIGToolStripMenuItem, Me.UCSLittleToolStripMenuItem})
        Me.EncodingToolStripMenuItem.Name = "EncodingToolStripMenuItem"
        resources.ApplyResources(Me.EncodingToolStripMenuItem, "EncodingToolStripMenuItem")
        '
        'ANSIToolStripMenuItem
        '
        Me.ANSIToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.ANSIToolStripMenuItem, "ANSIToolStripMenuItem")
        Me.ANSIToolStripMenuItem.Name = "ANSIToolStripMenuItem"
        '
        'UTF8ToolStripMenuItem
        '
        Me.UTF8ToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.UTF8ToolStripMenuItem, "UTF8ToolStripMenuItem")
        Me.UTF8ToolStripMenuItem.Name = "UTF8ToolStripMenuItem"
        '
        'UTF8WithoutBOMToolStripMenuItem
        '
        Me.UTF8WithoutBOMToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.UTF8WithoutBOMToolStripMenuItem, "UTF8WithoutBOMToolStripMenuItem")
        Me.UTF8WithoutBOMToolStripMenuItem.Name = "UTF8WithoutBOMToolStripMenuItem"
        '
        'UCSBIGToolStripMenuItem
        '
        Me.UCSBIGToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.UCSBIGToolStripMenuItem, "UCSBIGToolStripMenuItem")
        Me.UCSBIGToolStripMenuItem.Name = "UCSBIGToolStripMenuItem"
        '
        'UCSLittleToolStripMenuItem
        '
        Me.UCSLittleToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.UCSLittleToolStripMenuItem, "UCSLittleToolStripMenuItem")
        Me.UCSLittleToolStripMenuItem.Name = "UCSLittleToolStripMenuItem"
        '
        'LanguageToolStripMenuItem
        '
        Me.LanguageToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HTMLToolStripMenuItem, Me.NormalTextToolStripMenuItem, Me.PHPToolStripMenuItem})
        Me.LanguageToolStripMenuItem.Name = "LanguageToolStripMenuItem"
        resources.ApplyResources(Me.LanguageToolStripMenuItem, "LanguageToolStripMenuItem")
        '
        'HTMLToolStripMenuItem
        '
        Me.HTMLToolStripMenuItem.Name = "HTMLToolStripMenuItem"
        resources.ApplyResources(Me.HTMLToolStripMenuItem, "HTMLToolStripMenuItem")
        '
        'NormalTextToolStripMenuItem
        '
        Me.NormalTextToolStripMenuItem.Name = "NormalTextToolStripMenuItem"
        resources.ApplyResources(Me.NormalTextToolStripMenuItem, "NormalTextToolStripMenuItem")
        '
        'PHPToolStripMenuItem
        '
        Me.PHPToolStripMenuItem.Name = "PHPToolStripMenuItem"
        resources.ApplyResources(Me.PHPToolStripMenuItem, "PHPToolStripMenuItem")
        '
        'SetToolStripMenuItem
        '
        Me.SetToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PreferencesToolStripMenuItem, Me.StyleToolStripMenuItem})
        Me.SetToolStripMenuItem.Name = "SetToolStripMenuItem"
        resources.ApplyResources(Me.SetToolStripMenuItem, "SetToolStripMenuItem")
        '
        'PreferencesToolStripMenuItem
        '
        Me.PreferencesToolStripMenuItem.Name = "PreferencesToolStripMenuItem"
        resources.ApplyResources(Me.PreferencesToolStripMenuItem, "PreferencesToolStripMenuItem")
        '
        'StyleToolStripMenuItem
        '
        Me.StyleToolStripMenuItem.Name = "StyleToolStripMenuItem"
        resources.ApplyResources(Me.StyleToolStripMenuItem, "StyleToolStripMenuItem")
        '
        'MacroToolStripMenuItem
        '
        Me.MacroToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StartRecordingToolStripMenuItem, Me.StopRecordingToolStripMenuItem, Me.ContinueRecordingToolStripMenuItem, Me.PlaybackToolStripMenuItem})
        Me.MacroToolStripMenuItem.Name = "MacroToolStripMenuItem"
        resources.ApplyResources(Me.MacroToolStripMenuItem, "MacroToolStripMenuItem")
        '
        'StartRecordingToolStripMenuItem
        '
        Me.StartRecordingToolStripMenuItem.Name = "StartRecordingToolStripMenuItem"
        resources.ApplyResources(Me.StartRecordingToolStripMenuItem, "StartRecordingToolStripMenuItem")
        '
        'StopRecordingToolStripMenuItem
        '
        resources.ApplyResources(Me.StopRecordingToolStripMenuItem, "StopRecordingToolStripMenuItem")
        Me.StopRecordingToolStripMenuItem.Name = "StopRecordingToolStripMenuItem"
        '
        'ContinueRecordingToolStripMenuItem
        '
        resources.ApplyResources(Me.ContinueRecordingToolStripMenuItem, "ContinueRecordingToolStripMenuItem")
        Me.ContinueRecordingToolStripMenuItem.Name = "ContinueRecordingToolStripMenuItem"
        '
        'PlaybackToolStripMenuItem
        '
        resources.ApplyResources(Me.PlaybackToolStripMenuItem, "PlaybackToolStripMenuItem")
        Me.PlaybackToolStripMenuItem.Name = "PlaybackToolStripMenuItem"
        '
        'PluginsToolStripMenuItem
        '
        Me.PluginsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ColorPickerToolStripMenuItem, Me.ExplorerToolStripMenuItem})
        Me.PluginsToolStripMenuItem.Name = "PluginsToolStripMenuItem"
        resources.ApplyResources(Me.PluginsToolStripMenuItem, "PluginsToolStripMenuItem")
        '
        'ColorPickerToolStripMenuItem
        '
        Me.ColorPickerToolStripMenuItem.Name = "ColorPickerToolStripMenuItem"
        resources.ApplyResources(Me.ColorPickerToolStripMenuItem, "ColorPickerToolStripMenuItem")
        '
        'ExplorerToolStripMenuItem
        '
        Me.ExplorerToolStripMenuItem.Name = "ExplorerToolStripMenuItem"
        resources.ApplyResources(Me.ExplorerToolStripMenuItem, "ExplorerToolStripMenuItem")
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EmanageIsOnFacebookToolStripMenuItem, Me.ToolStripMenuItem14, Me.DonorsAndSponsorsToolStripMenuItem, Me.ToolStripMenuItem16, Me.EmanageCMSToolStripMenuItem, Me.ToolStripMenuItem15, Me.AboutEmanageToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        resources.ApplyResources(Me.HelpToolStripMenuItem, "HelpToolStripMenuItem")
        '
        'AboutEmanageToolStripMenuItem
        '
        Me.AboutEmanageToolStripMenuItem.Name = "AboutEmanageToolStripMenuItem"
        resources.ApplyResources(Me.AboutEmanageToolStripMenuItem, "AboutEmanageToolStripMenuItem")
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton2, "ToolStripButton2")
        Me.ToolStripButton2.Name = "ToolStripButton2"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton1, "ToolStripButton1")
        Me.ToolStripButton1.Name = "ToolStripButton1"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton5, "ToolStripButton5")
        Me.ToolStripButton5.Name = "ToolStripButton5"
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton6, "ToolStripButton6")
        Me.ToolStripButton6.Name = "ToolStripButton6"
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton7, "ToolStripButton7")
        Me.ToolStripButton7.Name = "ToolStripButton7"
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton8, "ToolStripButton8")
        Me.ToolStripButton8.Name = "ToolStripButton8"
        '
        'ApiListBox
        '
        Me.ApiListBox.FormattingEnabled = True
        resources.ApplyResources(Me.ApiListBox, "ApiListBox")
        Me.ApiListBox.Name = "ApiListBox"
        '
        'Macro
        '
        Me.Macro.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.Macro.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Macro.FormattingEnabled = True
        resources.ApplyResources(Me.Macro, "Macro")
        Me.Macro.Name = "Macro"
        '
        'PanelMacro
        '
        Me.PanelMacro.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        resources.ApplyResources(Me.PanelMacro, "PanelMacro")
        Me.PanelMacro.Controls.Add(Me.SplitContainer1)
        Me.PanelMacro.Controls.Add(Me.MacroClose)
        Me.PanelMacro.Controls.Add(Me.PictureBox2)
        Me.PanelMacro.Controls.Add(Me.Label1)
        Me.PanelMacro.Controls.Add(Me.Macro)
        Me.PanelMacro.Name = "PanelMacro"
        '
        'SplitContainer1
        '
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.ExpTree1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.ListView1)
        '
        'ExpTree1
        '
        Me.ExpTree1.AllowDrop = True
        Me.ExpTree1.ContextMenuStrip = Me.ContextMenuStripFavorites
        Me.ExpTree1.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.ExpTree1, "ExpTree1")
        Me.ExpTree1.Name = "ExpTree1"
        Me.ExpTree1.ShowRootLines = False
        Me.ExpTree1.StartUpDirectory = ExpTreeLib.ExpTree.StartDir.Desktop
        '
        'ListView1
        '
        Me.ListView1.BackColor = System.Drawing.Color.White
        Me.ListView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListView1.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.ListView1, "ListView1")
        Me.ListView1.Name = "ListView1"
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'MacroClose
        '
        resources.ApplyResources(Me.MacroClose, "MacroClose")
        Me.MacroClose.BackColor = System.Drawing.Color.Transparent
        Me.MacroClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MacroClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MacroClose.Name = "MacroClose"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'ToolStripStatusLabelLanguage
        '
        Me.ToolStripStatusLabelLanguage.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatusLabelLanguage.ForeColor = System.Drawing.Color.Black
        Me.ToolStripStatusLabelLanguage.Name = "ToolStripStatusLabelLanguage"
        resources.ApplyResources(Me.ToolStripStatusLabelLanguage, "ToolStripStatusLabelLanguage")
        '
        'CharsNoLabel
        '
        Me.CharsNoLabel.ForeColor = System.Drawing.Color.Black
        Me.CharsNoLabel.Margin = New System.Windows.Forms.Padding(150, 0, 0, 0)
        Me.CharsNoLabel.Name = "CharsNoLabel"
        resources.ApplyResources(Me.CharsNoLabel, "CharsNoLabel")
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.ForeColor = System.Drawing.Color.Black
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        resources.ApplyResources(Me.ToolStripStatusLabel2, "ToolStripStatusLabel2")
        '
        'LinesNoLabel
        '
        Me.LinesNoLabel.ForeColor = System.Drawing.Color.Black
        Me.LinesNoLabel.Name = "LinesNoLabel"
        resources.ApplyResources(Me.LinesNoLabel, "LinesNoLabel")
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.ForeColor = System.Drawing.Color.Black
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        resources.ApplyResources(Me.ToolStripStatusLabel1, "ToolStripStatusLabel1")
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.ForeColor = System.Drawing.Color.Black
        Me.ToolStripStatusLabel3.Margin = New System.Windows.Forms.Padding(50, 0, 0, 0)
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        resources.ApplyResources(Me.ToolStripStatusLabel3, "ToolStripStatusLabel3")
        '
        'LineLabel
        '
        Me.LineLabel.ForeColor = System.Drawing.Color.Black
        Me.LineLabel.Name = "LineLabel"
        resources.ApplyResources(Me.LineLabel, "LineLabel")
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.ForeColor = System.Drawing.Color.Black
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        resources.ApplyResources(Me.ToolStripStatusLabel4, "ToolStripStatusLabel4")
        '
        'ColLabel
        '
        Me.ColLabel.ForeColor = System.Drawing.Color.Black
        Me.ColLabel.Name = "ColLabel"
        resources.ApplyResources(Me.ColLabel, "ColLabel")
        '
        'EncodingLabel
        '
        Me.EncodingLabel.Margin = New System.Windows.Forms.Padding(200, 3, 0, 2)
        Me.EncodingLabel.Name = "EncodingLabel"
        resources.ApplyResources(Me.EncodingLabel, "EncodingLabel")
        '
        'StatusStrip2
        '
        Me.StatusStrip2.AllowItemReorder = True
        Me.StatusStrip2.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.StatusStrip2, "StatusStrip2")
        Me.StatusStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabelLanguage, Me.CharsNoLabel, Me.ToolStripStatusLabel2, Me.LinesNoLabel, Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel3, Me.LineLabel, Me.ToolStripStatusLabel4, Me.ColLabel, Me.EncodingLabel})
        Me.StatusStrip2.Name = "StatusStrip2"
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'FavoritesToolStripMenuItem
        '
        Me.FavoritesToolStripMenuItem.Name = "FavoritesToolStripMenuItem"
        resources.ApplyResources(Me.FavoritesToolStripMenuItem, "FavoritesToolStripMenuItem")
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        resources.ApplyResources(Me.ToolStripMenuItem13, "ToolStripMenuItem13")
        '
        'ContextMenuStripFavorites
        '
        Me.ContextMenuStripFavorites.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddToFavoritesToolStripMenuItem})
        Me.ContextMenuStripFavorites.Name = "ContextMenuStripFavorites"
        resources.ApplyResources(Me.ContextMenuStripFavorites, "ContextMenuStripFavorites")
        '
        'AddToFavoritesToolStripMenuItem
        '
        Me.AddToFavoritesToolStripMenuItem.Name = "AddToFavoritesToolStripMenuItem"
        resources.ApplyResources(Me.AddToFavoritesToolStripMenuItem, "AddToFavoritesToolStripMenuItem")
        '
        'EmanageIsOnFacebookToolStripMenuItem
        '
        Me.EmanageIsOnFacebookToolStripMenuItem.Name = "EmanageIsOnFacebookToolStripMenuItem"
        resources.ApplyResources(Me.EmanageIsOnFacebookToolStripMenuItem, "EmanageIsOnFacebookToolStripMenuItem")
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        resources.ApplyResources(Me.ToolStripMenuItem14, "ToolStripMenuItem14")
        '
        'EmanageCMSToolStripMenuItem
        '
        Me.EmanageCMSToolStripMenuItem.Name = "EmanageCMSToolStripMenuItem"
        resources.ApplyResources(Me.EmanageCMSToolStripMenuItem, "EmanageCMSToolStripMenuItem")
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        resources.ApplyResources(Me.ToolStripMenuItem15, "ToolStripMenuItem15")
        '
        'DonorsAndSponsorsToolStripMenuItem
        '
        Me.DonorsAndSponsorsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Www1plan4ucomToolStripMenuItem, Me.WwwmaadionlinecomToolStripMenuItem, Me.WwwnileestatecomToolStripMenuItem})
        Me.DonorsAndSponsorsToolStripMenuItem.Name = "DonorsAndSponsorsToolStripMenuItem"
        resources.ApplyResources(Me.DonorsAndSponsorsToolStripMenuItem, "DonorsAndSponsorsToolStripMenuItem")
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        resources.ApplyResources(Me.ToolStripMenuItem16, "ToolStripMenuItem16")
        '
        'Www1plan4ucomToolStripMenuItem
        '
        Me.Www1plan4ucomToolStripMenuItem.Name = "Www1plan4ucomToolStripMenuItem"
        resources.ApplyResources(Me.Www1plan4ucomToolStripMenuItem, "Www1plan4ucomToolStripMenuItem")
        '
        'WwwmaadionlinecomToolStripMenuItem
        '
        Me.WwwmaadionlinecomToolStripMenuItem.Name = "WwwmaadionlinecomToolStripMenuItem"
        resources.ApplyResources(Me.WwwmaadionlinecomToolStripMenuItem, "WwwmaadionlinecomToolStripMenuItem")
        '
        'WwwnileestatecomToolStripMenuItem
        '
        Me.WwwnileestatecomToolStripMenuItem.Name = "WwwnileestatecomToolStripMenuItem"
        resources.ApplyResources(Me.WwwnileestatecomToolStripMenuItem, "WwwnileestatecomToolStripMenuItem")
        '
        'Form1
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.Controls.Add(Me.ApiListBox)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(ToolStrip1)
        Me.Controls.Add(Me.PanelMacro)
        Me.Controls.Add(Me.ListBoxFiles)
        Me.Controls.Add(Me.StatusStrip2)
        Me.Controls.Add(Me.SaveFileStamp)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.ListBox1)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), SWP_SHOWWINDOW, CType(CType(0, Byte), Integer))
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        ToolStrip1.ResumeLayout(False)
        ToolStrip1.PerformLayout()
        Me.ContextMenuStripTab.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.PanelMacro.ResumeLayout(False)
        Me.PanelMacro.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip2.ResumeLayout(False)
        Me.StatusStrip2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStripFavorites.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
