''' <summary>
''' What the "Configure a Hotkey" dialog does with its text, its formatting and its refusals.
''' </summary>
Public Class DialogTests
    Inherits PageTest

    ''' <summary>
    ''' Searches the dialog's nested controls by name and returns the first match. If nothing has
    ''' that name, indexing the empty result throws.
    ''' </summary>
    Private Shared Function TextBox(ByVal dialog As Form) As RichTextBox
        Return Find(Of RichTextBox)(dialog, "rtfTextToInsert")
    End Function

    ''' <summary>
    ''' Clicks the toolbar item whose Text equals the caption exactly, including any ampersand, as
    ''' in "Cu&amp;t". First throws when no item matches, so a renamed button fails the test.
    ''' </summary>
    Private Shared Sub PressTool(ByVal dialog As Form, ByVal caption As String)
        Find(Of ToolStrip)(dialog, "C1ToolBar1").Items.Cast(Of ToolStripItem)().First(Function(i) i.Text = caption).PerformClick()
    End Sub

    ''' <summary>
    ''' Three ways to dismiss the dialog without OK are tried here: Cancel after Add, the close box
    ''' after Add, and Escape after Edit. Each one must leave the single laid entry and its settings
    ''' as they were.
    ''' </summary>
    <Fact>
    Public Sub CancelEscapeAndTheCloseBoxAddAndChangeNothing()
        LayEntries("A")
        ShowPage()
        ' The handler is registered before the click because Click blocks inside the modal dialog.
        ' The 50 ms timer then answers the dialog from within its modal loop.
        WhenShown(DialogTitle, Sub(dialog)
                                   TextBox(dialog).Text = "Dropped"
                                   Press(dialog, "Cancel")
                               End Sub)
        Click("cmdAdd")
        ' The window's close box closes it as a user would.
        WhenShown(DialogTitle, Sub(dialog) dialog.Close())
        Click("cmdAdd")
        ' SelectRow is 1-based, so Edit opens entry A.
        SelectRow(1)
        WhenShown(DialogTitle, Sub(dialog)
                                   TextBox(dialog).Text = "Dropped"
                                   ' Escape reaches the form's KeyPress through KeyPreview.
                                   RaiseInput(dialog, "OnKeyPress", New KeyPressEventArgs(ChrW(27)))
                               End Sub)
        Click("cmdEdit")
        ' Entry A is unchanged after all three dismissals: the count stays "1", and its title and
        ' text are the values LayEntries wrote.
        Assert.Equal({"1", "A", "Text of A"}, {Setting("HotkeyCount"), Setting("Title1"), Setting("TextToInsert1")})
        Assert.Single(GridEntries())
    End Sub

    <Fact>
    Public Sub StylesToggleOnTheSelectionAndTheirRtfIsStored()
        LayEntries("A")
        ShowPage()
        SelectRow(1)
        ' After each toolbar press, the selection's style is recorded and checked once the dialog
        ' has closed.
        Dim styles As New List(Of FontStyle)
        WhenShown(DialogTitle, Sub(dialog)
                                   Dim box As RichTextBox = TextBox(dialog)
                                   box.Text = "Hello world"
                                   ' This selects "Hello", the first five characters, so each
                                   ' style applies only to that word.
                                   box.Select(0, 5)
                                   ' Bold is pressed twice to show that it toggles: Bold, then
                                   ' Regular. Italic, Underline and Strike Out then accumulate,
                                   ' giving "Italic, Underline, Strikeout" at the end.
                                   For Each caption As String In {"Bold", "Bold", "Italic", "Underline", "Strike Out"}
                                       PressTool(dialog, caption)
                                       styles.Add(box.SelectionFont.Style)
                                   Next
                                   Press(dialog, "OK")
                               End Sub)
        Click("cmdEdit")
        ' FontStyle is a flags enum, so a combined value prints its names joined by ", ".
        Assert.Equal("Bold / Regular / Italic / Italic, Underline / Italic, Underline, Strikeout", String.Join(" / ", styles))
        Dim rtf As String = Setting("RTFToInsert1")
        ' The trailing space matches the italic control word itself, not some longer word that
        ' starts with \i.
        Assert.Contains("\i ", rtf)
        Assert.Contains("\ul", rtf)
        Assert.Contains("\strike", rtf)
        ' This is the contrast with the Adopt test, where the family becomes "Clear".
        Assert.NotEqual("Clear", Setting("FontFamily1"))
    End Sub

    <Fact>
    Public Sub AdoptStoresClearAndAnEmptyRtf()
        LayEntries("A")
        Store("FontFamily1", "DejaVu Sans")
        Store("RTFToInsert1", "{\rtf1 {\b Hello}}")
        ShowPage()
        SelectRow(1)
        WhenShown(DialogTitle, Sub(dialog)
                                   PressTool(dialog, "Adopt")
                                   Press(dialog, "OK")
                               End Sub)
        Click("cmdEdit")
        Assert.Equal({"Clear", "", "Hello"}, {Setting("FontFamily1"), Setting("RTFToInsert1"), Setting("TextToInsert1")})
    End Sub

    <Fact>
    Public Sub SelectAllCutCopyAndPasteActOnTheText()
        LayEntries("A")
        ShowPage()
        ' Three snapshots are taken: the selection after Select All, the text after Cut, and the
        ' text after copying "a" and pasting it at the end.
        Dim texts As New List(Of String)
        WhenShown(DialogTitle, Sub(dialog)
                                   Dim box As RichTextBox = TextBox(dialog)
                                   box.Text = "abc"
                                   ' The toolbar actions go through the system clipboard, which
                                   ' all tests share; test parallelization is disabled in the
                                   ' harness.
                                   PressTool(dialog, "Select All")
                                   texts.Add(box.SelectedText)
                                   PressTool(dialog, "Cu&t")
                                   texts.Add(box.Text)
                                   PressTool(dialog, "Paste")
                                   box.Select(0, 1)
                                   PressTool(dialog, "Copy")
                                   ' This puts an empty selection at offset 3, after "abc", so the
                                   ' paste appends and gives "abca".
                                   box.Select(3, 0)
                                   PressTool(dialog, "Paste")
                                   ' TrimEnd removes any trailing whitespace so that only the
                                   ' characters are compared.
                                   texts.Add(box.Text.TrimEnd())
                                   ' Cancel discards the scratch text, so nothing is stored.
                                   Press(dialog, "Cancel")
                               End Sub)
        Click("cmdAdd")
        Assert.Equal({"abc", "", "abca"}, texts)
    End Sub

    <Fact>
    Public Sub OkRefusesAnEmptyTextAndAnEmptyHotkey()
        LayEntries("A")
        ' An empty stored keystroke is what makes OK refuse the hotkey later.
        Store("HotkeyKeystroke1", "")
        ShowPage()
        SelectRow(1)
        ' Mono's KeysConverter refuses the empty keystroke, which the dialog's load reports.
        PressWhenShown("QuickTextHotkeys.frmManageKeys.FormLoad", "OK")
        Dim refusals As New List(Of String)
        ' Each call arms a one-shot watcher for the next "Quick Text Hotkeys" message box. The
        ' watcher records the reason and presses OK.
        Dim expectRefusal As Action(Of String) = Sub(reason) WhenShown("Quick Text Hotkeys", Sub(message)
                                                                                                  refusals.Add(reason)
                                                                                                  Press(message, "OK")
                                                                                              End Sub)
        WhenShown(DialogTitle, Sub(dialog)
                                   Dim box As RichTextBox = TextBox(dialog)
                                   box.Text = ""
                                   ' The watcher must be armed before OK is pressed, because the
                                   ' refusal box is modal and Press blocks until it is answered.
                                   expectRefusal("text")
                                   Press(dialog, "OK")
                                   ' With text present, the empty hotkey is the only refusal left.
                                   box.Text = "Some text"
                                   expectRefusal("hotkey")
                                   Press(dialog, "OK")
                                   ' This is checked after both refusals to show that neither one
                                   ' closed the dialog.
                                   refusals.Add(If(dialog.Visible, "still open", "closed"))
                                   Press(dialog, "Cancel")
                               End Sub)
        Click("cmdEdit")
        Assert.Equal({"text", "hotkey", "still open"}, refusals)
        ' Cancel after the refusals leaves the stored text untouched.
        Assert.Equal("Text of A", Setting("TextToInsert1"))
    End Sub

    <Fact>
    Public Sub AStoredFontColourAndRtfStylesComeBackIntoTheDialog()
        LayEntries("A")
        Store("FontFamily1", "DejaVu Sans")
        Store("FontSize1", "14")
        ' FontStyle Bold is 1 and Italic is 2, so "3" is expected back as Bold Or Italic.
        Store("FontStyle1", "3")
        Store("FontColor1", "#FF0000")
        ' Only "Under", the first five characters, is underlined. The selection below reads the
        ' style from that word.
        Store("RTFToInsert1", "{\rtf1 {\ul Under} line}")
        ShowPage()
        SelectRow(1)
        ' These values are captured inside the handler and checked after Click returns.
        Dim shownFont As Font = Nothing, shownColour As Color, wordStyle As FontStyle
        WhenShown(DialogTitle, Sub(dialog)
                                   shownFont = TextBox(dialog).Font
                                   shownColour = TextBox(dialog).ForeColor
                                   ' The stored RTF's own styles outlast the stored font.
                                   TextBox(dialog).Select(0, 5)
                                   wordStyle = TextBox(dialog).SelectionFont.Style
                                   Press(dialog, "Cancel")
                               End Sub)
        Click("cmdEdit")
        ' The stored size of "14" comes back as 14 points.
        Assert.Equal(14.0F, shownFont.SizeInPoints)
        Assert.Equal(FontStyle.Bold Or FontStyle.Italic, shownFont.Style)
        Assert.Equal(Color.FromArgb(255, 0, 0).ToArgb(), shownColour.ToArgb())
        Assert.True(wordStyle.HasFlag(FontStyle.Underline))
    End Sub
End Class
