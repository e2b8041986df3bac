' Provides the settings page for the quick text hotkeys module, backed by the app's
' "QuickTextHotkeys" settings section. Each entry is stored as a set of numbered keys (Title1,
' TextToInsert1, and so on), and HotkeyCount says how many exist. Add and edit copy one entry
' through unnumbered staging keys that frmManageHotkeys reads and writes; delete shifts later
' slots down one place. The host drives the page through IModulePropAPI: SetHost, LoadValues,
' Dirty and Apply. The Load handler loads language and help text before values, and m_initializing
' keeps that loading from marking the page dirty. Backup writes all settings to an XML file built
' up in m_xmlContent, and restore parses such a file, in either the old or the new layout,
' straight back into the settings.
Imports ElnetoInterfaceEngine  ' reference to ElnetoInterfaceEngine.dll
Imports ElnetoShared
Imports ElnetoShared.CYSUtil

<System.Runtime.InteropServices.ProgId("UC1_NET.UC1")> _
Partial Public Class UC1
    Implements ElnetoInterfaceEngine.IModulePropAPI


    'local variable to keep the reference to the host application
    Private m_host As Object
    'local variable to hold the dirty state
    Private m_isDirty As Boolean
    'local variable to hold whether the control is initializing or not
    Private m_initializing As Boolean

    'local dictionary for the help file text
    Private m_helpTexts As Dictionary(Of String, String)
    'local dictionary for the language strings
    Private m_langStrings As Dictionary(Of String, String)

    'local variable for the last hothelp so no extra calls to host are made
    Private m_lastHotHelp As String
    'local variable for the error state so no extra calls to host are made
    Private m_errorState As String

    'local variable for the hotkey for invoking the editor
    Private m_editHotkey As HookLibrary.KeyStroke

    'local variable to hold the backup xml
    Private m_xmlContent As String

    'constants for internal use
    Private Const MOD_ALT As Integer = 1
    ''' <summary>
    ''' MOD_ALT, MOD_CONTROL and MOD_SHIFT are bit values summed into one modifier integer in
    ''' old-format backups, and ConvertToHotkey splits that integer apart again. For example, 3
    ''' means Ctrl plus Alt and 7 means all three modifiers.
    ''' </summary>
    Private Const MOD_CONTROL As Integer = 2
    Private Const MOD_SHIFT As Integer = 4
    ''' <summary>
    ''' These names serve both as value names in the settings section and as element names in the
    ''' backup XML. Renaming one therefore stops existing backup files from restoring that value.
    ''' </summary>
    Private Const m_prefEnableInspectorButton As String = "EnableInspectorButton"
    Private Const m_prefEnableEditHotkey As String = "EnableEditHotkey"
    Private Const m_prefEditHotkeyKeystroke As String = "EditHotKeyKeystroke"
    ''' <summary>
    ''' EditHotKeyValue and EditHotKeyMods are read only from old-format backups, which stored the
    ''' editor hotkey as two integers instead of one keystroke string.
    ''' </summary>
    Private Const m_prefEditHotkeyValue As String = "EditHotKeyValue"
    Private Const m_prefEditHotkeyMods As String = "EditHotKeyMods"
    Private Const m_prefDateFormat As String = "DateFormat"
    Private Const m_prefTimeFormat As String = "TimeFormat"
    ''' <summary>
    ''' Just before sending RefreshHotkey, Apply stores the editor keystroke that was in force
    ''' before the change under this name.
    ''' </summary>
    Private Const m_oldHotkeyKeystroke As String = "OldValueKeystroke"

    ' Constants for settings and for XML file entries (should be looked up in some resource file)
    Private Const m_prefTitle As String = "Title"
    ''' <summary>
    ''' Per-entry names. With a number appended, as in Title3, they hold entry 3. Bare, as in Title,
    ''' they are the staging values that cmdAdd_Click and cmdEdit_Click write before showing
    ''' frmManageHotkeys and read back after it closes.
    ''' </summary>
    Private Const m_prefTextToInsert As String = "TextToInsert"
    Private Const m_prefRTFToInsert As String = "RTFToInsert"
    Private Const m_prefPlacementWanted As String = "PlacementWanted"
    Private Const m_prefFontFamily As String = "FontFamily"
    Private Const m_prefFontSize As String = "FontSize"
    Private Const m_prefFontStyle As String = "FontStyle"
    Private Const m_prefFontColor As String = "FontColor"
    Private Const m_prefToolbarButtonWanted As String = "ToolbarButtonWanted"
    Private Const m_prefHotkeyKeystroke As String = "HotkeyKeystroke"
    ''' <summary>
    ''' HotkeyCount bounds every loop over entries. Numbered keys above it are ignored even when
    ''' they still exist in storage.
    ''' </summary>
    Private Const m_prefHotkeyCount As String = "HotkeyCount"
    Private Const m_prefHotkeyAvailable As String = "HotkeyAvailable"
    Private Const m_prefDebug As String = "Debug"

    ' Constants for messages:
    Private Const m_msgRefreshHotkey As String = "RefreshHotkey"
    ''' <summary>
    ''' Message names that Apply passes to engine.YSSendMessageToModule so the running module can
    ''' act on a changed setting.
    ''' </summary>
    Private Const m_msgRefreshInspectorButton As String = "RefreshInspectorButton"

    ' Constants for data grid
    Private Const m_txtId As String = "Id"
    Private Const m_txtHotkey As String = "Hotkey"
    Private Const m_txtTitle As String = "Title"
    ''' <summary>
    ''' Both strings are filled from the language table in SetControlsWithLocalStrings.
    ''' lblActiveHotKeys shows m_txtActiveHotkeys followed by the current entry count.
    ''' </summary>
    Private m_txtActiveHotkeys As String
    Private m_txtTextToInsert As String

    ''' <summary>
    ''' Marks the page as changed and tells the late-bound host through OnStatusChange, but not
    ''' while m_initializing is set during load. The error state is refreshed either way, so the
    ''' host's hot-help area is updated even during initialisation.
    ''' </summary>
    Private Sub SetDirty()
        On Error GoTo errHandler
        If Not m_initializing Then
            m_isDirty = True
            If m_host IsNot Nothing Then
                m_host.OnStatusChange()
            End If
        End If
        RefreshErrorState()
        Exit Sub
errHandler:
        YSUtil_MsgBox("Error occurred.  Reason: " & Err.Description, MsgBoxStyle.OkOnly, "QuickTextHotkeys.SetDirty")
    End Sub

    ''' <summary>
    ''' TextChanged and SelectedIndexChanged are both handled, so a typed format and a picked format
    ''' each mark the page dirty.
    ''' </summary>
    Private Sub cboDateFormat_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboDateFormat.TextChanged
        SetDirty()
    End Sub

    Private Sub cboDateFormat_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboDateFormat.SelectedIndexChanged
        SetDirty()
    End Sub

    Private Sub cboTimeFormat_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboTimeFormat.TextChanged
        SetDirty()
    End Sub

    Private Sub cboTimeFormat_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboTimeFormat.SelectedIndexChanged
        SetDirty()
    End Sub

    ''' <summary>
    ''' The check box value itself is read only in Apply; here the change is just recorded as dirty.
    ''' </summary>
    Private Sub chkEnableHotkey_CheckChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnableHotkey.CheckedChanged
        SetDirty()
    End Sub

    ''' <summary>
    ''' Runs on Enter, when the check box gets focus, and shows its hot help.
    ''' </summary>
    Private Sub chkEnableHotkey_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnableHotkey.Enter
        HandleMouseMove(chkEnableHotkey.Name)
    End Sub

    ''' <summary>
    ''' Wired to Click rather than a state-change event, so setting CheckState in code, as
    ''' LoadValues does, does not reach SetDirty through this handler.
    ''' </summary>
    Private Sub chkEnableInspectorButton_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnableInspectorButton.Click
        SetDirty()
    End Sub

    Private Sub chkEnableInspectorButton_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnableInspectorButton.Enter
        HandleMouseMove(chkEnableInspectorButton.Name)
    End Sub

    ' Allows user to add an entry by clicking on cmdAdd
    Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
        Dim numRows As Integer
        Dim oldValue As String
        Dim newEntryName As String

        On Error GoTo errHandler

        ' Empty default values to write to registry
        SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefTitle, "")
        SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefTextToInsert, "")
        ' The staging keystroke starts as F5, the same default FillGrid and cmdEdit_Click use when
        ' a numbered keystroke is missing.
        SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefHotkeyKeystroke, "F5")

        ' Causes the Add Hotkey window to show up
        Dim theWindow As New frmManageHotkeys
        ' The dialog receives the same late-bound host object this page was given by SetHost.
        theWindow.Host = m_host
        ' ShowDialog blocks until the dialog closes. Its results come back only through the
        ' staging settings, never through properties of the form object.
        theWindow.ShowDialog()

        ' Extracts value of 'title' from registry to see if user clicked 'cancel' or not
        newEntryName = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefTitle, "")

        ' Only a staging title of exactly "Cancel" counts as cancellation. Any other title, an
        ' empty one included, is stored as a new entry.
        If newEntryName <> "Cancel" Then

            ' Retrieves current number of hotkeys held in registry and then increments value by 1 (to account for user added value)
            numRows = CType(GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefHotkeyCount, "0"), Integer)
            ' The new entry takes the next free slot. With HotkeyCount 3 it is written as Title4,
            ' TextToInsert4 and so on, and the count becomes 4. A non-numeric stored count makes
            ' CType fail, and control jumps to errHandler before anything is copied.
            numRows = numRows + 1

            ' For each value retrieved and inserted by the user in the Add Hotkey window (plus defaults not inserted),
            ' retrieve and then move old value to the Registry path of where the newly added value now resides
            oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefTitle, "")
            SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefTitle & numRows, oldValue)

            oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefTextToInsert, "")
            SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefTextToInsert & numRows, oldValue)

            oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefRTFToInsert, "")
            SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefRTFToInsert & numRows, oldValue)

            oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefFontFamily, "")
            SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefFontFamily & numRows, oldValue)

            oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefFontSize, "")
            SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefFontSize & numRows, oldValue)

            oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefFontStyle, "")
            SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefFontStyle & numRows, oldValue)

            ' Missing staging values fall back to fixed defaults: Black for the colour, Current
            ' Position for placement and False for the toolbar button.
            oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefFontColor, "Black")
            SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefFontColor & numRows, oldValue)

            oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefPlacementWanted, "Current Position")
            SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefPlacementWanted & numRows, oldValue)

            oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefToolbarButtonWanted, "False")
            SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefToolbarButtonWanted & numRows, oldValue)

            oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefHotkeyKeystroke, "F5")
            ' The count is raised only after this last key of the slot is written. If an error
            ' occurs partway through, HotkeyCount keeps its old value and the partly written slot
            ' lies above it, unread.
            SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefHotkeyKeystroke & numRows, oldValue)

            ' Writes the new incremented value to the registry in 'numRows' value for all rows
            SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefHotkeyCount, CStr(numRows))

            ' Updates the caption of lblActiveHotKeys with the newly added hotkey's value so the user can see correct # of hotkeys
            lblActiveHotKeys.Text = m_txtActiveHotkeys & CStr(numRows)

            ' FillGrid rebuilds the grid entirely from settings, so the grid rows and the numbered
            ' keys stay in step.
            FillGrid()
        End If
        Exit Sub
errHandler:
        YSUtil_MsgBox("Error occurred.  Reason: " & Err.Description, MsgBoxStyle.OkOnly, "QuickTextHotkeys.cmdAdd_Click")
    End Sub

    ''' <summary>
    ''' Lets the host show its hotkey picker, seeded with the current editor keystroke. Only an Ok
    ''' result replaces m_editHotkey, updates the display text and marks the page dirty. The new
    ''' keystroke stays in memory until Apply saves it.
    ''' </summary>
    Private Sub cmdChooseHotkeys_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdChooseHotkeys.Click
        Dim res As MsgBoxResult
        Dim newHotkey As HookLibrary.KeyStroke = m_editHotkey
        ' The host's late-bound return value is cast to MsgBoxResult, so the host must report
        ' acceptance with the same value as MsgBoxResult.Ok.
        res = CType(m_host.ChooseHotkey("QuickTextHotkeys", newHotkey), MsgBoxResult)
        If res = MsgBoxResult.Ok Then
            m_editHotkey = newHotkey
            txtHotKey.Text = YSUtil_GetHotkeyDisplayText(newHotkey)
            SetDirty()
        End If
    End Sub

    ''' <summary>
    ''' Sends the button's hot help when the mouse moves over it. HandleMouseMove skips repeated
    ''' calls for the same control, so continuous movement costs one host call.
    ''' </summary>
    Private Sub cmdChooseHotkeys_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdChooseHotkeys.MouseMove
        HandleMouseMove(cmdChooseHotkeys.Name)
    End Sub

    ' Allows user to edit an entry by clicking on cmdEdit
    Private Sub cmdEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEdit.Click
        ' Edits the selected entry in three steps: copy its numbered keys to the staging keys,
        ' show frmManageHotkeys, then copy the staging keys back to the same number unless the
        ' title comes back as "Cancel".
        On Error GoTo errHandler

        ' Grid row 0 is the header and FillGrid adds entry n as row n, so the row index is the
        ' entry number; for example, row 2 edits Title2. A row of 0 or less means there is nothing
        ' to edit.
        Dim rowNum As Integer = grdHotkeys.Row
        Dim oldValue As String

        ' Validation to allow user to edit only if grdHotkeys contains >= 1 row
        If rowNum > 0 Then

            ' Copies the selected entry's values to the registry for the Edit Hotkey window
            oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefTitle & rowNum, "")
            SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefTitle, oldValue)

            oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefTextToInsert & rowNum, "")
            SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefTextToInsert, oldValue)

            oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefRTFToInsert & rowNum, "")
            SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefRTFToInsert, oldValue)

            oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefFontFamily & rowNum, "")
            SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefFontFamily, oldValue)

            oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefFontSize & rowNum, "")
            SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefFontSize, oldValue)

            oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefFontStyle & rowNum, "")
            SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefFontStyle, oldValue)

            oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefFontColor & rowNum, "")
            SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefFontColor, oldValue)

            ' These defaults match FillGrid's, so an entry missing these keys opens in the dialog
            ' with Current Position, False and F5.
            oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefPlacementWanted & rowNum, "Current Position")
            SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefPlacementWanted, oldValue)

            oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefToolbarButtonWanted & rowNum, "False")
            SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefToolbarButtonWanted, oldValue)

            oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefHotkeyKeystroke & rowNum, "F5")
            SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefHotkeyKeystroke, oldValue)

            ' Causes the Edit Hotkey window to show up
            Dim theWindow As New frmManageHotkeys
            theWindow.Host = m_host
            theWindow.ShowDialog()

            ' Extracts value of 'title' from registry to see if user clicked 'cancel' or not
            Dim newEntryName As String = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefTitle, "")

            ' On cancel the numbered keys stay untouched; the staging keys simply keep the values
            ' copied in above.
            If newEntryName <> "Cancel" Then

                ' For each value retrieved and inserted by the user in the Edit Hotkey window (plus defaults not inserted),
                ' rewrite the value retrieved from the newly added value (edited value) in the retrieved path
                oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefTitle, "")
                SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefTitle & rowNum, oldValue)

                oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefTextToInsert, "")
                SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefTextToInsert & rowNum, oldValue)

                oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefRTFToInsert, "")
                SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefRTFToInsert & rowNum, oldValue)

                oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefFontFamily, "")
                SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefFontFamily & rowNum, oldValue)

                oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefFontSize, "")
                SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefFontSize & rowNum, oldValue)

                oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefFontStyle, "")
                SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefFontStyle & rowNum, oldValue)

                oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefFontColor, "")
                SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefFontColor & rowNum, oldValue)

                oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefPlacementWanted, "Current Position")
                SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefPlacementWanted & rowNum, oldValue)

                oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefToolbarButtonWanted, "False")
                SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefToolbarButtonWanted & rowNum, oldValue)

                oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefHotkeyKeystroke, "F5")
                SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefHotkeyKeystroke & rowNum, oldValue)
                ' Redraws the grid from the rewritten numbered keys, so edited titles and
                ' keystrokes show at once.
                FillGrid()
            End If
        End If
        Exit Sub
