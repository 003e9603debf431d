' Stand-in for Multcom.SmartPanel, the device's panel control: a plain desktop Panel
' whose BodyBackgroundColor is its body's colour.
Namespace Multcom

    Public Class SmartPanel
        Inherits Panel

        Public Property BodyBackgroundColor() As Color
            Get
                Return BackColor
            End Get
            Set(ByVal value As Color)
                BackColor = value
            End Set
        End Property

    End Class

End Namespace
