Imports ElnetoInterfaceEngine
Imports HookLibrary

Public Class PageTests
    Inherits PageTest

    <Fact>
    Public Sub OpeningThePageSeedsAFirstRunAndShowsStoredEntries()
        ' With no arguments, LaySettings only clears the section. Setting returns "(none)" for
        ' missing names, so the "0", "0" and "False" below prove the page wrote them on opening.
        LaySettings()
        ShowPage()
        Assert.Equal({"0", "0", "False"}, {Setting("HotkeyCount"), Setting("HotkeyAvailable"), Setting("Debug")})
        Assert.Equal("Active Hotkeys: 0", Find(Of Label)(Page, "lblActiveHotKeys").Text)
        Assert.Equal("Configure Hotkeys", Find(Of TabControl)(Page, "tabControl1").TabPages(0).Text)
        Assert.Equal("Invoking the Editor", Find(Of GroupBox)(Page, "frmInvokingTheEditor").Text)
        Assert.Empty(GridEntries())
        Assert.False(Find(Of Button)(Page, "cmdEdit").Enabled)
        Assert.False(Find(Of Button)(Page, "cmdDelete").Enabled)
    End Sub

    <Fact>
    Public Sub TwoStoredEntriesShowInTheGridAndTheCount()
        LayEntries("Greeting", "Signature")
        ShowPage()
        ' With none stored, each laid entry shows placement "Current Position" and toolbar button
        ' "False".
        Assert.Equal({"F5|Greeting|Current Position|False|Text of Greeting", "F6|Signature|Current Position|False|Text of Signature"}, GridEntries())
        Assert.Equal("Active Hotkeys: 2", Find(Of Label)(Page, "lblActiveHotKeys").Text)
        Assert.True(Find(Of Button)(Page, "cmdEdit").Enabled)
    End Sub
    <Fact>
    Public Sub ChoosingTheEditorHotkeyShowsItAndMarksThePageDirty()
        LaySettings()
        ShowPage()
        ' Apply first so the page starts clean before the hotkey is chosen.
        Page.Apply()
        Find(Of TabControl)(Page, "tabControl1").SelectedIndex = 1
        Dim changesBefore As Integer = Host.StatusChanges
        ' NextKeystroke is still Nothing here, so the chooser returns Cancel and the page stays
        ' clean.
        Click("cmdChooseHotkeys")
        Assert.False(Page.Dirty)
        Host.NextKeystroke = New KeyStroke With {.Ctrl = True, .Shift = True, .KeyCode = Keys.F9}
        Click("cmdChooseHotkeys")
        ' The text box shows the chosen keystroke with plus signs, "Ctrl+Shift+F9".
        Assert.Equal("Ctrl+Shift+F9", Find(Of TextBox)(Page, "txtHotKey").Text)
        Assert.True(Page.Dirty)
        ' Across both clicks, only the accepted choice raised a status change.
        Assert.Equal(changesBefore + 1, Host.StatusChanges)
    End Sub

    <Fact>
    Public Sub ApplySavesTheSettingsAndTellsTheModuleOnlyOfChanges()
        ' The stored order "Shift-Ctrl-F5" is displayed as "Ctrl+Shift+F5" and is rewritten on the
        ' next Apply as "Ctrl-Shift-F5".
        LaySettings("EnableEditHotkey", "0", "EditHotKeyKeystroke", "Shift-Ctrl-F5", "EnableInspectorButton", "1")
        ShowPage()
        Assert.Equal("Ctrl+Shift+F5", Find(Of TextBox)(Page, "txtHotKey").Text)
        Page.Apply()
        ' An Apply with nothing changed sends no message to the module.
        Assert.Empty(Host.engine.Messages)
        Assert.False(Page.Dirty)

        Find(Of CheckBox)(Page, "chkEnableHotkey").Checked = True
        Find(Of ComboBox)(Page, "cboDateFormat").Text = "dd/MM/yyyy"
        Find(Of ComboBox)(Page, "cboTimeFormat").Text = "HH:mm"
        Page.Apply()
        ' The hotkey change and the two format changes together yield exactly one RefreshHotkey
        ' message.
        Assert.Equal({"QuickTextHotkeys: RefreshHotkey"}, Host.engine.Messages)
        Assert.Equal({"1", "Ctrl-Shift-F5", "Ctrl-Shift-F5", "dd/MM/yyyy", "HH:mm"},
                     {Setting("EnableEditHotkey"), Setting("EditHotKeyKeystroke"), Setting("OldValueKeystroke"), Setting("DateFormat"), Setting("TimeFormat")})

        ' The list is cleared so the next assertion sees only the next Apply's messages.
        Host.engine.Messages.Clear()
        Find(Of CheckBox)(Page, "chkEnableInspectorButton").Checked = False
        Page.Apply()
        ' A change to the Inspector button alone yields only RefreshInspectorButton.
        Assert.Equal({"QuickTextHotkeys: RefreshInspectorButton"}, Host.engine.Messages)
        Assert.Equal("0", Setting("EnableInspectorButton"))
    End Sub

    <Fact>
    Public Sub EnabledSwitchesTheControlsUnlessUIEnabledIsStored()
        LayEntries("A")
        ShowPage()
        ' Enabled is set through the module interface, as the host would set it.
        Dim pageApi As IModulePropAPI = Page
        pageApi.Enabled = False
        ' The Add button's parent container carries the enabled state.
        Assert.False(Find(Of Button)(Page, "cmdAdd").Parent.Enabled)
        pageApi.Enabled = True
        Assert.True(Find(Of Button)(Page, "cmdAdd").Parent.Enabled)
        ' A stored "False" for UIEnabled keeps the controls disabled even when Enabled is set to
        ' True.
        Store("UIEnabled", "False")
        pageApi.Enabled = True
        Assert.False(Find(Of Button)(Page, "cmdAdd").Parent.Enabled)
    End Sub

    <Fact>
    Public Sub HotHelpGoesToTheHostOnceUntilItIsReset()
        LayEntries("A")
        ShowPage()
        ' This drops whatever help text was sent while the page was shown.
        Host.HotHelp.Clear()
        Dim grid As Control = Find(Of Control)(Page, "grdHotkeys")
        grid.Focus()
        Find(Of Control)(Page, "cmdAdd").Focus()
        ' Refocusing the grid sends nothing more, so grid help reaches the host once up to this
        ' point.
        grid.Focus()
        ' After the reset, the next grid focus sends the grid help again.
        Page.SendPropMessage("ResetHelpText", "")
        Find(Of Control)(Page, "cmdAdd").Focus()
        grid.Focus()
        ' The mouse move is raised directly because the display cannot send it. It adds the third
        ' expected help text.
        RaiseInput(Find(Of Control)(Page, "cmdChooseHotkeys"), "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 1, 1, 0))
        Dim gridHelp As String = "Each row is one entry: its hotkey, title, placement, toolbar button and text."
        Assert.Equal({gridHelp, gridHelp, "Chooses the hotkey that opens the editor."}, Host.HotHelp)
    End Sub
End Class
