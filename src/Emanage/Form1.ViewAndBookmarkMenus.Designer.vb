Namespace Emanage
    Partial Class Form1
        Inherits System.Windows.Forms.Form

        Friend WithEvents ToolStripButton10 As System.Windows.Forms.ToolStripButton
        Friend WithEvents ToolStripButton11 As System.Windows.Forms.ToolStripButton
        Friend WithEvents ToolStripButtonPaste As System.Windows.Forms.ToolStripButton
        Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents ToolStripButton9 As System.Windows.Forms.ToolStripButton
        Friend WithEvents ToolStripButtonUndo As System.Windows.Forms.ToolStripButton
        Friend WithEvents ToolStripButtonRedo As System.Windows.Forms.ToolStripButton
        Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
        Friend WithEvents LanguageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents PHPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents HTMLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents NormalTextToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
        Friend WithEvents MacroClose As System.Windows.Forms.Label
        Friend WithEvents UploadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents FTPToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents SiteManagerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents FileUploadMenu As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
        Friend WithEvents ToolStripButton12 As System.Windows.Forms.ToolStripButton
        Friend WithEvents ExplorerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ListView1 As System.Windows.Forms.ListView
        Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
        Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents ToolStripButton13 As System.Windows.Forms.ToolStripButton
        Friend WithEvents BookmarkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents CutBookmarkedLinesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents CopyBookmarkedLinesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents DeleteBookmarkedLinesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ClearAllBookmarksToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ToggleBookmarkToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents NextBookmarkToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents PreviousBookmarkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents InverseBookmarkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents FullScreenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ToggleFullScreenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents AlwaysOnTopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents FoldAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents UnfoldAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents ZoomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ZoomInToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ZoomOutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents RestoreDefaultZoomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    End Class
End Namespace