errHandler:
        YSUtil_MsgBox("Error occurred.  Reason: " & Err.Description, MsgBoxStyle.OkOnly, "QuickTextHotkeys.cmdEdit_Click")
    End Sub

    ' Allows user to delete an entry
    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
        ' Removes the selected entry by copying every later slot down one place and lowering
        ' HotkeyCount by one, then refreshes the label and grid.
        Dim a As Integer
        On Error GoTo errHandler

        ' Retrieves current value of 'hotkeyCount' from registry
        Dim numHotkeys As Integer = CType(GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefHotkeyCount, "0"), Integer)
        Dim currentRow As Integer
        Dim oldValue As String
        ' RowSel is the selected grid row, which equals the entry number for the same reason as in
        ' cmdEdit_Click.
        WriteToLog("cmdDelete", "Looking for row " & grdHotkeys.RowSel & " of " & numHotkeys, False)

        ' Do for each value in 'hotkeyCount'
        For currentRow = numHotkeys To 1 Step -1

            WriteToLog("cmdDelete", "Looking at row " & currentRow & " of " & numHotkeys, False)

            ' If current value matches value in 'grdHotkeys.RowSel' then...
            If grdHotkeys.RowSel = currentRow Then
                ' Only the matching row is acted on. If RowSel matches no entry, such as header
                ' row 0, nothing moves and the unchanged count is saved again.
                oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefTitle & currentRow, "")
                WriteToLog("cmdDelete", "Selected row " & currentRow & ": " & oldValue, False)

                ' Do until the current value equals the value of 'hotkeyCount'...
                For a = currentRow To numHotkeys - 1

                    ' Move value in value to row above it i.e. if current value=3, then move contents in '4' to '3',
                    ' then moves contents in '5' to '4', etc. until reach the value in 'hotkeyCount'
                    oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefTitle & a + 1, "")
                    ' Example with 5 entries and row 3 selected: a runs from 3 to 4, copying slot
                    ' 4 into 3 and then slot 5 into 4. Slot 5's keys stay in storage but now sit
                    ' above the new count of 4, so nothing reads them.
                    SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefTitle & a, oldValue)

                    WriteToLog("cmdDelete", "Moving " & oldValue & " to row " & a, False)

                    oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefTextToInsert & a + 1, "")
                    SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefTextToInsert & a, oldValue)

                    oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefRTFToInsert & a + 1, "")
                    SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefRTFToInsert & a, oldValue)

                    oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefFontFamily & a + 1, "")
                    SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefFontFamily & a, oldValue)

                    oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefFontSize & a + 1, "")
                    SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefFontSize & a, oldValue)

                    oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefFontStyle & a + 1, "")
                    SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefFontStyle & a, oldValue)

                    oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefFontColor & a + 1, "")
                    SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefFontColor & a, oldValue)

                    oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefPlacementWanted & a + 1, "Current Position")
                    SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefPlacementWanted & a, oldValue)

                    oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefToolbarButtonWanted & a + 1, "False")
                    SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefToolbarButtonWanted & a, oldValue)

                    oldValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefHotkeyKeystroke & a + 1, "F5")
                    SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefHotkeyKeystroke & a, oldValue)
                Next

                ' Decrements the number of hotkeys
                numHotkeys = numHotkeys - 1
                ' Leaving the outer loop after the first match means each click removes a single
                ' entry. When the last entry is selected, the inner loop runs zero times and only
                ' the count drops.
                Exit For

            End If
        Next

        ' Saved on every path through the loop, including when no row matched.
        SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefHotkeyCount, CStr(numHotkeys))

        ' Updates the caption of lblActiveHotKeys with the new number of hotkeys so the user can see correct # of hotkeys
        lblActiveHotKeys.Text = m_txtActiveHotkeys & CStr(numHotkeys)

        FillGrid()

        Exit Sub
