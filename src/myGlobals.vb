Imports QuickTextHotkeysProp.MyGlobals
Imports HookLibrary.KeyStroke
Imports System.Windows.Forms.Keys
Imports System.Windows.Forms.KeysConverter
Imports System.ComponentModel 'used for KeysConverter()

Module MyGlobals
    Public Const m_section As String = "QuickTextHotkeys"
    Public Const m_friendlyName As String = "Quick Text Hotkeys"

    Public Function ConvertToKeystroke(ByVal mySavedKeystroke As String) As HookLibrary.KeyStroke
        Dim keystroke As New HookLibrary.KeyStroke
        ' Break out the properties of the keystroke being saved
        keystroke.Alt = False
        keystroke.Ctrl = False
        keystroke.Shift = False
        ' Each prefix is checked on its own, so the order of modifiers in the saved text does not
        ' matter.
        If mySavedKeystroke.Contains("Alt-") Then
            keystroke.Alt = True
            mySavedKeystroke = mySavedKeystroke.Replace("Alt-", "")
        End If

        If mySavedKeystroke.Contains("Ctrl-") Then
            keystroke.Ctrl = True
            mySavedKeystroke = mySavedKeystroke.Replace("Ctrl-", "")
        End If

        If mySavedKeystroke.Contains("Shift-") Then
            keystroke.Shift = True
            mySavedKeystroke = mySavedKeystroke.Replace("Shift-", "")
        End If

        ' Build the keystroke from the remaining characters in mySavedKeystroke by running it through a converter
        ' will return the value of the enumerated key code
        Dim KC As New KeysConverter
        ' For "Ctrl-Shift-F5", only "F5" is left here, which converts to the Keys.F5 value.
        keystroke.KeyCode = CInt(KC.ConvertFromString(mySavedKeystroke))


        Return keystroke
    End Function

End Module
