Imports HookLibrary

Public Class PageTests
    Inherits PageTest

    <Fact>
    Public Sub OpeningThePageSeedsAFirstRunAndShowsStoredEntries()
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
        Assert.Equal({"F5|Greeting|Current Position|False|Text of Greeting", "F6|Signature|Current Position|False|Text of Signature"}, GridEntries())
        Assert.Equal("Active Hotkeys: 2", Find(Of Label)(Page, "lblActiveHotKeys").Text)
        Assert.True(Find(Of Button)(Page, "cmdEdit").Enabled)
    End Sub
End Class