errHandler:
        YSUtil_MsgBox("Error occurred.  Reason: " & Err.Description, MsgBoxStyle.OkOnly, "QuickTextHotkeys.cmdDelete_Click")
    End Sub

    ''' <summary>
    ''' Runs on Load, and the order of steps matters. The language strings must exist before
    ''' LoadHelpText and SetControlsWithLocalStrings read them. SetControlsWithLocalStrings sets
    ''' m_txtActiveHotkeys, which LoadValues needs for the count label. LoadValues then replaces the
    ''' placeholder text in txtHotKey with the stored keystroke.
    ''' </summary>
    Private Sub UserControl_Show() Handles MyBase.Load
        ' While initializing, don't want to mark control as dirty because of initializing values
        m_initializing = True

        YSUtil_SetTheme(Me)

        'First set the text strings
        YSUtil_LoadLanguageStrings(m_langStrings, "QuickTextHotkeys")
        LoadHelpText()
        SetControlsWithLocalStrings()
        LoadValues()
        RefreshErrorState()

        ' The page is left reporting itself as dirty once loading ends, so Dirty returns True
        ' before any user edit.
        m_isDirty = True
        ' Cleared last so the change events raised while controls were filled above neither set
        ' m_isDirty nor called OnStatusChange.
        m_initializing = False
    End Sub

    ''' <summary>
    ''' Drops the help table and the host reference. It has no Handles clause, so it runs only when
    ''' something calls it.
    ''' </summary>
    Private Sub UserControl_Terminate()
        m_helpTexts = Nothing
        m_host = Nothing
    End Sub

    ' Sets the host for the module...referred to by 'Class Module'
    Public Sub SetHost(ByRef theHost As Object) Implements IModulePropAPI.SetHost
        ' Needs to be called before anything that reaches the host. SetDirty and HandleMouseMove
        ' skip host calls while m_host is Nothing, whereas Apply and cmdChooseHotkeys_Click call
        ' through it directly.
        m_host = theHost
    End Sub

    ' Returns 'dirty' state for module
    Public ReadOnly Property Dirty() As Boolean Implements IModulePropAPI.Dirty
        Get
            ' True after load and after any change, and False only after Apply completes.
            Return m_isDirty
        End Get
    End Property

    ' Sets 'enabled' state for module
    Public WriteOnly Property Enabled() As Boolean Implements IModulePropAPI.Enabled
        Set(ByVal Value As Boolean)
            ' A stored UIEnabled value overrides the value the host passes; the passed value is
            ' used only as the default when nothing is stored. For example, if the host passes
            ' True but UIEnabled holds False, every control is disabled.
            Dim isEnabled As Boolean = CBool(GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", "UIEnabled", CStr(Value)))

            ' Covers the page's own controls and their direct children only; controls nested more
            ' deeply keep their current state.
            For Each cont As Control In Me.Controls
                cont.Enabled = isEnabled
                If cont.Controls IsNot Nothing Then
                    For Each contt As Control In cont.Controls
                        contt.Enabled = isEnabled
                    Next
                End If
            Next

            ' Rows = 1 means only the header row remains, so with no entries Edit and Delete stay
            ' off even when enabling.
            If grdHotkeys.Rows = 1 Then
                cmdEdit.Enabled = False
                cmdDelete.Enabled = False
            End If
        End Set
    End Property

    ' Writes value to the Registry once user chooses 'OK' or 'Cancel
    Public Sub Apply() Implements IModulePropAPI.Apply
        ' Saves the page to settings and tells the module what changed. Each old value is read
        ' before it is overwritten, so the comparisons below see the previous state.
        Dim engine As IEngineAPI = m_host.engine

        ' Var to hold old value before comparison for sending hotkey message
        Dim oldInspectorButton As Integer
        Dim oldEditHotkeySetting As Integer
        Dim oldEditHotkeyValue As String

        ' Defaults mirror LoadValues: inspector button Checked and editor hotkey Unchecked when
        ' nothing is stored. CStr of a CheckState gives its number, so these are stored as "1" and
        ' "0".
        oldInspectorButton = CType(GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefEnableInspectorButton, CStr(CheckState.Checked)), Integer)
        SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefEnableInspectorButton, chkEnableInspectorButton.CheckState)
        oldEditHotkeySetting = CType(GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefEnableEditHotkey, CStr(CheckState.Unchecked)), Integer)
        ' The old keystroke has to be read here, before the save two lines below overwrites it.
        oldEditHotkeyValue = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefEditHotkeyKeystroke, "F5")
        SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefEnableEditHotkey, chkEnableHotkey.CheckState)
        SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefEditHotkeyKeystroke, m_editHotkey.ToString)

        ' Parsed back into a keystroke so that the comparison uses IsMatch on keystrokes rather
        ' than comparing text.
        Dim oldHotkey As HookLibrary.KeyStroke = MyGlobals.ConvertToKeystroke(oldEditHotkeyValue)

        ' If user's choice about the hotkey enable or key stroke changed, send a message
        If Not (oldEditHotkeySetting = chkEnableHotkey.CheckState) Or Not (m_editHotkey.IsMatch(oldHotkey)) Then
            ' Example: enable stays Checked but the key changes. The previously stored keystroke
            ' text is saved under OldValueKeystroke before RefreshHotkey is sent, so the receiver
            ' can read both the old and the new keystroke.
            SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_oldHotkeyKeystroke, oldEditHotkeyValue)
            engine.YSSendMessageToModule("QuickTextHotkeys", m_msgRefreshHotkey)
        End If

        ' Sends message telling module whether inspector button should display qth toolbar buttons or not
        If Not oldInspectorButton = chkEnableInspectorButton.CheckState Then
            ' Sent only when the inspector button check state differs from the stored one.
            engine.YSSendMessageToModule("QuickTextHotkeys", m_msgRefreshInspectorButton)
        End If
        engine = Nothing

        ' The formats are saved as the combo box text, so a typed format that is not in the list
        ' is kept exactly as typed.
        SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefDateFormat, cboDateFormat.Text)
        SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefTimeFormat, cboTimeFormat.Text)

        m_isDirty = False
    End Sub

    ' Loads the values stored in the registry into the edit control
    Public Sub LoadValues() Implements IModulePropAPI.LoadValues
        ' Fills the page from settings. Load calls it, and the host can call it through
        ' IModulePropAPI.
        On Error GoTo errHandler

        ' The -1 default marks a first run with no stored count. HotkeyAvailable, HotkeyCount and
        ' Debug are then created with 0, 0 and False.
        Dim numRows As Integer = CType(GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefHotkeyCount, "-1"), Integer)
        If numRows = -1 Then
            SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefHotkeyAvailable, CStr(0))
            SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefHotkeyCount, CStr(0))
            SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefDebug, "False")
            numRows = 0
        End If

        ' Appends the count to the localised prefix; with 3 entries the label reads the prefix
        ' followed by 3.
        lblActiveHotKeys.Text = m_txtActiveHotkeys & CStr(numRows)

        FillGrid()

        ' Retrieves the values for tabPage2 and puts into respective cboControls (See help file)
        chkEnableInspectorButton.CheckState = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefEnableInspectorButton, "1")
        ' CheckState is assigned the stored string through implicit conversion, so "1" gives
        ' Checked and "0" gives Unchecked. A non-numeric value jumps to errHandler.
        chkEnableHotkey.CheckState = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefEnableEditHotkey, "0")
        Dim hotkeyString As String = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefEditHotkeyKeystroke, "F5")
        ' The parsed keystroke is kept in m_editHotkey, which cmdChooseHotkeys_Click replaces and
        ' Apply saves.
        m_editHotkey = MyGlobals.ConvertToKeystroke(hotkeyString)
        txtHotKey.Text = YSUtil_GetHotkeyDisplayText(m_editHotkey)

        ' Various choices for the cboDateFormat control
        cboDateFormat.Items.Add("M/d/yy")
        ' These are .NET custom date format strings. The list only offers choices; the stored text
        ' is still shown through Text even when it is not in the list.
        cboDateFormat.Items.Add("d/M/yy")
        cboDateFormat.Items.Add("MM/dd/yy")
        cboDateFormat.Items.Add("dd/MM/yy")
        cboDateFormat.Items.Add("MMM dd, yyyy")
        cboDateFormat.Items.Add("dd MMM, yyyy")
        cboDateFormat.Items.Add("ddd, MMM dd, yyyy")
        cboDateFormat.Items.Add("ddd, dd MMM, yyyy")
        cboDateFormat.Items.Add("M/d/yyyy")
        cboDateFormat.Items.Add("d/M/yyyy")
        cboDateFormat.Items.Add("MM/dd/yyyy")
        cboDateFormat.Items.Add("dd/MM/yyyy")
        ' Setting Text raises TextChanged. During Load m_initializing is still set, so this does
        ' not mark the page dirty.
        cboDateFormat.Text = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefDateFormat, "MM/dd/yyyy")

        ' Various choices for the cboTimeFormat control
        cboTimeFormat.Items.Add("h:mm:ss tt")
        cboTimeFormat.Items.Add("hh:mm:ss tt")
        cboTimeFormat.Items.Add("h:mm tt")
        cboTimeFormat.Items.Add("hh:mm tt")
        cboTimeFormat.Items.Add("H:mm:ss")
        cboTimeFormat.Items.Add("HH:mm:ss")
        cboTimeFormat.Items.Add("H:mm")
        cboTimeFormat.Items.Add("HH:mm")
        ' With the default h:mm tt, a time of 15:07 would read as 3:07 PM.
        cboTimeFormat.Text = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefTimeFormat, "h:mm tt")

        ' Makes sure the first tab is shown by default...guards against .res file not being correct and showing wrong tab as first
        tabControl1.SelectedIndex = 0

        Exit Sub
