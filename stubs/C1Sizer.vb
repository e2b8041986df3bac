' Plain stand-in for C1.Win.C1Sizer.C1SizerLight, which no package registry here serves: it keeps
' its settings and leaves the form's layout to WinForms (the one caller switches it off).
Imports System.ComponentModel

Namespace C1.Win.C1Sizer

    Public Class C1SizerLight
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly m_autoResize As New Dictionary(Of Form, Boolean)

        Public Property Enabled As Boolean = True
        Public Property ResizeFonts As Boolean = True

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub SetAutoResize(ByVal theForm As Form, ByVal value As Boolean)
            m_autoResize(theForm) = value
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
