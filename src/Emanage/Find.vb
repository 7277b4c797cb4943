' Acts as the find and replace dialog for the main editor: each button reads its search and
' replacement text, hands the work to Form1, then stores the text in Form1's history. The find
' side and the replace side share text fields and option checkboxes, which are mirrored into each
' other so either tab shows the same state. DisableButtons(1) runs before each replace and before
' Find Next on the replace side, locking the action buttons and showing a wait cursor. Option
' Compare Text makes the string comparisons in this class ignore case.
Option Compare Text
Namespace Emanage
Public Class Find
    ''' <summary>
    ''' A close by the user is cancelled and the form is only hidden, so this one instance and its
    ''' text, options and checked documents outlive each close.
    ''' </summary>
    Private Sub Find_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Hide()
        ' Focus goes back to the editor before the close is decided, so the editor gets it whether
        ' or not the form really closes.
        Form1.EditorFocus()
        ' Only a user close is cancelled; any other close reason leaves e.Cancel False and the
        ' form really closes.
        e.Cancel = (e.CloseReason = CloseReason.UserClosing)
    End Sub
    ''' <summary>
    ''' Passing 1 locks the action buttons and sets Form1.BreakNotify to True, while any other value
    ''' unlocks them and clears the flag. ReplaceFindNext is not touched here, and exceptions are
    ''' swallowed so a failed toggle never stops the caller.
    ''' </summary>
    Public Sub DisableButtons(ByVal Disable As Integer)
        Try
            If Disable = 1 Then
                Form1.BreakNotify = True
                Me.Cursor = Cursors.WaitCursor
                InSelection.Enabled = False
                FindNextButton.Enabled = False
                FindAll.Enabled = False
                Replace.Enabled = False
                ReplaceReplaceAll.Enabled = False
                ReplaceAllInAllOpenDocuments.Enabled = False
                ReplaceAllInSelected.Enabled = False
            Else
                Form1.BreakNotify = False
                Me.Cursor = Cursors.Default
                InSelection.Enabled = True
                FindNextButton.Enabled = True
                FindAll.Enabled = True
                Replace.Enabled = True
                ReplaceReplaceAll.Enabled = True
                ReplaceAllInAllOpenDocuments.Enabled = True
                ReplaceAllInSelected.Enabled = True
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Replace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Replace.Click
        DisableButtons(1)
        Form1.SearchReplace(ReplaceWhat.Text, ReplaceWith.Text)
        Form1.SaveFindWhat(ReplaceWhat.Text)
        ' In VB a string compared with Nothing is treated as "", so this is True only for
        ' non-empty text and an empty replacement is never added to the history.
        If ReplaceWith.Text <> Nothing Then
            Form1.SaveReplaceWith(ReplaceWith.Text)
        End If
    End Sub
    Private Sub ReplaceReplaceAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplaceReplaceAll.Click
        DisableButtons(1)
        ' Opens a Scintilla undo group before the replace-all, so the edits made after it count as
        ' one undo step once the group is ended.
        Form1.SendEditor(Constant.SCI_BEGINUNDOACTION, 0, 0)
        Form1.SaveLinePos()
        Form1.SearchReplaceAll(ReplaceWhat.Text, ReplaceWith.Text)
        Form1.SaveFindWhat(ReplaceWhat.Text)
        If ReplaceWith.Text <> Nothing Then
            Form1.SaveReplaceWith(ReplaceWith.Text)
        End If
    End Sub
    Private Sub ReplaceAllInAllOpenDocuments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplaceAllInAllOpenDocuments.Click
        DisableButtons(1)
        Form1.SaveLinePos()
        ' The third argument is 0 here and 1 in ReplaceAllInSelected_Click, which is the only
        ' difference between the two handlers.
        Form1.SearchReplaceOpen(ReplaceWhat.Text, ReplaceWith.Text, 0)
        Form1.SaveFindWhat(ReplaceWhat.Text)
        If ReplaceWith.Text <> Nothing Then
            Form1.SaveReplaceWith(ReplaceWith.Text)
        End If
    End Sub
    ''' <summary>
    ''' CheckedDocumentsPath is read as a parallel list: the item at the same index as the selected
    ''' document holds its path, so both lists must keep the same order and length.
    ''' </summary>
    Private Sub CheckedDocuments_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckedDocuments.SelectedIndexChanged
        Dim Index As Integer
        Index = CheckedDocuments.SelectedIndex
        ' SelectedIndex is -1 when nothing is selected, and the status label is cleared rather
        ' than indexing the path list.
        If Index = -1 Then
            ToolStripStatusLabel1.Text = ""
        Else
            ToolStripStatusLabel1.Text = CheckedDocumentsPath.Items(Index).ToString
        End If
    End Sub
    Private Sub FindNextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindNextButton.Click
        Form1.FindButton()
    End Sub
    Private Sub FindWhat_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FindWhat.KeyDown

    End Sub
    Private Sub FindWhat_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FindWhat.KeyPress
        ' Pressing Enter in the search box does the same as clicking Find Next.
        If e.KeyChar = ControlChars.Cr Then
            Form1.FindButton()
        End If
    End Sub
    Private Sub FindWhat_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FindWhat.LostFocus
        ' The two search boxes are synced only on losing focus, so whichever box the user last
        ' left decides the text both show.
        ReplaceWhat.Text = FindWhat.Text
    End Sub
    Private Sub FindWhat_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FindWhat.TextChanged
        ' Find Next is usable only with a search text; DisableButtons(0) still enables it whatever
        ' the text holds.
        If FindWhat.Text = "" Then
            FindNextButton.Enabled = False
        Else
            FindNextButton.Enabled = True
        End If
    End Sub
    Private Sub ReplaceAllInSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplaceAllInSelected.Click
        DisableButtons(1)
        Form1.SaveLinePos()
        Form1.SearchReplaceOpen(ReplaceWhat.Text, ReplaceWith.Text, 1)
        Form1.SaveFindWhat(ReplaceWhat.Text)
        If ReplaceWith.Text <> Nothing Then
            Form1.SaveReplaceWith(ReplaceWith.Text)
        End If
    End Sub
    Private Sub ReplaceWhat_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReplaceWhat.LostFocus
        FindWhat.Text = ReplaceWhat.Text
    End Sub
    Private Sub ReplaceWhat_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReplaceWhat.TextChanged
        ' An empty replace search disables every replace-side action, and any text enables them
        ' all.
        If ReplaceWhat.Text = "" Then
            Replace.Enabled = False
            ReplaceFindNext.Enabled = False
            ReplaceFindNext.Enabled = False
            ReplaceReplaceAll.Enabled = False
            ReplaceAllInAllOpenDocuments.Enabled = False
            ReplaceAllInSelected.Enabled = False
        Else
            Replace.Enabled = True
            ReplaceFindNext.Enabled = True
            ReplaceFindNext.Enabled = True
            ReplaceReplaceAll.Enabled = True
            ReplaceAllInAllOpenDocuments.Enabled = True
            ReplaceAllInSelected.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Lists every .php file under one fixed folder, subfolders included, when that folder exists.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim files As IO.FileInfo()

        Dim di As IO.DirectoryInfo
        Dim fi As IO.FileInfo
        di = New IO.DirectoryInfo("E:\ddd")
        Try
            ' AllDirectories also searches every subfolder, and only a missing folder is caught;
            ' the results are added to ListBox1 without clearing it first, so each click appends
            ' the full list again.
            files = di.GetFiles("*.php", IO.SearchOption.AllDirectories)
        Catch ex As IO.DirectoryNotFoundException
            Exit Sub
        End Try
        For Each fi In files
            ListBox1.Items.Add(fi.FullName)
        Next
    End Sub
    Private Sub ReplaceFindNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplaceFindNext.Click
        DisableButtons(1)
        ' Form1.ReplaceStore is reset, and the replace-side text is copied into FindWhat, so the
        ' search runs on what the user typed on the replace tab.
        Form1.ReplaceStore = ""
        FindWhat.Text = ReplaceWhat.Text
        Form1.SearchFind(FindWhat.Text)
        Form1.SaveFindWhat(FindWhat.Text)
    End Sub
    Private Sub ReplaceMatchCase_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplaceMatchCase.CheckedChanged
        ' Each option pair mirrors itself in both directions. A CheckBox raises CheckedChanged
        ' only when its value really changes, so ticking one box sets its partner, whose handler
        ' writes back the same value, and the round stops there.
        FindMatchCase.Checked = ReplaceMatchCase.Checked
    End Sub
    Private Sub ReplaceMatchWholeWord_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplaceMatchWholeWord.CheckedChanged
        FindMatchWholeWord.Checked = ReplaceMatchWholeWord.Checked
    End Sub
    Private Sub FindMatchCase_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindMatchCase.CheckedChanged
        ReplaceMatchCase.Checked = FindMatchCase.Checked
    End Sub
    Private Sub FindMatchWholeWord_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindMatchWholeWord.CheckedChanged
        ReplaceMatchWholeWord.Checked = FindMatchWholeWord.Checked
    End Sub
    Private Sub ReplaceUseRegularExpressions_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplaceUseRegularExpressions.CheckedChanged
        FindUseRegularExpressions.Checked = ReplaceUseRegularExpressions.Checked
    End Sub
    Private Sub FindUseRegularExpressions_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindUseRegularExpressions.CheckedChanged
        ReplaceUseRegularExpressions.Checked = FindUseRegularExpressions.Checked
    End Sub
    Private Sub FindSearchUp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindSearchUp.CheckedChanged
        ReplaceSearchUp.Checked = FindSearchUp.Checked
    End Sub
    Private Sub ReplaceSearchUp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplaceSearchUp.CheckedChanged
        FindSearchUp.Checked = ReplaceSearchUp.Checked
    End Sub
    Private Sub ReplaceWrapAround_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplaceWrapAround.CheckedChanged
        FindWrapAround.Checked = ReplaceWrapAround.Checked
    End Sub
    Private Sub FindWrapAround_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindWrapAround.CheckedChanged
        ReplaceWrapAround.Checked = FindWrapAround.Checked
    End Sub
    Private Sub FindWhat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FindWhat.SelectedIndexChanged
    End Sub
    Private Sub ReplaceWith_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplaceWith.SelectedIndexChanged
    End Sub
    Private Sub ReplaceWith_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplaceWith.TextChanged
    End Sub
    Private Sub FindAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindAll.Click
        ' With line marking on, marker number -1 makes Scintilla remove every marker, so only the
        ' lines found by this search stay marked.
        If CheckBoxMarkLine.Checked Then
            Form1.SendEditor(Constant.SCI_MARKERDELETEALL, -1, 2)
        End If
        ' Unlike the replace handlers, Find All does not call DisableButtons, so the buttons stay
        ' enabled while it runs.
        Form1.SearchFindAll(FindWhat.Text, True)
    End Sub
End Class
End Namespace