errHandler:
        YSUtil_MsgBox("Error occurred.  Reason: Reason: " & Err.Description, MsgBoxStyle.OkOnly, "QuickTextHotkeys.LoadValues")
    End Sub

    ' sends a message to the property page
    Public Function SendPropMessage(ByRef theMessage As String, ByRef theData As String) As String Implements IModulePropAPI.SendPropMessage
        ' ResetHelpText clears the hot-help cache so the next hover sends text to the host again.
        ' Every message, known or not, gets "ok" back.
        If theMessage = "ResetHelpText" Then
            m_lastHotHelp = ""
        End If

        ' no need to implement this until we have to send a message to the page
        Return "ok"
    End Function

    ''' <summary>
    ''' Builds a keystroke from an old-format pair. hotkeyValue is cast to a Keys code, and
    ''' hotkeyMods is split by subtracting the flags from largest to smallest. Example: mods 6 sets
    ''' Shift (6-4=2), then Ctrl (2-2=0), and Alt stays off.
    ''' </summary>
    Private Function ConvertToHotkey(ByVal hotkeyValue As Integer, ByVal hotkeyMods As Integer) As HookLibrary.KeyStroke
        Dim keystroke As New HookLibrary.KeyStroke
        keystroke.KeyCode = CType(hotkeyValue, System.Windows.Forms.Keys)
        If hotkeyMods >= MOD_SHIFT Then
            keystroke.Shift = True
            hotkeyMods = hotkeyMods - MOD_SHIFT
        End If

        If hotkeyMods >= MOD_CONTROL Then
            keystroke.Ctrl = True
            hotkeyMods = hotkeyMods - MOD_CONTROL
        End If
        If hotkeyMods >= MOD_ALT Then
            keystroke.Alt = True
            hotkeyMods = hotkeyMods - MOD_ALT
        End If

        Return keystroke
    End Function

    ' Initializes the row and column configuration for grdHotkeys [Key (hidden), Hotkey, Title, Text to Insert]
    Private Sub InitializeGrid()
        'First set up the column structure and titles:
        grdHotkeys.Clear(C1.Win.C1FlexGrid.ClearFlags.UserData)
        ' One header row and six columns. The column order set here is the order of the
        ' tab-separated fields that FillGrid passes to AddItem.
        grdHotkeys.Rows = 1
        grdHotkeys.Cols = 6

        ' Column 0 holds the entry number, hidden and zero width, matching each row's position in
        ' the grid.
        grdHotkeys.ColumnCollection(0).Name = m_txtId
        grdHotkeys.ColumnCollection(0).Visible = False
        grdHotkeys.ColumnCollection(0).Width = 0

        grdHotkeys.ColumnCollection(1).Name = "Keystroke"
        grdHotkeys.ColumnCollection(1).Caption = "Keystroke"
        grdHotkeys.ColumnCollection(1).Visible = True
        grdHotkeys.ColumnCollection(1).Width = 80

        grdHotkeys.ColumnCollection(2).Name = "Title"
        grdHotkeys.ColumnCollection(2).Caption = "Title"
        grdHotkeys.ColumnCollection(2).Visible = True
        grdHotkeys.ColumnCollection(2).Width = 100

        grdHotkeys.ColumnCollection(3).Name = "Placement"
        grdHotkeys.ColumnCollection(3).Caption = "Placement"
        grdHotkeys.ColumnCollection(3).Visible = True
        grdHotkeys.ColumnCollection(3).Width = 100
        grdHotkeys.ColumnCollection(3).DataType = GetType(String)

        grdHotkeys.ColumnCollection(4).Name = "Button"
        grdHotkeys.ColumnCollection(4).Caption = "Button"
        grdHotkeys.ColumnCollection(4).Visible = True
        grdHotkeys.ColumnCollection(4).Width = 50
        ' Typed Boolean to match the toolbarButtonWanted.ToString text that FillGrid supplies.
        grdHotkeys.ColumnCollection(4).DataType = GetType(Boolean)

        grdHotkeys.ColumnCollection(5).Name = "Text"
        grdHotkeys.ColumnCollection(5).Caption = "Text"
        grdHotkeys.ColumnCollection(5).Visible = True

        ' The last column, Text, stretches to fill the remaining width.
        grdHotkeys.ExtendLastCol = True
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from settings. InitializeGrid wipes all rows, then one row is added per
    ''' entry from 1 to HotkeyCount, and Edit and Delete are enabled only when at least one entry
    ''' exists.
    ''' </summary>
    Private Sub FillGrid()
        On Error GoTo errHandler

        InitializeGrid()

        Dim numRows As Integer = CType(GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefHotkeyCount, "0"), Integer)

        Dim a As Integer
        Dim theTitle As String
        Dim placementWanted As String
        Dim toolbarButtonWanted As Boolean
        Dim hotkeyKeystroke As String
        Dim theText As String

        WriteToLog("FillGrid", "Retrieving " & numRows & " entries from profile " & YSUtil_GetAppTitle)
        For a = 1 To numRows

            ' Read specific values for add-in that was set by user in EditHotkeys window
            hotkeyKeystroke = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefHotkeyKeystroke & a, "F5")
            ' Defaults fill in missing keys for display only; nothing is written back to settings.
            theTitle = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefTitle & a, "Put Short Descriptive Title Here")
            placementWanted = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefPlacementWanted & a, "Current Position")
            ' CBool accepts True, False or a number here. Any other stored text fails into
            ' errHandler, leaving the grid only partly filled and the buttons in their previous
            ' state.
            toolbarButtonWanted = CBool(GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefToolbarButtonWanted & a, "False"))
            theText = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefTextToInsert & a, "Place text to insert here")
            WriteToLog("FillGrid", "Retrieving QTH entry #" & a & ": " & theTitle)

            ' Fields are joined with tabs in the column order set by InitializeGrid, with the
            ' entry number first.
            grdHotkeys.AddItem(a & vbTab & hotkeyKeystroke & vbTab & theTitle & vbTab & placementWanted & vbTab & toolbarButtonWanted.ToString & vbTab & theText)
        Next

        ' Rows grow to fit multi-line titles and text.
        grdHotkeys.AutoSizeRows()
        grdHotkeys.Refresh()

        ' Disables cmdEdit and cmdDelete if rows = 0
        If numRows = 0 Then
            cmdEdit.Enabled = False
            cmdDelete.Enabled = False
        Else
            cmdEdit.Enabled = True
            cmdDelete.Enabled = True
        End If
        Exit Sub
