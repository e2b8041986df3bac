' Stand-in for the host's HookLibrary: the key combination of a hotkey.

Namespace HookLibrary

    Public Class KeyStroke
        Public Property Alt As Boolean
        Public Property Ctrl As Boolean
        Public Property Shift As Boolean
        Public Property KeyCode As Keys

        ''' <summary>
        ''' True for the same key with the same modifiers.
        ''' </summary>
        Public Function IsMatch(ByVal other As KeyStroke) As Boolean
            Return other IsNot Nothing AndAlso Alt = other.Alt AndAlso Ctrl = other.Ctrl AndAlso Shift = other.Shift AndAlso KeyCode = other.KeyCode
        End Function

        ''' <summary>
        ''' The saved form, for example "Ctrl-Shift-F5", which MyGlobals.ConvertToKeystroke reads back.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return JoinedText("-")
        End Function

        ''' <summary>
        ''' The modifiers in the order Alt, Ctrl, Shift, then the key's name as KeysConverter writes
        ''' it, each followed by the joiner.
        ''' </summary>
        Friend Function JoinedText(ByVal joiner As String) As String
            Dim text As String = ""
            If Alt Then text &= "Alt" & joiner
            If Ctrl Then text &= "Ctrl" & joiner
            If Shift Then text &= "Shift" & joiner
            Return text & New KeysConverter().ConvertToString(KeyCode)
        End Function
    End Class

End Namespace
