''' <summary>
''' Exercises the record screen of one table: opening it builds the detail form DV, the grid and the
''' Led counter, and browsing, adding, editing, deleting, filtering, view switching and the soft
''' keyboard must keep all three in step. OpenPeople makes a People table whose ages are 10, 20, 30
''' in list order. Shown packs the first two detail fields and the counter into one string such as
''' "Ann,10,1", so most checks compare a single value. Query drives the filter panel and returns how
''' many rows stay bound. One test checks the limit on unregistered copies.
''' </summary>
Public Class RecordTests

    ''' <summary>Opens the records of a table People holding the names given, and gives its file.</summary>
    Private Shared Function OpenPeople(ByVal app As User, ByVal ParamArray names() As String) As String
        Dim statements As New List(Of String) From {"CREATE TABLE People (Name varchar(30), Age int)"}
        For i = 0 To names.Length - 1
            ' Age is (i + 1) * 10, so the third name gets 30. Rows are inserted in list order, so
            ' rowid i + 1 holds names(i), which later rowid checks rely on.
            statements.Add("INSERT INTO People VALUES ('" & names(i) & "', " & (i + 1) * 10 & ")")
        Next
        Dim path = User.Database(statements.ToArray())
        app.OpenDatabase(path)
        app.OpenTable("People")
        Return path
    End Function

    Private Shared Function Shown(ByVal app As User) As String
        ' Led shows the 1-based position of the current record among the bound rows.
        Return app.Form.DV.Items(0).Text & "," & app.Form.DV.Items(1).Text & "," & app.Form.Led.Text
    End Function

    <Fact>
    Public Sub OpeningATableBuildsItsFormAndGrid()
        Using app As New User()
            Dim form = app.Form
            Dim before = app.Messages.Count
            Dim path = OpenPeople(app, "Ann", "Bob")
            ' Opening a table must raise no message at all.
            Assert.Equal(before, app.Messages.Count)
            Assert.True(form.FraEdit.Visible)
            Assert.False(form.fraTables.Visible)
            Assert.True(form.SmartPanel2.Visible And form.SmartPanel6.Visible)
            Assert.Equal(2, form.DV.Items.Count)
            Assert.Equal("Age:", form.DV.Items(1).Label)
            Assert.Equal("Ann,10,1", Shown(app))
            ' The grid is bound to rsActiveTable itself, so its currency manager reports both
            ' rows.
            Assert.Same(form.rsActiveTable, form.DataGrid.DataSource)
            Assert.Equal(2, form.BindingContext(form.rsActiveTable).Count)
            Dim stored = "FROM FormCtl WHERE FormName = 'People' AND DBName = '" & path & "'"
            ' One FormCtl row per column is stored on first opening: 2 for Name and Age.
            Assert.Equal(2, User.Rows(User.SettingsFile, "SELECT * " & stored).Count)

            app.Click(form.PictureBox8)
            Assert.True(form.fraTables.Visible)
            app.SelectItem(form.lstTables, "People")
            ' Activating the list item reopens the table on its first record. The stored rows stay
            ' at 2, so nothing is stored twice.
            app.Raise(form.lstTables, "OnItemActivate", EventArgs.Empty)
            Assert.True(form.FraEdit.Visible)
            Assert.Equal("Ann,10,1", Shown(app))
            Assert.Equal(2, User.Rows(User.SettingsFile, "SELECT * " & stored).Count)
        End Using
    End Sub

    <Fact>
    Public Sub BrowsingMovesFormGridAndCounterTogether()
        Using app As New User()
            OpenPeople(app, "Ann", "Bob", "Cid")
            Dim form = app.Form
            ' PictureBox20 moves to the next record, PictureBox18 to the last, PictureBox19 to the
            ' previous and PictureBox9 to the first. From Ann these give Bob, Cid, Bob, Ann.
            app.Click(form.PictureBox20)
            Assert.Equal("Bob,20,2", Shown(app))
            Assert.Equal(1, form.DataGrid.CurrentRowIndex)
            app.Click(form.PictureBox18)
            Assert.Equal("Cid,30,3", Shown(app))
            app.Click(form.PictureBox19)
            Assert.Equal("Bob,20,2", Shown(app))
            app.Click(form.PictureBox9)
            Assert.Equal("Ann,10,1", Shown(app))
            Assert.Equal(0, form.DataGrid.CurrentRowIndex)

            ' Moving the grid row moves the form and counter too. DoEvents lets the change be
            ' handled before the check.
            form.DataGrid.CurrentRowIndex = 1
            Application.DoEvents()
            Assert.Equal("Bob,20,2", Shown(app))
            form.DataGrid.CurrentRowIndex = 0
            Application.DoEvents()
            Assert.Equal("Ann,10,1", Shown(app))
            ' The grid has focus when the records are left, and the table list must still be able
            ' to take focus afterwards.
            form.DataGrid.Focus()
            app.Click(form.PictureBox8)
            form.lstTables.Focus()
            Application.DoEvents()
            Assert.True(form.lstTables.Focused)
            Assert.True(form.fraTables.Visible)
            app.OpenTable("People")

            ' Pressing the counter shows the record count, 3, and releasing it shows the position,
            ' 1, again.
            app.Raise(form.Led, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
            Assert.Equal("3", form.Led.Text)
            app.Raise(form.Led, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
            Assert.Equal("1", form.Led.Text)
        End Using
    End Sub

    <Fact>
    Public Sub NewRecordIsSavedAndReported()
        Using app As New User()
            Dim form = app.Form
            Dim path = OpenPeople(app, "Ann")
            ' The unique index is added after opening, so saving a second Ann fails in the
            ' database.
            User.Rows(path, "CREATE UNIQUE INDEX OneName ON People (Name)")
            app.Click(form.PictureBox12)
            Assert.True(form.DV.Items(0).Enabled)
            Assert.Equal("", form.DV.Items(0).Text)
            form.DV.Items(0).Text = "Ann"
            form.DV.Items(1).Text = "50"
            ' PictureBox11 saves. The duplicate ends in an error and no success panel, and the
            ' entered Ann and 50 stay in the form at position 1.
            app.Click(form.PictureBox11)
            Assert.Contains(app.Messages, Function(text) text.EndsWith(" - Error saving new record."))
            Assert.False(form.FraMessage.Visible)
            Assert.Equal("Ann,50,1", Shown(app))
            form.DV.Items(0).Text = "Dan"
            app.Click(form.PictureBox11)
            ' The saved row reaches both the file and the bound table, which now has 2 rows. The
            ' success panel disables FraEdit until PictureBox28 closes it.
            Assert.Single(User.Rows(path, "SELECT * FROM People WHERE Name = 'Dan' AND Age = 50"))
            Assert.Equal(2, form.rsActiveTable.Count)
            Assert.True(form.FraMessage.Visible)
            Assert.Equal("New record saved with success!.", form.lblMessage.Text)
            Assert.False(form.FraEdit.Enabled)
            app.Click(form.PictureBox28)
            Assert.False(form.FraMessage.Visible)
            Assert.True(form.FraEdit.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub UnregisteredCopyStopsAtFiveRecords()
        Using app As New User()
            Dim form = app.Form
            Dim path = OpenPeople(app, "R1", "R2", "R3", "R4", "R5", "R6", "R7")
            ' Adding on an unregistered copy gives the shareware message; picCancelEdit then
            ' leaves the new record.
            app.Click(form.PictureBox12)
            Assert.Single(app.Messages, Function(text) text.StartsWith("Current version of HandyDB .NET is a shareware version."))
            app.Click(form.picCancelEdit)
            ' From R1, the first four moves reach R5. The fifth move and the one after it are each
            ' refused with the shareware message, which together with the one from adding makes 3.
            For i = 1 To 5
                app.Click(form.PictureBox20)
            Next
            Assert.Equal("R5,50,5", Shown(app))
            app.Click(form.PictureBox20)
            Assert.Equal("R5,50,5", Shown(app))
            Assert.Equal(3, app.Messages.Where(Function(text) text.StartsWith("Current version")).Count())

            ' Choosing R7 (index 6) in the grid is refused too, making 4, and the form stays on
            ' R5.
            form.DataGrid.CurrentRowIndex = 6
            Application.DoEvents()
            Assert.Equal(4, app.Messages.Where(Function(text) text.StartsWith("Current version")).Count())
            Assert.Equal("R5,50,5", Shown(app))
            app.Click(form.picEdit)
            form.DV.Items(1).Text = "66"
            app.Click(form.PictureBox11)
            Assert.Equal(7, User.Rows(path, "SELECT * FROM People").Count)
            ' Editing R5 changes only its own row and adds none: rowid 5 now holds 66, rowid 7
            ' keeps 70, and there are still 7 rows.
            Assert.Equal({"R5", "66", "R7", "70"}, User.Rows(path, "SELECT Name, Age FROM People WHERE rowid IN (5, 7)").SelectMany(Function(row) row).Select(Function(value) value.ToString()).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub EditingSavesOrCancels()
        Using app As New User()
            Dim form = app.Form
            Dim path = OpenPeople(app, "Ann", "Bob")
            User.Rows(path, "CREATE UNIQUE INDEX OneName ON People (Name)")
            app.Click(form.PictureBox20)
            app.Click(form.picEdit)
            Assert.True(form.DV.Items(0).Enabled)
            form.DV.Items(0).Text = "Ann"
            ' Renaming Bob to Ann breaks the index. The update fails, the form stays in edit mode
            ' and the counter is still 2.
            app.Click(form.PictureBox11)
            Assert.Contains(app.Messages, Function(text) text.EndsWith(" - Error updating record."))
            Assert.False(form.FraMessage.Visible)
            Assert.True(form.DV.Items(0).Enabled)
            Assert.Equal("Ann,20,2", Shown(app))
            form.DV.Items(0).Text = "Bea"
            app.Click(form.PictureBox11)
            ' Bea replaces Bob in place at rowid 2; no row is added.
            Assert.Equal({"Ann", "Bea"}, User.Rows(path, "SELECT Name FROM People ORDER BY rowid").Select(Function(row) row(0)).ToArray())
            Assert.Equal("Record updated with success.", form.lblMessage.Text)
            app.Click(form.PictureBox28)
            Assert.False(form.DV.Items(0).Enabled)

            app.Click(form.picEdit)
            form.DV.Items(0).Text = "Zed"
            ' Cancelling brings back the stored Bea, leaves edit mode and writes nothing to the
            ' file.
            app.Click(form.picCancelEdit)
            Assert.Equal("Bea,20,2", Shown(app))
            Assert.False(form.DV.Items(0).Enabled)
            Assert.Empty(User.Rows(path, "SELECT * FROM People WHERE Name = 'Zed'"))
        End Using
    End Sub

    <Fact>
    Public Sub DeletingAsksFirst()
        Using app As New User()
            Dim form = app.Form
            Dim path = OpenPeople(app, "Ann", "Bob", "Cid", "Dan", "Eve")
            ' No to the delete confirmation keeps all 5 rows.
            app.Answer(DialogResult.No)
            app.Click(form.PictureBox10)
            Assert.Equal(5, User.Rows(path, "SELECT * FROM People").Count)
            app.Click(form.PictureBox18)
            app.Answer(DialogResult.Yes)
            ' PictureBox18 went to Eve, the last record, so deleting her lands on Dan at grid row
            ' 3, counter 4.
            app.Click(form.PictureBox10)
            Assert.Equal("Dan,40,4", Shown(app))
            Assert.Equal(3, form.DataGrid.CurrentRowIndex)
            app.Click(form.picEdit)
            form.DV.Items(1).Text = "99"
            app.Click(form.PictureBox11)
            ' The edit made after the delete reaches Dan's row, which is now Dan99.
            Assert.Equal({"Ann10", "Bob20", "Cid30", "Dan99"}, User.Rows(path, "SELECT Name || Age FROM People").Select(Function(row) row(0)).ToArray())
            app.Click(form.PictureBox28)
            ' Three Yes answers cover the three deletes that follow: Dan at the end, then Ann
            ' after moving back to the first, then Bob, who takes Ann's place. Cid is left as
            ' record 1.
            app.Answer(DialogResult.Yes, DialogResult.Yes, DialogResult.Yes)
            app.Click(form.PictureBox10)
            app.Click(form.PictureBox19)
            app.Click(form.PictureBox9)
            app.Click(form.PictureBox10)
            Assert.Equal({"Bob", "Cid"}, User.Rows(path, "SELECT Name FROM People").Select(Function(row) row(0)).ToArray())
            app.Click(form.PictureBox10)
            Assert.Equal({"Cid"}, User.Rows(path, "SELECT Name FROM People").Select(Function(row) row(0)).ToArray())
            Assert.Equal(1, form.rsActiveTable.Count)
            Assert.Equal("Cid,30,1", Shown(app))
        End Using
    End Sub

    Private Shared Function Query(ByVal app As User, ByVal field As String, ByVal operatorIndex As Integer, ByVal text As String) As Integer
        Dim form = app.Form
        ' PictureBox13 opens the filter panel. The chosen index picks the cboOperator entry, and
        ' -1 picks none.
        app.Click(form.PictureBox13)
        form.cboFields.Text = field
        form.cboOperator.SelectedIndex = operatorIndex
        form.txtText.Text = text
        form.btnQuery.PerformClick()
        ' DoEvents lets the rebinding after the query finish before the rows are counted.
        Application.DoEvents()
        Return form.rsActiveTable.Count
    End Function

    <Fact>
    Public Sub FilterShowsMatchingRecords()
        Using app As New User()
            Dim path = OpenPeople(app, "Ann", "Bob", "Cid", "Dan", "Eve")
            Dim form = app.Form
            app.Click(form.PictureBox18)
            app.Click(form.PictureBox13)
            Assert.True(form.FraQuery.Visible)
            Assert.Equal("People", form.lblTableName.Text)
            app.Click(form.btnCancelQuery)
            Assert.False(form.FraQuery.Visible)

            Assert.Equal(1, Query(app, "Name", 1, "B"))
            Assert.Contains("1 - Records match your Query.", app.Messages)
            ' After the filter the grid's own binding holds 1 row, and the form shows Bob as
            ' record 1 at grid row 0.
            Assert.Equal(1, form.BindingContext(form.DataGrid.DataSource).Count)
            Assert.Equal("Bob,20,1", Shown(app))
            Assert.Equal(0, form.DataGrid.CurrentRowIndex)
            Assert.NotEqual(0, form.DataGrid.VisibleRowCount)
            Assert.False(form.FraQuery.Visible)
            app.Click(form.PictureBox13)
            ' Show All binds all 5 rows again. PictureBox18 then reaches row 4, so the delete
            ' removes Eve from the file.
            form.btnShowAll.PerformClick()
            app.Click(form.btnCancelQuery)
            Assert.Equal(5, form.rsActiveTable.Count)
            app.Click(form.PictureBox18)
            Assert.Equal(4, form.DataGrid.CurrentRowIndex)
            app.Answer(DialogResult.Yes)
            app.Click(form.PictureBox10)
            Assert.Equal({"Ann", "Bob", "Cid", "Dan"}, User.Rows(path, "SELECT Name FROM People").Select(Function(row) row(0)).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub FilterOperatorsAndRefusals()
        Using app As New User()
            OpenPeople(app, "Ann", "Bob", "Abe", "Cid")
            ' Operator 0 needs Bob in quotes. Without them, as further down, the query fails and
            ' all 4 rows stay bound.
            Assert.Equal(1, Query(app, "Name", 0, "'Bob'"))
            Assert.Equal(2, Query(app, "Name", 1, "A"))
            Assert.Equal(2, Query(app, "Name", 2, "b"))
            Assert.Equal(1, Query(app, "Name", 3, "e"))
            ' Nothing matches x, so 0 is reported while all 4 rows stay bound.
            Assert.Equal(4, Query(app, "Name", 3, "x"))
            Assert.Contains("0 - Records match your Query.", app.Messages)

            Assert.Equal(4, Query(app, "Name", 0, "Bob"))
            Assert.Contains(app.Messages, Function(text) text.EndsWith("- Error executing query."))
            Assert.Equal(4, app.Form.BindingContext(app.Form.DataGrid.DataSource).Count)

            Dim before = app.Messages.Count
            ' With no operator chosen the query is refused, and the panel stays open.
            Query(app, "Name", -1, "A")
            Assert.Equal("Sorry, you need to compose the query to proceed.", app.Messages(before))
            Assert.True(app.Form.FraQuery.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub RecordViewsAndCounter()
        Using app As New User()
            OpenPeople(app, "Ann", "Bob", "Cid")
            Dim form = app.Form
            ' Grid view hides the detail panel SmartPanel2, detail view hides the grid panel
            ' SmartPanel6, and split view shows both. Each view checks its own menu item and
            ' clears the others.
            app.Click(form.mnuGridView)
            Assert.False(form.SmartPanel2.Visible)
            Assert.True(form.SmartPanel6.Visible)
            Assert.True(form.mnuGridView.Checked)
            app.Click(form.mnuDetailView)
            Assert.True(form.SmartPanel2.Visible)
            Assert.False(form.SmartPanel6.Visible)
            Assert.False(form.mnuGridView.Checked)
            app.Click(form.mnuSplitView)
            Assert.True(form.SmartPanel2.Visible And form.SmartPanel6.Visible)
            Assert.True(form.mnuSplitView.Checked)
            app.Click(form.mnuCounter)
            Assert.False(form.Led.Visible)
            Assert.False(form.mnuCounter.Checked)
            app.Click(form.mnuCounter)
            Assert.True(form.Led.Visible)

            app.Click(form.PictureBox8)
            Assert.False(form.FraEdit.Visible)
            Assert.True(form.fraTables.Visible)
            ' Leaving the records unbinds the grid.
            Assert.Null(form.DataGrid.DataSource)
        End Using
    End Sub

    <Fact>
    Public Sub SoftKeyboardMakesRoomInGridFormAndDesigner()
        Using app As New User()
            OpenPeople(app, "Ann", "Bob", "Cid")
            Dim form = app.Form
            Dim keyboard = form.InputPanel
            app.Click(form.mnuGridView)
            keyboard.Enabled = True
            ' With the keyboard up, the grid is sized to the visible desktop less 54. With it
            ' down, the grid is 212 high.
            Assert.Equal(keyboard.VisibleDesktop.Height - 54, form.DataGrid.Height)
            keyboard.Enabled = False
            Assert.Equal(212, form.DataGrid.Height)

            app.Click(form.mnuDetailView)
            app.Click(form.picEdit)
            ' Starting an edit raises the keyboard by itself and sizes the form to the visible
            ' desktop less 50. Cancelling gives back 234.
            Assert.True(keyboard.Enabled)
            Assert.Equal(keyboard.VisibleDesktop.Height - 50, form.DV.Height)
            app.Click(form.picCancelEdit)
            Assert.Equal(234, form.DV.Height)

            app.Click(form.PictureBox8)
            app.SelectItem(form.lstTables, "People")
            app.Click(form.PictureBox16)
            keyboard.Enabled = True
            ' The designer's form follows the keyboard in the same way: visible desktop less 58
            ' while it is up, and 208 once it is down.
            Assert.Equal(keyboard.VisibleDesktop.Height - 58, form.DVForm.Height)
            keyboard.Enabled = False
            Assert.Equal(208, form.DVForm.Height)
        End Using
    End Sub

End Class