errHandler:
        YSUtil_MsgBox("Error occurred.  Reason: " & Err.Description, MsgBoxStyle.OkOnly, "QuickTextHotkeys.FillGrid")
    End Sub

    ''' <summary>
    ''' Restores from a backup file the user chooses. FetchSettingsFromNetworkLocation returns the
    ''' path, or an empty string on cancel. The whole file is read as text, and ReadSettingsFromXML
    ''' writes it into settings. The page itself is not reloaded here, so the grid keeps showing the
    ''' earlier entries.
    ''' </summary>
    Private Sub cmdRestore_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRestore.Click
        On Error GoTo errHandler
        Dim theXML As String
        Dim didRead As Boolean = False
        Dim backupFilename As String = FetchSettingsFromNetworkLocation()
        If backupFilename <> "" Then
            WriteToLog("FetchSettingsFromNetworkLocation", "Fetching file from " & backupFilename, False)
            Dim reader As New System.IO.StreamReader(backupFilename)
            theXML = reader.ReadToEnd
            reader.Close()
            didRead = ReadSettingsFromXML(theXML)
            WriteToLog("FetchSettingsFromNetworkLocation", "Read settings successfully: " & didRead, False)
            If didRead Then
                MsgBox("Successfully restored settings.  Outlook must now be restarted.", , "Quick Text Hotkeys")
            End If
        End If
        Exit Sub
