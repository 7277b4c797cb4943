' Configures the editor window sci for the language of the current tab by sending it a long, fixed
' series of messages through the SendMessage and SendMessageString helpers. Highlight first works
' out a language, either the one passed in or one taken from the extension in the selected tab's
' title. It then settles on a font name, which it also keeps in EditorFontName for later calls.
' Next it sets the default font and size and resets every style from the default. Only after that
' does it apply line-number, selection, brace, marker, keyword and per-style colours for the
' chosen language, then lay out the margins and folding and choose the lexer: PHP script for PHP,
' HTML for everything else.
Option Compare Text
Imports System.Text

Namespace Emanage
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Language and FontName are both optional, and an empty string means work it out. Detection
    ''' only ever produces PHP, HTML or TXT, so the XML styling and the HTM spelling are reached
    ''' only when a caller passes them in.
    ''' </summary>
    Public Sub Highlight(Optional ByVal Language As String = "", Optional ByVal FontName As String = "")
        Dim fontBytes As Byte()
        ' Upper-casing the tab title first makes the EndsWith check ignore case, which Option
        ' Compare Text does not do for .NET string methods. Example: a tab titled "index.Php"
        ' becomes "INDEX.PHP" and picks PHP, "notes.htm" picks HTML, and "readme" falls through to
        ' TXT. If no tab is selected, SelectedTab is Nothing and reading its Text throws, so
        ' without a tab the caller has to pass Language.
        If Language = "" Then
            If TabControl1.SelectedTab.Text.ToUpper.EndsWith(".PHP") = True Then
                Language = "PHP"
            Else
                ' Both .HTML and .HTM titles map to the single name HTML, so later tests that also
                ' accept HTM only matter for an explicit argument.
                If TabControl1.SelectedTab.Text.ToUpper.EndsWith(".HTML") = True Or TabControl1.SelectedTab.Text.ToUpper.EndsWith(".HTM") = True Then
                    Language = "HTML"
                Else
                    Language = "TXT"
                End If
            End If
        End If
        SendMessage(sci, 2036, 4, 0)
        ' A font passed in is stored in EditorFontName before the fallbacks run, so it becomes the
        ' font for later calls made without one. Example: Highlight("", "F") stores F, and a later
        ' Highlight() reuses F. If neither an argument nor a stored name exists, Fixedsys is used
        ' and is not stored.
        If FontName <> "" Then
            EditorFontName = FontName
        End If
        If FontName = "" Then
            FontName = EditorFontName
        End If
        If FontName = "" Then
            FontName = "Fixedsys"
        End If
        ' The name is handed over as UTF-8 bytes ending in a NUL.
        fontBytes = Encoding.UTF8.GetBytes(FontName & vbNullChar)
        ' Font and size go on the default style before the reset below because the reset copies
        ' the default style into all the others. Set afterwards, they would change the default
        ' style alone.
        SendMessage(sci, SCI_STYLESETFONT, STYLE_DEFAULT, VarPtr(fontBytes))
        SendMessage(sci, SCI_STYLESETSIZE, STYLE_DEFAULT, 10)
        ' Clears all styles back to the default style, its font included, so colours set by an
        ' earlier call for another language do not leak into this one. Every per-style colour
        ' below must come after this line.
        SendMessage(sci, 2050, 0, 0)
        ' The line-number style is set only after the reset, since the reset would otherwise
        ' overwrite it with the default look. The byte array is rebuilt from the same FontName, so
        ' it holds the same NUL-ended name as before.
        fontBytes = Encoding.UTF8.GetBytes(FontName & vbNullChar)
        SendMessage(sci, SCI_STYLESETFONT, STYLE_LINENUMBER, VarPtr(fontBytes))
        SendMessage(sci, SCI_STYLESETSIZE, STYLE_LINENUMBER, 10)
        ' VB's RGB packs red + green*256 + blue*65536, the colour layout these messages take. Here
        ' RGB(137, 140, 149) = 137 + 35840 + 9764864 = 9800841, so line numbers are grey text on a
        ' lighter grey band.
        SendMessage(sci, SCI_STYLESETFORE, STYLE_LINENUMBER, RGB(137, 140, 149))
        SendMessage(sci, SCI_STYLESETBACK, STYLE_LINENUMBER, RGB(228, 228, 228))

        SendMessage(sci, 2080, 0, 7)
        SendMessage(sci, 2082, 0, RGB(0, 255, 0))
        SendMessage(sci, 2523, 0, 100)
        ' The 1 switches the custom selection colours on, giving black text on RGB(192, 192, 192)
        ' for any selection in every language.
        SendMessage(sci, SCI_SETSELFORE, 1, RGB(0, 0, 0))
        SendMessage(sci, SCI_SETSELBACK, 1, RGB(192, 192, 192))
        ' Option Compare Text makes this = test ignore case, so a caller passing "php" takes the
        ' same branch as "PHP". PHP braces get red on pale yellow, while the HTML branch and the
        ' fallback set the same black on white.
        If Language = "PHP" Then
            SendMessage(sci, SCI_STYLESETFORE, STYLE_BRACELIGHT, RGB(255, 0, 0))
            SendMessage(sci, SCI_STYLESETBACK, STYLE_BRACELIGHT, RGB(255, 255, 200))
        Else
            If Language = "HTML" Or Language = "HTM" Then
                SendMessage(sci, SCI_STYLESETFORE, STYLE_BRACELIGHT, RGB(0, 0, 0))
                SendMessage(sci, SCI_STYLESETBACK, STYLE_BRACELIGHT, RGB(255, 255, 255))
            Else
                SendMessage(sci, SCI_STYLESETFORE, STYLE_BRACELIGHT, RGB(0, 0, 0))
                SendMessage(sci, SCI_STYLESETBACK, STYLE_BRACELIGHT, RGB(255, 255, 255))
            End If
        End If

        SendMessage(sci, SCI_STYLESETFORE, STYLE_BRACEBAD, RGB(255, 255, 255))
        SendMessage(sci, SCI_STYLESETBACK, STYLE_BRACEBAD, RGB(255, 255, 255))

        ' Unlike the style messages, this call and SCI_SETCARETFORE below carry the colour in the
        ' third argument rather than the fourth.
        SendMessage(sci, 2098, RGB(245, 245, 245), 0)
        SendMessage(sci, 2096, -1, 0)
        SendMessage(sci, SCI_SETINDENTATIONGUIDES, 1, 0)
        ' Style 37 gets its background here, before any language block, so it is the same for
        ' every language.
        SendMessage(sci, SCI_STYLESETBACK, 37, RGB(250, 250, 250))

        ' Markers 0, 1 and 2 get green, blue and grey backgrounds for every language. Only marker
        ' 2 has its symbol redefined, on the next call.
        SendMessage(sci, SCI_MARKERSETBACK, 0, RGB(0, 150, 0))
        SendMessage(sci, SCI_MARKERSETBACK, 1, RGB(0, 0, 255))
        SendMessage(sci, SCI_MARKERSETBACK, 2, RGB(160, 160, 160))

        SendMessage(sci, SCI_MARKERDEFINE, 2, 2)

        SendMessage(sci, SCI_SETCARETFORE, RGB(0, 0, 0), 0)

        ' Trim writes back into PHPCommands itself, so the field loses leading and trailing spaces
        ' before it goes out as keyword set 4. This happens for every language, not only PHP.
        PHPCommands = Trim(PHPCommands)

        SendMessageString(sci, SCI_SETKEYWORDS, 4, PHPCommands)



        ' Reached for detected .html and .htm tabs or an explicit "HTM". Styles 0 to 11 are set,
        ' mostly black or blue on white, with style 3 red and style 9 orange.
        If Language.ToUpper = "HTML" Or Language.ToUpper = "HTM" Then
            SendMessage(sci, SCI_STYLESETFORE, 0, RGB(0, 0, 0))
            SendMessage(sci, SCI_STYLESETBACK, 0, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 1, RGB(0, 0, 255))
            SendMessage(sci, SCI_STYLESETBACK, 1, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 2, RGB(0, 0, 0))
            SendMessage(sci, SCI_STYLESETBACK, 2, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 3, RGB(255, 0, 0))
            SendMessage(sci, SCI_STYLESETBACK, 3, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 4, RGB(0, 0, 255))
            SendMessage(sci, SCI_STYLESETBACK, 4, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 5, RGB(0, 0, 255))
            SendMessage(sci, SCI_STYLESETBACK, 5, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 6, RGB(0, 0, 255))
            SendMessage(sci, SCI_STYLESETBACK, 6, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 7, RGB(0, 0, 255))
            SendMessage(sci, SCI_STYLESETBACK, 7, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 8, RGB(0, 0, 0))
            SendMessage(sci, SCI_STYLESETBACK, 8, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 9, RGB(255, 128, 0))
            SendMessage(sci, SCI_STYLESETBACK, 9, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 10, RGB(0, 0, 0))
            SendMessage(sci, SCI_STYLESETBACK, 10, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 11, RGB(0, 0, 0))
            SendMessage(sci, SCI_STYLESETBACK, 11, RGB(255, 255, 255))
        End If
        ' TXT also ends up on the HTML lexer, chosen at the end of the method. For that reason
        ' styles 0 to 11 are all set to black on white here, so text the lexer puts in those
        ' styles looks uniform.
        If Language.ToUpper = "TXT" Then
            SendMessage(sci, SCI_STYLESETFORE, 0, RGB(0, 0, 0))
            SendMessage(sci, SCI_STYLESETBACK, 0, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 1, RGB(0, 0, 0))
            SendMessage(sci, SCI_STYLESETBACK, 1, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 2, RGB(0, 0, 0))
            SendMessage(sci, SCI_STYLESETBACK, 2, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 3, RGB(0, 0, 0))
            SendMessage(sci, SCI_STYLESETBACK, 3, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 4, RGB(0, 0, 0))
            SendMessage(sci, SCI_STYLESETBACK, 4, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 5, RGB(0, 0, 0))
            SendMessage(sci, SCI_STYLESETBACK, 5, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 6, RGB(0, 0, 0))
            SendMessage(sci, SCI_STYLESETBACK, 6, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 7, RGB(0, 0, 0))
            SendMessage(sci, SCI_STYLESETBACK, 7, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 8, RGB(0, 0, 0))
            SendMessage(sci, SCI_STYLESETBACK, 8, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 9, RGB(0, 0, 0))
            SendMessage(sci, SCI_STYLESETBACK, 9, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 10, RGB(0, 0, 0))
            SendMessage(sci, SCI_STYLESETBACK, 10, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 11, RGB(0, 0, 0))
            SendMessage(sci, SCI_STYLESETBACK, 11, RGB(255, 255, 255))
        End If

        ' XML is reached only when a caller passes it, since detection never yields it. At the end
        ' it falls to the HTML lexer branch, and styles 0 to 11 are not set here, so they keep the
        ' look the reset copied from the default. Some entries pass a raw integer instead of an
        ' RGB call; it fills the same packed colour argument.
        If Language.ToUpper = "XML" Then
            SendMessage(sci, SCI_STYLESETFORE, 12, RGB(0, 0, 255))
            SendMessage(sci, SCI_STYLESETBACK, 12, RGB(255, 255, 255))
            SendMessage(sci, 2057, 12, 1)

            SendMessage(sci, SCI_STYLESETFORE, 13, RGB(0, 0, 255))
            SendMessage(sci, SCI_STYLESETBACK, 13, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 14, RGB(0, 255, 0))
            SendMessage(sci, SCI_STYLESETBACK, 14, RGB(255, 255, 255))


            SendMessage(sci, SCI_STYLESETFORE, 15, RGB(0, 255, 0))
            SendMessage(sci, SCI_STYLESETBACK, 15, RGB(255, 255, 255))
            SendMessage(sci, 2057, 15, 1)

            SendMessage(sci, SCI_STYLESETFORE, 16, RGB(0, 255, 0))
            SendMessage(sci, SCI_STYLESETBACK, 16, RGB(255, 255, 255))
            SendMessage(sci, 2057, 16, 1)

            SendMessage(sci, SCI_STYLESETFORE, 17, RGB(0, 255, 0))
            SendMessage(sci, SCI_STYLESETBACK, 17, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 18, RGB(255, 0, 0))
            SendMessage(sci, SCI_STYLESETBACK, 18, RGB(255, 255, 200))

            SendMessage(sci, SCI_STYLESETFORE, 19, RGB(0, 255, 0))
            SendMessage(sci, SCI_STYLESETBACK, 19, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 20, RGB(128, 164, 0))
            SendMessage(sci, SCI_STYLESETBACK, 20, RGB(255, 255, 255))
            SendMessage(sci, SCI_STYLESETFORE, 21, 10027110)
            SendMessage(sci, SCI_STYLESETBACK, 21, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 22, RGB(255, 255, 0))
            SendMessage(sci, SCI_STYLESETBACK, 22, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 23, RGB(255, 0, 255))
            SendMessage(sci, SCI_STYLESETBACK, 23, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 24, RGB(255, 255, 255))
            SendMessage(sci, SCI_STYLESETBACK, 24, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 25, RGB(255, 255, 0))
            SendMessage(sci, SCI_STYLESETBACK, 25, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 26, RGB(255, 0, 0))
            SendMessage(sci, SCI_STYLESETBACK, 26, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 27, RGB(255, 0, 0))
            SendMessage(sci, SCI_STYLESETBACK, 27, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 28, RGB(255, 0, 0))
            SendMessage(sci, SCI_STYLESETBACK, 28, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 29, RGB(255, 0, 255))
            SendMessage(sci, SCI_STYLESETBACK, 29, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 30, RGB(0, 0, 255))
            SendMessage(sci, SCI_STYLESETBACK, 30, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 31, 8421408)
            SendMessage(sci, SCI_STYLESETBACK, 31, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 40, 8421376)
            SendMessage(sci, SCI_STYLESETBACK, 40, RGB(255, 255, 255))
            SendMessage(sci, SCI_STYLESETFORE, 41, 0)
            SendMessage(sci, SCI_STYLESETBACK, 41, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 42, 2236962)
            SendMessage(sci, SCI_STYLESETBACK, 42, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 43, RGB(80, 80, 80))
            SendMessage(sci, SCI_STYLESETBACK, 43, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 44, 8421504)
            SendMessage(sci, SCI_STYLESETBACK, 44, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 45, 6316032)
            SendMessage(sci, SCI_STYLESETBACK, 45, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 46, 0)
            SendMessage(sci, SCI_STYLESETBACK, 46, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 47, 4176)
            SendMessage(sci, SCI_STYLESETBACK, 47, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 48, RGB(255, 0, 0))
            SendMessage(sci, SCI_STYLESETBACK, 48, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 49, RGB(255, 0, 0))
            SendMessage(sci, SCI_STYLESETBACK, 49, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 50, RGB(255, 0, 0))
            SendMessage(sci, SCI_STYLESETBACK, 50, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 51, RGB(255, 0, 0))
            SendMessage(sci, SCI_STYLESETBACK, 51, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 52, RGB(255, 0, 0))
            SendMessage(sci, SCI_STYLESETBACK, 52, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 55, 8421376)
            SendMessage(sci, SCI_STYLESETBACK, 55, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 56, 0)
            SendMessage(sci, SCI_STYLESETBACK, 56, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 57, 6316128)
            SendMessage(sci, SCI_STYLESETBACK, 57, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 58, 8421504)
            SendMessage(sci, SCI_STYLESETBACK, 58, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 59, 8421504)
            SendMessage(sci, SCI_STYLESETBACK, 59, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 60, 4227072)
            SendMessage(sci, SCI_STYLESETBACK, 60, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 61, 0)
            SendMessage(sci, SCI_STYLESETBACK, 61, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 62, RGB(255, 0, 0))
            SendMessage(sci, SCI_STYLESETBACK, 62, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 63, RGB(0, 255, 0))
            SendMessage(sci, SCI_STYLESETBACK, 63, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, SWP_SHOWWINDOW, RGB(0, 0, 255))
            SendMessage(sci, SCI_STYLESETBACK, SWP_SHOWWINDOW, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 65, RGB(0, 0, 255))
            SendMessage(sci, SCI_STYLESETBACK, 65, RGB(255, 255, 255))

            ' Styles 66 and 67 get only a black background, so their text colour stays whatever
            ' the reset gave them.
            SendMessage(sci, SCI_STYLESETBACK, 66, RGB(0, 0, 0))
            SendMessage(sci, 2057, 66, 1)

            SendMessage(sci, SCI_STYLESETBACK, 67, RGB(0, 0, 0))
            SendMessage(sci, 2057, 67, 1)

            SendMessage(sci, SCI_STYLESETFORE, 71, RGB(0, 255, 0))
            SendMessage(sci, SCI_STYLESETBACK, 71, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 72, RGB(128, 164, 0))
            SendMessage(sci, SCI_STYLESETBACK, 72, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 73, RGB(255, 255, 0))
            SendMessage(sci, SCI_STYLESETBACK, 73, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 74, RGB(255, 255, 0))
            SendMessage(sci, SCI_STYLESETBACK, 74, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 75, RGB(0, 255, 0))
            SendMessage(sci, SCI_STYLESETBACK, 75, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 76, 1060864)
            SendMessage(sci, SCI_STYLESETBACK, 76, RGB(255, 255, 255))
            SendMessage(sci, SCI_STYLESETFORE, 77, RGB(0, 255, 0))
            SendMessage(sci, SCI_STYLESETBACK, 77, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 81, 0)
            SendMessage(sci, SCI_STYLESETBACK, 81, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 82, 8421504)
            SendMessage(sci, SCI_STYLESETBACK, 82, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 83, 32896)
            SendMessage(sci, SCI_STYLESETBACK, 83, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 84, 32896)
            SendMessage(sci, SCI_STYLESETBACK, 84, RGB(255, 255, 255))
            ' Style 84 is the only style this method makes bold.
            SendMessage(sci, SCI_STYLESETBOLD, 84, 1)

            SendMessage(sci, SCI_STYLESETFORE, 85, RGB(255, 255, 255))
            SendMessage(sci, SCI_STYLESETBACK, 85, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 86, 1060864)
            SendMessage(sci, SCI_STYLESETBACK, 86, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 90, RGB(0, 255, 0))
            SendMessage(sci, SCI_STYLESETBACK, 90, RGB(255, 255, 255))
            SendMessage(sci, 2057, 90, 1)

            SendMessage(sci, SCI_STYLESETFORE, 91, RGB(0, 255, 0))
            SendMessage(sci, SCI_STYLESETBACK, 91, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 92, RGB(128, 164, 0))
            SendMessage(sci, SCI_STYLESETBACK, 92, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 93, RGB(0, 255, 0))
            SendMessage(sci, SCI_STYLESETBACK, 93, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 94, RGB(0, 255, 0))
            SendMessage(sci, SCI_STYLESETBACK, 94, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 95, RGB(0, 255, 0))
            SendMessage(sci, SCI_STYLESETBACK, 95, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 96, RGB(0, 255, 0))
            SendMessage(sci, SCI_STYLESETBACK, 96, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 97, RGB(0, 255, 0))
            SendMessage(sci, SCI_STYLESETBACK, 97, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 98, RGB(0, 255, 0))
            SendMessage(sci, SCI_STYLESETBACK, 98, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 99, RGB(0, 255, 0))
            SendMessage(sci, SCI_STYLESETBACK, 99, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 101, RGB(0, 255, 0))
            SendMessage(sci, SCI_STYLESETBACK, 101, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 102, RGB(0, 255, 0))
            SendMessage(sci, SCI_STYLESETBACK, 102, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 104, RGB(255, 0, 0))
            SendMessage(sci, SCI_STYLESETBACK, 104, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 105, RGB(0, 255, 0))
            SendMessage(sci, SCI_STYLESETBACK, 105, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 106, RGB(0, 255, 0))
            SendMessage(sci, SCI_STYLESETBACK, 106, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 107, RGB(128, 164, 0))
            SendMessage(sci, SCI_STYLESETBACK, 107, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 108, RGB(0, 255, 0))
            SendMessage(sci, SCI_STYLESETBACK, 108, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 109, RGB(0, 255, 0))
            SendMessage(sci, SCI_STYLESETBACK, 109, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 110, RGB(0, 255, 0))
            SendMessage(sci, SCI_STYLESETBACK, 110, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 111, RGB(255, 0, 0))
            SendMessage(sci, SCI_STYLESETBACK, 111, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 112, RGB(0, 255, 0))
            SendMessage(sci, SCI_STYLESETBACK, 112, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 113, RGB(0, 255, 0))
            SendMessage(sci, SCI_STYLESETBACK, 113, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 114, RGB(0, 255, 0))
            SendMessage(sci, SCI_STYLESETBACK, 114, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 115, RGB(0, 255, 0))
            SendMessage(sci, SCI_STYLESETBACK, 115, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 116, RGB(0, 255, 0))
            SendMessage(sci, SCI_STYLESETBACK, 116, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 117, RGB(0, 0, 255))
            SendMessage(sci, SCI_STYLESETBACK, 117, RGB(255, 255, 255))
        End If

        ' PHP repeats the XML block's red on pale yellow for style 18 and colours styles 118 to
        ' 127. Styles 0 to 11 are left as the reset made them, so PHP inherits the default look
        ' there.
        If Language.ToUpper = "PHP" Then 'Styling Color
            SendMessage(sci, SCI_STYLESETFORE, 18, RGB(255, 0, 0))
            SendMessage(sci, SCI_STYLESETBACK, 18, RGB(255, 255, 200))

            SendMessage(sci, SCI_STYLESETFORE, 118, RGB(0, 0, 0))
            SendMessage(sci, SCI_STYLESETBACK, 118, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 119, RGB(128, 128, 128))
            SendMessage(sci, SCI_STYLESETBACK, 119, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 120, RGB(128, 128, 128))
            SendMessage(sci, SCI_STYLESETBACK, 120, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 121, RGB(0, 0, 255))
            SendMessage(sci, SCI_STYLESETBACK, 121, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 122, RGB(255, 128, 0))
            SendMessage(sci, SCI_STYLESETBACK, 122, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 123, RGB(0, 0, 128))
            SendMessage(sci, SCI_STYLESETBACK, 123, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 124, RGB(255, 128, 0))
            SendMessage(sci, SCI_STYLESETBACK, 124, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 125, RGB(255, 128, 0))
            SendMessage(sci, SCI_STYLESETBACK, 125, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 126, RGB(0, 0, 128))
            SendMessage(sci, SCI_STYLESETBACK, 126, RGB(255, 255, 255))

            SendMessage(sci, SCI_STYLESETFORE, 127, RGB(0, 128, 255))
            SendMessage(sci, SCI_STYLESETBACK, 127, RGB(255, 255, 255))
        End If

        ' Coming after the reset, this sets the default style's size alone. The other styles
        ' already received 10 through the reset.
        SendMessage(sci, SCI_STYLESETSIZE, STYLE_DEFAULT, 10)
        ' Margin 0 shows line numbers 34 pixels wide, and margins 1 and 2 are 14 pixels each.
        ' Margin 2 takes only the folder markers allowed by SC_MASK_FOLDERS.
        SendMessage(sci, SCI_SETMARGINTYPEN, 0, SC_MARGIN_NUMBER)
        SendMessage(sci, SCI_SETMARGINMASKN, 2, SC_MASK_FOLDERS)
        SendMessage(sci, SCI_SETMARGINWIDTHN, 0, 34)
        SendMessage(sci, SCI_SETMARGINWIDTHN, 1, 14)
        SendMessage(sci, SCI_SETMARGINWIDTHN, 2, 14)
        SendMessage(sci, 2246, 1, 1)
        SendMessage(sci, 2246, 2, 1)

        ' SC_FOLDFLAG_LINEAFTER_CONTRACTED draws a line below each folded block.
        SendMessage(sci, SCI_SETFOLDFLAGS, SC_FOLDFLAG_LINEAFTER_CONTRACTED, 0)

        ' Choosing the lexer is the last step. PHP gets the PHP script lexer, and every other
        ' language, TXT and XML included, gets the HTML lexer. In each branch the value message
        ' 4011 returns under the new lexer goes straight into message 2090, so that pair must run
        ' after SCI_SETLEXER.
        If Language = "PHP" Then
            SendMessage(sci, SCI_SETLEXER, SCLEX_PHPSCRIPT, 0)
            Dim styleBits As Integer = SendMessage(sci, 4011, 0, 0)
            SendMessage(sci, 2090, styleBits, 0)
        Else
            If Language = "HTML" Or Language = "HTM" Then
                SendMessage(sci, SCI_SETLEXER, SCLEX_HTML, 0)
                Dim styleBits As Integer = SendMessage(sci, 4011, 0, 0)
                SendMessage(sci, 2090, styleBits, 0)
            Else
                SendMessage(sci, SCI_SETLEXER, SCLEX_HTML, 0)
                Dim styleBits As Integer = SendMessage(sci, 4011, 0, 0)
                SendMessage(sci, 2090, styleBits, 0)
            End If
        End If
    End Sub

End Class
End Namespace
