Imports System.Diagnostics
Imports Emanage

''' <summary>
''' Macro recording into the Macro panel and playback with SendKeys.
''' </summary>
Public Class MacroTests
    Inherits EditorTest

    ''' <summary>
    ''' Reads the Macro list back as strings, one per recorded key, in the order the keys were
    ''' pressed.
    ''' </summary>
    Private Function Recorded() As String()
        Return Editor.Macro.Items.Cast(Of String)().ToArray()
    End Function

    <Fact>
    Public Sub RecordingListsTheKeysAndPlaybackTypesThemAgain()
        ' The file is opened before recording so that playback later has a document to type into.
        Editor.FileOpen(MakeFile("m.txt", "end"))
        Editor.StartRecordingToolStripMenuItem.PerformClick()
        Assert.True(Editor.PanelMacro.Visible And Editor.Macro.Visible)
        Assert.True(Editor.StopRecordingToolStripMenuItem.Enabled)
        Assert.False(Editor.StartRecordingToolStripMenuItem.Enabled Or Editor.ContinueRecordingToolStripMenuItem.Enabled Or Editor.PlaybackToolStripMenuItem.Enabled)
        Press(Keys.A, "a")
        Press(Keys.Left)
        Press(Keys.B, "b")
        Press(Keys.Back)
        Press(Keys.Enter, vbCr)
        ' Ctrl+C is recorded but adds no text when played back, so the expected result below
        ' depends only on the earlier keys.
        Press(Keys.Control Or Keys.C)
        Editor.StopRecordingToolStripMenuItem.PerformClick()
        Assert.Equal({"a", "LEFT", "b", "BACKSPACE", "ENTER", "CTRL+C"}, Recorded())
        Assert.True(Editor.PlaybackToolStripMenuItem.Enabled And Editor.ContinueRecordingToolStripMenuItem.Enabled)
        Dim Before As String = Editor.GetText()
        ' Putting the caret at the end of the text makes the playback result predictable: typing
        ' a, Left, b, Backspace and Enter there leaves Before, a line break, then the a.
        Sci(Constant.SCI_SETSEL, Before.Length, Before.Length)
        ' SendKeys types into the active window; with no window manager under Xvfb, the input
        ' focus is given to the editor's window as a window manager would.
        Process.Start("xdotool", "windowfocus --sync " & Editor.Handle.ToString()).WaitForExit()
        Editor.PlaybackToolStripMenuItem.PerformClick()
        ' The text changes as soon as the first key lands, so waiting for a change alone does not
        ' mean every key has arrived.
        WaitUntil(Function() Editor.GetText() <> Before)
        ' Runs the input still queued so that all the remaining played-back keys reach the
        ' document before the text is compared.
        Application.DoEvents()
        Assert.Equal(Before & vbCrLf & "a", Editor.GetText())
    End Sub

    <Fact>
    Public Sub ContinueRecordingAppendsAndStartRecordingBeginsAnew()
        Editor.StartRecordingToolStripMenuItem.PerformClick()
        Press(Keys.A, "a")
        Editor.StopRecordingToolStripMenuItem.PerformClick()
        ' Continue keeps the list from the earlier recording and appends to it, so the list ends
        ' as a followed by HOME.
        Editor.ContinueRecordingToolStripMenuItem.PerformClick()
        Press(Keys.Home)
        Editor.StopRecordingToolStripMenuItem.PerformClick()
        Assert.Equal({"a", "HOME"}, Recorded())
        ' Start, unlike Continue, clears the list.
        Editor.StartRecordingToolStripMenuItem.PerformClick()
        Assert.Empty(Recorded())
    End Sub

    <Fact>
    Public Sub ThePanelsWidthIsDraggedByItsRightEdge()
        Editor.StartRecordingToolStripMenuItem.PerformClick()
        ' Edge lies one pixel past the panel's right border, and y lies 50 pixels below its top,
        ' so the press lands on the border and not on the list.
        Dim Edge As Integer = Editor.PanelMacro.Right + 1, y As Integer = Editor.PanelMacro.Top + 50
        ' These are the standard mouse-move, left-button-down and left-button-up messages. lParam
        ' holds y in the high word and x in the low word. Because + binds tighter than << and <<
        ' tighter than Or, the release packs Edge + 100 as x.
        Win32.SendMessage(Editor.Handle, &H200, IntPtr.Zero, New IntPtr(y << 16 Or Edge))
        Win32.SendMessage(Editor.Handle, &H201, New IntPtr(1), New IntPtr(y << 16 Or Edge))
        Win32.SendMessage(Editor.Handle, &H202, IntPtr.Zero, New IntPtr(y << 16 Or Edge + 100))
        ' After the 100-pixel drag, both the panel and the Macro list inside it must be 300 wide.
        Assert.Equal(300, Editor.PanelMacro.Width)
        Assert.Equal(300, Editor.Macro.Width)
    End Sub
End Class
