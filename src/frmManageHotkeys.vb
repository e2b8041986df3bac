' Dialog that edits one quick-text hotkey entry and stores it with GetSetting/SaveSetting in the
' "QuickTextHotkeys" section under the application title. Load reads the saved settings into the
' controls, applying font and colour first, then the RTF or plain text, placement, toolbar flag
' and hotkey, and then disables OK; later edits go through SetDirty to enable it again.
' cmdOk_Click checks the input, writes every setting back and sets DialogResult to OK, while
' FormClosed writes "Cancel" into the Title key for any other close. The m_clearFontWanted flag is
' shared by Load, the font and style commands, Clear Formatting and OK, and it decides whether the
' font settings and RTF are stored or replaced by "Clear" and an empty RTF.
Imports C1.Win.C1Command
Imports HookLibrary
Imports ElnetoShared.CYSUtil
Imports ElnetoShared

Partial Friend Class frmManageHotkeys
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Host is held as Object, so calls on it such as ChooseHotkey are bound late at run time; a
    ''' Nothing host or a missing member raises an error that the caller's ErrHandler reports.
    ''' </summary>
    Private m_host As Object
    Private m_initializing As Boolean
    ''' <summary>
    ''' The chosen keystroke: Load sets it with ConvertToKeystroke from the saved string,
    ''' cmdChooseHotkeys_Click replaces it, and cmdOk_Click saves its ToString() form only when it
    ''' is not Nothing.
    ''' </summary>
    Private m_hotkeyKeystroke As HookLibrary.KeyStroke

    ''' <summary>
    ''' Filled by Load through YSUtil_LoadLanguageStrings and read by number through
    ''' YSUtil_GetHelpForControl; FormClosed sets it to Nothing, so it is only usable while the form
    ''' is open.
    ''' </summary>
    Private m_langStrings As Dictionary(Of String, String)

    ''' <summary>
    ''' Key names in the "QuickTextHotkeys" section under the app title; renaming one loses values
    ''' already saved. ToolbarButtonWanted and HotkeyKeystroke are written as literals below.
    ''' </summary>
    Private Const m_prefTitle As String = "Title"
    Private Const m_prefTextToInsert As String = "TextToInsert"
    Private Const m_prefRTFToInsert As String = "RTFToInsert"
    Private Const m_prefPlacementWanted As String = "PlacementWanted"
    Private Const m_prefFontFamily As String = "FontFamily"
    Private Const m_prefFontSize As String = "FontSize"
    Private Const m_prefFontStyle As String = "FontStyle"
    Private Const m_prefFontColor As String = "FontColor"
    ''' <summary>
    ''' True means the entry carries no custom formatting: OK then saves FontFamily as "Clear" and
    ''' an empty RTF, and the next Load falls back to plain text in Calibri 11 black. Any font or
    ''' style command sets it to False; Clear Formatting sets it back to True.
    ''' </summary>
    Private m_clearFontWanted As Boolean

    Public Property Host As Object
        Get
            Host = m_host
        End Get
        Set(value As Object)
            m_host = value
        End Set
    End Property

    ''' <summary>
    ''' OK is the only control this touches, and nothing but Load turns it off again, so one edit
    ''' keeps OK enabled for the rest of the session.
    ''' </summary>
    Private Sub SetDirty()
        cmdOK.Enabled = True
    End Sub

    Private Sub txtTitle_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTitle.TextChanged
        SetDirty()
    End Sub

    Private Sub chkToolbarButtonWanted_CheckedChanged(sender As Object, e As EventArgs) Handles chkToolbarButtonWanted.CheckedChanged
        SetDirty()
    End Sub

    Private Sub optPlacementSubjectWanted_CheckedChanged(sender As Object, e As EventArgs) Handles optPlacementSubjectWanted.CheckedChanged
        SetDirty()
    End Sub

    Private Sub optPlacementCurrentWanted_CheckedChanged(sender As Object, e As EventArgs) Handles optPlacementCurrentWanted.CheckedChanged
        SetDirty()
    End Sub

    Private Sub optPlacementTopWanted_CheckedChanged(sender As Object, e As EventArgs) Handles optPlacementTopWanted.CheckedChanged
        SetDirty()
    End Sub

    Private Sub optPlacementBottomWanted_CheckedChanged(sender As Object, e As EventArgs) Handles optPlacementBottomWanted.CheckedChanged
        SetDirty()
    End Sub

    ''' <summary>
    ''' Load also assigns this label's text, first from the language string and then from the saved
    ''' hotkey, so this handler runs during Load; Load disables OK at its end for that reason.
    ''' </summary>
    Private Sub lblHotkey_Change() Handles lblHotkey.TextChanged
        SetDirty()
    End Sub

    Private Sub cmdChooseHotkeys_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdChooseHotkeys.Click
        On Error GoTo ErrHandler

        ' lastLineNumber is only a progress marker that the error message reports; its values are
        ' not source line numbers.
        Dim lastLineNumber As Integer = 2
        Dim result As MsgBoxResult
        Dim keystroke As New KeyStroke()

        ' The working copy starts from the current keystroke, so the host's chooser can show it as
        ' the starting value; the New instance made above is discarded by this assignment.
        keystroke = m_hotkeyKeystroke
        lastLineNumber = 4

        ' The keystroke is passed to a late-bound call, which lets the host hand back the chosen
        ' key through that argument; the field and the label change only when the call returns Ok.
        result = CInt(m_host.ChooseHotkey("QuickTextHotkeys", keystroke))
        lastLineNumber = 6
        If (result = MsgBoxResult.Ok) Then
            'Get the new keystroke
            m_hotkeyKeystroke = keystroke
            lblHotkey.Text = keystroke.ToString()
            lastLineNumber = 8

            SetDirty()
        End If

        Exit Sub
ErrHandler:
        Dim errMsg As String = "Error occurred. lastLineNumber = " _
                                        & CStr(lastLineNumber) _
                                        & " Reason: " _
                                        & Err.Description
        YSUtil_MsgBox(errMsg, MsgBoxStyle.OkOnly, "QuickTextHotkeys.frmManagerHotKeys.cmdChooseHotkeys")
    End Sub

    Private Sub frmManageHotkeys_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo ErrHandler

        ' The marker values are reused across sections: 5 to 9 belong to the text load and lie
        ' between 4 and 10, so a reported value says which step failed, not how far Load got.
        Dim lastLineNumber As Integer = 2

        'Theme the form
        YSUtil_SetTheme(Me)

        'Load the language strings
        YSUtil_LoadLanguageStrings(m_langStrings, "QuickTextHotkeys")

        SetControlsWithLocalStrings()

        lastLineNumber = 4

        'Get our settings
        txtTitle.Text = GetSetting(YSUtil_GetAppTitle(), "QuickTextHotkeys", m_prefTitle, YSUtil_GetHelpForControl(m_langStrings, 37))

        lastLineNumber = 10

        Dim strFontFamily As String
        Dim strFontSize As String
        Dim strFontStyle As String
        Dim strFontColor As String

        Dim fontSize As Single
        Dim fontStyleInt As Integer
        Dim fntStyle As FontStyle

        Dim fontColor As Color

        'Get the font info
        strFontFamily = GetSetting(YSUtil_GetAppTitle(), "QuickTextHotkeys", m_prefFontFamily, "Clear")

        lastLineNumber = 12

        If strFontFamily <> "Clear" And strFontFamily <> "" Then
            'Save this for use by Apply Stored Font Information
            m_clearFontWanted = False

            strFontSize = GetSetting(YSUtil_GetAppTitle(), "QuickTextHotkeys", m_prefFontSize, "11pt")

            ' An empty stored size would make CSng fail, so it is replaced by the default.
            ' Example: a stored "11pt" loses its "pt" and CSng gives 11.0; a size saved by OK is a
            ' bare number such as "11", and the Replace leaves it unchanged.
            If strFontSize Is Nothing OrElse strFontSize = String.Empty Then
                strFontSize = "11pt"
            End If

            lastLineNumber = 14

            strFontSize = strFontSize.Replace("pt", "")
            fontSize = CSng(strFontSize)

            lastLineNumber = 16

            fntStyle = CType(0, FontStyle)
            strFontStyle = GetSetting(YSUtil_GetAppTitle(), "QuickTextHotkeys", m_prefFontStyle, "0")

            lastLineNumber = 18

            If strFontStyle Is Nothing OrElse strFontStyle = String.Empty Then
                strFontStyle = "0"
            End If
            ' The style is stored as the integer value of the FontStyle flags, so "5" is Bold (1)
            ' plus Underline (4). Text that is not a number raises here, and ErrHandler then skips
            ' the rest of the load.
            fontStyleInt = Convert.ToInt32(strFontStyle)

            ' Zero maps to FontStyle.Regular, whose value is also 0, so both branches give the
            ' same result for 0.
            If fontStyleInt <> 0 Then
                fntStyle = CType(fontStyleInt, FontStyle)
            Else
                fntStyle = FontStyle.Regular
            End If

            lastLineNumber = 20

            Dim previewFont As New Font(strFontFamily, fontSize, fntStyle)

            Me.rtfTextToInsert.Font = previewFont

            lastLineNumber = 22

            strFontColor = GetSetting(YSUtil_GetAppTitle(), "QuickTextHotkeys", m_prefFontColor, "black")

            lastLineNumber = 24

            If strFontColor Is Nothing OrElse strFontColor = String.Empty Then
                strFontColor = "black"
            End If

            ' FromHtml takes both colour names and #RRGGBB; the "black" default becomes
            ' Color.Black, and cmdOk_Click writes the value back with ToHtml, so what it saves can
            ' be read here.
            fontColor = ColorTranslator.FromHtml(strFontColor)

            Me.rtfTextToInsert.ForeColor = fontColor

            lastLineNumber = 26
        Else
            lastLineNumber = 28
            ' A cleared entry still gets a visible preview font; this matches the font set by
            ' C1CmdClearFormatting_Click, so a cleared entry looks the same before and after
            ' saving.
            m_clearFontWanted = True

            'Apply a default font to the slot for text entry
            Dim previewFont As New Font("Calibri", 11.0, FontStyle.Regular)

            Me.rtfTextToInsert.Font = previewFont
            Me.rtfTextToInsert.ForeColor = Color.Black

            lastLineNumber = 30
        End If

        ' Load the text after the font and colour: setting Font restyles all of the box's text.
        lastLineNumber = 5

        Dim textrtf As String = GetSetting(YSUtil_GetAppTitle(), "QuickTextHotkeys", m_prefRTFToInsert, "")

        lastLineNumber = 6

        ' Saved RTF takes priority because it keeps formatting. An empty or blank RTF, which
        ' cmdOk_Click writes whenever formatting is cleared, falls back to the plain TextToInsert
        ' value, or to language string 38 if that value is missing as well.
        If (textrtf.Trim() <> String.Empty) Then
            rtfTextToInsert.Rtf = textrtf
            lastLineNumber = 7
        Else
            textrtf = GetSetting(YSUtil_GetAppTitle(), "QuickTextHotkeys", m_prefTextToInsert, YSUtil_GetHelpForControl(m_langStrings, 38))
            lastLineNumber = 8
            rtfTextToInsert.Text = textrtf
            lastLineNumber = 9
        End If

        lastLineNumber = 32

        Dim placementWanted As String

        placementWanted = GetSetting(YSUtil_GetAppTitle(), "QuickTextHotkeys", m_prefPlacementWanted, "Current Position")

        lastLineNumber = 34

        ' These four strings must match the ones cmdOk_Click writes; an unknown or missing value
        ' selects Current Position, the same default that OK uses.
        Select Case placementWanted
            Case "Subject"
                optPlacementSubjectWanted.Checked = True
            Case "Current Position"
                optPlacementCurrentWanted.Checked = True
            Case "Top Of Body"
                optPlacementTopWanted.Checked = True
            Case "Bottom Of Body"
                optPlacementBottomWanted.Checked = True
            Case Else
                optPlacementCurrentWanted.Checked = True
        End Select

        ' CStr on a Boolean in cmdOk_Click writes "True" or "False", which this CType reads back;
        ' other text raises and ends the load in ErrHandler.
        chkToolbarButtonWanted.Checked = CType(GetSetting(YSUtil_GetAppTitle(), "QuickTextHotkeys", "ToolbarButtonWanted", "False"), Boolean)

        lastLineNumber = 36

        Dim hotkeystring As String

        ' The saved string is shown as it is and is also converted into the keystroke object; when
        ' nothing is saved, the default "0" is shown.
        hotkeystring = GetSetting(YSUtil_GetAppTitle(), "QuickTextHotkeys", "HotkeyKeystroke", "0")

        Me.lblHotkey.Text = hotkeystring
        m_hotkeyKeystroke = ConvertToKeystroke(hotkeystring)

        lastLineNumber = 38

        'Don't let the user press OK until they have make a change
        cmdOK.Enabled = False

        YSUtil_CenterForm(Me)
        Exit Sub

ErrHandler:
        Dim errMsg As String = "Error occurred. lastLineNumber = " _
                                        & CStr(lastLineNumber) _
                                        & "  Reason: " _
                                        & Err.Description
        YSUtil_MsgBox(errMsg, MsgBoxStyle.OkOnly, "QuickTextHotkeys.frmManageKeys.FormLoad")
    End Sub

    Private Sub frmManageHotkeys_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Closing the window any way but OK, its close box too, reports a cancel as Cancel does.
        If Me.DialogResult <> DialogResult.OK Then
            SaveSetting(YSUtil_GetAppTitle(), "QuickTextHotkeys", m_prefTitle, "Cancel")
        End If
        ' Dropping the host and the strings here means the form cannot be reopened with this
        ' instance unless Host is set again and Load runs again.
        m_host = Nothing
        m_langStrings = Nothing
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        SaveSetting(YSUtil_GetAppTitle(), "QuickTextHotkeys", m_prefTitle, "Cancel")
        Me.Close()
    End Sub

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        On Error GoTo ErrHandler

        Dim lastLineNumber As Integer = 2
        ' Empty text is rejected with language string 39 before anything is written, so a failed
        ' check leaves every stored setting untouched.
        If (Me.rtfTextToInsert.Text = "") Then
            MsgBox(YSUtil_GetHelpForControl(m_langStrings, 39), MsgBoxStyle.OkOnly, "Quick Text Hotkeys")
            Exit Sub
        End If

        If Me.lblHotkey.Text = "" Then
            MsgBox("A hotkey must be chosen.", MsgBoxStyle.OkOnly, "Quick Text Hotkeys")
            Exit Sub
        End If

        lastLineNumber = 4

        SaveSetting(YSUtil_GetAppTitle(), "QuickTextHotkeys", m_prefTitle, txtTitle.Text)

        ' For a cleared entry only FontFamily is written, as "Clear"; the old size, style and
        ' colour keys stay stored, but Load ignores them while FontFamily is "Clear".
        If (m_clearFontWanted = True) Then
            SaveSetting(YSUtil_GetAppTitle(), "QuickTextHotkeys", m_prefFontFamily, "Clear")
        Else
            SaveSetting(YSUtil_GetAppTitle(), "QuickTextHotkeys", m_prefFontFamily, Me.rtfTextToInsert.Font.FontFamily.Name)
            ' Size is saved as a bare number, for example 11 for an 11pt font, and style as the
            ' integer of its flags, for example 3 for Bold plus Italic, which are the forms Load
            ' and c1CmdFont_Click parse.
            SaveSetting(YSUtil_GetAppTitle(), "QuickTextHotkeys", m_prefFontSize, Me.rtfTextToInsert.Font.SizeInPoints.ToString())
            SaveSetting(YSUtil_GetAppTitle(), "QuickTextHotkeys", m_prefFontStyle, CStr(CInt(Me.rtfTextToInsert.Font.Style)))

            Dim strColor As String
            strColor = ColorTranslator.ToHtml(Me.rtfTextToInsert.ForeColor)
            SaveSetting(YSUtil_GetAppTitle(), "QuickTextHotkeys", m_prefFontColor, strColor)
        End If

        lastLineNumber = 6

        'Save the user's quick text
        Dim rtfText As String = Me.rtfTextToInsert.Rtf

        ' A cleared entry stores an empty RTF, so the next Load uses the plain text saved just
        ' below; the plain text is always saved, so that fallback is always there.
        If m_clearFontWanted = True Then
            SaveSetting(YSUtil_GetAppTitle(), "QuickTextHotkeys", m_prefRTFToInsert, "")
        Else
            SaveSetting(YSUtil_GetAppTitle(), "QuickTextHotkeys", m_prefRTFToInsert, rtfText)
        End If

        SaveSetting(YSUtil_GetAppTitle(), "QuickTextHotkeys", m_prefTextToInsert, Me.rtfTextToInsert.Text)

        lastLineNumber = 8

        Dim placementWanted As String = ""

        ' The option buttons are checked in a fixed order and fall back to Current Position, which
        ' gives the same strings that Load's Select Case expects.
        If optPlacementSubjectWanted.Checked Then
            placementWanted = "Subject"
        ElseIf optPlacementCurrentWanted.Checked Then
            placementWanted = "Current Position"
        ElseIf optPlacementTopWanted.Checked Then
            placementWanted = "Top Of Body"
        ElseIf optPlacementBottomWanted.Checked Then
            placementWanted = "Bottom Of Body"
        Else
            placementWanted = "Current Position"
        End If

        SaveSetting(YSUtil_GetAppTitle(), "QuickTextHotkeys", m_prefPlacementWanted, placementWanted)

        lastLineNumber = 10

        SaveSetting(YSUtil_GetAppTitle(), "QuickTextHotkeys", "ToolbarButtonWanted", CStr(chkToolbarButtonWanted.Checked))

        Dim preHotKeystring As String

        ' The earlier hotkey is read before it is overwritten so the two can be compared below;
        ' "F5" is the default used when none was ever saved.
        preHotKeystring = GetSetting(YSUtil_GetAppTitle(), "QuickTextHotkeys", "HotkeyKeystroke", "F5")

        lastLineNumber = 12

        If m_hotkeyKeystroke IsNot Nothing Then
            SaveSetting(YSUtil_GetAppTitle(), "QuickTextHotkeys", "HotkeyKeystroke", m_hotkeyKeystroke.ToString())
        End If

        lastLineNumber = 14

        ' The notice built from language strings 40 and 41 is shown only when a keystroke exists
        ' and its text differs from the one stored before; saving the same hotkey again shows
        ' nothing.
        If m_hotkeyKeystroke IsNot Nothing AndAlso (preHotKeystring <> m_hotkeyKeystroke.ToString()) Then
            MsgBox(YSUtil_GetHelpForControl(m_langStrings, 40), MsgBoxStyle.OkOnly, YSUtil_GetHelpForControl(m_langStrings, 41))

        End If

        ' FormClosed checks this result, so setting it here keeps the just-saved Title from being
        ' replaced by "Cancel".
        Me.DialogResult = DialogResult.OK
        Exit Sub
ErrHandler:
        Dim errMsg As String = "Error occurred. lastLineNumber = " _
                                        & CStr(lastLineNumber) _
                                        & " Reason: " _
                                        & Err.Description
        YSUtil_MsgBox(errMsg, MsgBoxStyle.OkOnly, "QuickTextHotkeys.frmManageHotkeys.cmdOK")

    End Sub

    Private Sub c1CmdFont_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdFont.Click
        On Error GoTo ErrHandler

        FontDialog1.AllowScriptChange = False
        FontDialog1.ScriptsOnly = False
        FontDialog1.AllowSimulations = True
        FontDialog1.AllowVectorFonts = True
        FontDialog1.AllowVerticalFonts = False

        Dim dr As DialogResult
        Dim bSelectionLengthZero As Boolean
        Dim o_font As Font

        'Get the font and set the dialog to it
        Dim strFontFamily As String
        Dim strFontSize As String
        Dim strFontStyle As String
        Dim strFontColor As String

        Dim fontSize As Single
        Dim fntStyle As FontStyle
        Dim fontColor As System.Drawing.Color

        ' The dialog is started from the saved settings, not from the text box's current font, so
        ' unsaved changes made in this session do not show as its starting value.
        strFontFamily = GetSetting(YSUtil_GetAppTitle(), "QuickTextHotkeys", m_prefFontFamily, "Clear")

        If strFontFamily = "Clear" Or strFontFamily = "" Then
            strFontFamily = "Calibri"
        End If

        strFontSize = GetSetting(YSUtil_GetAppTitle(), "QuickTextHotkeys", m_prefFontSize, "11pt")

        strFontSize = strFontSize.Replace("pt", "")

        If strFontSize = "" Then
            fontSize = 11.0
        Else
            fontSize = CSng(strFontSize)
        End If

        fntStyle = CType(0, System.Drawing.FontStyle)
        strFontStyle = GetSetting(YSUtil_GetAppTitle(), "QuickTextHotkeys", m_prefFontStyle, "0")

        ' Empty or "0" means Regular; any other value is cast straight to the FontStyle flags, for
        ' example "2" becomes Italic.
        If strFontStyle = "" Or strFontStyle = "0" Then
            fntStyle = FontStyle.Regular
        Else
            fntStyle = CType(CInt(strFontStyle), System.Drawing.FontStyle)
        End If

        o_font = New Font(strFontFamily, fontSize, fntStyle)
        FontDialog1.Font = o_font

        strFontColor = GetSetting(YSUtil_GetAppTitle(), "QuickTextHotkeys", m_prefFontColor, "black")

        fontColor = ColorTranslator.FromHtml(strFontColor)

        FontDialog1.Color = fontColor

        FontDialog1.ShowColor = True
        FontDialog1.ShowEffects = True
        FontDialog1.ShowHelp = False

        ' Only OK changes anything; cancelling the font dialog leaves the text, m_clearFontWanted
        ' and the OK button as they were.
        dr = FontDialog1.ShowDialog()

        If dr = DialogResult.OK Then

            'Save this for use by Apply Stored Font Information
            m_clearFontWanted = False

            o_font = FontDialog1.Font

            bSelectionLengthZero = False

            'See if we're currently composing
            If Me.rtfTextToInsert.Text = "" Then
                bSelectionLengthZero = True
            End If

            'Apply the chosen font
            Me.rtfTextToInsert.Font = o_font

            Me.rtfTextToInsert.ForeColor = FontDialog1.Color

            If (bSelectionLengthZero = True) Then
                'This is a total hack that allows us to have the apparently selected
                'font follow the insert point.  AFAIK, this is not documented.
                Me.rtfTextToInsert.SelectionLength = 0
            End If

            SetDirty()
        End If

        Exit Sub

ErrHandler:
        Dim errMsg As String = "Error occurred.  Reason: " _
                                & Err.Description
        YSUtil_MsgBox(errMsg, MsgBoxStyle.OkOnly, "QuickTextHotkeys.frmManageHotkeys.CmdFont")
    End Sub

    ''' <summary>
    ''' The four style handlers share one pattern: they rebuild the selection font with one flag
    ''' toggled. With the flag clear, adding it works as a bitwise OR; with it set, subtracting
    ''' removes only that bit. Example for Bold: Regular 0 becomes 1, and Bold plus Italic (3)
    ''' becomes Italic (2).
    ''' </summary>
    Private Sub c1CmdBold_Click(sender As Object, e As ClickEventArgs) Handles c1CmdBold.Click
        On Error GoTo ErrHandler

        ' A RichTextBox returns Nothing here when the selection mixes fonts; the Style access
        ' below then raises and the handler reports it.
        Dim previousFont As Font = Me.rtfTextToInsert.SelectionFont
        Dim fnt As System.Drawing.Font
        Dim f_style As System.Drawing.FontStyle

        If (previousFont.Style And System.Drawing.FontStyle.Bold) = 0 Then
            f_style = previousFont.Style
            f_style = f_style + System.Drawing.FontStyle.Bold
        Else
            f_style = previousFont.Style
            f_style = f_style - System.Drawing.FontStyle.Bold
        End If

        ' Family and size come from the current selection font, so only the style changes; the new
        ' Font replaces SelectionFont and leaves the rest of the text as it is.
        fnt = New Font(previousFont.FontFamily.Name, previousFont.SizeInPoints, f_style)

        Me.rtfTextToInsert.SelectionFont = fnt
        ' Any style change means the RTF now carries formatting, so OK must save it and not clear
        ' it.
        m_clearFontWanted = False

        SetDirty()

        fnt = Nothing

        Exit Sub

ErrHandler:
        Dim errMsg As String = "Error occurred.  Reason: " _
                                & Err.Description
        YSUtil_MsgBox(errMsg, MsgBoxStyle.OkOnly, "QuickTextHotkeys.CmdItalic")
    End Sub

    Private Sub c1CmdItalic_Click(sender As Object, e As ClickEventArgs) Handles c1CmdItalic.Click
        On Error GoTo ErrHandler

        Dim previousFont As Font = Me.rtfTextToInsert.SelectionFont
        Dim fnt As System.Drawing.Font
        Dim f_style As System.Drawing.FontStyle

        ' Example: a selection in Bold plus Italic (3) has its Italic bit set, so 3 minus 2 leaves
        ' Bold (1).
        If (previousFont.Style And System.Drawing.FontStyle.Italic) = 0 Then
            f_style = previousFont.Style
            f_style = f_style + System.Drawing.FontStyle.Italic
        Else
            f_style = previousFont.Style
            f_style = f_style - System.Drawing.FontStyle.Italic
        End If

        fnt = New Font(previousFont.FontFamily.Name, previousFont.SizeInPoints, f_style)

        Me.rtfTextToInsert.SelectionFont = fnt

        m_clearFontWanted = False

        SetDirty()

        fnt = Nothing

        Exit Sub

ErrHandler:
        Dim errMsg As String = "Error occurred.  Reason: " _
                                & Err.Description
        YSUtil_MsgBox(errMsg, MsgBoxStyle.OkOnly, "QuickTextHotkeys.CmdItalic")
    End Sub

    Private Sub c1CmdUnderline_Click(sender As Object, e As ClickEventArgs) Handles c1CmdUnderline.Click
        On Error GoTo ErrHandler

        Dim previousFont As Font = Me.rtfTextToInsert.SelectionFont
        Dim fnt As System.Drawing.Font
        Dim f_style As System.Drawing.FontStyle

        ' Underline is flag 4: Regular (0) becomes 4, and Bold plus Underline (5) becomes Bold
        ' (1).
        If (previousFont.Style And System.Drawing.FontStyle.Underline) = 0 Then
            f_style = previousFont.Style
            f_style = f_style + System.Drawing.FontStyle.Underline
        Else
            f_style = previousFont.Style
            f_style = f_style - System.Drawing.FontStyle.Underline
        End If

        fnt = New Font(previousFont.FontFamily.Name, previousFont.SizeInPoints, f_style)

        Me.rtfTextToInsert.SelectionFont = fnt

        m_clearFontWanted = False

        SetDirty()

        fnt = Nothing

        Exit Sub

ErrHandler:
        Dim errMsg As String = "Error occurred.  Reason: " _
                                & Err.Description
        YSUtil_MsgBox(errMsg, MsgBoxStyle.OkOnly, "QuickTextHotkeys.CmdUnderline")
    End Sub

    Private Sub c1CmdStrikeOut_Click(sender As Object, e As ClickEventArgs) Handles c1CmdStrikeOut.Click
        On Error GoTo ErrHandler

        Dim previousFont As Font = Me.rtfTextToInsert.SelectionFont
        Dim fnt As System.Drawing.Font
        Dim f_style As System.Drawing.FontStyle

        ' Strikeout is flag 8, toggled in the same way as the other three styles.
        If (previousFont.Style And System.Drawing.FontStyle.Strikeout) = 0 Then
            f_style = previousFont.Style
            f_style = f_style + System.Drawing.FontStyle.Strikeout
        Else
            f_style = previousFont.Style
            f_style = f_style - System.Drawing.FontStyle.Strikeout
        End If

        fnt = New Font(previousFont.FontFamily.Name, previousFont.SizeInPoints, f_style)

        Me.rtfTextToInsert.SelectionFont = fnt
        m_clearFontWanted = False

        SetDirty()

        fnt = Nothing

        Exit Sub

ErrHandler:
        Dim errMsg As String = "Error occurred.  Reason: " _
                                & Err.Description
        YSUtil_MsgBox(errMsg, MsgBoxStyle.OkOnly, "QuickTextHotkeys.CmdStrikeOut")
    End Sub

    ''' <summary>
    ''' Selecting and copying do not change the text, so these two handlers do not call SetDirty,
    ''' while Cut and Paste do.
    ''' </summary>
    Private Sub c1CmdSelectAll_Click(sender As Object, e As ClickEventArgs) Handles c1CmdSelectAll.Click
        Me.rtfTextToInsert.SelectAll()
    End Sub

    Private Sub c1CmdCut_Click(sender As Object, e As ClickEventArgs) Handles c1CmdCut.Click
        Me.rtfTextToInsert.Cut()
        SetDirty()
    End Sub

    Private Sub c1CmdCopy_Click(sender As Object, e As ClickEventArgs) Handles c1CmdCopy.Click
        Me.rtfTextToInsert.Copy()
    End Sub

    Private Sub c1CmdPaste_Click(sender As Object, e As ClickEventArgs) Handles c1CmdPaste.Click
        Me.rtfTextToInsert.Paste()
        SetDirty()
    End Sub

    Private Sub C1CmdClearFormatting_Click(sender As Object, e As ClickEventArgs) Handles C1CmdClearFormatting.Click
        m_clearFontWanted = True

        'Select all
        Me.rtfTextToInsert.SelectAll()

        'Apply a default font to the entry
        Dim previewFont As New Font("Calibri", 11.0, FontStyle.Regular)

        Me.rtfTextToInsert.Font = previewFont
        Me.rtfTextToInsert.ForeColor = Color.Black

        ' Collapsing the selection afterwards leaves the text unselected after the reset, and the
        ' default font carries on at the insertion point.
        Me.rtfTextToInsert.SelectionLength = 0
        SetDirty()

        previewFont = Nothing
    End Sub

    ''' <summary>
    ''' Load calls this before it reads the settings; lblHotkey's text set here is replaced later in
    ''' Load by the saved hotkey string.
    ''' </summary>
    Private Sub SetControlsWithLocalStrings()
        Me.Text = YSUtil_GetHelpForControl(m_langStrings, 27)
        Me.Label2.Text = YSUtil_GetHelpForControl(m_langStrings, 28)
        Me.Label1.Text = YSUtil_GetHelpForControl(m_langStrings, 29)
        Me.Label3.Text = YSUtil_GetHelpForControl(m_langStrings, 30)
        Me.Label5.Text = YSUtil_GetHelpForControl(m_langStrings, 31)
        Me.lblHotkey.Text = YSUtil_GetHelpForControl(m_langStrings, 32)
        Me.cmdChooseHotkeys.Text = YSUtil_GetHelpForControl(m_langStrings, 33)
        Me.cmdOK.Text = YSUtil_GetHelpForControl(m_langStrings, 34)
        Me.cmdCancel.Text = YSUtil_GetHelpForControl(m_langStrings, 35)
    End Sub

    Private Sub frmManageHotkeys_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' The typed character is turned into its code so Escape (27) can be compared with
        ' Keys.Escape, which has the same value; Escape runs the Cancel handler, which saves
        ' "Cancel" and closes the form.
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = Keys.Escape Then
            cmdCancel_Click(cmdCancel, New System.EventArgs())
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        ' KeyAscii is never changed in this handler, so Handled is set only when the typed
        ' character's code is itself 0.
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub C1Editor1_KeyDown(sender As Object, e As KeyEventArgs)
        Dim pressedKeys As Keys = e.KeyData
        ' A plain Return is swallowed and replaced by Shift+Enter sent through SendKeys;
        ' Shift+Return passes through unchanged. Every key press reaching this handler also
        ' enables OK.
        If pressedKeys = Keys.Return And Not e.Shift Then
            e.Handled = True
            SendKeys.Send("+{ENTER}")
        End If

        SetDirty()
    End Sub

    ''' <summary>
    ''' Every change to the text enables OK, including the changes Load makes when it fills the box,
    ''' which is why Load disables OK again at its end.
    ''' </summary>
    Private Sub rtfTextToInsert_TextChanged(sender As Object, e As EventArgs) Handles rtfTextToInsert.TextChanged
        SetDirty()
    End Sub
End Class
