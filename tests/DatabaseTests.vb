''' <summary>
''' Covers the database life cycle from the menus: creating a file, opening one and listing its
''' tables, closing it, switching the list's view, showing system tables and exiting. Each test
''' works on a fresh User and on a file made by User.Database or User.NewFileName. After every
''' command it checks which panels and menu items are shown or enabled.
''' </summary>
Public Class DatabaseTests

    <Fact>
    Public Sub NewDatabaseCreatesAnEmptyFile()
        Dim path = User.NewFileName()
        Using app As New User()
            app.Answer(path)
            app.Click(app.Form.MenuItem8)
            Assert.True(File.Exists(path))
            ' The expected text matches the program's message word for word.
            Assert.Contains("Database '" & path & "' created with sucess!", app.Messages)
            Assert.True(app.Form.fraTables.Visible)
            Assert.Empty(app.Form.lstTables.Items)
            Assert.True(app.Form.mnuCloseDatabase.Enabled)

            ' Creating over the file that now exists is answered with the same path and Yes. It
            ' ends in an error message, yet the table list stays up and the connection is still
            ' Open.
            app.Answer(path, DialogResult.Yes)
            app.Click(app.Form.MenuItem8)
            Assert.Contains(app.Messages, Function(text) text.EndsWith(" - Error creating database."))
            Assert.True(app.Form.fraTables.Visible)
            Assert.Equal(ConnectionState.Open, app.Form.cnDataFile.State)
        End Using
    End Sub

    <Fact>
    Public Sub OpenDatabaseListsItsTables()
        Dim path = User.Database("CREATE TABLE People (Name varchar(30))", "CREATE TABLE Things (Id int)")
        Using app As New User()
            app.OpenDatabase(path)
            Assert.Equal({"People", "Things"}, User.Names(app.Form.lstTables))
            Assert.False(app.Form.SmartPanel1.Visible)
            Assert.True(app.Form.fraTables.Visible)

            ' Cancelling the open dialog of MenuItem9 leaves the current database and its list as
            ' they were.
            app.Answer(DialogResult.Cancel)
            app.Click(app.Form.MenuItem9)
            Assert.Equal({"People", "Things"}, User.Names(app.Form.lstTables))
            Dim before = app.Messages.Count
            app.OpenTable("Things")
            ' Things has no rows, and opening it must add no message.
            Assert.Equal(before, app.Messages.Count)
            Assert.True(app.Form.FraEdit.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub CloseDatabaseGoesBackToTheEmptyScreen()
        Using app As New User()
            app.OpenDatabase(User.Database("CREATE TABLE People (Name varchar(30))"))
            app.Click(app.Form.mnuCloseDatabase)
            Assert.True(app.Form.SmartPanel1.Visible)
            Assert.False(app.Form.fraTables.Visible)
            Assert.False(app.Form.mnuCloseDatabase.Enabled)
            app.OpenDatabase(User.Database("CREATE TABLE People (Name varchar(30))"))
            ' PictureBox3 closes the database just as mnuCloseDatabase does.
            app.Click(app.Form.PictureBox3)
            Assert.True(app.Form.SmartPanel1.Visible)
            Assert.False(app.Form.mnuCloseDatabase.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub TableListViewsAndSystemTables()
        Using app As New User()
            Dim list = app.Form.lstTables
            app.OpenDatabase(User.Database("CREATE TABLE People (Name varchar(30))"))
            app.Click(app.Form.mnuViewList)
            Assert.Equal(View.List, list.View)
            app.Click(app.Form.mnuViewSmall)
            Assert.Equal(View.SmallIcon, list.View)
            Assert.False(app.Form.mnuViewList.Checked)
            app.Click(app.Form.mnuViewLarge)
            Assert.Equal(View.LargeIcon, list.View)
            Assert.True(app.Form.mnuViewLarge.Checked)
            Assert.False(app.Form.mnuViewSmall.Checked)

            app.Click(app.Form.MenuItem23)
            Assert.Contains("MSysTables", User.Names(list))
            ' ImageIndex 0 marks a system table and 1 a user table.
            Assert.Equal(0, list.Items.Cast(Of ListViewItem)().First(Function(entry) entry.Text = "MSysTables").ImageIndex)
            Assert.Equal(1, list.Items.Cast(Of ListViewItem)().First(Function(entry) entry.Text = "People").ImageIndex)
            app.Click(app.Form.MenuItem23)
            ' A second click hides the system tables again.
            Assert.Equal({"People"}, User.Names(list))
        End Using
    End Sub

    <Fact>
    Public Sub ExitClosesTheProgram()
        Using app As New User()
            app.Click(app.Form.MenuItem6)
            ' Exit leaves the main form hidden.
            Assert.False(app.Form.Visible)
        End Using
    End Sub

End Class
