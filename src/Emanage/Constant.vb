Namespace Emanage
''' <summary>
''' The handle of the editor window and the values of the Scintilla messages, notifications and
''' flags that Form1 sends and reads (Scintilla's documented values).
''' </summary>
Public Module Constant
    ''' <summary>
    ''' Holds the editor window's handle, and it stays IntPtr.Zero until assigned. Every editor call
    ''' in Form1 passes it to SendMessage, and the documents of different tabs are swapped into this
    ''' one window by pointer, as DragDrop does.
    ''' </summary>
    Public sci As IntPtr

    ''' <summary>
    ''' These are bit flags combined with Or for SCI_SETSEARCHFLAGS, so whole word with match case
    ''' gives 2 Or 4 = 6. They affect later SCI_SEARCHINTARGET calls.
    ''' </summary>
    Public Const SCFIND_WHOLEWORD As Integer = 2
    Public Const SCFIND_MATCHCASE As Integer = 4
    Public Const SCFIND_REGEXP As Integer = &H200000
    Public Const SCFIND_POSIX As Integer = &H400000

    Public Const SCI_GETCURRENTPOS As Integer = 2008
    Public Const SCI_GETANCHOR As Integer = 2009
    Public Const SCI_REDO As Integer = 2011
    Public Const SCI_SETSAVEPOINT As Integer = 2014
    Public Const SCI_CANREDO As Integer = 2016
    Public Const SCI_SETVIEWWS As Integer = 2021
    Public Const SCI_GOTOLINE As Integer = 2024
    Public Const SCI_GOTOPOS As Integer = 2025
    Public Const SCI_SETANCHOR As Integer = 2026
    ''' <summary>
    ''' Marker messages take a marker number, and SCI_MARKERGET returns a line's markers as a bit
    ''' mask with one bit per marker number.
    ''' </summary>
    Public Const SCI_MARKERDEFINE As Integer = 2040
    Public Const SCI_MARKERSETFORE As Integer = 2041
    Public Const SCI_MARKERSETBACK As Integer = 2042
    Public Const SCI_MARKERADD As Integer = 2043
    Public Const SCI_MARKERDELETE As Integer = 2044
    Public Const SCI_MARKERDELETEALL As Integer = 2045
    Public Const SCI_MARKERGET As Integer = 2046
    Public Const SCI_STYLESETFORE As Integer = 2051
    Public Const SCI_STYLESETBACK As Integer = 2052
    Public Const SCI_STYLESETBOLD As Integer = 2053
    Public Const SCI_STYLESETSIZE As Integer = 2055
    Public Const SCI_STYLESETFONT As Integer = 2056
    Public Const SCI_SETSELFORE As Integer = 2067
    Public Const SCI_SETSELBACK As Integer = 2068
    Public Const SCI_SETCARETFORE As Integer = 2069
    Public Const SCI_BEGINUNDOACTION As Integer = 2078
    Public Const SCI_ENDUNDOACTION As Integer = 2079
    Public Const SCI_AUTOCSHOW As Integer = 2100
    Public Const SCI_AUTOCACTIVE As Integer = 2102
    Public Const SCI_AUTOCCOMPLETE As Integer = 2104
    Public Const SCI_AUTOCSETSEPARATOR As Integer = 2106
    Public Const SCI_AUTOCSETIGNORECASE As Integer = 2115
    Public Const SCI_SETLINEINDENTATION As Integer = 2126
    Public Const SCI_GETLINEINDENTPOSITION As Integer = 2128
    Public Const SCI_GETCOLUMN As Integer = 2129
    Public Const SCI_SETINDENTATIONGUIDES As Integer = 2132
    Public Const SCI_SETHIGHLIGHTGUIDE As Integer = 2134
    Public Const SCI_SETCURRENTPOS As Integer = 2141
    Public Const SCI_GETSELECTIONSTART As Integer = 2143
    Public Const SCI_GETSELECTIONEND As Integer = 2145
    Public Const SCI_GETFIRSTVISIBLELINE As Integer = 2152
    Public Const SCI_GETLINECOUNT As Integer = 2154
    ''' <summary>
    ''' GetSelText sends this twice: first with no buffer to learn the size, then with a buffer of
    ''' that size to copy the text.
    ''' </summary>
    Public Const SCI_SETSEL As Integer = 2160
    Public Const SCI_GETSELTEXT As Integer = 2161
    Public Const SCI_LINEFROMPOSITION As Integer = 2166
    Public Const SCI_POSITIONFROMLINE As Integer = 2167
    Public Const SCI_LINESCROLL As Integer = 2168
    Public Const SCI_REPLACESEL As Integer = 2170
    Public Const SCI_CANPASTE As Integer = 2173
    Public Const SCI_CANUNDO As Integer = 2174
    Public Const SCI_EMPTYUNDOBUFFER As Integer = 2175
    Public Const SCI_UNDO As Integer = 2176
    Public Const SCI_CUT As Integer = 2177
    Public Const SCI_COPY As Integer = 2178
    Public Const SCI_PASTE As Integer = 2179
    Public Const SCI_SETTEXT As Integer = 2181
    Public Const SCI_GETTEXTLENGTH As Integer = 2183
    ''' <summary>
    ''' Target start and end bound SCI_SEARCHINTARGET, which returns the match position or -1 and
    ''' moves the target onto the match, so SCI_REPLACETARGET then replaces exactly that range.
    ''' </summary>
    Public Const SCI_SETTARGETSTART As Integer = 2190
    Public Const SCI_GETTARGETSTART As Integer = 2191
    Public Const SCI_SETTARGETEND As Integer = 2192
    Public Const SCI_GETTARGETEND As Integer = 2193
    Public Const SCI_REPLACETARGET As Integer = 2194
    Public Const SCI_REPLACETARGETRE As Integer = 2195
    Public Const SCI_SEARCHINTARGET As Integer = 2197
    Public Const SCI_SETSEARCHFLAGS As Integer = 2198
    Public Const SCI_CALLTIPSHOW As Integer = 2200
    Public Const SCI_CALLTIPSETBACK As Integer = 2205
    Public Const SCI_CALLTIPSETFORE As Integer = 2206
    Public Const SCI_GETFOLDLEVEL As Integer = 2223
    Public Const SCI_GETFOLDEXPANDED As Integer = 2230
    Public Const SCI_TOGGLEFOLD As Integer = 2231
    Public Const SCI_SETFOLDFLAGS As Integer = 2233
    Public Const SCI_SETMARGINTYPEN As Integer = 2240
    Public Const SCI_SETMARGINWIDTHN As Integer = 2242
    Public Const SCI_SETMARGINMASKN As Integer = 2244
    Public Const SCI_SETWRAPMODE As Integer = 2268
    Public Const SCI_GETLINEENDPOSITION As Integer = 2136
    Public Const SCI_SETSCROLLWIDTH As Integer = 2274
    ''' <summary>
    ''' SCI_TEXTWIDTH returns the pixel width of a string drawn in a given style. MarginWidth pins
    ''' the string with VarPtr to pass its address.
    ''' </summary>
    Public Const SCI_TEXTWIDTH As Integer = 2276
    Public Const SCI_TARGETFROMSELECTION As Integer = 2287
    Public Const SCI_CANCEL As Integer = 2325
    Public Const SCI_ZOOMIN As Integer = 2333
    Public Const SCI_ZOOMOUT As Integer = 2334
    Public Const SCI_LINECUT As Integer = 2337
    Public Const SCI_LINEDELETE As Integer = 2338
    Public Const SCI_BRACEHIGHLIGHT As Integer = 2351
    ''' <summary>
    ''' SCI_BRACEMATCH returns -1 when the character at the position is no brace or has no partner,
    ''' which is why Brace tests for a result of at least 0.
    ''' </summary>
    Public Const SCI_BRACEMATCH As Integer = 2353
    Public Const SCI_GETDOCPOINTER As Integer = 2357
    Public Const SCI_SETDOCPOINTER As Integer = 2358
    Public Const SCI_LINESONSCREEN As Integer = 2370
    Public Const SCI_SETZOOM As Integer = 2373
    Public Const SCI_CREATEDOCUMENT As Integer = 2375
    Public Const SCI_ADDREFDOCUMENT As Integer = 2376
    Public Const SCI_SETFOCUS As Integer = 2380
    Public Const SCI_SETXOFFSET As Integer = 2397
    Public Const SCI_SETSELECTIONMODE As Integer = 2422
    Public Const SCI_LINECOPY As Integer = 2455
    Public Const SCI_FINDCOLUMN As Integer = 2456
    Public Const SCI_INDICATORCLEARRANGE As Integer = 2505
    Public Const SCI_SETLEXER As Integer = 4001
    Public Const SCI_SETPROPERTY As Integer = 4004
    Public Const SCI_SETKEYWORDS As Integer = 4005

    ''' <summary>
    ''' Notification codes arrive in NotifyHeader.code of a WM_NOTIFY message, a number space
    ''' separate from the SCI_ messages, so SCN_MODIFIED and SCI_GETCURRENTPOS both being 2008
    ''' causes no clash.
    ''' </summary>
    Public Const SCN_CHARADDED As Integer = 2001
    ''' <summary>
    ''' Scintilla raises these when the document returns to, or moves away from, the point last
    ''' marked with SCI_SETSAVEPOINT.
    ''' </summary>
    Public Const SCN_SAVEPOINTREACHED As Integer = 2002
    Public Const SCN_SAVEPOINTLEFT As Integer = 2003
    Public Const SCN_DOUBLECLICK As Integer = 2006
    Public Const SCN_UPDATEUI As Integer = 2007
    Public Const SCN_MODIFIED As Integer = 2008
    Public Const SCN_MARGINCLICK As Integer = 2010

    ''' <summary>
    ''' These predefined style numbers are distinct from the lexer's own styles, and they take the
    ''' same SCI_STYLESET messages.
    ''' </summary>
    Public Const STYLE_DEFAULT As Integer = 32
    Public Const STYLE_LINENUMBER As Integer = 33
    Public Const STYLE_BRACELIGHT As Integer = 34
    Public Const STYLE_BRACEBAD As Integer = 35

    ''' <summary>
    ''' This margin type is passed with SCI_SETMARGINTYPEN; MarginWidth sizes margin 0 with
    ''' SCI_SETMARGINWIDTHN.
    ''' </summary>
    Public Const SC_MARGIN_NUMBER As Integer = 1
    ''' <summary>
    ''' As an Integer this literal is negative, -33554432, but only the bit pattern matters. It
    ''' covers bits 25 to 31, the markers kept for folding, so a margin given this mask shows fold
    ''' markers.
    ''' </summary>
    Public Const SC_MASK_FOLDERS As Integer = &HFE000000
    Public Const SC_FOLDFLAG_LINEAFTER_CONTRACTED As Integer = 16

    ''' <summary>
    ''' These lexer ids are passed to SCI_SETLEXER, and SCI_SETKEYWORDS then fills that lexer's
    ''' keyword sets by index.
    ''' </summary>
    Public Const SCLEX_HTML As Integer = 4
    Public Const SCLEX_PHPSCRIPT As Integer = 69

    Public Const WM_NOTIFY As Integer = &H4E

    ''' <summary>
    ''' Three window style bits are Or'ed into one value: &amp;H40000000 Or &amp;H10000000 Or
    ''' &amp;H10000 = &amp;H50010000.
    ''' </summary>
    Public Const WS_CHILD_VISIBLE_TABSTOP As Integer = &H40000000 Or &H10000000 Or &H10000
End Module

''' <summary>
''' The header of a WM_NOTIFY message.
''' </summary>
<Runtime.InteropServices.StructLayout(Runtime.InteropServices.LayoutKind.Sequential)> _
Public Structure NotifyHeader
    Public hwndFrom As IntPtr
    ''' <summary>
    ''' idFrom is pointer-sized in the Win32 header, so IntPtr keeps later fields at the right
    ''' offsets on both 32-bit and 64-bit.
    ''' </summary>
    Public idFrom As IntPtr
    Public code As Integer
End Structure

''' <summary>
''' What the editor sends its parent with WM_NOTIFY, laid out as Scintilla declares it.
''' </summary>
<Runtime.InteropServices.StructLayout(Runtime.InteropServices.LayoutKind.Sequential)> _
Public Structure SCNotification
    ''' <summary>
    ''' The notification is read by field offset, so each field's order and width must match the
    ''' Scintilla library's declaration. Adding, dropping or resizing one shifts all later fields.
    ''' </summary>
    Public nmhdr As NotifyHeader
    Public position As Integer
    ''' <summary>
    ''' Which fields hold data depends on nmhdr.code: ch is the typed character for SCN_CHARADDED,
    ''' and margin names the clicked margin for SCN_MARGINCLICK.
    ''' </summary>
    Public ch As Integer
    Public modifiers As Integer
    ''' <summary>
    ''' For SCN_MODIFIED, this is a bit mask of change kinds, and linesAdded is negative when lines
    ''' are removed.
    ''' </summary>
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
End Namespace
