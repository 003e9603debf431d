' Stand-in for LEDControl.LEDDisplay, the device's record counter: draws its Text
' as a digital display, green digits on black.
Namespace LEDControl

    Public Class LEDDisplay
        Inherits Control

        Public Sub New()
            BackColor = Color.Black
            ForeColor = Color.Lime
            Font = New Font(FontFamily.GenericMonospace, 10, FontStyle.Bold)
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint, True)
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Using brush As New SolidBrush(ForeColor)
                Dim format As New StringFormat()
                format.Alignment = StringAlignment.Far
                format.LineAlignment = StringAlignment.Center
                e.Graphics.DrawString(Text, Font, brush, ClientRectangle, format)
            End Using
        End Sub

    End Class

End Namespace
