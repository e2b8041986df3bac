' Stand-in for the host program that loads the property page as a plug-in: it creates the page by
' its ProgId, hands itself in, holds the page in a window with OK, Cancel and Apply, and answers
' the calls that the page and its dialog make on the host.
Imports ElnetoInterfaceEngine
Imports HookLibrary

Module Program
    <STAThread>
    Sub Main()
        Application.EnableVisualStyles()
        Application.Run(New HostForm())
    End Sub
End Module

''' <summary>
''' Stands in for the module that acts on the page's messages: it writes each one to standard output.
''' </summary>
Public Class ConsoleEngine
    Implements IEngineAPI

    Public Sub YSSendMessageToModule(ByVal moduleName As String, ByVal message As String) Implements IEngineAPI.YSSendMessageToModule
        Console.WriteLine(moduleName & ": " & message)
    End Sub
End Class

Public Class HostForm
    Inherits Form

    Private ReadOnly m_page As IModulePropAPI
    Private ReadOnly m_cmdApply As New Button With {.Text = "Apply", .Enabled = False}
    Private ReadOnly m_lblHotHelp As New Label With {.Dock = DockStyle.Bottom, .Height = 36}

    Public ReadOnly Property engine As IEngineAPI = New ConsoleEngine()

    Public Sub New()
        Text = "Quick Text Hotkeys"
        ClientSize = New Size(480, 476)
        m_page = CType(CreateObject("UC1_NET.UC1"), IModulePropAPI)
        m_page.SetHost(Me)
        Dim pageControl As Control = CType(m_page, Control)
        pageControl.Dock = DockStyle.Fill

        Dim cmdOK As New Button With {.Text = "OK"}
        Dim cmdCancel As New Button With {.Text = "Cancel"}
        AddHandler cmdOK.Click, Sub()
                                    m_page.Apply()
                                    Close()
                                End Sub
        AddHandler cmdCancel.Click, Sub() Close()
        AddHandler m_cmdApply.Click, Sub()
                                         m_page.Apply()
                                         OnStatusChange()
                                     End Sub
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 34, .FlowDirection = FlowDirection.RightToLeft}
        buttons.Controls.AddRange(New Control() {m_cmdApply, cmdCancel, cmdOK})
        Controls.AddRange(New Control() {pageControl, buttons, m_lblHotHelp})
    End Sub

    Protected Overrides Sub OnShown(ByVal e As EventArgs)
        MyBase.OnShown(e)
        m_page.Enabled = True
        OnStatusChange()
    End Sub

    Protected Overrides Sub OnActivated(ByVal e As EventArgs)
        MyBase.OnActivated(e)
        m_page.SendPropMessage("ResetHelpText", "")
    End Sub

    ''' <summary>
    ''' The page calls this when its state changed: Apply is enabled while the page is dirty.
    ''' </summary>
    Public Sub OnStatusChange()
        m_cmdApply.Enabled = m_page.Dirty
    End Sub

    Public Sub SetHotHelp(ByVal text As String, ByVal errorState As String)
        m_lblHotHelp.Text = text
    End Sub

    ''' <summary>
    ''' Takes the next key combination pressed: hands it back and returns Ok, or returns Cancel on
    ''' Escape and leaves the keystroke as it was.
    ''' </summary>
    Public Function ChooseHotkey(ByVal section As String, ByRef keystroke As KeyStroke) As MsgBoxResult
        Dim chosen As KeyStroke = Nothing
        Dim chooser As New Form With {.Text = "Choose a Hotkey", .KeyPreview = True, .ClientSize = New Size(280, 50),
            .FormBorderStyle = FormBorderStyle.FixedDialog, .StartPosition = FormStartPosition.CenterParent}
        chooser.Controls.Add(New Label With {.Text = "Press the new key combination, or Escape.", .Dock = DockStyle.Fill})
        AddHandler chooser.KeyDown, Sub(sender As Object, e As KeyEventArgs)
                                        Select Case e.KeyCode
                                            Case Keys.Escape
                                                chooser.Close()
                                            Case Keys.ShiftKey, Keys.ControlKey, Keys.Menu
                                            Case Else
                                                chosen = New KeyStroke With {.Alt = e.Alt, .Ctrl = e.Control, .Shift = e.Shift, .KeyCode = e.KeyCode}
                                                chooser.Close()
                                        End Select
                                    End Sub
        chooser.ShowDialog()
        If chosen Is Nothing Then
            Return MsgBoxResult.Cancel
        End If
        keystroke = chosen
        Return MsgBoxResult.Ok
    End Function
End Class
