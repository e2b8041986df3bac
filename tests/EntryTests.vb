Imports HookLibrary

''' <summary>
''' Add, Edit and Delete, through the real "Configure a Hotkey" dialog.
''' </summary>
Public Class EntryTests
    Inherits PageTest

    <Fact>
    Public Sub AddStoresTheDialogsValuesAsTheNextEntry()
        LayEntries("Greeting")
        ShowPage()
        ' This is set before Choose Hotkey, so TestHost.ChooseHotkey returns Ok with Ctrl+F7.
        ' Leaving it Nothing would act like Escape and return Cancel.
        Host.NextKeystroke = New KeyStroke With {.Ctrl = True, .KeyCode = Keys.F7}
        WhenShown(DialogTitle, Sub(dialog)
                                   Find(Of TextBox)(dialog, "txtTitle").Text = "Thanks"
                                   Find(Of RichTextBox)(dialog, "rtfTextToInsert").Text = "Thank you."
                                   Find(Of RadioButton)(dialog, "optPlacementTopWanted").Checked = True
                                   Find(Of CheckBox)(dialog, "chkToolbarButtonWanted").Checked = True
                                   Press(dialog, "Choose Hotkey...")
                                   ' This is armed before the press because the "Hotkey Changed"
                                   ' box is modal and would otherwise block Press.
                                   PressWhenShown("Hotkey Changed", "OK")
                                   Press(dialog, "OK")
                               End Sub)
        Click("cmdAdd")
        ' With one laid entry, the new values land in slot 2. The keystroke is stored with a
        ' hyphen, as "Ctrl-F7".
        Assert.Equal({"2", "Thanks", "Thank you.", "Top Of Body", "True", "Ctrl-F7"},
                     {Setting("HotkeyCount"), Setting("Title2"), Setting("TextToInsert2"), Setting("PlacementWanted2"), Setting("ToolbarButtonWanted2"), Setting("HotkeyKeystroke2")})
        ' GridEntries is 0-based, so index 1 is the new second row.
        Assert.Equal("Ctrl-F7|Thanks|Top Of Body|True|Thank you.", GridEntries()(1))
        Assert.Equal("Active Hotkeys: 2", Find(Of Label)(Page, "lblActiveHotKeys").Text)
    End Sub

    <Fact>
    Public Sub EditOpensTheSelectedEntryAndChangesOnlyIt()
        LayEntries("A", "B", "C")
        ShowPage()
        ' Row 2 is entry B, whose laid hotkey is F6 (LayEntries gives F5, F6 and F7).
        SelectRow(2)
        Dim shownTitle As String = Nothing, shownHotkey As String = Nothing
        WhenShown(DialogTitle, Sub(dialog)
                                   shownTitle = Find(Of TextBox)(dialog, "txtTitle").Text
                                   shownHotkey = Find(Of Label)(dialog, "lblHotkey").Text
                                   Find(Of RichTextBox)(dialog, "rtfTextToInsert").Text = "New text"
                                   Press(dialog, "OK")
                               End Sub)
        Click("cmdEdit")
        Assert.Equal({"B", "F6"}, {shownTitle, shownHotkey})
        Assert.Equal({"Text of A", "New text", "Text of C"}, {Setting("TextToInsert1"), Setting("TextToInsert2"), Setting("TextToInsert3")})
        ' Only the second grid row is checked here; the settings above show that entries 1 and 3
        ' kept their text.
        Assert.Equal("F6|B|Current Position|False|New text", GridEntries()(1))
    End Sub

    ''' <summary>
    ''' Deleting row 2 moves C up into slot 2 with its hotkey F7. Deleting row 3 leaves B in slot 2
    ''' with F6.
    ''' </summary>
    <Theory>
    <InlineData(2, "A|C", "F7")>
    <InlineData(3, "A|B", "F6")>
    Public Sub DeleteMovesTheLaterEntriesUp(ByVal row As Integer, ByVal titlesLeft As String, ByVal secondHotkey As String)
        LayEntries("A", "B", "C")
        ShowPage()
        SelectRow(row)
        Click("cmdDelete")
        Assert.Equal({"2", titlesLeft, secondHotkey}, {Setting("HotkeyCount"), Setting("Title1") & "|" & Setting("Title2"), Setting("HotkeyKeystroke2")})
        Assert.Equal(2, GridEntries().Count)
        Assert.Equal("Active Hotkeys: 2", Find(Of Label)(Page, "lblActiveHotKeys").Text)
    End Sub

    <Fact>
    Public Sub DeletingTheOnlyEntryLeavesNoneToEditOrDelete()
        LayEntries("A")
        ShowPage()
        SelectRow(1)
        Click("cmdDelete")
        Assert.Equal("0", Setting("HotkeyCount"))
        Assert.Empty(GridEntries())
        ' With no rows left, Edit and Delete have nothing to act on and are disabled.
        Assert.False(Find(Of Button)(Page, "cmdEdit").Enabled)
        Assert.False(Find(Of Button)(Page, "cmdDelete").Enabled)
    End Sub
End Class