errHandler:
        YSUtil_MsgBox("Error occurred.  Reason: " & Err.Description, MsgBoxStyle.OkOnly, "QuickTextHotkeys.cmdRestore_Click")
    End Sub

    ''' <summary>
    ''' Parses a backup and writes each value to settings as soon as it is read. It returns True
    ''' only if every step succeeds. A missing element makes Item(0) return Nothing, so the next
    ''' member access fails into errHandler; values written before that point stay written.
    ''' </summary>
    Private Function ReadSettingsFromXML(ByRef theXMLString As String) As Boolean
        On Error GoTo errHandler
        ReadSettingsFromXML = False
        Dim xmlDoc As New System.Xml.XmlDocument
        Dim theNode As System.Xml.XmlNode
        Dim currentNodes As System.Xml.XmlNodeList
        Dim currentLength As Integer
        Dim a As Integer
        Dim currentChildNodes As System.Xml.XmlNodeList
        Dim childNode As System.Xml.XmlNode
        Dim enabledStatus As Integer
        Dim editHotkeyStatus As Integer
        Dim editHotkeyMods As Integer
        Dim editHotkeyValue As Integer
        Dim dateFormat As String
        Dim timeFormat As String
        Dim numHotkeys As Integer
        Dim theKeystroke As String
        Dim aKeystroke As HookLibrary.KeyStroke
        Dim theText As String
        Dim theRTF As String
        Dim keystrokeKeyAsVal As Integer
        Dim keystrokeModsAsVal As Integer
        Dim relevantVersion As String

        ' tmpLine records the stage reached and is reported by errHandler. For example, 22 is set
        ' just before the HotkeyCount step, and 28 before the entry loop.
        Dim tmpLine As Integer = 2

        ' With no resolver set, LoadXml fetches no external DTDs or entities while parsing.
        xmlDoc.XmlResolver = Nothing
        ' PreserveWhitespace is False by default, so whitespace-only text nodes are dropped and
        ' the ChildNodes indexes below count elements only.
        xmlDoc.LoadXml(theXMLString)

        ' Set all the inspector settings
        Dim newVersionFormat As Boolean
        relevantVersion = ""
        newVersionFormat = False
        ' A FileVersion element, which cmdBackup_Click always writes, marks the newer layout with
        ' one keystroke string per entry. Without it, the file uses the older layout with integer
        ' keystrokes.
        currentNodes = xmlDoc.GetElementsByTagName("FileVersion")
        If currentNodes.Count > 0 Then
            newVersionFormat = True
            relevantVersion = currentNodes.Item(0).InnerText
            WriteToLog("ReadSettingsFromXML", "FileVersion: " & relevantVersion)
        End If

        ' get the backup to inspector button enable
        tmpLine = 10
        currentNodes = xmlDoc.GetElementsByTagName(m_prefEnableInspectorButton)
        ' GetElementsByTagName searches the whole document, and the first match in document order
        ' is used.
        enabledStatus = CInt(currentNodes.Item(0).InnerText)
        SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefEnableInspectorButton, CStr(enabledStatus))
        currentNodes = Nothing
        ' get the backup to edit hotkey status
        tmpLine = 12
        currentNodes = xmlDoc.GetElementsByTagName(m_prefEnableEditHotkey)
        editHotkeyStatus = CInt(currentNodes.Item(0).InnerText)
        SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefEnableEditHotkey, CStr(editHotkeyStatus))
        currentNodes = Nothing
        If Not newVersionFormat Then
            ' get the backup to edit hotkey modifiers and convert to keystroke
            tmpLine = 14
            ' Old layout: the editor hotkey is stored as modifier and key integers, which
            ' ConvertToHotkey combines before the result is saved as its string form.
            currentNodes = xmlDoc.GetElementsByTagName(m_prefEditHotkeyMods)
            editHotkeyMods = CInt(currentNodes.Item(0).InnerText)
            currentNodes = Nothing
            ' get the backup to edit hotkey key value and convert to keystroke
            tmpLine = 16
            currentNodes = xmlDoc.GetElementsByTagName(m_prefEditHotkeyValue)
            editHotkeyValue = CInt(currentNodes.Item(0).InnerText)
            currentNodes = Nothing
            aKeystroke = ConvertToHotkey(editHotkeyValue, editHotkeyMods)
            SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefEditHotkeyKeystroke, aKeystroke.ToString)
        Else
            tmpLine = 16
            currentNodes = xmlDoc.GetElementsByTagName(m_prefEditHotkeyKeystroke)
            theKeystroke = currentNodes.Item(0).InnerText
            SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefEditHotkeyKeystroke, theKeystroke)
            currentNodes = Nothing
        End If
        ' get the backup date format and save it
        tmpLine = 18
        currentNodes = xmlDoc.GetElementsByTagName(m_prefDateFormat)
        dateFormat = currentNodes.Item(0).InnerText
        SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefDateFormat, dateFormat)
        currentNodes = Nothing
        ' get the backup time format and save it
        tmpLine = 20
        currentNodes = xmlDoc.GetElementsByTagName(m_prefTimeFormat)
        timeFormat = currentNodes.Item(0).InnerText
        SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefTimeFormat, timeFormat)
        currentNodes = Nothing
        'get backup Hotkey Count and save it
        tmpLine = 22
        currentNodes = xmlDoc.GetElementsByTagName(m_prefHotkeyCount)
        ' The count comes from the file's HotkeyCount element, not from the number of entry
        ' elements read below.
        numHotkeys = CInt(currentNodes.Item(0).InnerText)
        SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefHotkeyCount, CStr(numHotkeys))
        currentNodes = Nothing
        'get the backup collection node
        tmpLine = 28
        currentNodes = xmlDoc.GetElementsByTagName("Hotkeys")
        ' Each child of Hotkeys is one entry element such as Hotkey1. Its position in the list,
        ' not its name, gives the slot number a.
        theNode = currentNodes.Item(0)
        currentChildNodes = theNode.ChildNodes
        theNode = Nothing
        currentNodes = Nothing
        currentLength = currentChildNodes.Count
        For a = 1 To currentLength
            theNode = currentChildNodes.Item(a - 1)
            WriteToLog("ReadSettingsFromXML", "Node.nodename: " & theNode.Name)
            If Not (theNode.ChildNodes Is Nothing) Then
                WriteToLog("ReadSettingsFromXML", "Node.childNodes.length: " & theNode.ChildNodes.Count)

                ' get the backup Hotkey keystroke from XML file.  These values are stored as ints for mods and values (backwards compatibility)
                If newVersionFormat Then
                    tmpLine = 30
                    ' The settings key is the child element's own name plus the slot number. For
                    ' example, HotkeyKeystroke inside the second entry becomes HotkeyKeystroke2,
                    ' so element names must match the setting names.
                    childNode = theNode.ChildNodes(0)
                    WriteToLog("ReadSettingsFromXML", childNode.Name & a & ": " & childNode.InnerText)
                    theKeystroke = childNode.InnerText
                    SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", childNode.Name & a, theKeystroke)
                    childNode = Nothing
                Else
                    tmpLine = 32
                    childNode = theNode.ChildNodes(0)
                    WriteToLog("ReadSettingsFromXML", childNode.Name & a & ": " & childNode.InnerText)
                    ' In the old format the key code and the modifiers are two integer children,
                    ' which ConvertToHotkey turns into one keystroke; the title and text follow.
                    keystrokeKeyAsVal = CInt(childNode.InnerText)
                    childNode = Nothing
                    tmpLine = 34
                    childNode = theNode.ChildNodes(1)
                    WriteToLog("ReadSettingsFromXML", childNode.Name & a & ": " & childNode.InnerText)
                    keystrokeModsAsVal = CInt(childNode.InnerText)
                    childNode = Nothing
                    ' convert key char code and shift ctrl mods to a hotkey
                    aKeystroke = ConvertToHotkey(keystrokeKeyAsVal, keystrokeModsAsVal)
                    SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefHotkeyKeystroke & a, aKeystroke.ToString)
                End If
                'get the backup Hotkey Title
                tmpLine = 36
                ' The title is child 1 in the new layout and child 2 in the old one, where it
                ' follows the two integer keystroke children.
                childNode = theNode.ChildNodes(If(newVersionFormat, 1, 2))
                WriteToLog("ReadSettingsFromXML", childNode.Name & a & ": " & childNode.InnerText)
                ' &CrLf; is the line-break token that WriteToBackupFile put into CDATA values; it
                ' is turned back into CRLF here.
                theText = childNode.InnerText.Replace("&CrLf;", vbCrLf)
                SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", childNode.Name & a, theText)
                childNode = Nothing
                'get the backup Hotkey text
                tmpLine = 38
                childNode = theNode.ChildNodes(If(newVersionFormat, 2, 3))
                WriteToLog("ReadSettingsFromXML", childNode.Name & a & ": " & childNode.InnerText)
                theText = childNode.InnerText.Replace("&CrLf;", vbCrLf)
                SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", childNode.Name & a, theText)
                childNode = Nothing
                'get the the backup Hotkey rtf if the file version is 4.1 for this entry
                If relevantVersion = "4.1" Then
                    ' Only files stamped 4.1 carry RTF, font family, placement and button
                    ' children, at indexes 3 to 6, in the order cmdBackup_Click writes them. Files
                    ' of other versions restore only the keystroke, title and text of each entry.
                    tmpLine = 40
                    childNode = theNode.ChildNodes(3)
                    WriteToLog("ReadSettingsFromXML", childNode.Name & a & ": " & childNode.InnerText)
                    theText = childNode.InnerText.Replace("&CrLf;", vbCrLf)
                    SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", childNode.Name & a, theText)
                    childNode = Nothing
                    'get the backup Hotkey font
                    tmpLine = 42
                    childNode = theNode.ChildNodes(4)
                    WriteToLog("ReadSettingsFromXML", "Typename(childNode): " & TypeName(childNode))
                    WriteToLog("ReadSettingsFromXML", "Typename(childNode.InnerText): " & TypeName(childNode.InnerText))
                    ' An empty font family is stored as "Clear" rather than as an empty string.
                    If childNode.InnerText = "" Then
                        theText = "Clear"
                        WriteToLog("ReadSettingsFromXML", childNode.Name & a & ": " & theText & " (default)")
                        SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", childNode.Name & a, theText)
                    Else
                        WriteToLog("ReadSettingsFromXML", childNode.Name & a & ": " & childNode.InnerText)
                        theText = childNode.InnerText.Replace("&CrLf;", vbCrLf)
                        SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", childNode.Name & a, theText)
                    End If
                    childNode = Nothing
                    'get the backup Hotkey placement
                    tmpLine = 44
                    childNode = theNode.ChildNodes(5)
                    WriteToLog("ReadSettingsFromXML", childNode.Name & a & ": " & childNode.InnerText)
                    theText = childNode.InnerText.Replace("&CrLf;", vbCrLf)
                    SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", childNode.Name & a, theText)
                    childNode = Nothing
                    'get the backup Hotkey toolbar button setting
                    tmpLine = 45
                    ' The button child is optional. When a file has only six children, this key is
                    ' not written and any existing value stays.
                    If theNode.ChildNodes.Count >= 7 Then
                        childNode = theNode.ChildNodes(6)
                        WriteToLog("ReadSettingsFromXML", childNode.Name & a & ": " & childNode.InnerText)
                        theText = childNode.InnerText.Replace("&CrLf;", vbCrLf)
                        SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", childNode.Name & a, theText)
                    End If
                    childNode = Nothing
                End If
            End If
            theNode = Nothing
        Next
        ' Shown on every successful parse, before True is returned to the caller.
        MsgBox("Successfully imported settings.  You must restart Outlook in order to enact these changes.", , "Quick Text Hotkeys")
        Return True
errHandler:
        ' The function value stays False from its first assignment, so callers see failure. The
        ' raw XML is shown as well, to help locate the bad element.
        YSUtil_MsgBox("Error occurred at line " & tmpLine & ".  Reason: " & Err.Description, MsgBoxStyle.OkOnly, "QuickTextHotkeys.ReadSettingsFromXML")
        YSUtil_MsgBox("XML Contents:" & theXMLString, MsgBoxStyle.OkOnly, "QuickTextHotkeys.ReadSettingsFromXML")
    End Function

    ''' <summary>
    ''' Shows an open dialog for one existing .xml file, starting in the folder SaveAs last
    ''' remembered. Returns the chosen path, or an empty string on cancel or error.
    ''' </summary>
    Private Function FetchSettingsFromNetworkLocation() As String
        On Error GoTo errHandler
        FetchSettingsFromNetworkLocation = ""

        Dim savedPath As String = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", "SaveAsMRUPath", "")
        OpenFileDialog1.Multiselect = False
        OpenFileDialog1.InitialDirectory = savedPath
        OpenFileDialog1.FileName = "QuickTextHotkeys.xml"
        OpenFileDialog1.DefaultExt = "xml"
        OpenFileDialog1.Title = "Choose the Quick Text Hotkeys backup file"
        OpenFileDialog1.Filter = "XML Files (*.xml)|*.xml"
        OpenFileDialog1.CheckFileExists = True
        Dim res As DialogResult = OpenFileDialog1.ShowDialog()
        If res = Windows.Forms.DialogResult.OK Then
            Return OpenFileDialog1.FileName
        End If

        Exit Function
errHandler:
        FetchSettingsFromNetworkLocation = ""
        YSUtil_MsgBox("Error occurred.  Reason: " & Err.Description, MsgBoxStyle.OkOnly, "QuickTextHotkeys.FetchSettingsFromNetworkLocation")
    End Function

    ''' <summary>
    ''' Builds the backup XML in m_xmlContent by hand, one element per setting, in the order that
    ''' ReadSettingsFromXML's child indexes expect. It then asks where to save and writes the file
    ''' only if a path was chosen.
    ''' </summary>
    Private Sub cmdBackup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBackup.Click
        Dim backupFilename As String

        ' Reset here because WriteToBackupFile only appends to m_xmlContent; each backup starts
        ' from the XML declaration.
        m_xmlContent = "<?xml version=""1.0""?>" & vbCrLf
        m_xmlContent = m_xmlContent & "<QuickTextHotkeysSettings>" & vbCrLf
        ' Stamping 4.1 makes ReadSettingsFromXML use the new layout and read the extra children of
        ' each entry.
        WriteToBackupFile("FileVersion", "4.1")
        WriteToBackupFile(m_prefEnableInspectorButton, GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefEnableInspectorButton, "1"))
        WriteToBackupFile(m_prefEnableEditHotkey, GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefEnableEditHotkey, "0"))
        WriteToBackupFile(m_prefEditHotkeyKeystroke, GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefEditHotkeyKeystroke, "F5"))
        WriteToBackupFile(m_prefDateFormat, GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefDateFormat, "MM/dd/yyyy"))
        WriteToBackupFile(m_prefTimeFormat, GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefTimeFormat, "h:mm tt"))
        Dim numHotKeys As Integer = CInt(GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefHotkeyCount, "0"))
        WriteToBackupFile(m_prefHotkeyCount, Trim(CStr(numHotKeys)))
        m_xmlContent = m_xmlContent & "<Hotkeys>" & vbCrLf
        Dim a As Integer
        Dim appHotkey As String
        Dim appTitle As String
        Dim placementWanted As String
        Dim toolbarButtonWanted As String
        Dim appTextToInsert As String

        For a = 1 To numHotKeys

            ' Read specific values for add-in that was set by user in EditHotkeys window
            appHotkey = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefHotkeyKeystroke & CStr(a), "0")
            ' A missing keystroke, seen here as the "0" default, ends the export at that slot;
            ' entries before it have already been written.
            If appHotkey = "0" Then
                Exit For
            End If
            ' Entry elements are named Hotkey1, Hotkey2 and so on, though restore relies only on
            ' their order.
            m_xmlContent = m_xmlContent & "<Hotkey" & CStr(a) & ">" & vbCrLf
            WriteToBackupFile(m_prefHotkeyKeystroke, appHotkey)
            appTitle = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefTitle & CStr(a), "Put Short Descriptive Title Here")
            ' Title, text and RTF go into CDATA with their line breaks tokenised, because they can
            ' hold free text spread over several lines.
            WriteToBackupFile(m_prefTitle, appTitle, True)
            appTextToInsert = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefTextToInsert & CStr(a), "Place text to insert here")
            WriteToBackupFile(m_prefTextToInsert, appTextToInsert, True)
            Dim appRTFToInsert As String
            appRTFToInsert = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefRTFToInsert & CStr(a), "")
            WriteToBackupFile(m_prefRTFToInsert, appRTFToInsert, True)
            Dim appFontFamily As String
            appFontFamily = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefFontFamily & CStr(a), "")
            ' The remaining values go in as plain element text, in the order restore reads them:
            ' font family, placement, button.
            WriteToBackupFile(m_prefFontFamily, appFontFamily)
            placementWanted = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefPlacementWanted & CStr(a), "Current Position")
            WriteToBackupFile(m_prefPlacementWanted, placementWanted)
            toolbarButtonWanted = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", m_prefToolbarButtonWanted & CStr(a), "")
            WriteToBackupFile(m_prefToolbarButtonWanted, toolbarButtonWanted)
            m_xmlContent = m_xmlContent & "</Hotkey" & CStr(a) & ">" & vbCrLf
        Next
        m_xmlContent = m_xmlContent & "</Hotkeys>" & vbCrLf
        m_xmlContent = m_xmlContent & "</QuickTextHotkeysSettings>" & vbCrLf
        ' Suggests QuickTextHotkeys.xml in the user's default folder. SaveAs starts in a
        ' remembered folder instead if one exists.
        backupFilename = SaveAs(YSUtil_GetUserDefaultFolder(False) & "QuickTextHotkeys.xml")
        If backupFilename <> "" Then
            ' WriteToXMLFile reports its own failures with a warning.
            WriteToXMLFile(backupFilename, m_xmlContent)
        End If
    End Sub

    ''' <summary>
    ''' This appends one element to m_xmlContent and always returns True. Example: a value "Hi" CrLf
    ''' "Bob" with asCdata becomes &lt;Title&gt;&lt;![CDATA[Hi&amp;CrLf;Bob]]&gt;&lt;/Title&gt;.
    ''' </summary>
    Private Function WriteToBackupFile(ByRef elementName As String, ByRef value As String, Optional ByRef asCdata As Boolean = False) As Boolean
        If asCdata Then
            Dim newvalue As String
            newvalue = Replace(value, vbCrLf, "&CrLf;")
            m_xmlContent = m_xmlContent & "<" & elementName & "><![CDATA[" & newvalue & "]]></" & elementName & ">" & vbCrLf
        Else
            m_xmlContent = m_xmlContent & "<" & elementName & ">" & value & "</" & elementName & ">" & vbCrLf
        End If

        Return True
    End Function

    ''' <summary>
    ''' Overwrites any existing file, since append is False, and returns True. On any failure it
    ''' warns, clears the error and returns False.
    ''' </summary>
    Private Function WriteToXMLFile(ByRef fullPathName As String, ByRef xmlContent As String) As Boolean
        ' This writes the xml content to the file through My.Computer.FileSystem
        On Error GoTo errHandler
        WriteToXMLFile = False
        Dim curFile As System.IO.StreamWriter
        curFile = My.Computer.FileSystem.OpenTextFileWriter(fullPathName, False)
        curFile.Write(xmlContent)
        curFile.Flush()
        curFile.Close()

        Return True
