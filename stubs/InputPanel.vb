' Stand-in for Microsoft.WindowsCE.Forms.InputPanel, the device's soft keyboard, which
' this machine lacks: Enabled raises EnabledChanged, and VisibleDesktop is the screen's
' working area less the keyboard's height while it is Enabled.
Namespace Microsoft.WindowsCE.Forms

    Public Class InputPanel
        Inherits System.ComponentModel.Component

        Private Const KeyboardHeight As Integer = 80
        Private enabledValue As Boolean

        Public Event EnabledChanged As EventHandler

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            container.Add(Me)
        End Sub

        Public Property Enabled() As Boolean
            Get
                Return enabledValue
            End Get
            Set(ByVal value As Boolean)
                If value <> enabledValue Then
                    enabledValue = value
                    RaiseEvent EnabledChanged(Me, EventArgs.Empty)
                End If
            End Set
        End Property

        Public ReadOnly Property VisibleDesktop() As Rectangle
            Get
                Dim area As Rectangle = Screen.PrimaryScreen.WorkingArea
                If enabledValue Then area.Height -= KeyboardHeight
                Return area
            End Get
        End Property

    End Class

End Namespace
