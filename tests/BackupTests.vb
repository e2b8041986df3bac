Imports System.IO
Imports System.Xml

''' <summary>
''' Backup writes the settings to an XML file and Restore reads such a file back.
''' </summary>
Public Class BackupTests
    Inherits PageTest

    ''' <summary>
    ''' A new GUID in each name gives every test instance its own file in the temporary folder, and
    ''' Dispose deletes it afterwards.
    ''' </summary>
    Private ReadOnly m_file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".xml")

    Private Sub ClickOnSettingsTab(ByVal name As String)
        ' Selects the tab at index 1 before clicking, so the named backup or restore button can be
        ' clicked.
        Find(Of TabControl)(Page, "tabControl1").SelectedIndex = 1
        Click(name)
    End Sub

    Private Sub Restore(ByVal xml As String)
        ' Wraps the given fragment in the QuickTextHotkeysSettings root, so each test writes only
        ' the child elements.
        File.WriteAllText(m_file, "<?xml version=""1.0""?>" & vbCrLf & "<QuickTextHotkeysSettings>" & xml & "</QuickTextHotkeysSettings>")
        ' The answer to the open-file dialog is arranged before the click, because the click is
        ' what shows that dialog.
        ChooseFileWhenShown("Choose the Quick Text Hotkeys backup file", m_file, "Open")
        ClickOnSettingsTab("cmdRestore")
    End Sub

    <Fact>
    Public Sub BackupWritesTheSettingsAndEveryEntry()
        ' The assertions below expect these two entries under the keystrokes F5 and F6.
        LayEntries("Greeting", "Signature")
        Store("TextToInsert1", "Dear Sir," & vbCrLf & "Thanks")
        Store("EditHotKeyKeystroke", "Alt-F8")
        ShowPage()
        ChooseFileWhenShown("Choose where to save the backup file", m_file, "Save")
        ClickOnSettingsTab("cmdBackup")
        Dim backup As New XmlDocument
        backup.Load(m_file)
        ' Reads the text of one element path under the root; a missing element would fail with a
        ' null reference rather than a plain mismatch.
        Dim read As Func(Of String, String) = Function(xpath) backup.SelectSingleNode("/QuickTextHotkeysSettings/" & xpath).InnerText
        Assert.Equal({"4.1", "1", "0", "Alt-F8", "MM/dd/yyyy", "h:mm tt", "2"},
                     {"FileVersion", "EnableInspectorButton", "EnableEditHotkey", "EditHotKeyKeystroke", "DateFormat", "TimeFormat", "HotkeyCount"}.Select(read))
        ' Compared in order, so the backup must write Hotkey1's seven children in exactly this
        ' sequence; the line break stored in the text comes out as "&CrLf;".
        Assert.Equal({"F5", "Greeting", "Dear Sir,&CrLf;Thanks", "", "", "Current Position", ""},
                     backup.SelectSingleNode("//Hotkeys/Hotkey1").ChildNodes.Cast(Of XmlNode)().Select(Function(n) n.InnerText))
        Assert.Equal({"F6", "Signature"}, {read("Hotkeys/Hotkey2/HotkeyKeystroke"), read("Hotkeys/Hotkey2/Title")})
        ' Backing up also records the folder of the chosen file in SaveAsMRUPath.
        Assert.Equal(Path.GetDirectoryName(m_file), Setting("SaveAsMRUPath"))
    End Sub

    <Fact>
    Public Sub RestorePutsTheFilesSettingsAndEntriesBack()
        LayEntries("Old")
        Store("ToolbarButtonWanted2", "True")
        ShowPage()
        ' Arranges for OK to be pressed in the window titled Quick Text Hotkeys, which the restore
        ' is expected to show.
        PressWhenShown("Quick Text Hotkeys", "OK", 2)
        Restore("<FileVersion>4.1</FileVersion><EnableInspectorButton>0</EnableInspectorButton><EnableEditHotkey>1</EnableEditHotkey>" &
                "<EditHotKeyKeystroke>Alt-F8</EditHotKeyKeystroke><DateFormat>d/M/yy</DateFormat><TimeFormat>HH:mm</TimeFormat><HotkeyCount>2</HotkeyCount><Hotkeys>" & vbCrLf &
                "<Hotkey1><HotkeyKeystroke>Ctrl-F2</HotkeyKeystroke><Title><![CDATA[Hello]]></Title><TextToInsert><![CDATA[Line 1&CrLf;Line 2]]></TextToInsert>" &
                "<RTFToInsert><![CDATA[]]></RTFToInsert><FontFamily></FontFamily><PlacementWanted>Subject</PlacementWanted><ToolbarButtonWanted>True</ToolbarButtonWanted></Hotkey1>" & vbCrLf &
                "<Hotkey2><HotkeyKeystroke>F3</HotkeyKeystroke><Title><![CDATA[Bye]]></Title><TextToInsert><![CDATA[See you]]></TextToInsert>" &
                "<RTFToInsert><![CDATA[]]></RTFToInsert><FontFamily>Arial</FontFamily><PlacementWanted>Top Of Body</PlacementWanted></Hotkey2></Hotkeys>")
        Assert.Equal({"0", "1", "Alt-F8", "d/M/yy", "HH:mm", "2"},
                     {Setting("EnableInspectorButton"), Setting("EnableEditHotkey"), Setting("EditHotKeyKeystroke"), Setting("DateFormat"), Setting("TimeFormat"), Setting("HotkeyCount")})
        ' The empty FontFamily in the file is expected to be kept as "Clear", and "&CrLf;" to
        ' become a real line break again.
        Assert.Equal({"Ctrl-F2", "Hello", "Line 1" & vbCrLf & "Line 2", "", "Clear", "Subject", "True"},
                     {"HotkeyKeystroke1", "Title1", "TextToInsert1", "RTFToInsert1", "FontFamily1", "PlacementWanted1", "ToolbarButtonWanted1"}.Select(AddressOf Setting))
        ' Hotkey2 has no ToolbarButtonWanted element, and its setting is expected to read True,
        ' the value stored before the page was shown.
        Assert.Equal({"F3", "Bye", "See you", "Arial", "Top Of Body", "True"},
                     {Setting("HotkeyKeystroke2"), Setting("Title2"), Setting("TextToInsert2"), Setting("FontFamily2"), Setting("PlacementWanted2"), Setting("ToolbarButtonWanted2")})
    End Sub

    <Fact>
    Public Sub RestoreRebuildsTheKeystrokesOfAnOldBackupWithoutAVersion()
        LaySettings()
        ShowPage()
        PressWhenShown("Quick Text Hotkeys", "OK", 2)
        ' A file without FileVersion keeps each keystroke as a mods and value pair. The expected
        ' keystroke strings below are the restored result.
        Restore("<EnableInspectorButton>1</EnableInspectorButton><EnableEditHotkey>1</EnableEditHotkey><EditHotKeyMods>6</EditHotKeyMods>" &
                "<EditHotKeyValue>119</EditHotKeyValue><DateFormat>d/M/yy</DateFormat><TimeFormat>HH:mm</TimeFormat><HotkeyCount>1</HotkeyCount><Hotkeys>" &
                "<Hotkey1><HotkeyValue>113</HotkeyValue><HotkeyMods>3</HotkeyMods><Title><![CDATA[Hello]]></Title><TextToInsert><![CDATA[Line 1&CrLf;Line 2]]></TextToInsert></Hotkey1></Hotkeys>")
        Assert.Equal({"Ctrl-Shift-F8", "d/M/yy", "Alt-Ctrl-F2", "Hello", "Line 1" & vbCrLf & "Line 2"},
                     {"EditHotKeyKeystroke", "DateFormat", "HotkeyKeystroke1", "Title1", "TextToInsert1"}.Select(AddressOf Setting))
    End Sub

    <Fact>
    Public Sub ARestoreFileWithoutEnableInspectorButtonIsReportedAndChangesNothing()
        ' Known values are laid down first, so the last assertion can show that the rejected file
        ' left them unchanged.
        LaySettings("DateFormat", "M/d/yy", "EnableEditHotkey", "0")
        ShowPage()
        Dim reports As Integer = 0
        ' Counts each report. It also arranges OK for any later window under the same title, which
        ' is answered but not counted, and then closes this report.
        WhenShown("QuickTextHotkeys.ReadSettingsFromXML", Sub(f)
                                                               reports += 1
                                                               PressWhenShown("QuickTextHotkeys.ReadSettingsFromXML", "OK")
                                                               Press(f, "OK")
                                                           End Sub)
        Restore("<FileVersion>4.1</FileVersion><EnableEditHotkey>1</EnableEditHotkey><DateFormat>d/M/yy</DateFormat>")
        ' Exactly one report is expected for the file that lacks EnableInspectorButton.
        Assert.Equal(1, reports)
        Assert.Equal({"M/d/yy", "0"}, {Setting("DateFormat"), Setting("EnableEditHotkey")})
    End Sub

    Public Overrides Sub Dispose()
        ' Removes the temporary file before the base class cleans up.
        File.Delete(m_file)
        MyBase.Dispose()
    End Sub
End Class