errHandler:
        YSUtil_MsgBox("Warning: Could not write to file '" & fullPathName & "'.  Reason: " & Err.Description, MsgBoxStyle.OkOnly, "QuickTextHotkeys.WriteToXMLFile")
        Err.Clear()
    End Function


    ''' <summary>
    ''' Asks for a save location and returns the chosen path, or an empty string on cancel or error.
    ''' The folder of a confirmed choice is stored as SaveAsMRUPath, which also seeds
    ''' FetchSettingsFromNetworkLocation.
    ''' </summary>
    Public Function SaveAs(ByRef savePath As String) As String
        On Error GoTo errHandler
        SaveAs = ""
        Dim savedPath As String = GetSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", "SaveAsMRUPath", "")
        Dim theDirectory As String
        Dim theFilename As String
        theDirectory = System.IO.Path.GetDirectoryName(savePath)
        theFilename = System.IO.Path.GetFileName(savePath)
        Me.SaveFileDialog1.AddExtension = True
        Me.SaveFileDialog1.CheckPathExists = True
        Me.SaveFileDialog1.DefaultExt = "xml"
        Me.SaveFileDialog1.FileName = theFilename
        Me.SaveFileDialog1.Filter = "All Files (*.xml)|*.xml"
        Me.SaveFileDialog1.Title = "Choose where to save the backup file"
        ' A remembered folder takes precedence over the folder of savePath; savePath still
        ' supplies the suggested file name.
        If savedPath <> "" Then
            Me.SaveFileDialog1.InitialDirectory = savedPath
        Else
            Me.SaveFileDialog1.InitialDirectory = theDirectory
        End If
        Dim res As System.Windows.Forms.DialogResult = Me.SaveFileDialog1.ShowDialog
        If res = Windows.Forms.DialogResult.OK Then
            SaveAs = Me.SaveFileDialog1.FileName
            savedPath = System.IO.Path.GetDirectoryName(Me.SaveFileDialog1.FileName)
            SaveSetting(YSUtil_GetAppTitle, "QuickTextHotkeys", "SaveAsMRUPath", savedPath)
        End If

        Exit Function
errHandler:
        SaveAs = ""
        YSUtil_MsgBox("Error occurred.  Reason: " & Err.Description, MsgBoxStyle.OkOnly, "QuickTextHotkeys.SaveAs")
    End Function

    ''' <summary>
    ''' Each call creates a new CLog and passes forceIt through unchanged, which is False unless
    ''' given.
    ''' </summary>
    Private Sub WriteToLog(ByRef functionName As String, ByRef msg As String, Optional ByRef forceIt As Boolean = False)
        Dim theLog As New CLog
        theLog.SaveMessage("QuickTextHotkeys", functionName, msg, forceIt)
        theLog = Nothing
    End Sub

    ''' <summary>
    ''' Clears the error text and sends it to the host with empty help text, using HandleMouseMove's
    ''' empty-name path.
    ''' </summary>
    Private Sub RefreshErrorState()
        m_errorState = ""
        HandleMouseMove("")
    End Sub

    ''' <summary>
    ''' Pushes hot help for a control to the host, skipping the call when that same control was the
    ''' last one shown. For example, repeated MouseMove events over cmdAdd send its text only once
    ''' until another control or a reset intervenes.
    ''' </summary>
    Private Sub HandleMouseMove(ByRef theControlName As String)
        On Error GoTo errHandler
        Dim tStr As String = Nothing
        If m_host IsNot Nothing Then
            ' An empty name resets the cache and sends Nothing as the help text, together with the
            ' current error state.
            If theControlName = "" Then
                m_lastHotHelp = ""
                m_host.SetHotHelp(tStr, m_errorState)
            Else
                If Not m_lastHotHelp = theControlName Then
                    m_lastHotHelp = theControlName
                    ' Looks up the text in m_helpTexts, keyed by control name as filled in
                    ' LoadHelpText.
                    tStr = YSUtil_GetHelpForControl(m_helpTexts, theControlName)
                    m_host.SetHotHelp(tStr, m_errorState)
                End If
            End If
        End If

        Exit Sub
