' Stand-in for the host's ElnetoShared library: the utilities the host shares with its pages, and
' its log.
Imports System.IO

Namespace ElnetoShared

    Public Module CYSUtil
        Private ReadOnly m_themeBackColor As Color = Color.FromArgb(234, 241, 250)

        Public Function YSUtil_MsgBox(ByVal message As String, ByVal style As MsgBoxStyle, ByVal title As String) As MsgBoxResult
            Return MsgBox(message, style, title)
        End Function

        ''' <summary>
        ''' The running program's name, under which GetSetting and SaveSetting keep the settings.
        ''' </summary>
        Public Function YSUtil_GetAppTitle() As String
            Return Application.ProductName
        End Function

        ''' <summary>
        ''' Gives the control and every container in it the theme's back colour.
        ''' </summary>
        Public Sub YSUtil_SetTheme(ByVal theControl As Control)
            If TypeOf theControl Is ContainerControl OrElse TypeOf theControl Is TabPage OrElse TypeOf theControl Is GroupBox Then
                theControl.BackColor = m_themeBackColor
            End If
            For Each child As Control In theControl.Controls
                YSUtil_SetTheme(child)
            Next
        End Sub

        ''' <summary>
        ''' Fills a new dictionary from the section's language file in the program's folder, one
        ''' "key=text" line each.
        ''' </summary>
        Public Sub YSUtil_LoadLanguageStrings(ByRef strings As Dictionary(Of String, String), ByVal section As String)
            strings = New Dictionary(Of String, String)
            Dim fileName As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, section & ".lang")
            For Each line As String In File.ReadAllLines(fileName)
                Dim separator As Integer = line.IndexOf("="c)
                If separator > 0 Then
                    strings(line.Substring(0, separator)) = line.Substring(separator + 1)
                End If
            Next
        End Sub

        ''' <summary>
        ''' The string under the key, or "" where there is none.
        ''' </summary>
        Public Function YSUtil_GetHelpForControl(ByVal strings As Dictionary(Of String, String), ByVal key As String) As String
            Dim text As String = ""
            If strings IsNot Nothing AndAlso strings.TryGetValue(key, text) Then
                Return text
            End If
            Return ""
        End Function

        ''' <summary>
        ''' The keystroke as the user reads it, for example "Ctrl+Shift+F5".
        ''' </summary>
        Public Function YSUtil_GetHotkeyDisplayText(ByVal keystroke As HookLibrary.KeyStroke) As String
            Return keystroke.JoinedText("+")
        End Function

        ''' <summary>
        ''' The user's documents folder, ending in a separator; createIt makes the folder where it
        ''' is missing.
        ''' </summary>
        Public Function YSUtil_GetUserDefaultFolder(ByVal createIt As Boolean) As String
            Dim folder As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            If createIt Then
                Directory.CreateDirectory(folder)
            End If
            Return folder & Path.DirectorySeparatorChar
        End Function

        Public Sub YSUtil_CenterForm(ByVal theForm As Form)
            Dim area As Rectangle = Screen.FromControl(theForm).WorkingArea
            theForm.Location = New Point(area.Left + (area.Width - theForm.Width) \ 2, area.Top + (area.Height - theForm.Height) \ 2)
        End Sub
    End Module

    Public Class CLog
        ''' <summary>
        ''' Appends a dated line to the section's log file in the temporary folder when forceIt is
        ''' True or the section's "Debug" setting is "True".
        ''' </summary>
        Public Sub SaveMessage(ByVal section As String, ByVal functionName As String, ByVal message As String, ByVal forceIt As Boolean)
            If forceIt OrElse GetSetting(YSUtil_GetAppTitle(), section, "Debug", "False") = "True" Then
                File.AppendAllText(Path.Combine(Path.GetTempPath(), section & ".log"), Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & functionName & ": " & message & Environment.NewLine)
            End If
        End Sub
    End Class

End Namespace
