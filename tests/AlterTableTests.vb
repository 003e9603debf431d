''' <summary>
''' Checks that dropping or altering a table changes the SQLite file and erases the form layout kept
''' for that table in the settings database. It also checks that system tables, and commands given
''' with no table selected, are refused. StoreFormOf makes sure a stored form exists before each
''' change, so the test can see that change remove it. StoredForms counts the table's rows in Forms
''' plus FormCtl for one database path, and Columns reads the current column names.
''' </summary>
Public Class AlterTableTests

    Private Const SystemTableMessage As String = "This is a System Table and is for view purpose only. Cannot be altered."

    ''' <summary>Opens a table's records and goes back, which stores its form, then selects it again.</summary>
    Private Shared Sub StoreFormOf(ByVal app As User, ByVal table As String)
        app.OpenTable(table)
        app.Click(app.Form.PictureBox8)
        app.SelectItem(app.Form.lstTables, table)
    End Sub

    Private Shared Function Columns(ByVal path As String, ByVal table As String) As String
        Return String.Join(",", User.Rows(path, "PRAGMA table_info([" & table & "])").Select(Function(row) CStr(row(1))))
    End Function

    Private Shared Function StoredForms(ByVal path As String, ByVal table As String) As Integer
        ' Sums both tables. For People(Name, Age) the 3 asserted below is one Forms row plus one
        ' FormCtl row for each of the two columns.
        Return User.Rows(User.SettingsFile, "SELECT * FROM Forms WHERE FormName = '" & table & "' AND DBName = '" & path & "'").Count +
               User.Rows(User.SettingsFile, "SELECT * FROM FormCtl WHERE FormName = '" & table & "' AND DBName = '" & path & "'").Count
    End Function

    <Fact>
    Public Sub DropTableRemovesTableAndStoredForm()
        Dim path = User.Database("CREATE TABLE People (Name varchar(30))", "CREATE TABLE Things (Id int)")
        Using app As New User()
            app.OpenDatabase(path)
            StoreFormOf(app, "People")
            Assert.Equal(2, StoredForms(path, "People"))
            ' OK is given ahead of the drop confirmation that PictureBox5 raises.
            app.Answer(DialogResult.OK)
            app.Click(app.Form.PictureBox5)
            Assert.Equal({"Things"}, User.Names(app.Form.lstTables))
            Assert.Empty(User.Rows(path, "SELECT * FROM sqlite_master WHERE name = 'People'"))
            Assert.Equal(0, StoredForms(path, "People"))
        End Using
    End Sub

    <Fact>
    Public Sub AlterTableChangesTheFileAndErasesTheStoredForm()
        Dim path = User.Database("CREATE TABLE People (Name varchar(30), Age int)", "INSERT INTO People VALUES ('Ann', 30)")
        Using app As New User()
            Dim form = app.Form
            app.OpenDatabase(path)
            StoreFormOf(app, "People")
            app.Click(form.mnuRenameField)
            Assert.True(form.FraalterTable.Visible And form.FraRenameField.Visible)
            ' Each listed column shows its name, type and length: varchar(30) appears as Text with
            ' 30, and int appears as Integer.
            Assert.Equal({"Name", "Text", "30"}, form.ListView1.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(cell) cell.Text).ToArray())
            Assert.Equal("Integer", form.ListView1.Items(1).SubItems(1).Text)
            form.txtNewFieldName.Text = "Years"
            form.btnRenameField.PerformClick()
            ' With no column selected, the rename is refused before any confirmation is asked.
            Assert.Contains("No item has been selected.", app.Messages)
            form.ListView1.Items(1).Selected = True
            ' No to the confirmation leaves the file untouched and keeps all 3 stored rows.
            app.Answer(DialogResult.No)
            form.btnRenameField.PerformClick()
            Assert.Equal("Name,Age", Columns(path, "People"))
            Assert.Equal(3, StoredForms(path, "People"))
            ' Yes renames Age to Years and erases every stored row for the table.
            app.Answer(DialogResult.Yes)
            form.btnRenameField.PerformClick()
            Assert.Equal("Name,Years", Columns(path, "People"))
            Assert.Equal(0, StoredForms(path, "People"))

            ' The form is stored again before each alteration, so each step proves its own
            ' erasure.
            StoreFormOf(app, "People")
            app.Click(form.mnuAddField)
            Assert.True(form.FraAddField.Visible)
            form.txtFieldAddName.Text = "City"
            form.cboAlterData.Text = "Text"
            form.txtAlterLenght.Text = "20"
            app.Answer(DialogResult.Yes)
            form.btnAddAlterField.PerformClick()
            Assert.Equal("Name,Years,City", Columns(path, "People"))
            Assert.Equal(0, StoredForms(path, "People"))

            StoreFormOf(app, "People")
            app.Click(form.mnuDropField)
            Assert.True(form.FraDeleteField.Visible)
            app.Answer(DialogResult.Yes)
            form.btnDeleteField.PerformClick()
            form.ListView1.Items(2).Selected = True
            ' The drop asks twice, and Yes followed by No keeps City. The 4 stored rows are one
            ' Forms row plus a FormCtl row for each of Name, Years and City.
            app.Answer(DialogResult.Yes, DialogResult.No)
            form.btnDeleteField.PerformClick()
            Assert.Equal(4, StoredForms(path, "People"))
            app.Answer(DialogResult.Yes, DialogResult.Yes)
            form.btnDeleteField.PerformClick()
            Assert.Equal("Name,Years", Columns(path, "People"))
            Assert.Equal(0, StoredForms(path, "People"))

            StoreFormOf(app, "People")
            app.Click(form.mnuRenameTable)
            Assert.True(form.FraRenameTable.Visible)
            Assert.Equal("People", form.txtOldTableName.Text)
            ' Things is created straight in the file, so renaming People to Things meets an
            ' existing name and People keeps its columns.
            User.Rows(path, "CREATE TABLE Things (Id int)")
            form.txtNewTableName.Text = "Things"
            app.Answer(DialogResult.Yes)
            form.btnRenameTable.PerformClick()
            Assert.Contains(app.Messages, Function(text) text.Contains("already"))
            Assert.Equal("Name,Years", Columns(path, "People"))
            form.txtNewTableName.Text = "Persons"
            form.btnRenameTable.PerformClick()
            Assert.Equal("Name,Years", Columns(path, "Persons"))
            Assert.Equal({"Persons"}, User.Names(form.lstTables))
            Assert.Equal(0, StoredForms(path, "People"))
            ' The renamed table still holds its data: Ann is its only row.
            Assert.Equal("Ann", User.Rows(path, "SELECT Name FROM Persons").Single()(0))
            Assert.True(form.MainMenu1.MenuItems(0).MenuItems(0).Enabled)

            app.Click(form.mnuRenameField)
            ' PictureBox1 closes the alter frame that mnuRenameField opened.
            app.Click(form.PictureBox1)
            Assert.False(form.FraalterTable.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub SystemTablesAndNoSelectionAreRefused()
        Using app As New User()
            Dim form = app.Form
            app.OpenDatabase(User.Database("CREATE TABLE People (Name varchar(30))"))
            ' With nothing selected, PictureBox5 asks for a selection instead of dropping
            ' anything.
            app.Click(form.PictureBox5)
            Assert.Contains("You need to select the Table icon first, to procced!", app.Messages)
            app.Click(form.mnuRenameTable)
            Assert.Contains("Please select first a Table icon.", app.Messages)

            ' MenuItem23 toggles whether system tables are listed; that is how MSysTables becomes
            ' selectable.
            app.Click(form.MenuItem23)
            app.SelectItem(form.lstTables, "MSysTables")
            app.Click(form.PictureBox5)
            Assert.Contains("This is a System Table and is for view purpose only. Cannot be deleted.", app.Messages)
            ' Each of the four alter commands on MSysTables gives SystemTableMessage once, which
            ' makes the 4 counted below.
            For Each alter In {form.mnuRenameTable, form.mnuRenameField, form.mnuAddField, form.mnuDropField}
                app.Click(alter)
            Next
            Assert.Equal(4, app.Messages.Where(Function(text) text = SystemTableMessage).Count())
            Assert.False(form.FraalterTable.Visible)
            Assert.Contains("MSysTables", User.Names(form.lstTables))

            ' Inside the records, adding (PictureBox12) and editing (picEdit) are refused with the
            ' same message, bringing the count to 6.
            app.OpenTable("MSysTables")
            app.Click(form.PictureBox12)
            app.Click(form.picEdit)
            Assert.Equal(6, app.Messages.Where(Function(text) text = SystemTableMessage).Count())
        End Using
    End Sub

End Class
