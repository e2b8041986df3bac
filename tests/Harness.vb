Imports System.Reflection
Imports ElnetoInterfaceEngine
Imports HookLibrary

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Plays the host's part for the page and its dialog, and records what they call.
''' </summary>
Public Class TestHost
    Public ReadOnly Property engine As New TestEngine
    Public ReadOnly HotHelp As New List(Of String)
    Public StatusChanges As Integer
    ''' <summary>
    ''' What the user presses in the host's hotkey chooser; Nothing means Escape.
    ''' </summary>
    Public NextKeystroke As KeyStroke

    Public Sub OnStatusChange()
        StatusChanges += 1
    End Sub

    Public Sub SetHotHelp(ByVal text As String, ByVal errorState As String)
        HotHelp.Add(text)
    End Sub

    Public Function ChooseHotkey(ByVal section As String, ByRef keystroke As KeyStroke) As MsgBoxResult
        If NextKeystroke Is Nothing Then
            Return MsgBoxResult.Cancel
        End If
        keystroke = NextKeystroke
        Return MsgBoxResult.Ok
    End Function
End Class

Public Class TestEngine
    Implements IEngineAPI
    Public ReadOnly Messages As New List(Of String)

    Public Sub YSSendMessageToModule(ByVal moduleName As String, ByVal message As String) Implements IEngineAPI.YSSendMessageToModule
        Messages.Add(moduleName & ": " & message)
    End Sub
End Class

''' <summary>
''' Each test lays down its own settings, then shows the real page in a form with a TestHost.
''' </summary>
Public MustInherit Class PageTest
    Implements IDisposable

    Protected Const DialogTitle As String = "Configure a Hotkey"
    Protected Shared ReadOnly AppTitle As String = ElnetoShared.YSUtil_GetAppTitle()
    Protected ReadOnly Host As New TestHost
    Protected Page As UC1
    Private ReadOnly m_form As New Form
    Private ReadOnly m_watchdog As New Timer With {.Interval = 1000}
    Private m_lastOpen As New List(Of Form)
    ''' <summary>
    ''' The titles of windows that stayed open unanswered for a second; each test ends with none.
    ''' </summary>
    Private ReadOnly m_unanswered As New List(Of String)

    Public Sub New()
        AddHandler m_watchdog.Tick, Sub()
                                        Dim open As List(Of Form) = Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible AndAlso f IsNot m_form).ToList()
                                        For Each stuck As Form In open.Intersect(m_lastOpen).ToList()
                                            m_unanswered.Add(stuck.Text)
                                            stuck.Close()
                                        Next
                                        m_lastOpen = open
                                    End Sub
        m_watchdog.Start()
    End Sub

    Protected Shared Sub LaySettings(ParamArray namesAndValues As String())
        If GetAllSettings(AppTitle, "QuickTextHotkeys") IsNot Nothing Then
            DeleteSetting(AppTitle, "QuickTextHotkeys")
        End If
        For i As Integer = 0 To namesAndValues.Length - 1 Step 2
            Store(namesAndValues(i), namesAndValues(i + 1))
        Next
    End Sub

    ''' <summary>
    ''' Lays down one entry per title: text "Text of" the title and hotkey F5, F6 and so on.
    ''' </summary>
    Protected Shared Sub LayEntries(ParamArray titles As String())
        LaySettings("HotkeyCount", CStr(titles.Length))
        For i As Integer = 1 To titles.Length
            Store("Title" & i, titles(i - 1))
            Store("TextToInsert" & i, "Text of " & titles(i - 1))
            Store("HotkeyKeystroke" & i, "F" & (i + 4))
        Next
    End Sub

    Protected Shared Sub Store(ByVal name As String, ByVal value As String)
        SaveSetting(AppTitle, "QuickTextHotkeys", name, value)
    End Sub

    Protected Shared Function Setting(ByVal name As String) As String
        Return GetSetting(AppTitle, "QuickTextHotkeys", name, "(none)")
    End Function

    Protected Sub ShowPage()
        Page = New UC1()
        Page.SetHost(Host)
        m_form.Controls.Add(Page)
        m_form.Show()
        Application.DoEvents()
    End Sub

    Protected Shared Function Find(Of T As Control)(ByVal root As Control, ByVal name As String) As T
        Return CType(root.Controls.Find(name, True)(0), T)
    End Function

    Protected Sub Click(ByVal name As String)
        Find(Of Button)(Page, name).PerformClick()
    End Sub

    ''' <summary>
    ''' The grid's entries, each as "keystroke|title|placement|button|text".
    ''' </summary>
    Protected Function GridEntries() As List(Of String)
        Dim grid As DataGridView = Find(Of DataGridView)(Page, "grdHotkeys")
        Return grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Join("|", Enumerable.Range(1, 5).Select(Function(c) CStr(r.Cells(c).Value)))).ToList()
    End Function

    Protected Sub SelectRow(ByVal row As Integer)
        Dim grid As DataGridView = Find(Of DataGridView)(Page, "grdHotkeys")
        grid.CurrentCell = grid.Rows(row - 1).Cells(1)
    End Sub

    ''' <summary>
    ''' Once a window with this title is open, answers it from a timer on this thread, as a user
    ''' would, while the caller waits in the modal window.
    ''' </summary>
    Protected Sub WhenShown(ByVal title As String, ByVal answer As Action(Of Form))
        Dim timer As New Timer With {.Interval = 50}
        AddHandler m_watchdog.Disposed, Sub() timer.Dispose()
        AddHandler timer.Tick, Sub()
                                   Dim shown As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Text = title AndAlso f.Visible)
                                   If shown IsNot Nothing Then
                                       timer.Dispose()
                                       answer(shown)
                                   End If
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>
    ''' Presses the button with that caption in the window of that title, once it is shown, and
    ''' in as many such windows as follow one another.
    ''' </summary>
    Protected Sub PressWhenShown(ByVal title As String, ByVal caption As String, Optional ByVal times As Integer = 1)
        WhenShown(title, Sub(f)
                             If times > 1 Then
                                 PressWhenShown(title, caption, times - 1)
                             End If
                             Press(f, caption)
                         End Sub)
    End Sub

    ''' <summary>
    ''' Answers the file dialog of that title as a user would: types the path over the offered file
    ''' name and presses the button.
    ''' </summary>
    Protected Sub ChooseFileWhenShown(ByVal title As String, ByVal path As String, ByVal button As String)
        WhenShown(title, Sub(f)
                             AllControls(f).OfType(Of ComboBox)().First(Function(c) c.Text = "QuickTextHotkeys.xml").Text = path
                             Press(f, button)
                         End Sub)
    End Sub

    Protected Shared Sub Press(ByVal window As Form, ByVal caption As String)
        AllControls(window).OfType(Of Button)().First(Function(b) b.Text = caption).PerformClick()
    End Sub

    ''' <summary>
    ''' Raises a keyboard or mouse event on the control the way its own input handling does, for
    ''' input that the display here cannot send.
    ''' </summary>
    Protected Shared Sub RaiseInput(ByVal target As Control, ByVal onEvent As String, ByVal args As EventArgs)
        GetType(Control).GetMethod(onEvent, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, {args})
    End Sub

    Private Shared Function AllControls(ByVal root As Control) As IEnumerable(Of Control)
        Return root.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        m_watchdog.Dispose()
        m_form.Dispose()
        Assert.Empty(m_unanswered)
    End Sub
End Class
