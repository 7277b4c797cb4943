' Stand-in for the "Scintilla" window of SciLexer.dll (a Windows DLL, not there under Mono). It keeps
' its documents, does the work of the messages Form1 sends and tells its parent of changes with
' WM_NOTIFY and an SCNotification, as the real window does: synchronously, but SCN_UPDATEUI when
' it next paints. Positions count characters; text handed over in buffers is Encoding.Default
' bytes ending in NUL. Its drawing is plain: text, caret, selection, line numbers, bookmarks and
' fold boxes, in one font, without syntax colours.
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Text.RegularExpressions

Namespace SciLexer
    Public Class Scintilla
        Inherits Control

        Private Class UndoStep
            Public Position As Integer
            Public Removed As String
            Public Inserted As String
            Public Group As Integer
            Public Typing As Boolean
        End Class

        Private Class Document
            Public Text As String = ""
            Public UndoSteps As New List(Of UndoStep)
            Public RedoSteps As New List(Of UndoStep)
            Public SavePoint As Integer
            Public WasModified As Boolean
            Public Markers As New List(Of Integer)(New Integer() {0})
            Public Contracted As New HashSet(Of Integer)
        End Class

        <StructLayout(LayoutKind.Sequential)> _
        Private Structure Header
            Public hwndFrom As IntPtr
            Public idFrom As IntPtr
            Public code As Integer
        End Structure

        ''' <summary>SCNotification: the header is a structure of its own, so its padding comes before position.</summary>
        <StructLayout(LayoutKind.Sequential)> _
        Private Structure Notification
            Public nmhdr As Header
            Public position As Integer
            Public ch As Integer
            Public modifiers As Integer
            Public modificationType As Integer
            Public text As IntPtr
            Public length As Integer
            Public linesAdded As Integer
            Public message As Integer
            Public wParam As IntPtr
            Public lParam As IntPtr
            Public line As Integer
            Public foldLevelNow As Integer
            Public foldLevelPrev As Integer
            Public margin As Integer
            Public listType As Integer
            Public x As Integer
            Public y As Integer
        End Structure

        Private Const WM_NOTIFY As Integer = &H4E
        Private Const SCN_CHARADDED As Integer = 2001, SCN_SAVEPOINTREACHED As Integer = 2002, SCN_SAVEPOINTLEFT As Integer = 2003
        Private Const SCN_DOUBLECLICK As Integer = 2006, SCN_UPDATEUI As Integer = 2007, SCN_MODIFIED As Integer = 2008, SCN_MARGINCLICK As Integer = 2010
        Private Const SCFIND_WHOLEWORD As Integer = 2, SCFIND_MATCHCASE As Integer = 4, SCFIND_WORDSTART As Integer = &H100000
        Private Const SCFIND_REGEXP As Integer = &H200000, SCFIND_POSIX As Integer = &H400000

        Private ReadOnly Documents As New Dictionary(Of Integer, Document)
        Private Doc As Document
        Private DocId As Integer
        Private SelAnchor, Caret, FirstLine, XOffset As Integer
        Private TargetStart, TargetEnd, SearchFlags As Integer
        Private LastMatch As Match
        Private TabWidth As Integer = 8
        Private Zoom As Integer
        Private FontName As String = FontFamily.GenericMonospace.Name
        Private FontSize As Integer = 10
        Private EditorFont As Font
        Private CharWidth As Single = 8
        Private LineHeight As Integer = 16
        Private ReadOnly MarginWidths() As Integer = {0, 16, 0, 0, 0}
        Private ReadOnly Kept As New Dictionary(Of Integer, Long)
        Private GroupDepth, GroupId As Integer
        Private Depth As Integer
        Private UiPending As Boolean
        Private Dragging As Boolean
        Private SkipReturn As Boolean

        Public Sub New()
            SetStyle(ControlStyles.Selectable Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            TabStop = True
            BackColor = Color.White
            ForeColor = Color.Black
            Cursor = Cursors.IBeam
            DocId = CreateDocument()
            Doc = Documents(DocId)
            Controls.Add(AutoList)
            Controls.Add(CallTip)
            AddHandler AutoList.MouseClick, Sub() CompleteFromClick()
            ApplyFont()
        End Sub

        ''' <summary>
        ''' Ids here are small counters starting at 1, not pointers as in the real window. No
        ''' document is ever freed: reference-count messages are not handled, so they fall to Case
        ''' Else and are only kept.
        ''' </summary>
        Private Function CreateDocument() As Integer
            Dim Id As Integer = Documents.Count + 1
            Documents(Id) = New Document()
            Return Id
        End Function

