' Stand-in for the C1.Win.C1Command controls, which no package registry here serves: a tab control,
' commands and a toolbar built on the stock WinForms TabControl and ToolStrip.
Imports System.ComponentModel

Namespace C1.Win.C1Command

    Public Enum TabStyleEnum
        Office2003
    End Enum

    Public Enum VisualStyle
        Office2007Blue
        Office2010Blue
    End Enum

    <Flags>
    Public Enum ButtonLookFlags
        Text = 1
        Image = 2
    End Enum

    ''' <summary>
    ''' A TabControl; the spacing and styles are kept, the stock tabs are drawn.
    ''' </summary>
    Public Class C1DockingTab
        Inherits TabControl
        Implements ISupportInitialize

        Public Property TabsSpacing As Integer
        Public Property TabStyle As TabStyleEnum
        Public Property VisualStyle As VisualStyle
        Public Property VisualStyleBase As VisualStyle

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class C1DockingTabPage
        Inherits TabPage
    End Class

    Public Class ClickEventArgs
        Inherits EventArgs
    End Class

    Public Delegate Sub ClickEventHandler(ByVal sender As Object, ByVal e As ClickEventArgs)

    ''' <summary>
    ''' An action that toolbar buttons invoke through their command links.
    ''' </summary>
    Public Class C1Command
        Inherits Component

        Public Property Name As String
        Public Property Text As String
        Public Property Image As Image
        Public Property Icon As Icon
        Public Property ShortcutText As String
        Public Property ShowTextAsToolTip As Boolean = True
        Public Property ToolTipText As String

        Public Event Click As ClickEventHandler

        Friend Sub PerformClick()
            RaiseEvent Click(Me, New ClickEventArgs())
        End Sub
    End Class

    ''' <summary>
    ''' One button of a toolbar: the command it invokes and how it looks.
    ''' </summary>
    Public Class C1CommandLink
        Public Property Command As C1Command
        Public Property Text As String
        Public Property ToolTipText As String
        Public Property SortOrder As Integer
        Public Property ButtonLook As ButtonLookFlags
    End Class

    ''' <summary>
    ''' Shows one button per command link, in SortOrder. The designer adds the links before it sets
    ''' their commands, so the buttons are made when the toolbar is created and each press reads
    ''' its link's command then.
    ''' </summary>
    Public Class C1ToolBar
        Inherits ToolStrip

        Public ReadOnly Property CommandLinks As New List(Of C1CommandLink)
        Public Property CommandHolder As C1CommandHolder
        Public Property VisualStyle As VisualStyle
        Public Property VisualStyleBase As VisualStyle

        Public Sub New()
            MyBase.New(New ToolStripItem() {})
            Dock = DockStyle.None
            GripStyle = ToolStripGripStyle.Hidden
        End Sub

        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            Items.Clear()
            For Each link As C1CommandLink In CommandLinks.OrderBy(Function(l) l.SortOrder)
                Dim button As New ToolStripButton(If(link.Text, link.Command.Text))
                button.Image = If(link.Command.Image, link.Command.Icon?.ToBitmap())
                button.ToolTipText = If(link.ToolTipText, link.Command.ToolTipText)
                If link.ButtonLook = (ButtonLookFlags.Text Or ButtonLookFlags.Image) Then
                    button.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                Else
                    button.DisplayStyle = ToolStripItemDisplayStyle.Image
                End If
                button.Tag = link
                AddHandler button.Click, AddressOf Button_Click
                Items.Add(button)
            Next
        End Sub

        Private Sub Button_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim link As C1CommandLink = DirectCast(DirectCast(sender, ToolStripItem).Tag, C1CommandLink)
            link.Command.PerformClick()
        End Sub
    End Class

    ''' <summary>
    ''' Holds the commands of its owner form.
    ''' </summary>
    Public Class C1CommandHolder
        Inherits Component
        Implements ISupportInitialize

        Public ReadOnly Property Commands As New List(Of C1Command)
        Public Property Owner As Control

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
