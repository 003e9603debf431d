''' <summary>
''' Drives the About panel and the Help menu through User. Opening About disables MenuItem1 until
''' the panel is closed, and a key entered through the register button is refused, so the UserKey
''' value is left unset. The Help test puts a wrapper script, under the viewer's file name, first on
''' PATH so that whatever the viewer prints lands in a file the test can read.
''' </summary>
Public Class AboutHelpTests

    <Fact>
    Public Sub AboutShowsAndRegisterRefusesTheKey()
        Using app As New User()
            Dim form = app.Form
            app.Click(form.mnuAbout)
            Assert.True(form.FraAbout.Visible)
            Assert.False(form.MenuItem1.Enabled)
            ' The key is answered before the click that prompts for it.
            app.Answer("12345")
            form.btnRegister.PerformClick()
            Application.DoEvents()
            Assert.Contains("The registration key is not valid.", app.Messages)
            Assert.True(form.btnRegister.Visible)
            Assert.Null(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\LorlaVan\HandyDBNET").GetValue("UserKey"))
            form.btnCloseAbout.PerformClick()
            Assert.False(form.FraAbout.Visible)
            Assert.True(form.MenuItem1.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub HelpStartsTheViewerOnTheIndex()
        Dim folder = Directory.CreateDirectory(System.IO.Path.Combine(System.IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName
        Dim shown = System.IO.Path.Combine(folder, "shown.txt")
        Dim viewer = System.IO.Path.Combine(folder, "peghelp.exe")
        Dim path = Environment.GetEnvironmentVariable("PATH")
        ' The script runs the real viewer found beside the test assembly, passes the same
        ' arguments and sends its output to shown.txt.
        File.WriteAllText(viewer, "#!/bin/sh" & vbLf & "exec '" & System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "peghelp.exe") & "' ""$@"" > '" & shown & "'" & vbLf)
        Process.Start("chmod", "+x " & viewer).WaitForExit()
        Environment.SetEnvironmentVariable("PATH", folder & ":" & path)
        Try
            Using app As New User()
                app.Click(app.Form.MenuItem5)
                Dim waited = Stopwatch.StartNew()
                ' The viewer runs as a separate process, so this polls every 50 ms, for at most 5
                ' seconds, until the word Exit appears.
                While Not (File.Exists(shown) AndAlso File.ReadAllText(shown).Contains("Exit")) And waited.ElapsedMilliseconds < 5000
                    Threading.Thread.Sleep(50)
                End While
            End Using
        Finally
            ' PATH is restored in Finally so that later tests do not find the wrapper first.
            Environment.SetEnvironmentVariable("PATH", path)
        End Try
        Dim text = File.ReadAllText(shown)
        Assert.StartsWith("HandyDB .NET Help", text)
        Assert.Contains("Exit: File > Exit.", text)
    End Sub

End Class
