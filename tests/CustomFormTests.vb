Imports Resco.Controls

Public Class CustomFormTests

    <Fact>
    Public Sub CustomFormChangesHowRecordsShow()
        ' One column for each control kind chosen below: Tag for a combo box, Ok for a check box
        ' and Born for a date picker.
        Dim path = User.Database("CREATE TABLE People (Name varchar(30), Tag varchar(10), Ok bit, Born datetime)",
                                 "INSERT INTO People VALUES ('Ann', 'B, C', 1, '2026-12-01 00:00:00')")
        Using app As New User()
            Dim form = app.Form
            Dim settings = form.DVForm
            app.OpenDatabase(path)
            app.SelectItem(form.lstTables, "People")
            ' PictureBox16 opens the form designer for the selected table, starting on its first
            ' field, Name.
            app.Click(form.PictureBox16)
            Assert.True(form.FraFormSettings.Visible)
            Assert.Equal("People", settings.Items("txtTableName").Text)
            Assert.Equal("Name:", settings.Items("txtLabel").Text)

            Dim fields = CType(settings.Items("cboFields"), ItemComboBox)
            Dim controls = CType(settings.Items("cboControls"), ItemComboBox)
            fields.SelectedIndex = 1
            Assert.Equal("Tag:", settings.Items("txtLabel").Text)
            ' txtSQL stays disabled until control index 1 is chosen. That is the combo box the
            ' opened table later shows for Tag.
            Assert.False(settings.Items("txtSQL").Enabled)
            controls.SelectedIndex = 1
            Assert.True(settings.Items("txtSQL").Enabled)
            ' Items are comma separated and double quoted, so "B, C" stays one item and doubled
            ' quotes give say "hi". The query's row Ann comes first in the combo, then A, B, C and
            ' say "hi".
            settings.Items("txtStrData").Text = "A,""B, C"",""say """"hi"""""""
            settings.Items("txtSQL").Text = "SELECT Name AS Tag FROM People"
            ' PictureBox31 is pressed after each field's settings, before the next field is
            ' selected.
            app.Click(form.PictureBox31)
            fields.SelectedIndex = 2
            controls.SelectedIndex = 2
            settings.Items("txtText").Text = "Done"
            app.Click(form.PictureBox31)
            fields.SelectedIndex = 3
            controls.SelectedIndex = 3
            app.Answer(Color.Red)
            ' Red answers the colour dialog that the frmBackColor editor opens. The stored value
            ' is that ARGB as a 64-bit integer, hence CLng below.
            app.Click(User.Editor(settings, "frmBackColor"))
            Assert.Equal(Color.Red.ToArgb(), settings.Items("frmBackColor").TextBackColor.ToArgb())
            app.Click(form.PictureBox31)
            app.Click(form.PictureBox30)
            Assert.False(form.FraFormSettings.Visible)
            Assert.True(form.fraTables.Visible)
            Dim stored = User.Rows(User.SettingsFile, "SELECT frmBackColor FROM Forms WHERE FormName = 'People' AND DBName = '" & path & "'")
            Assert.Equal(CLng(Color.Red.ToArgb()), stored.Single()(0))

            app.OpenTable("People")
            Assert.IsType(Of ItemComboBox)(form.DV.Items(1))
            Dim options = CType(User.Editor(form.DV, "Tag"), ComboBox).Items.Cast(Of Object)().ToArray()
            Assert.Equal(New Object() {"Ann", "A", "B, C", "say ""hi"""}, options)
            Assert.IsType(Of ItemCheckBox)(form.DV.Items(2))
            ' The check box takes its value from Ok = 1 and its caption from txtText.
            Assert.Equal(True, form.DV.Items(2).Value)
            Assert.Equal("Done", form.DV.Items(2).Text)
            Assert.IsType(Of ItemDateTime)(form.DV.Items(3))
            Assert.Equal(#12/1/2026#, CDate(form.DV.Items(3).Text))
            Assert.Equal(Color.Red.ToArgb(), form.DV.BackColor.ToArgb())
        End Using
    End Sub

End Class
