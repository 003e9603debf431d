''' <summary>
''' The start-up splash that frmMain.StartSplash runs on its own thread: a plain window with the
''' program's name, kept drawn by a timer at the given interval.
''' </summary>
Public Class SplashForm
    Inherits System.Windows.Forms.Form

    Private ReadOnly upTime As Stopwatch = Stopwatch.StartNew()
    Private WithEvents updateTimer As New Timer()

    Public Sub New(ByVal updateInterval_ms As Integer)
        Dim title As New Label()
        Dim art As New PictureBox()

        Text = "HandyDB .NET"
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(240, 268)
        BackColor = Color.White
        ' The splash art is missing, so a blank placeholder stands in its place.
        art.BorderStyle = BorderStyle.FixedSingle
        art.SetBounds(70, 60, 100, 100)
        title.Text = "HandyDB .NET"
        title.Font = New Font(Font.FontFamily, 14, FontStyle.Bold)
        title.TextAlign = ContentAlignment.MiddleCenter
        title.SetBounds(0, 170, 240, 40)
        Controls.Add(art)
        Controls.Add(title)
        updateTimer.Interval = updateInterval_ms
        updateTimer.Enabled = True
    End Sub

    Public Function GetUpMilliseconds() As Integer
        Return CInt(upTime.ElapsedMilliseconds)
    End Function

    Private Sub updateTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles updateTimer.Tick
        Refresh()
    End Sub

End Class
