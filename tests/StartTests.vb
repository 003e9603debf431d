<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class StartTests

    <Fact>
    Public Sub FirstStartCreatesTheSettingsDatabase()
        ' Deleting the settings file makes the program build it again; the test checks the success
        ' message, both tables, the FFQFIndex entry and that the main form is shown.
        Using app As New User(newSettings:=True)
            Assert.Contains("Default Database created with success!", app.Messages)
            Dim tables = User.Rows(User.SettingsFile, "SELECT name FROM sqlite_master WHERE type = 'table' ORDER BY name")
            Assert.Equal(New Object() {"FormCtl", "Forms"}, tables.Select(Function(row) row(0)).ToArray())
            Assert.Single(User.Rows(User.SettingsFile, "SELECT name FROM sqlite_master WHERE name = 'FFQFIndex'"))
            Assert.True(app.Form.Visible)
        End Using
        ' A second start on the file that now exists must show no message box and leave the form's
        ' connection open.
        Using app As New User()
            Assert.Empty(app.Messages)
            Assert.Equal(ConnectionState.Open, app.Form.dbCONN.State)
        End Using
    End Sub

End Class