errHandler:
        YSUtil_MsgBox("Error occurred.  Reason: " & Err.Description, MsgBoxStyle.OkOnly, "QuickTextHotkeys.HandleMouseMove")
    End Sub

    ''' <summary>
    ''' Puts localised text on the controls from m_langStrings by numeric index. Index 10 feeds both
    ''' the label and m_txtActiveHotkeys, and LoadValues later appends the entry count to that
    ''' prefix.
    ''' </summary>
    Private Sub SetControlsWithLocalStrings()
        tabControl1.TabPages(0).Text = YSUtil_GetHelpForControl(m_langStrings, 0)
        tabControl1.TabPages(1).Text = YSUtil_GetHelpForControl(m_langStrings, 42)
        cmdDelete.Text = YSUtil_GetHelpForControl(m_langStrings, 3)
        cmdEdit.Text = YSUtil_GetHelpForControl(m_langStrings, 5)
        cmdAdd.Text = YSUtil_GetHelpForControl(m_langStrings, 7)
        lblActiveHotKeys.Text = YSUtil_GetHelpForControl(m_langStrings, 10)
        frmInvokingTheEditor.Text = YSUtil_GetHelpForControl(m_langStrings, 12)
        chkEnableHotkey.Text = YSUtil_GetHelpForControl(m_langStrings, 14)
        ' Overwritten by the stored keystroke's display text in LoadValues.
        txtHotKey.Text = YSUtil_GetHelpForControl(m_langStrings, 16)
        cmdChooseHotkeys.Text = YSUtil_GetHelpForControl(m_langStrings, 18)
        chkEnableInspectorButton.Text = YSUtil_GetHelpForControl(m_langStrings, 20)
        frmDateTimeFormat.Text = YSUtil_GetHelpForControl(m_langStrings, 22)
        lblDateFormat.Text = YSUtil_GetHelpForControl(m_langStrings, 24)
        lblTimeFormat.Text = YSUtil_GetHelpForControl(m_langStrings, 26)
        Me.m_txtActiveHotkeys = YSUtil_GetHelpForControl(m_langStrings, 10)
        Me.m_txtTextToInsert = YSUtil_GetHelpForControl(m_langStrings, 29)
    End Sub

    ''' <summary>
    ''' Builds the table that maps control names to help text from m_langStrings, so
    ''' YSUtil_LoadLanguageStrings must run first. Dictionary.Add throws on a repeated key, so each
    ''' control name can appear only once.
    ''' </summary>
    Private Sub LoadHelpText()
        m_helpTexts = New Dictionary(Of String, String)

        m_helpTexts.Add(tabControl1.TabPages(0).Name, YSUtil_GetHelpForControl(m_langStrings, 1))
        m_helpTexts.Add(cmdDelete.Name, YSUtil_GetHelpForControl(m_langStrings, 2))
        m_helpTexts.Add(cmdEdit.Name, YSUtil_GetHelpForControl(m_langStrings, 4))
        m_helpTexts.Add(cmdAdd.Name, YSUtil_GetHelpForControl(m_langStrings, 6))
        m_helpTexts.Add(grdHotkeys.Name, YSUtil_GetHelpForControl(m_langStrings, 8))
        m_helpTexts.Add(lblActiveHotKeys.Name, YSUtil_GetHelpForControl(m_langStrings, 9))
        m_helpTexts.Add(frmInvokingTheEditor.Name, YSUtil_GetHelpForControl(m_langStrings, 11))
        m_helpTexts.Add(chkEnableHotkey.Name, YSUtil_GetHelpForControl(m_langStrings, 13))
        m_helpTexts.Add(cmdChooseHotkeys.Name, YSUtil_GetHelpForControl(m_langStrings, 17))
        m_helpTexts.Add(chkEnableInspectorButton.Name, YSUtil_GetHelpForControl(m_langStrings, 19))
        m_helpTexts.Add(frmDateTimeFormat.Name, YSUtil_GetHelpForControl(m_langStrings, 21))
        m_helpTexts.Add(lblDateFormat.Name, YSUtil_GetHelpForControl(m_langStrings, 23))
        m_helpTexts.Add(lblTimeFormat.Name, YSUtil_GetHelpForControl(m_langStrings, 25))
        'Fill in the gaps
        m_helpTexts.Add("", frameBackupAndRestore.Name)
    End Sub

    Private Sub cmdDelete_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdDelete.MouseMove
        HandleMouseMove(cmdDelete.Name)
    End Sub

    Private Sub cmdEdit_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdEdit.MouseMove
        HandleMouseMove(cmdEdit.Name)
    End Sub

    Private Sub cmdAdd_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdAdd.MouseMove
        HandleMouseMove(cmdAdd.Name)
    End Sub

    ''' <summary>
    ''' Enter fires when the grid gets focus, so its help appears on focus rather than on hover.
    ''' </summary>
    Private Sub grdHotkeys_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdHotkeys.Enter
        HandleMouseMove(grdHotkeys.Name)
    End Sub

    Private Sub lblActiveHotKeys_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblActiveHotKeys.MouseMove
        HandleMouseMove(lblActiveHotKeys.Name)
    End Sub

    Private Sub frmInvokingTheEditor_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles frmInvokingTheEditor.MouseMove
        HandleMouseMove(frmInvokingTheEditor.Name)
    End Sub

    ''' <summary>
    ''' Runs on Enter, when the frame gets focus.
    ''' </summary>
    Private Sub frmDateTimeFormat_MouseMove(ByVal eventSender As System.Object, ByVal e As System.EventArgs) Handles frmDateTimeFormat.Enter
        HandleMouseMove(frmDateTimeFormat.Name)
    End Sub

    ''' <summary>
    ''' Also runs on Enter, like the date and time frame's handler.
    ''' </summary>
    Private Sub frameBackupAndRestore_Mousemove(ByVal eventSender As Object, ByVal e As System.EventArgs) Handles frameBackupAndRestore.Enter
        HandleMouseMove(frameBackupAndRestore.Name)
    End Sub

    Private Sub lblDateFormat_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblDateFormat.MouseMove
        HandleMouseMove(lblDateFormat.Name)
    End Sub

    Private Sub lblTimeFormat_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblTimeFormat.MouseMove
        HandleMouseMove(lblTimeFormat.Name)
    End Sub

    ''' <summary>
    ''' Each of these handlers passes its control's Name, which needs a matching key from
    ''' LoadHelpText for text to be found.
    ''' </summary>
    Private Sub txtHotkey_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtHotKey.MouseMove
        HandleMouseMove(txtHotKey.Name)
    End Sub


End Class