#Region "Lines and positions"

        Private ReadOnly Property Length As Integer
            Get
                Return Doc.Text.Length
            End Get
        End Property

        ''' <summary>The start of each line: a line ends after CR LF, CR or LF.</summary>
        Private Function LineStarts() As List(Of Integer)
            Dim Starts As New List(Of Integer)(New Integer() {0})
            Dim t As String = Doc.Text
            Dim i As Integer = 0
            While i < t.Length
                If t(i) = vbCr Then
                    If i + 1 < t.Length AndAlso t(i + 1) = vbLf Then i += 1
                    Starts.Add(i + 1)
                ElseIf t(i) = vbLf Then
                    Starts.Add(i + 1)
                End If
                i += 1
            End While
            Return Starts
        End Function

        Private Function LineCount() As Integer
            Return LineStarts().Count
        End Function

        Private Function LineFromPosition(ByVal Position As Integer) As Integer
            Dim Starts As List(Of Integer) = LineStarts()
            Dim Line As Integer = Starts.BinarySearch(Clamp(Position))
            If Line < 0 Then Line = (Not Line) - 1
            Return Line
        End Function

        Private Function PositionFromLine(ByVal Line As Integer) As Integer
            Dim Starts As List(Of Integer) = LineStarts()
            If Line < 0 Or Line >= Starts.Count Then Return -1
            Return Starts(Line)
        End Function

        ''' <summary>The end of the line's text, before its line end.</summary>
        Private Function LineEnd(ByVal Line As Integer) As Integer
            Dim Starts As List(Of Integer) = LineStarts()
            If Line + 1 >= Starts.Count Then Return Length
            Dim e As Integer = Starts(Line + 1)
            If e > 0 AndAlso Doc.Text(e - 1) = vbLf Then e -= 1
            If e > Starts(Line) AndAlso Doc.Text(e - 1) = vbCr Then e -= 1
            Return e
        End Function

        ''' <summary>The line with its line end.</summary>
        Private Function FullLine(ByVal Line As Integer) As String
            Dim Starts As List(Of Integer) = LineStarts()
            Dim e As Integer = If(Line + 1 < Starts.Count, Starts(Line + 1), Length)
            Return Doc.Text.Substring(Starts(Line), e - Starts(Line))
        End Function

        Private Function Clamp(ByVal Position As Integer) As Integer
            Return Math.Max(0, Math.Min(Position, Length))
        End Function

        Private Function Column(ByVal Position As Integer) As Integer
            Dim Col As Integer = 0
            For i As Integer = PositionFromLine(LineFromPosition(Position)) To Clamp(Position) - 1
                If Doc.Text(i) = vbTab Then Col = (Col \ TabWidth + 1) * TabWidth Else Col += 1
            Next
            Return Col
        End Function

        Private Function FindColumn(ByVal Line As Integer, ByVal Wanted As Integer) As Integer
            Dim Position As Integer = PositionFromLine(Math.Max(0, Math.Min(Line, LineCount() - 1)))
            Dim e As Integer = LineEnd(LineFromPosition(Position))
            Dim Col As Integer = 0
            While Position < e
                Dim NextCol As Integer = If(Doc.Text(Position) = vbTab, (Col \ TabWidth + 1) * TabWidth, Col + 1)
                If NextCol > Wanted Then Exit While
                Col = NextCol
                Position += 1
            End While
            Return Position
        End Function

        Private Function Indentation(ByVal Line As Integer) As Integer
            Return Column(IndentPosition(Line))
        End Function

        Private Function IndentPosition(ByVal Line As Integer) As Integer
            Dim Position As Integer = PositionFromLine(Line)
            If Position < 0 Then Return Length
            Dim e As Integer = LineEnd(Line)
            While Position < e AndAlso (Doc.Text(Position) = " "c Or Doc.Text(Position) = vbTab)
                Position += 1
            End While
            Return Position
        End Function

        Private Sub SetIndentation(ByVal Line As Integer, ByVal Columns As Integer)
            If PositionFromLine(Line) < 0 Then Return
            ' Indentation is always tabs followed by spaces. The real window builds it that way
            ' only while tabs are in use. A message that turns tabs off or sets a separate indent
            ' width falls to Case Else here and changes nothing.
            Dim Blanks As String = New String(vbTab(0), Math.Max(0, Columns) \ TabWidth) & New String(" "c, Math.Max(0, Columns) Mod TabWidth)
            Dim Start As Integer = PositionFromLine(Line)
            Dim Old As Integer = IndentPosition(Line) - Start
            If Doc.Text.Substring(Start, Old) = Blanks Then Return
            Dim CaretColumnMove As Integer = Blanks.Length - Old
            Dim CaretIn As Boolean = Caret >= Start + Old
            Edit(Start, Old, Blanks)
            If CaretIn Then SetSelection(SelAnchor, Caret) Else SetSelection(Start + Blanks.Length, Start + Blanks.Length)
        End Sub

        ''' <summary>Each line's fold level: 0x400 + the nesting of { } at its start (less the blocks it
        ''' closes), + 0x2000 on a line that opens a block it does not close.</summary>
        Private Function FoldLevels() As Integer()
            Dim Starts As List(Of Integer) = LineStarts()
            Dim Levels(Starts.Count - 1) As Integer
            Dim Nesting As Integer = 0
            For Line As Integer = 0 To Starts.Count - 1
                Dim Level As Integer = Nesting, Opened As Integer = 0
                For i As Integer = Starts(Line) To If(Line + 1 < Starts.Count, Starts(Line + 1), Length) - 1
                    If Doc.Text(i) = "{"c Then Opened += 1 : Nesting += 1
                    If Doc.Text(i) = "}"c Then
                        If Opened > 0 Then Opened -= 1 Else Level -= 1
                        Nesting = Math.Max(0, Nesting - 1)
                    End If
                Next
                Levels(Line) = &H400 + Math.Max(0, Level) + If(Opened > 0, &H2000, 0)
            Next
            Return Levels
        End Function

        ''' <summary>The lines not hidden inside a contracted block, in order.</summary>
        Private Function VisibleLines() As List(Of Integer)
            Dim Levels() As Integer = FoldLevels()
            Dim Visible As New List(Of Integer)
            Dim Line As Integer = 0
            While Line < Levels.Length
                Visible.Add(Line)
                Dim Header As Integer = Line
                Line += 1
                If Doc.Contracted.Contains(Header) Then
                    While Line < Levels.Length AndAlso (Levels(Line) And &HFFF) > (Levels(Header) And &HFFF)
                        Line += 1
                    End While
                End If
            End While
            Return Visible
        End Function

        ''' <summary>The visible line Rows rows away from Line (or from the visible line before it).</summary>
        Private Function VisibleLine(ByVal Line As Integer, ByVal Rows As Integer) As Integer
            Dim Visible As List(Of Integer) = VisibleLines()
            Dim Index As Integer = Visible.BinarySearch(Line)
            If Index < 0 Then Index = Math.Max(0, (Not Index) - 1)
            Return Visible(Math.Max(0, Math.Min(Index + Rows, Visible.Count - 1)))
        End Function

#End Region

#Region "Editing, undo and notifications"

        Private Sub BeginOperation()
            Depth += 1
        End Sub

        Private Sub EndOperation()
            Depth -= 1
            If Depth = 0 And UiPending Then Invalidate()
            If Depth = 0 AndAlso AutoList.Visible AndAlso (Caret < AutoStart Or LineFromPosition(Caret) <> LineFromPosition(AutoStart)) Then AutoList.Visible = False
            If Depth = 0 AndAlso CallTip.Visible AndAlso (Caret < CallTipStart Or LineFromPosition(Caret) <> LineFromPosition(CallTipStart)) Then CallTip.Visible = False
        End Sub

        Private Sub Notify(ByVal Code As Integer, Optional ByVal Position As Integer = 0, Optional ByVal Ch As Integer = 0, Optional ByVal ModificationType As Integer = 0, Optional ByVal ChangeLength As Integer = 0, Optional ByVal LinesAdded As Integer = 0, Optional ByVal Margin As Integer = 0)
            If Parent Is Nothing Then Return
            ' The line field is filled for every code, from Position. The text field stays zero,
            ' where the real window points it at the inserted or removed characters for
            ' SCN_MODIFIED.
            Dim n As New Notification With {.nmhdr = New Header With {.hwndFrom = Handle, .code = Code}, .position = Position, .ch = Ch, .modificationType = ModificationType, .length = ChangeLength, .linesAdded = LinesAdded, .margin = Margin, .line = LineFromPosition(Position)}
            Dim Buffer As IntPtr = Marshal.AllocHGlobal(Marshal.SizeOf(GetType(Notification)))
            Try
                Marshal.StructureToPtr(n, Buffer, False)
                ' The wParam and idFrom are both zero here. The real window passes its control id
                ' in both, so a parent that tells editors apart by id sees the same id for all of
                ' them.
                Win32.SendMessage(Parent.Handle, WM_NOTIFY, IntPtr.Zero, Buffer)
            Finally
                Marshal.FreeHGlobal(Buffer)
            End Try
        End Sub

        Private Function Modified() As Boolean
            Return Doc.SavePoint <> Doc.UndoSteps.Count
        End Function

        Private Sub CheckSavePoint()
            If Modified() = Doc.WasModified Then Return
            Doc.WasModified = Modified()
            Notify(If(Doc.WasModified, SCN_SAVEPOINTLEFT, SCN_SAVEPOINTREACHED))
        End Sub

        ''' <summary>
        ''' Replaces Count characters at Position with NewText: moves the selection, the target and
        ''' the markers with the text and sends SCN_MODIFIED. Undo history is the caller's.
        ''' </summary>
        Private Sub RawReplace(ByVal Position As Integer, ByVal Count As Integer, ByVal NewText As String)
            Dim Line As Integer = LineFromPosition(Position)
            If Count > 0 Then
                Dim LinesBefore As Integer = LineCount()
                Doc.Text = Doc.Text.Remove(Position, Count)
                Dim Removed As Integer = LinesBefore - LineCount()
                For i As Integer = 1 To Removed
                    Doc.Markers(Line) = Doc.Markers(Line) Or Doc.Markers(Line + 1)
                    Doc.Markers.RemoveAt(Line + 1)
                Next
                SelAnchor = Shift(SelAnchor, Position, Count, 0)
                Caret = Shift(Caret, Position, Count, 0)
                TargetStart = Shift(TargetStart, Position, Count, 0)
                TargetEnd = Shift(TargetEnd, Position, Count, 0)
                ShiftContracted(Line, -Removed)
                ' UndoRedo also goes through RawReplace, so undo and redo send these same
                ' user-edit flags. The real window flags undo and redo steps apart from user
                ' edits. No notification is sent before the change, as the real window also does
                ' by default.
                Notify(SCN_MODIFIED, Position, 0, &H2 Or &H10, Count, -Removed)
            End If
            If NewText.Length > 0 Then
                Dim LinesBefore As Integer = LineCount()
                Doc.Text = Doc.Text.Insert(Position, NewText)
                Dim Added As Integer = LineCount() - LinesBefore
                ' A line that is split keeps its markers on its first part.
                Doc.Markers.InsertRange(Line + 1, New Integer(Added - 1) {})
                SelAnchor = Shift(SelAnchor, Position, 0, NewText.Length)
                Caret = Shift(Caret, Position, 0, NewText.Length)
                TargetEnd = Shift(TargetEnd, Position, 0, NewText.Length)
                ShiftContracted(Line, Added)
                Notify(SCN_MODIFIED, Position, 0, &H1 Or &H10, NewText.Length, Added)
            End If
            UiPending = True
        End Sub

        ''' <summary>Contracted headers below Line move with their lines.</summary>
        Private Sub ShiftContracted(ByVal Line As Integer, ByVal Delta As Integer)
            Dim Moved As New HashSet(Of Integer)
            For Each Header As Integer In Doc.Contracted
                If Header <= Line Then Moved.Add(Header) Else If Header + Delta > Line Then Moved.Add(Header + Delta)
            Next
            Doc.Contracted = Moved
        End Sub

        Private Shared Function Shift(ByVal Value As Integer, ByVal Position As Integer, ByVal Removed As Integer, ByVal Inserted As Integer) As Integer
            If Value > Position + Removed Then Return Value - Removed + Inserted
            If Value > Position Then Return Position + If(Inserted > 0, Value - Position + Inserted, 0)
            Return Value
        End Function

        ''' <summary>An edit that can be undone.</summary>
        Private Sub Edit(ByVal Position As Integer, ByVal Count As Integer, ByVal NewText As String, Optional ByVal Typing As Boolean = False)
            Position = Clamp(Position)
            Count = Math.Max(0, Math.Min(Count, Length - Position))
            If Count = 0 And NewText.Length = 0 Then Return
            Dim Removed As String = Doc.Text.Substring(Position, Count)
            If Doc.SavePoint > Doc.UndoSteps.Count Then Doc.SavePoint = -1
            Doc.RedoSteps.Clear()
            Dim Last As UndoStep = If(Doc.UndoSteps.Count > 0, Doc.UndoSteps(Doc.UndoSteps.Count - 1), Nothing)
            If Typing And Count = 0 And Last IsNot Nothing AndAlso Last.Typing AndAlso Last.Position + Last.Inserted.Length = Position AndAlso Doc.SavePoint <> Doc.UndoSteps.Count AndAlso GroupDepth = 0 Then
                Last.Inserted &= NewText
            Else
                If GroupDepth = 0 Then GroupId += 1
                Doc.UndoSteps.Add(New UndoStep With {.Position = Position, .Removed = Removed, .Inserted = NewText, .Group = GroupId, .Typing = Typing And Count = 0})
            End If
            RawReplace(Position, Count, NewText)
            CheckSavePoint()
        End Sub

        Private Sub UndoRedo(ByVal FromList As List(Of UndoStep), ByVal ToList As List(Of UndoStep), ByVal Undoing As Boolean)
            If FromList.Count = 0 Then Return
            Dim Group As Integer = FromList(FromList.Count - 1).Group
            While FromList.Count > 0 AndAlso FromList(FromList.Count - 1).Group = Group
                Dim s As UndoStep = FromList(FromList.Count - 1)
                FromList.RemoveAt(FromList.Count - 1)
                ToList.Add(s)
                Dim Gone As String = If(Undoing, s.Inserted, s.Removed)
                Dim Back As String = If(Undoing, s.Removed, s.Inserted)
                RawReplace(s.Position, Gone.Length, Back)
                SelAnchor = s.Position + Back.Length
                Caret = SelAnchor
            End While
            CheckSavePoint()
        End Sub

        Private Sub SetSelection(ByVal NewAnchor As Integer, ByVal NewCaret As Integer, Optional ByVal Show As Boolean = True)
            SelAnchor = Clamp(NewAnchor)
            Caret = Clamp(NewCaret)
            If Show Then ShowCaret()
            UiPending = True
        End Sub

        Private ReadOnly Property SelStart As Integer
            Get
                Return Math.Min(SelAnchor, Caret)
            End Get
        End Property

        Private ReadOnly Property SelEnd As Integer
            Get
                Return Math.Max(SelAnchor, Caret)
            End Get
        End Property

        Private Sub ReplaceSelection(ByVal NewText As String, Optional ByVal Typing As Boolean = False)
            Dim Start As Integer = SelStart
            Edit(Start, SelEnd - Start, NewText, Typing)
            SetSelection(Start + NewText.Length, Start + NewText.Length)
        End Sub

        Private Function SelectedText() As String
            Return Doc.Text.Substring(SelStart, SelEnd - SelStart)
        End Function

        ''' <summary>The lines the selection touches, with their line ends.</summary>
        Private Sub SelectedLines(ByRef First As Integer, ByRef Last As Integer)
            First = LineFromPosition(SelStart)
            Last = LineFromPosition(SelEnd)
            If Last > First AndAlso PositionFromLine(Last) = SelEnd Then Last -= 1
        End Sub

        Private Sub Indent(ByVal Outwards As Boolean)
            Dim First, Last As Integer
            SelectedLines(First, Last)
            If First = Last And Not Outwards And SelStart = SelEnd Then
                ' A Tab on an empty selection always inserts a tab character. The real window
                ' inserts spaces up to the next tab stop when tabs are turned off.
                ReplaceSelection(vbTab, True)
                Return
            End If
            If First = Last And Not Outwards And LineFromPosition(SelStart) = LineFromPosition(SelEnd) And SelStart <> PositionFromLine(First) Then
                ReplaceSelection(vbTab)
                Return
            End If
            GroupDepth += 1 : GroupId += 1
            For Line As Integer = First To Last
                Dim Now As Integer = Indentation(Line)
                SetIndentation(Line, If(Outwards, Math.Max(0, ((Now + TabWidth - 1) \ TabWidth - 1) * TabWidth), (Now \ TabWidth + 1) * TabWidth))
            Next
            GroupDepth -= 1
            If First <> Last Then SetSelection(PositionFromLine(First), If(Last + 1 < LineCount(), PositionFromLine(Last + 1), Length))
        End Sub

        ''' <summary>LINESJOIN: each line end inside the target becomes one space.</summary>
        Private Sub LinesJoin()
            GroupDepth += 1 : GroupId += 1
            Dim i As Integer = TargetStart
            While i < Math.Min(TargetEnd, Length)
                If Doc.Text(i) = vbCr Or Doc.Text(i) = vbLf Then
                    Dim Space As String = If(i > 0 AndAlso Doc.Text(i - 1) <> " "c, " ", "")
                    Edit(i, If(Doc.Text(i) = vbCr AndAlso i + 1 < Length AndAlso Doc.Text(i + 1) = vbLf, 2, 1), Space)
                    i += Space.Length
                Else
                    i += 1
                End If
            End While
            GroupDepth -= 1
        End Sub

        ''' <summary>LINESSPLIT: the target's lines are broken after a blank so that none is wider than Pixels.</summary>
        Private Sub LinesSplit(ByVal Pixels As Integer)
            Dim Columns As Integer = Math.Max(1, CInt(Pixels / CharWidth))
            GroupDepth += 1 : GroupId += 1
            Dim Line As Integer = LineFromPosition(TargetStart), Last As Integer = LineFromPosition(TargetEnd)
            While Line <= Last
                Dim Start As Integer = PositionFromLine(Line)
                Dim Limit As Integer = Math.Max(Start + 1, FindColumn(Line, Columns))
                If Limit < LineEnd(Line) Then
                    Dim Break As Integer = Limit
                    While Break > Start AndAlso Doc.Text(Break - 1) <> " "c And Doc.Text(Break - 1) <> vbTab
                        Break -= 1
                    End While
                    Edit(If(Break > Start, Break, Limit), 0, vbCrLf)
                    Last += 1
                End If
                Line += 1
            End While
            GroupDepth -= 1
        End Sub

        Private Sub CopyText(ByVal Text As String)
            If Text <> "" Then Clipboard.SetText(Text)
        End Sub

        Private Sub Paste()
            If Clipboard.ContainsText() Then ReplaceSelection(Clipboard.GetText())
        End Sub

        Private Function BraceMatch(ByVal Position As Integer) As Integer
            Const Braces As String = "()[]{}<>"
            If Position < 0 Or Position >= Length Then Return -1
            Dim Kind As Integer = Braces.IndexOf(Doc.Text(Position))
            If Kind < 0 Then Return -1
            Dim Partner As Char = Braces(Kind Xor 1)
            Dim Direction As Integer = If(Kind Mod 2 = 0, 1, -1)
            Dim Level As Integer = 0
            Dim i As Integer = Position
            While i >= 0 And i < Length
                If Doc.Text(i) = Doc.Text(Position) Then Level += 1
                If Doc.Text(i) = Partner Then Level -= 1
                If Level = 0 Then Return i
                i += Direction
            End While
            Return -1
        End Function

        ''' <summary>
        ''' Finds Text between TargetStart and TargetEnd (backwards when the start is past the end)
        ''' with the search flags, and makes the match the target.
        ''' </summary>
        Private Function SearchInTarget(ByVal Text As String) As Integer
            Dim Pattern As String
            If (SearchFlags And SCFIND_REGEXP) <> 0 Then
                Pattern = Text.Replace("\<", "\b").Replace("\>", "\b")
                If (SearchFlags And SCFIND_POSIX) = 0 Then
                    Pattern = Regex.Replace(Pattern, "\\\(|\\\)|\(|\)", Function(m As Match) If(m.Value.Length = 2, m.Value.Substring(1), "\" & m.Value))
                End If
            Else
                Pattern = Regex.Escape(Text)
            End If
            If (SearchFlags And SCFIND_WHOLEWORD) <> 0 Then Pattern = "(?<!\w)(?:" & Pattern & ")(?!\w)"
            If (SearchFlags And SCFIND_WORDSTART) <> 0 Then Pattern = "(?<!\w)(?:" & Pattern & ")"
            ' The pattern runs over the whole text, so a class such as \s can match CR or LF and a
            ' match can span lines. The real window's built-in engine matches within one line.
            ' .NET syntax beyond its basic set is also accepted here, for example alternation with
            ' |.
            Dim Options As RegexOptions = RegexOptions.Multiline
            If (SearchFlags And SCFIND_MATCHCASE) = 0 Then Options = Options Or RegexOptions.IgnoreCase
            Dim Finder As Regex
            Try
                Finder = New Regex(Pattern, Options)
            Catch ex As ArgumentException
                Return -1
            End Try
            Dim Low As Integer = Clamp(Math.Min(TargetStart, TargetEnd)), High As Integer = Clamp(Math.Max(TargetStart, TargetEnd))
            Dim Found As Match = Nothing
            For Each m As Match In Finder.Matches(Doc.Text.Substring(0, High))
                If m.Index >= Low Then
                    If m.Length = 0 And Text <> "" And (SearchFlags And SCFIND_REGEXP) = 0 Then Continue For
                    Found = m
                    If TargetStart <= TargetEnd Then Exit For
                End If
            Next
            If Found Is Nothing Then Return -1
            LastMatch = Found
            TargetStart = Found.Index
            TargetEnd = Found.Index + Found.Length
            Return Found.Index
        End Function

        Private Function ReplaceTarget(ByVal Text As String, ByVal Expand As Boolean) As Integer
            If Expand And LastMatch IsNot Nothing Then
                Text = Regex.Replace(Text, "\\([0-9\\])", Function(m As Match) If(m.Groups(1).Value = "\", "\", LastMatch.Groups(CInt(m.Groups(1).Value)).Value))
            End If
            Dim Start As Integer = Clamp(Math.Min(TargetStart, TargetEnd))
            Edit(Start, Clamp(Math.Max(TargetStart, TargetEnd)) - Start, Text)
            TargetStart = Start
            TargetEnd = Start + Text.Length
            Return Text.Length
        End Function

#End Region

#Region "Messages"

        Private Shared Function ReadString(ByVal Buffer As IntPtr, Optional ByVal Count As Integer = -1) As String
            If Buffer = IntPtr.Zero Then Return ""
            If Count < 0 Then
                Count = 0
                While Marshal.ReadByte(Buffer, Count) <> 0
                    Count += 1
                End While
            End If
            Dim Bytes(Count - 1) As Byte
            Marshal.Copy(Buffer, Bytes, 0, Count)
            Return Encoding.Default.GetString(Bytes)
        End Function

        ''' <summary>Writes Text and a NUL, at most Size bytes in all when Size is above 0.</summary>
        Private Shared Function WriteString(ByVal Buffer As IntPtr, ByVal Text As String, ByVal Size As Integer) As Integer
            Dim Bytes() As Byte = Encoding.Default.GetBytes(Text)
            Dim Count As Integer = If(Size > 0, Math.Min(Bytes.Length, Size - 1), Bytes.Length)
            Marshal.Copy(Bytes, 0, Buffer, Count)
            Marshal.WriteByte(Buffer, Count, 0)
            Return Count
        End Function

        Private Shared Function ByteCount(ByVal Text As String) As Integer
            Return Encoding.Default.GetByteCount(Text)
        End Function

        Protected Overrides Sub WndProc(ByRef m As Message)
            If m.Msg < 2000 Or m.Msg >= 5000 Then
                MyBase.WndProc(m)
                Return
            End If
            BeginOperation()
            Try
                m.Result = New IntPtr(Perform(m.Msg, m.WParam.ToInt64(), m.LParam))
            Finally
                EndOperation()
            End Try
        End Sub

        Private Function Perform(ByVal Msg As Integer, ByVal w As Long, ByVal lp As IntPtr) As Long
            Dim l As Long = lp.ToInt64()
            Dim wi As Integer = CInt(Math.Max(Integer.MinValue, Math.Min(Integer.MaxValue, w)))
            Dim li As Integer = CInt(Math.Max(Integer.MinValue, Math.Min(Integer.MaxValue, l)))
            Select Case Msg
                Case 2006, 2183 ' GETLENGTH, GETTEXTLENGTH
                    Return ByteCount(Doc.Text)
                Case 2007 ' GETCHARAT
                    If wi < 0 Or wi >= Length Then Return 0
                    Return AscW(Doc.Text(wi))
                Case 2008 : Return Caret
                Case 2009 : Return SelAnchor
                Case 2011 : UndoRedo(Doc.RedoSteps, Doc.UndoSteps, False) : ShowCaret()
                Case 2176 : UndoRedo(Doc.UndoSteps, Doc.RedoSteps, True) : ShowCaret()
                Case 2013 : SetSelection(0, Length, False)
                Case 2014 ' SETSAVEPOINT
                    Doc.SavePoint = Doc.UndoSteps.Count
                    CheckSavePoint()
                Case 2016 : Return If(Doc.RedoSteps.Count > 0, 1, 0)
                Case 2174 : Return If(Doc.UndoSteps.Count > 0, 1, 0)
                Case 2024 ' GOTOLINE
                    Dim Position As Integer = PositionFromLine(Math.Max(0, Math.Min(wi, LineCount() - 1)))
                    SetSelection(Position, Position)
                Case 2025 : SetSelection(wi, wi)
                Case 2026 : SetSelection(wi, Caret, False)
                Case 2027 ' GETCURLINE
                    Dim Line As Integer = LineFromPosition(Caret)
                    If lp = IntPtr.Zero Then Return ByteCount(FullLine(Line)) + 1
                    WriteString(lp, FullLine(Line), wi)
                    Return ByteCount(Doc.Text.Substring(PositionFromLine(Line), Caret - PositionFromLine(Line)))
                Case 2036 : TabWidth = Math.Max(1, wi) : Invalidate()
                Case 2121 : Return TabWidth
                Case 2043 ' MARKERADD
                    If wi < 0 Or wi >= Doc.Markers.Count Then Return -1
                    Doc.Markers(wi) = Doc.Markers(wi) Or (1 << li)
                    Invalidate()
                    ' The value returned is the line plus one and is not tracked. The real window
                    ' returns a handle that follows the marker as lines move. Messages that take a
                    ' handle fall to Case Else here.
                    Return wi + 1
                Case 2044
                    If wi >= 0 And wi < Doc.Markers.Count Then Doc.Markers(wi) = Doc.Markers(wi) And Not (1 << li)
                    Invalidate()
                Case 2045
                    For i As Integer = 0 To Doc.Markers.Count - 1
                        Doc.Markers(i) = If(wi < 0, 0, Doc.Markers(i) And Not (1 << wi))
                    Next
                    Invalidate()
                Case 2046 : Return If(wi >= 0 And wi < Doc.Markers.Count, Doc.Markers(wi), 0)
                Case 2078 : GroupDepth += 1 : If GroupDepth = 1 Then GroupId += 1
                Case 2079 : GroupDepth = Math.Max(0, GroupDepth - 1)
                Case 2100 : ShowList(wi, ReadString(lp))
                Case 2102 : Return If(AutoList.Visible, 1, 0)
                Case 2104 : CompleteList()
                Case 2106 : AutoSeparator = ChrW(wi)
                Case 2200 : ShowTip(wi, ReadString(lp))
                Case 2202 : Return If(CallTip.Visible, 1, 0)
                Case 2126 : SetIndentation(wi, li)
                Case 2127 : Return If(PositionFromLine(wi) < 0, 0, Indentation(wi))
                Case 2128 : Return IndentPosition(wi)
                Case 2129 : Return Column(wi)
                Case 2141 : SetSelection(SelAnchor, wi)
                Case 2143 : Return SelStart
                Case 2145 : Return SelEnd
                ' FirstLine is a document line. The real window answers with a display line, which
                ' differs from it once blocks above are contracted.
                Case 2152 : Return FirstLine
                Case 2154 : Return LineCount()
                Case 2160 : SetSelection(wi, If(li < 0, Length, li))
                Case 2161 ' GETSELTEXT
                    If lp <> IntPtr.Zero Then WriteString(lp, SelectedText(), wi)
                    Return ByteCount(SelectedText()) + 1
                Case 2166 : Return LineFromPosition(wi)
                Case 2167 : Return PositionFromLine(wi)
                Case 2136 : Return LineEnd(wi)
                Case 2168 : ScrollTo(VisibleLine(FirstLine, li)) : XOffset = Math.Max(0, XOffset + CInt(wi * CharWidth)) : UiPending = True
                Case 2170 : ReplaceSelection(ReadString(lp))
                Case 2173 : Return If(Clipboard.ContainsText(), 1, 0)
                Case 2175 ' EMPTYUNDOBUFFER
                    Doc.UndoSteps.Clear()
                    Doc.RedoSteps.Clear()
                    Doc.SavePoint = If(Doc.WasModified, -1, 0)
                Case 2177 : CopyText(SelectedText()) : ReplaceSelection("")
                Case 2178 : CopyText(SelectedText())
                Case 2179 : Paste()
                Case 2180 ' CLEAR
                    ' With no selection, exactly one character after the caret is removed, so
                    ' Delete before a CR LF leaves the LF. The real window removes a CR LF pair as
                    ' one character.
                    If SelStart = SelEnd Then SetSelection(Caret, Caret + 1, False)
                    ReplaceSelection("")
                Case 2181 ' SETTEXT
                    Edit(0, Length, ReadString(lp))
                    SetSelection(0, 0)
                Case 2182 ' GETTEXT
                    If lp = IntPtr.Zero Then Return ByteCount(Doc.Text) + 1
                    If wi <= 0 Then Return 0
                    Return WriteString(lp, Doc.Text, wi)
                Case 2190 : TargetStart = wi
                Case 2191 : Return TargetStart
                Case 2192 : TargetEnd = wi
                Case 2193 : Return TargetEnd
                Case 2194, 2195 : Return ReplaceTarget(ReadString(lp, wi), Msg = 2195)
                Case 2197 : Return SearchInTarget(ReadString(lp, wi))
                Case 2198 : SearchFlags = wi
                Case 2199 : Return SearchFlags
                ' Levels come from the braces alone, whatever lexer was set (SETLEXER is only
                ' kept). In the real window the lexer sets them, and only while folding is turned
                ' on.
                Case 2223 : Return If(PositionFromLine(wi) < 0, &H400, FoldLevels()(wi))
                Case 2230 : Return If(Doc.Contracted.Contains(wi), 0, 1)
                Case 2231 ' TOGGLEFOLD, on a line that opens a block
                    If Not Doc.Contracted.Remove(wi) AndAlso PositionFromLine(wi) >= 0 AndAlso (FoldLevels()(wi) And &H2000) <> 0 Then Doc.Contracted.Add(wi)
                    Invalidate()
                Case 2242
                    If wi >= 0 And wi < MarginWidths.Length Then MarginWidths(wi) = li
                    Invalidate()
                Case 2243 : Return If(wi >= 0 And wi < MarginWidths.Length, MarginWidths(wi), 0)
                ' The style in wParam is ignored. The width is the character count times the
                ' average character width, with tabs counted as one character. The real window
                ' measures the string in that style's font.
                Case 2276 : Return CInt(ReadString(lp).Length * CharWidth)
                Case 2279 : Return LineHeight ' TEXTHEIGHT
                Case 2287 : TargetStart = SelStart : TargetEnd = SelEnd
                Case 2288 : LinesJoin()
                Case 2289 : LinesSplit(If(wi > 0, wi, ClientSize.Width - TextLeft))
                Case 2325 : AutoList.Visible = False : CallTip.Visible = False
                Case 2327 : Indent(False)
                Case 2328 : Indent(True)
                Case 2333 : Zoom = Math.Min(20, Zoom + 1) : ApplyFont()
                Case 2334 : Zoom = Math.Max(-10, Zoom - 1) : ApplyFont()
                Case 2373 : Zoom = wi : ApplyFont()
                Case 2374 : Return Zoom
                Case 2337, 2455, 2338 ' LINECUT, LINECOPY, LINEDELETE
                    Dim Line As Integer = LineFromPosition(Caret)
                    If Msg <> 2338 Then CopyText(FullLine(Line))
                    If Msg <> 2455 Then Edit(PositionFromLine(Line), FullLine(Line).Length, "")
                Case 2340, 2341 ' LOWERCASE, UPPERCASE
                    Dim a As Integer = SelAnchor, c As Integer = Caret
                    Edit(SelStart, SelEnd - SelStart, If(Msg = 2340, SelectedText().ToLower(), SelectedText().ToUpper()))
                    SetSelection(a, c)
                Case 2353 : Return BraceMatch(wi)
                Case 2357 : Return DocId
                Case 2358 ' SETDOCPOINTER
                    If li = 0 Then li = CreateDocument()
                    If Not Documents.ContainsKey(li) Then Return 0
                    DocId = li
                    Doc = Documents(li)
                    SelAnchor = 0 : Caret = 0 : FirstLine = 0 : XOffset = 0
                    UiPending = True
                Case 2370 : Return Math.Max(1, ClientSize.Height \ LineHeight)
                Case 2375 : Return CreateDocument()
                ' Here a true wParam takes keyboard focus. In the real window this message only
                ' sets its internal focus flag, and GRABFOCUS is what takes focus.
                Case 2380 : If wi <> 0 Then Focus()
                Case 2397 : XOffset = Math.Max(0, wi) : Invalidate()
                Case 2398 : Return XOffset
                Case 2404 ' LINEDUPLICATE
                    Dim Line As Integer = LineFromPosition(Caret)
                    Dim Text As String = FullLine(Line)
                    If Line = LineCount() - 1 Then Text = vbCrLf & Text
                    Edit(If(Line = LineCount() - 1, Length, PositionFromLine(Line + 1)), 0, Text)
                Case 2456 : Return FindColumn(wi, li)
                Case 2056 ' STYLESETFONT: the name's printable start, as a byte array without a NUL may be handed over
                    ' Font name and size are honoured for this one style number only and apply to
                    ' all text. Other styles are ignored, where the real window keeps a font and
                    ' size for each style.
                    If wi = 32 Then FontName = New String(ReadString(lp).TakeWhile(Function(c As Char) c >= " "c And c <= "~"c).ToArray()) : ApplyFont()
                Case 2055 : If wi = 32 Then FontSize = li : ApplyFont()
                Case 2091, 2269, 2275, 2423, 4002 ' GETSTYLEBITS, GETWRAPMODE, GETSCROLLWIDTH, GETSELECTIONMODE, GETLEXER
                    Return If(Kept.ContainsKey(Msg - 1), Kept(Msg - 1), 0)
                Case 4011 ' GETSTYLEBITSNEEDED
                    Return If(Kept.ContainsKey(4001) AndAlso (Kept(4001) = 4 Or Kept(4001) = 69), 7, 5)
                Case Else
                    ' Any other message does nothing but store its wParam, and returns 0. The
                    ' getters above return that stored value by looking up their own number less
                    ' one, so SETWRAPMODE's value comes back from GETWRAPMODE. lParam is lost, so
                    ' a setter such as SETMARGINSENSITIVEN keeps only the margin number. The real
                    ' window acts on all of these.
                    Kept(Msg) = w
            End Select
            Return 0
        End Function

#End Region

#Region "Drawing"

        Private Sub ApplyFont()
            Dim Points As Single = Math.Max(4, FontSize + Zoom)
            EditorFont = New Font(FontName, Points)
            If EditorFont.Name <> FontName Then EditorFont = New Font(FontFamily.GenericMonospace, Points)
            CharWidth = TextRenderer.MeasureText(New String("M"c, 20), EditorFont, Size.Empty, TextFormatFlags.NoPadding).Width / 20.0F
            LineHeight = EditorFont.Height
            Font = EditorFont
            Invalidate()
        End Sub

        Private ReadOnly Property TextLeft As Integer
            Get
                Return MarginWidths(0) + MarginWidths(1) + MarginWidths(2) + 2
            End Get
        End Property

        Private Sub ScrollTo(ByVal Line As Integer)
            FirstLine = Math.Max(0, Math.Min(Line, LineCount() - 1))
            Invalidate()
        End Sub

        Private Sub ShowCaret()
            Dim Line As Integer = LineFromPosition(Caret)
            ' A caret moved into a contracted block opens it, as the real window does.
            While VisibleLine(Line, 0) <> Line
                Doc.Contracted.Remove(VisibleLine(Line, 0))
            End While
            Dim Visible As Integer = Math.Max(1, ClientSize.Height \ LineHeight)
            If Line < FirstLine Then ScrollTo(Line)
            If Line > VisibleLine(FirstLine, Visible - 1) Then ScrollTo(VisibleLine(Line, 1 - Visible))
            Dim x As Integer = CInt(Column(Caret) * CharWidth)
            Dim Room As Integer = Math.Max(CInt(CharWidth), ClientSize.Width - TextLeft - CInt(CharWidth))
            If x < XOffset Then XOffset = x
            If x > XOffset + Room Then XOffset = x - Room
            Invalidate()
        End Sub

        Private Function Expand(ByVal Text As String) As String
            Dim Result As New StringBuilder()
            For Each c As Char In Text
                If c = vbTab Then Result.Append(" "c, TabWidth - Result.Length Mod TabWidth) Else Result.Append(c)
            Next
            Return Result.ToString()
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            ' As in the real window, SCN_UPDATEUI comes with the next paint, after the messages
            ' that changed the text, the selection or the view.
            If UiPending Then
                UiPending = False
                Notify(SCN_UPDATEUI)
            End If
            Dim g As Graphics = e.Graphics
            g.Clear(BackColor)
            Dim Starts As List(Of Integer) = LineStarts()
            Dim Left As Integer = TextLeft
            Dim Visible As List(Of Integer) = VisibleLines()
            Dim Levels() As Integer = FoldLevels()
            Dim First As Integer = Visible.IndexOf(VisibleLine(FirstLine, 0))
            For Row As Integer = 0 To ClientSize.Height \ LineHeight
                If First + Row >= Visible.Count Then Exit For
                Dim Line As Integer = Visible(First + Row)
                Dim y As Integer = Row * LineHeight
                Dim Start As Integer = Starts(Line), Finish As Integer = LineEnd(Line)
                g.SetClip(New Rectangle(Left, y, ClientSize.Width - Left, LineHeight))
                If SelStart < SelEnd AndAlso SelStart <= Finish AndAlso SelEnd > Start Then
                    Dim x1 As Single = Left - XOffset + Column(Math.Max(SelStart, Start)) * CharWidth
                    Dim x2 As Single = Left - XOffset + Column(Math.Min(SelEnd, Finish)) * CharWidth + If(SelEnd > Finish, CharWidth, 0)
                    g.FillRectangle(SystemBrushes.Highlight, x1, y, x2 - x1, LineHeight)
                End If
                TextRenderer.DrawText(g, Expand(Doc.Text.Substring(Start, Finish - Start)), EditorFont, New Point(Left - XOffset, y), ForeColor, TextFormatFlags.NoPadding Or TextFormatFlags.NoPrefix)
                g.ResetClip()
                If MarginWidths(0) > 0 Then
                    g.FillRectangle(SystemBrushes.Control, 0, y, MarginWidths(0), LineHeight)
                    TextRenderer.DrawText(g, CStr(Line + 1), EditorFont, New Rectangle(0, y, MarginWidths(0) - 2, LineHeight), Color.Gray, TextFormatFlags.Right Or TextFormatFlags.NoPadding)
                End If
                If Line < Doc.Markers.Count AndAlso Doc.Markers(Line) <> 0 And MarginWidths(1) > 0 Then
                    g.FillEllipse(Brushes.SteelBlue, MarginWidths(0) + 3, y + 3, Math.Min(MarginWidths(1), LineHeight) - 6, LineHeight - 6)
                End If
                If (Levels(Line) And &H2000) <> 0 And MarginWidths(2) > 0 Then
                    Dim Box As New Rectangle(MarginWidths(0) + MarginWidths(1) + 2, y + (LineHeight - 9) \ 2, 8, 8)
                    g.DrawRectangle(Pens.Gray, Box)
                    g.DrawLine(Pens.Black, Box.Left + 2, Box.Top + 4, Box.Right - 2, Box.Top + 4)
                    If Doc.Contracted.Contains(Line) Then
                        g.DrawLine(Pens.Black, Box.Left + 4, Box.Top + 2, Box.Left + 4, Box.Bottom - 2)
                        g.DrawLine(Pens.Gray, Left, y + LineHeight - 1, ClientSize.Width, y + LineHeight - 1)
                    End If
                End If
                If Line = LineFromPosition(Caret) And Focused Then
                    Dim x As Single = Left - XOffset + Column(Caret) * CharWidth
                    If x >= Left Then g.FillRectangle(Brushes.Black, x, y, 2, LineHeight)
                End If
            Next
        End Sub

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
            MyBase.OnLostFocus(e)
            Invalidate()
        End Sub

#End Region

#Region "Auto-completion list and call tip"

        Private ReadOnly AutoList As New ListBox With {.Visible = False, .TabStop = False, .IntegralHeight = False}
        Private ReadOnly CallTip As New Label With {.Visible = False, .BorderStyle = BorderStyle.FixedSingle, .BackColor = Color.LightYellow, .ForeColor = Color.Black}
        Private AutoSeparator As Char = " "c
        Private AutoStart, CallTipStart As Integer

        ''' <summary>The point below the character at Position.</summary>
        Private Function PointBelow(ByVal Position As Integer) As Point
            Dim Visible As List(Of Integer) = VisibleLines()
            Dim Row As Integer = Visible.IndexOf(VisibleLine(LineFromPosition(Position), 0)) - Visible.IndexOf(VisibleLine(FirstLine, 0))
            Return New Point(TextLeft - XOffset + CInt(Column(Position) * CharWidth), (Row + 1) * LineHeight)
        End Function

        ''' <summary>AUTOCSHOW: the list, split on the separator, under the Entered characters before the caret.</summary>
        Private Sub ShowList(ByVal Entered As Integer, ByVal List As String)
            AutoList.Items.Clear()
            AutoList.Items.AddRange(List.Split(New Char() {AutoSeparator}, StringSplitOptions.RemoveEmptyEntries))
            If AutoList.Items.Count = 0 Then Return
            AutoStart = Math.Max(0, Caret - Entered)
            AutoList.Font = EditorFont
            AutoList.Bounds = New Rectangle(PointBelow(AutoStart), New Size(240, Math.Min(8, AutoList.Items.Count) * AutoList.ItemHeight + 4))
            AutoList.Visible = True
            FilterList()
        End Sub

        ''' <summary>Selects the first item that starts with what was typed since the list opened; with none the list closes.</summary>
        Private Sub FilterList()
            Dim Typed As String = Doc.Text.Substring(AutoStart, Caret - AutoStart)
            Dim Comparison As StringComparison = If(Kept.ContainsKey(2115) AndAlso Kept(2115) <> 0, StringComparison.OrdinalIgnoreCase, StringComparison.Ordinal)
            For i As Integer = 0 To AutoList.Items.Count - 1
                If CStr(AutoList.Items(i)).StartsWith(Typed, Comparison) Then
                    AutoList.SelectedIndex = i
                    Return
                End If
            Next
            AutoList.Visible = False
        End Sub

        ''' <summary>AUTOCCOMPLETE: the chosen item takes the place of what was typed since the list opened.</summary>
        Private Sub CompleteList()
            If Not AutoList.Visible Then Return
            AutoList.Visible = False
            If AutoList.SelectedItem Is Nothing Then Return
            SetSelection(AutoStart, Caret, False)
            ReplaceSelection(CStr(AutoList.SelectedItem))
        End Sub

        Private Sub CompleteFromClick()
            BeginOperation()
            Try
                CompleteList()
            Finally
                EndOperation()
            End Try
            Focus()
        End Sub

        ''' <summary>CALLTIPSHOW: Text under Position until the caret leaves the line or goes back before where it was.</summary>
        Private Sub ShowTip(ByVal Position As Integer, ByVal Text As String)
            CallTip.Font = EditorFont
            CallTip.Text = Text
            CallTip.Bounds = New Rectangle(PointBelow(Clamp(Position)), TextRenderer.MeasureText(Text, EditorFont) + New Size(6, 4))
            CallTipStart = Caret
            CallTip.Visible = True
        End Sub

#End Region

#Region "Keyboard and mouse"

        Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Left, Keys.Right, Keys.Up, Keys.Down, Keys.Tab, Keys.Enter, Keys.Home, Keys.End, Keys.PageUp, Keys.PageDown
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Private Sub MoveCaret(ByVal Position As Integer, ByVal Extend As Boolean)
            SetSelection(If(Extend, SelAnchor, Position), Position)
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled Then Return
            BeginOperation()
            Try
                Dim Line As Integer = LineFromPosition(Caret)
                Dim Col As Integer = Column(Caret)
                Dim Page As Integer = Math.Max(1, ClientSize.Height \ LineHeight - 1)
                e.Handled = True
                If e.KeyCode = Keys.Escape And (AutoList.Visible Or CallTip.Visible) Then
                    AutoList.Visible = False
                    CallTip.Visible = False
                    Return
                End If
                If AutoList.Visible Then
                    Select Case e.KeyCode
                        Case Keys.Up, Keys.Down
                            AutoList.SelectedIndex = Math.Max(0, Math.Min(AutoList.Items.Count - 1, AutoList.SelectedIndex + If(e.KeyCode = Keys.Up, -1, 1)))
                            Return
                        Case Keys.Enter, Keys.Tab
                            SkipReturn = e.KeyCode = Keys.Enter
                            CompleteList()
                            Return
                    End Select
                End If
                Select Case e.KeyCode
                    Case Keys.Left
                        MoveCaret(If(SelStart <> SelEnd And Not e.Shift, SelStart, Math.Max(0, Caret - If(Caret >= 2 AndAlso Doc.Text.Substring(Caret - 2, 2) = vbCrLf, 2, 1))), e.Shift)
                    Case Keys.Right
                        MoveCaret(If(SelStart <> SelEnd And Not e.Shift, SelEnd, Math.Min(Length, Caret + If(Caret + 2 <= Length AndAlso Doc.Text.Substring(Caret, 2) = vbCrLf, 2, 1))), e.Shift)
                    Case Keys.Up : If Line > 0 Then MoveCaret(FindColumn(VisibleLine(Line, -1), Col), e.Shift)
                    Case Keys.Down : If Line + 1 < LineCount() Then MoveCaret(FindColumn(VisibleLine(Line, 1), Col), e.Shift)
                    Case Keys.PageUp : MoveCaret(FindColumn(VisibleLine(Line, -Page), Col), e.Shift)
                    Case Keys.PageDown : MoveCaret(FindColumn(VisibleLine(Line, Page), Col), e.Shift)
                    Case Keys.Home : MoveCaret(If(e.Control, 0, PositionFromLine(Line)), e.Shift)
                    Case Keys.End : MoveCaret(If(e.Control, Length, LineEnd(Line)), e.Shift)
                    Case Keys.Delete
                        If e.Shift Then
                            Perform(2177, 0, IntPtr.Zero)
                        Else
                            Perform(2180, 0, IntPtr.Zero)
                        End If
                    Case Keys.Back
                        If SelStart = SelEnd And Caret > 0 Then SetSelection(Caret, Caret - If(Caret >= 2 AndAlso Doc.Text.Substring(Caret - 2, 2) = vbCrLf, 2, 1), False)
                        ReplaceSelection("")
                        If AutoList.Visible And Caret >= AutoStart Then FilterList()
                    Case Keys.Tab : Indent(e.Shift)
                    Case Keys.A : If e.Control Then SetSelection(0, Length, False) Else e.Handled = False
                    Case Keys.C : If e.Control Then CopyText(SelectedText()) Else e.Handled = False
                    Case Keys.X : If e.Control Then Perform(2177, 0, IntPtr.Zero) Else e.Handled = False
                    Case Keys.V : If e.Control Then Paste() Else e.Handled = False
                    Case Keys.Z : If e.Control Then Perform(2176, 0, IntPtr.Zero) Else e.Handled = False
                    Case Keys.Y : If e.Control Then Perform(2011, 0, IntPtr.Zero) Else e.Handled = False
                    Case Keys.Insert
                        If e.Shift Then Paste() Else If e.Control Then CopyText(SelectedText())
                    Case Else
                        e.Handled = False
                End Select
            Finally
                EndOperation()
            End Try
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled Then Return
            Dim c As Char = e.KeyChar
            ' The character of an Enter that chose from the list is not typed. Keys are not
            ' suppressed at KeyDown: the characters SendKeys delivers under Mono come after all of
            ' its key downs.
            If c = vbCr And SkipReturn Then
                SkipReturn = False
                Return
            End If
            If c <> vbCr And c <> vbLf And (AscW(c) < 32 Or AscW(c) = 127) Then Return
            e.Handled = True
            BeginOperation()
            Try
                If c = vbCr Or c = vbLf Then
                    ' Enter always inserts CR LF. An EOL mode set by message is only kept, whereas
                    ' the real window inserts the line end of its EOL mode.
                    ReplaceSelection(vbCrLf, True)
                    Notify(SCN_CHARADDED, Caret, 13)
                    Notify(SCN_CHARADDED, Caret, 10)
                Else
                    ReplaceSelection(c, True)
                    If AutoList.Visible Then FilterList()
                    Notify(SCN_CHARADDED, Caret, AscW(c))
                End If
            Finally
                EndOperation()
            End Try
        End Sub

        Private Function PositionFromPoint(ByVal p As Point) As Integer
            Dim Line As Integer = VisibleLine(FirstLine, Math.Max(0, p.Y \ LineHeight))
            Return FindColumn(Line, CInt(Math.Round((p.X - TextLeft + XOffset) / CharWidth)))
        End Function

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Focus()
            AutoList.Visible = False
            CallTip.Visible = False
            BeginOperation()
            Try
                Dim Position As Integer = PositionFromPoint(e.Location)
                If e.X < TextLeft - 2 Then
                    Dim Margin As Integer = If(e.X < MarginWidths(0), 0, If(e.X < MarginWidths(0) + MarginWidths(1), 1, 2))
                    ' A click in margin 1 or 2 always sends SCN_MARGINCLICK, and a click in margin
                    ' 0 never does. The real window sends it only for margins made sensitive, and
                    ' otherwise selects the line. Here a click in margin 0 changes neither the
                    ' caret nor the selection.
                    If Margin > 0 Then Notify(SCN_MARGINCLICK, PositionFromLine(LineFromPosition(Position)), 0, 0, 0, 0, Margin)
                    Return
                End If
                If e.Button <> MouseButtons.Left Then
                    If Position < SelStart Or Position > SelEnd Then SetSelection(Position, Position)
                    Return
                End If
                MoveCaret(Position, (ModifierKeys And Keys.Shift) <> 0)
                Dragging = True
            Finally
                EndOperation()
            End Try
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If Not Dragging Then Return
            BeginOperation()
            Try
                MoveCaret(PositionFromPoint(e.Location), True)
            Finally
                EndOperation()
            End Try
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            Dragging = False
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            If e.X < TextLeft - 2 Then Return
            BeginOperation()
            Try
                Dim Start As Integer = PositionFromPoint(e.Location), Finish As Integer = Start
                While Start > 0 AndAlso (Char.IsLetterOrDigit(Doc.Text(Start - 1)) Or Doc.Text(Start - 1) = "_"c)
                    Start -= 1
                End While
                While Finish < Length AndAlso (Char.IsLetterOrDigit(Doc.Text(Finish)) Or Doc.Text(Finish) = "_"c)
                    Finish += 1
                End While
                SetSelection(Start, Finish)
                Dragging = False
                Notify(SCN_DOUBLECLICK, Start)
            Finally
                EndOperation()
            End Try
        End Sub

        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            BeginOperation()
            Try
                ScrollTo(VisibleLine(FirstLine, -e.Delta \ 40))
                UiPending = True
            Finally
                EndOperation()
            End Try
        End Sub

#End Region

    End Class
End Namespace
