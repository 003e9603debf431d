''' <summary>
''' Drives the table designer through the User helper and checks what it writes: the CREATE TABLE
''' and CREATE INDEX statements in the opened database, the stored form rows in the settings
''' database, and the message boxes it shows. Each test opens a fresh temporary database, opens the
''' designer with Designer, and adds fields with AddField, which fills the field inputs and presses
''' the add button. Confirmations are queued with Answer before the click that raises them, because
''' the boxes are modal and are answered from the queue while that click runs.
''' </summary>
Public Class TableDesignTests

    ''' <summary>Opens the table designer on a new database and starts a new table.</summary>
    Private Shared Function Designer(ByVal path As String) As User
        Dim app As New User()
        app.OpenDatabase(path)
        ' The database is opened first because the table the designer creates is written into that
        ' file.
        app.Click(app.Form.PictureBox2)
        app.Click(app.Form.PictureBox23)
        Return app
    End Function

    Private Shared Sub AddField(ByVal app As User, ByVal name As String, ByVal type As String, ByVal length As String, Optional ByVal index As String = Nothing)
        Dim form = app.Form
        form.txtFieldName.Text = name
        form.cboDataType.Text = type
        form.txtFieldLength.Text = length
        ' Nothing leaves the field unindexed; otherwise the index box is ticked before its
        ' direction is set.
        If index IsNot Nothing Then
            app.Click(form.chkIndexed)
            form.cboIndexed.Text = index
        End If
        form.btnAddField.PerformClick()
    End Sub

    <Fact>
    Public Sub CreateTableWritesTableIndexAndStoredForm()
        Dim path = User.Database()
        Using app = Designer(path)
            app.Form.txtTableName.Text = "Person"
            AddField(app, "Name", "Text", "30", "ASC")
            AddField(app, "Age", "Integer", "")
            ' Queued before the create click, because the confirmation box appears while that
            ' click is still running.
            app.Answer(DialogResult.Yes)
            app.Click(app.Form.PictureBox24)
            Assert.Contains("Table 'Person' created with success.", app.Messages)
            Assert.Contains("Person", User.Names(app.Form.lstTables))
            ' Text with length 30 must become varchar (30), and Integer with no length must become
            ' int.
            Assert.Equal("CREATE TABLE [Person] ([Name] varchar (30), [Age] int )", User.Rows(path, "SELECT sql FROM sqlite_master WHERE name = 'Person'")(0)(0))
            ' The index name ends in the field's zero-based position: Name is first, giving
            ' PrimaryKey0, and the next test indexes the second field and expects PrimaryKey1.
            Assert.Equal("CREATE INDEX PrimaryKey0 ON [Person] ([Name] ASC)", User.Rows(path, "SELECT sql FROM sqlite_master WHERE type = 'index'")(0)(0))
            Assert.Single(User.Rows(User.SettingsFile, "SELECT * FROM Forms WHERE FormName = 'Person' AND DBName = '" & path & "'"))
            ' The FldNum order must match the order in which the fields were added.
            Dim fields = User.Rows(User.SettingsFile, "SELECT FieldName, FldNum FROM FormCtl WHERE FormName = 'Person' AND DBName = '" & path & "' ORDER BY FldNum")
            Assert.Equal({"Name", "Age"}, fields.Select(Function(row) row(0)).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub EveryTypeAndIndexDirectionGoesIntoTheStatements()
        Dim path = User.Database()
        Using app = Designer(path)
            app.Form.txtTableName.Text = "AllTypes"
            AddField(app, "Notes", "Memo", "")
            AddField(app, "Small", "Small Integer", "", "DESC")
            AddField(app, "Price", "Double", "")
            AddField(app, "Born", "Date/Time", "")
            AddField(app, "Done", "Yes/No", "")
            AddField(app, "Photo", "OLE Object", "")
            AddField(app, "Extra", "", "")
            app.Answer(DialogResult.Yes)
            app.Click(app.Form.PictureBox24)
            ' The SQL is compared character for character, so the doubled spaces after Done and
            ' Extra are part of the expected output.
            Assert.Equal("CREATE TABLE [AllTypes] ([Notes] text , [Small] smallint , [Price] float , [Born] datetime , [Done]  bit , [Photo] long varbinary , [Extra]  )",
                         User.Rows(path, "SELECT sql FROM sqlite_master WHERE name = 'AllTypes'")(0)(0))
            Assert.Equal("CREATE INDEX PrimaryKey1 ON [AllTypes] ([Small] DESC)", User.Rows(path, "SELECT sql FROM sqlite_master WHERE type = 'index'")(0)(0))
        End Using
    End Sub

    <Fact>
    Public Sub IncompleteDesignsAreRefused()
        ' The existing People table makes the later PEOPLE name clash, so the test expects the
        ' name check to ignore case.
        Dim path = User.Database("CREATE TABLE People (Name varchar(30))")
        Using app = Designer(path)
            Dim form = app.Form
            AddField(app, "Name", "Text", "30")
            Assert.Contains("You need to enter Table name before start filling fields attributes.", app.Messages)
            app.Click(form.PictureBox24)
            Assert.Contains("You need to enter the Table Name first to proceed!", app.Messages)
            form.txtTableName.Text = "PEOPLE"
            app.Click(form.PictureBox24)
            Assert.Contains("You need to enter at least 1 field definition to proceed!", app.Messages)
            AddField(app, "", "Integer", "")
            Assert.Contains("You need to enter field name before", app.Messages)
            AddField(app, "Name", "Text", "")
            Assert.Contains("You need to enter field length before", app.Messages)
            ' Neither refused field reached the list, so only the valid field added next is
            ' present.
            Assert.Empty(form.lstProperties.Items)
            AddField(app, "Name", "Text", "30")
            app.Click(form.PictureBox24)
            Assert.Contains("Sorry, the Table Name already exist. Please choose other name to continue.", app.Messages)
            ' People is still the only table.
            Assert.Single(User.Rows(path, "SELECT * FROM sqlite_master WHERE type = 'table'"))
        End Using
    End Sub

    <Fact>
    Public Sub FieldLengthTakesDigitsOnly()
        Using app = Designer(User.Database())
            Dim letter As New KeyPressEventArgs("a"c)
            Dim digit As New KeyPressEventArgs("7"c)
            ' Raise calls the protected OnKeyPress as a real key press would; Handled set to true
            ' means the key is dropped.
            app.Raise(app.Form.txtFieldLength, "OnKeyPress", letter)
            app.Raise(app.Form.txtFieldLength, "OnKeyPress", digit)
            Assert.True(letter.Handled)
            Assert.False(digit.Handled)
            Assert.Single(app.Messages, "Input numbers only")
        End Using
    End Sub

    <Fact>
    Public Sub FieldListMovesRemovesAndAsksBeforeDiscarding()
        Using app = Designer(User.Database())
            Dim form = app.Form
            Dim fields = form.lstProperties
            form.txtTableName.Text = "T"
            AddField(app, "A", "Integer", "")
            AddField(app, "B", "Integer", "")
            AddField(app, "C", "Integer", "")
            ' C is third; each up-click moves it one place, and the third click leaves it at the
            ' top unchanged.
            fields.Items(2).Selected = True
            app.Click(form.PictureBox17)
            Assert.Equal({"A", "C", "B"}, User.Names(fields))
            app.Click(form.PictureBox17)
            app.Click(form.PictureBox17)
            Assert.Equal({"C", "A", "B"}, User.Names(fields))
            app.Click(form.PictureBox21)
            Assert.Equal({"A", "C", "B"}, User.Names(fields))
            ' Yes confirms removing the selected C.
            app.Answer(DialogResult.Yes)
            app.Click(form.PictureBox22)
            Assert.Equal({"A", "B"}, User.Names(fields))

            ' Answering No to leaving keeps the design frame and its fields.
            app.Answer(DialogResult.No)
            app.Click(form.PictureBox25)
            Assert.True(form.fraNewTable.Visible)
            Assert.Equal({"A", "B"}, User.Names(fields))
            ' Answering Yes to starting over clears the field list.
            app.Answer(DialogResult.Yes)
            app.Click(form.PictureBox23)
            Assert.Empty(fields.Items)
            ' Yes closes the designer and shows the table list again.
            app.Answer(DialogResult.Yes)
            app.Click(form.PictureBox25)
            Assert.False(form.fraNewTable.Visible)
            Assert.True(form.fraTables.Visible)
        End Using
    End Sub

End Class
