' Builds a data-entry screen at runtime from the definition rows in the Forms and FormCtl tables,
' then binds the chosen table's recordset to both a grid and a detail view. The detail items are
' filled from the current record, and each navigation routine keeps the recordset cursor and the
' grid's selected row pointing at the same record. rsActiveTable, DisableEvents and gcTableName
' are shared by every routine here. LoadForm must run before any navigation or ViewRecords call,
' and the detail items must be created in the same order as the table's columns, because values
' are matched by position. Label colours and the soft input panel show which item has focus and
' which items were edited, and the back button unbinds and closes everything.
#Region "Imports"
Imports InTheHand.AdoceNet
Imports Microsoft.WindowsCE.Forms
Imports Resco.Controls

#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Global variables"
#End Region

#Region "Open Database"

#End Region

    ''' <summary>
    ''' Rebuilds the detail view for one form: it reads the form's colours and layout, creates one
    ''' item per FormCtl row, opens the data table, binds it and shows the first record.
    ''' </summary>
    Public Sub LoadForm(ByVal FormName As String)
        ' While this flag is True, DV_ItemChanged ignores changes, so items filled by code are not
        ' marked as edited.
        DisableEvents = True
        ' azzero il controllo disabilitando gli eventi
        DV.Items.Clear()
        ' elimino tutte le voci
        cboFields.Items.Clear()
        rsForms = New Recordset
        rsFormCtl = New Recordset
        Dim arrFieldName() As String, RecNum As Integer, nCntrls As Integer
        Dim sql As String
        Dim txt As ItemTextBox
        Dim cbo As ItemComboBox
        Dim chk As ItemCheckBox
        Dim dt As ItemDateTime
        Dim dc As Item
        Try
            ' Single quotes are doubled so that a name such as A'B becomes A''B and does not end
            ' the SQL string early.
            sql = "SELECT * FROM Forms WHERE FormName = '" & Replace(FormName, "'", "''") & "' AND DBName = '" & Replace(gcDBName, "'", "''") & "'"
            rsForms.Open(sql, dbCONN, LockType.Optimistic)
            DV.Visible = False
            ' leggo recordset Forms
            nCntrls = rsForms.Fields("Id").Value
            ' The colour columns hold ARGB integers, and the same form colour is applied to the
            ' form, the panel and the detail view.
            Me.BackColor = Color.FromArgb(rsForms.Fields("frmBackColor").Value)
            SmartPanel2.BodyBackgroundColor = Color.FromArgb(rsForms.Fields("frmBackColor").Value)
            DV.BackColor = Color.FromArgb(rsForms.Fields("frmBackColor").Value)
            DV.LabelWidth = rsForms.Fields("DVLblWidth").Value
            DV.SeparatorWidth = rsForms.Fields("DVSepWidth").Value
            sql = "SELECT * FROM FormCtl WHERE FormName = '" & Replace(FormName, "'", "''") & "' AND DBName = '" & Replace(gcDBName, "'", "''") & _
                  "' ORDER BY FldNum ASC"
            ' Rows are sorted by FldNum, which sets the order of DV.Items; ViewRecords later pairs
            ' item i with column i of the data table, so FldNum order must follow the table's
            ' column order.
            rsFormCtl.Open(sql, dbCONN, LockType.Optimistic)
            For RecNum = 0 To rsFormCtl.Count - 1
                ReDim arrFieldName(RecNum)
                arrFieldName(RecNum) = rsFormCtl.Fields("FieldName").Value
                cboFields.Items.Add(arrFieldName(RecNum))
                ' A CtlType outside 0 to 4 still adds the field name to cboFields but creates no
                ' item, which shifts the position pairing used by ViewRecords.
                Select Case rsFormCtl.Fields("CtlType").Value
                    Case 0  'TextBox
                        txt = New ItemTextBox
                        DV.Items.Add(txt)
                        txt.Name = rsFormCtl.Fields("FieldName").Value
                        txt.Text = rsFormCtl.Fields("CtlText").Value
                        txt.Label = rsFormCtl.Fields("Label").Value
                        txt.Height = rsFormCtl.Fields("CtlHeight").Value
                        txt.LabelForeColor = Color.FromArgb(rsFormCtl.Fields("LblForeColor").Value)
                        txt.LabelBackColor = Color.FromArgb(rsFormCtl.Fields("LblBackColor").Value)
                        txt.TextForeColor = Color.FromArgb(rsFormCtl.Fields("TextForeColor").Value)
                        txt.TextBackColor = Color.FromArgb(rsFormCtl.Fields("TextBackColor").Value)
                        ' A multi-line text item also gets word wrap, so long text breaks onto new
                        ' lines instead of scrolling sideways.
                        If rsFormCtl.Fields("CtlMultiLine").Value = True Then
                            txt.MultiLine = True
                            txt.WordWrap = True
                        End If
                    Case 1  'ComboBox
                        cbo = New ItemComboBox
                        DV.Items.Add(cbo)
                        ' The item is added and named before it is filled, because ExecuteSQL and
                        ' ReadCSV look it up by this name in DV.Items.
                        cbo.Name = rsFormCtl.Fields("FieldName").Value
                        cbo.Label = rsFormCtl.Fields("Label").Value
                        cbo.Height = rsFormCtl.Fields("CtlHeight").Value
                        cbo.LabelForeColor = Color.FromArgb(rsFormCtl.Fields("LblForeColor").Value)
                        cbo.LabelBackColor = Color.FromArgb(rsFormCtl.Fields("LblBackColor").Value)
                        cbo.TextForeColor = Color.FromArgb(rsFormCtl.Fields("TextForeColor").Value)
                        cbo.TextBackColor = Color.FromArgb(rsFormCtl.Fields("TextBackColor").Value)
                        ' A combo can take entries from both sources: the query results are added
                        ' first, then the CSV values.
                        If Len(rsFormCtl.Fields("CtlSQL").Value) <> 0 Then
                            ' ExecuteSQL reuses rsActiveTable and closes it when done. This is
                            ' harmless only because the data table is opened into rsActiveTable
                            ' after this loop finishes.
                            ExecuteSQL(rsFormCtl.Fields("CtlSQL").Value, rsFormCtl.Fields("FieldName").Value)
                        End If
                        If Len(rsFormCtl.Fields("CtlStringData").Value) <> 0 Then
                            ReadCSV(rsFormCtl.Fields("CtlStringData").Value, rsFormCtl.Fields("FieldName").Value)
                        End If
                    Case 2  'CheckBox
                        chk = New ItemCheckBox
                        DV.Items.Add(chk)
                        chk.Name = rsFormCtl.Fields("FieldName").Value
                        chk.Label = rsFormCtl.Fields("Label").Value
                        chk.Text = rsFormCtl.Fields("CtlText").Value
                        chk.ThreeState = False
                        chk.Height = rsFormCtl.Fields("CtlHeight").Value
                        chk.LabelForeColor = Color.FromArgb(rsFormCtl.Fields("LblForeColor").Value)
                        chk.LabelBackColor = Color.FromArgb(rsFormCtl.Fields("LblBackColor").Value)
                        chk.TextForeColor = Color.FromArgb(rsFormCtl.Fields("TextForeColor").Value)
                        chk.TextBackColor = Color.FromArgb(rsFormCtl.Fields("TextBackColor").Value)
                    Case 3  'Date
                        dt = New ItemDateTime
                        DV.Items.Add(dt)
                        ' Only date items set a style here; time items (CtlType 4) keep the
                        ' control's default style.
                        dt.DateTimeStyle = RescoDateTimePickerStyle.Date
                        dt.Name = rsFormCtl.Fields("FieldName").Value
                        dt.Label = rsFormCtl.Fields("Label").Value
                        dt.Height = rsFormCtl.Fields("CtlHeight").Value
                        dt.LabelForeColor = Color.FromArgb(rsFormCtl.Fields("LblForeColor").Value)
                        dt.LabelBackColor = Color.FromArgb(rsFormCtl.Fields("LblBackColor").Value)
                        dt.TextForeColor = Color.FromArgb(rsFormCtl.Fields("TextForeColor").Value)
                        dt.TextBackColor = Color.FromArgb(rsFormCtl.Fields("TextBackColor").Value)
                    Case 4  'Time
                        dc = New ItemDateTime
                        DV.Items.Add(dc)
                        dc.Name = rsFormCtl.Fields("FieldName").Value
                        dc.Label = rsFormCtl.Fields("Label").Value
                        dc.Height = rsFormCtl.Fields("CtlHeight").Value
                        dc.LabelForeColor = Color.FromArgb(rsFormCtl.Fields("LblForeColor").Value)
                        dc.LabelBackColor = Color.FromArgb(rsFormCtl.Fields("LblBackColor").Value)
                        dc.TextForeColor = Color.FromArgb(rsFormCtl.Fields("TextForeColor").Value)
                        dc.TextBackColor = Color.FromArgb(rsFormCtl.Fields("TextBackColor").Value)
                End Select
                rsFormCtl.MoveNext()
            Next

            ' If an exception is raised earlier, these closes are skipped and the load still
            ' continues to the data binding below.
            rsForms.Close()
            rsForms.Dispose()
            rsFormCtl.Close()
            rsFormCtl.Dispose()
        Catch eLF As Exception
            MsgBox(eLF.Message & " - Error reading form data.")
        End Try

        ' The grid takes a current row only once it has a window, so its panel is shown first.
        FraEdit.Visible = True
        Try
            rsActiveTable = New Recordset
            ' The brackets let a table name that contains spaces be used in the query.
            sql = "SELECT * FROM [" & gcTableName & "]"
            rsActiveTable.Open(sql, cnDataFile, LockType.Optimistic)
            ' The grid and the detail view share one recordset, so moving its cursor moves both
            ' views.
            DataGrid.DataSource = rsActiveTable
            DV.DataSource = rsActiveTable
            ' MoveFirst is called only when there are rows, because it positions both the grid and
            ' the recordset on row one.
            If rsActiveTable.Count <> 0 Then
                MoveFirst()
            End If
        Catch e As Exception
            MsgBox(e.Message & " - On load Form Module")
        End Try
        ' On an empty table ViewRecords returns at once, so the items keep the default text set
        ' from FormCtl.
        ViewRecords()
        DV.Visible = True
        DisableEvents = False
        DV.AutoRefresh = True
        fraTables.Visible = False
    End Sub

    ''' <summary>
    ''' Fills a combo item from a user query: it opens the query on the data file and adds the value
    ''' of the column named like the item from every returned row.
    ''' </summary>
    Private Sub ExecuteSQL(ByVal ExSQL As String, ByVal FldName As String)
        rsActiveTable = New Recordset
        Try
            ' The query runs on cnDataFile, the user's data, and not on dbCONN, which holds the
            ' form definitions.
            rsActiveTable.Open(ExSQL, cnDataFile, LockType.Optimistic)
        Catch ex As SystemException
            MsgBox("Your SQL Query have a sintax error and cannot be executed. Please go to Design Form to solve this problem.", MsgBoxStyle.Exclamation, "Query Error")
            Exit Sub
        End Try
        Dim fld As FieldCollection
        ' Each row is returned as a FieldCollection. For example, an item named City with the
        ' query SELECT City FROM Towns adds one entry per row, so the query must return a column
        ' with the item's exact name.
        For Each fld In rsActiveTable
            DirectCast(DV.Items(FldName), ItemComboBox).Add(fld(FldName).Value)
        Next
        rsActiveTable.Close()
        rsActiveTable.Dispose()
    End Sub

    ''' <summary>
    ''' Fills a combo item from a fixed list stored in CtlStringData.
    ''' </summary>
    Private Sub ReadCSV(ByVal txt As String, ByVal FldName As String)
        Dim UserData As Object, UserData1 As Object
        Dim delimiter As String = ","
        Dim qualifier As String = """"
        ' The parser is given a comma as the delimiter and a double quote as the qualifier, and
        ' each element it returns becomes one combo entry.
        UserData = HandyDBNET.ReadCSV.ParseCSVLine(txt, delimiter, qualifier)
        For Each UserData1 In UserData
            DirectCast(DV.Items(FldName), ItemComboBox).Add(UserData1)
        Next
    End Sub

#Region "Menu Voices"

    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        OpenDatabase()
    End Sub

#End Region

    ''' <summary>
    ''' Opens a table when its icon is activated. The table name is also used as the form name, so
    ''' each table has one form definition.
    ''' </summary>
    Private Sub lstTables_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstTables.ItemActivate
        ' select one of tables
        If lstTables.SelectedIndices.Count = 1 Then
            gcTableName = lstTables.FocusedItem.Text
            ' When no definition exists yet, NewForm creates one first so that LoadForm has rows
            ' to read.
            If CheckIfFormExist(gcTableName) = True Then
                LoadForm(gcTableName)
            Else
                NewForm()
                LoadForm(gcTableName)
            End If
            EditButtonsOn()
            ' Items start disabled, so the record is browsed read-only until editing is switched
            ' on elsewhere.
            EnableDVItems(False)
            SplitView()
            fraTables.Visible = False
            FraEdit.Visible = True
            ' This menu entry stays disabled while a table is open; PictureBox8_Click enables it
            ' again.
            MainMenu1.MenuItems(0).MenuItems(0).Enabled = False
        Else
            MsgBox("You need to select a Table icon first, to proceed!", MsgBoxStyle.Information, "HandyDB .NET")
        End If

    End Sub

#Region "Move Next, Prev, first, Last"

    ''' <summary>
    ''' Copies the current record into the detail items, matching column i to item i, and shows the
    ''' 1-based position in Led.
    ''' </summary>
    Private Sub ViewRecords()
        If rsActiveTable.Count = 0 Then Exit Sub
        DisableEvents = True
        Dim strType As String
        Dim i As Integer
        Try
            For i = 0 To rsActiveTable.Fields.Count - 1
                strType = DV.Items(i).GetType.ToString
                ' The item kind is chosen by its runtime type name, so a subclass with a different
                ' name would fall through and be left unchanged.
                Select Case strType
                    Case "Resco.Controls.ItemCheckBox"
                        ' For check boxes, an empty value or "False" clears the box; for example,
                        ' a value of "True" is passed through as the item's value.
                        If rsActiveTable.Fields(i).ToString = "" Or rsActiveTable.Fields(i).ToString = "False" Then
                            DV.Items(i).Value = False
                        Else
                            DV.Items(i).Value = rsActiveTable.Fields(i).ToString
                        End If
                    Case "Resco.Controls.ItemComboBox", "Resco.Controls.ItemDateTime", _
                         "Resco.Controls.ItemTextBox", "Resco.Controls.ItemNumeric"
                        DV.Items(i).Text = rsActiveTable.Fields(i).ToString
                End Select
            Next
        Catch eVR As Exception
        End Try
        If rsActiveTable.Count > 0 Then
            Led.Text = rsActiveTable.AbsolutePosition
        Else
            Led.Text = 0
        End If
        DisableEvents = False
    End Sub

    ''' <summary>
    ''' Enables or disables the first Fields.Count detail items, one for each column of the open
    ''' table.
    ''' </summary>
    Private Sub EnableDVItems(ByVal State As Boolean)
        Dim i As Integer
        DisableEvents = True
        Try
            For i = 0 To rsActiveTable.Fields.Count - 1
                DV.Items(i).Enabled = State
            Next
        Catch eED As Exception
            MsgBox(eED.Message)
        End Try
        DisableEvents = False
    End Sub

#End Region

    Private Sub MenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        fraTables.Visible = False
        FraEdit.Visible = True
    End Sub

    ''' <summary>
    ''' Goes back to the table list: it clears the selection, unbinds and empties the views, closes
    ''' the data recordset and restores the list screen. Any error in this sequence is swallowed.
    ''' </summary>
    Private Sub PictureBox8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox8.Click
        ' Back to tables
        lstTables.Items(lstTables.SelectedIndices(0)).Selected = False
        Try
            ' The focus leaves the grid for the table list before the grid is unbound.
            fraTables.Visible = True
            lstTables.Focus()
            DV.Visible = False
            ' Both views are unbound before rsActiveTable is closed, so no bound control is left
            ' pointing at a closed recordset.
            DV.DataSource = Nothing
            DV.Items.Clear()
            DV.ClearErrorMessages()
            DataGrid.DataSource = Nothing
            rsActiveTable.Close()
            rsActiveTable.Dispose()
            PictureBox10.Visible = True
            PictureBox11.Visible = True
            PictureBox12.Visible = True
            InputPanel.Enabled = False
            FraEdit.Visible = False
            fraTables.Visible = True
            FraQuery.Visible = False
            MainMenu1.MenuItems(0).MenuItems(0).Enabled = True
        Catch eBC As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Steps to the next record and syncs the grid. At the end of the table it moves back to the
    ''' last record and says so.
    ''' </summary>
    Private Sub MoveNext()
        DisableEvents = True
        DV.SelectedItem = Nothing
        If IsRegistered = False Then
            ' When not registered, browsing forward stops at position 6; for example, from record
            ' 6 the shareware message appears and the cursor does not move. MoveLast has no such
            ' limit.
            If rsActiveTable.AbsolutePosition >= 6 Then
                SharewareMsg()
                Exit Sub
            End If
        End If
        If rsActiveTable.Count = 0 Then Exit Sub
        ' EOF becomes true only after a move past the last row, so the press after reaching the
        ' last record lands here and returns to that record.
        If rsActiveTable.EOF Then
            ' sei in last record
            rsActiveTable.MoveLast()
            ' AbsolutePosition counts from 1 and grid rows count from 0, so position 5 selects
            ' grid row 4.
            DataGrid.CurrentRowIndex = rsActiveTable.AbsolutePosition - 1
            DataGrid.Select(DataGrid.CurrentRowIndex)
            ViewRecords()
            ' The position is written back from the grid row after ViewRecords, so the recordset
            ' and the grid point at the same record.
            rsActiveTable.AbsolutePosition = DataGrid.CurrentRowIndex + 1
            DataGrid.Select(DataGrid.CurrentRowIndex)
            MsgBox("Current is the last record.", MsgBoxStyle.Information, "HandyDB .NET")
            Exit Sub
        End If
        ' From here on, a failing step is skipped and the next one still runs, so the grid and the
        ' recordset may end up out of step without any error shown.
        On Error Resume Next
        rsActiveTable.MoveNext()
        DataGrid.CurrentRowIndex = rsActiveTable.AbsolutePosition - 1
        DataGrid.Select(DataGrid.CurrentRowIndex)
        ViewRecords()
        rsActiveTable.AbsolutePosition = DataGrid.CurrentRowIndex + 1
        DataGrid.Select(DataGrid.CurrentRowIndex)
    End Sub

    ''' <summary>
    ''' Steps to the previous record using the same grid syncing as MoveNext.
    ''' </summary>
    Private Sub MovePrev()
        DisableEvents = True
        DV.SelectedItem = Nothing
        If rsActiveTable.Count = 0 Then Exit Sub
        ' At BOF the cursor returns to the first row and the items are refreshed, but the grid row
        ' is not set again in this branch.
        If rsActiveTable.BOF Then
            ' sei in first record
            rsActiveTable.MoveFirst()
            ViewRecords()
            MsgBox("Current is the first record.", MsgBoxStyle.Information, "HandyDB .NET")
            Exit Sub
        End If
        On Error Resume Next
        rsActiveTable.MovePrevious()
        DataGrid.CurrentRowIndex = rsActiveTable.AbsolutePosition - 1
        DataGrid.Select(DataGrid.CurrentRowIndex)
        ViewRecords()
        rsActiveTable.AbsolutePosition = DataGrid.CurrentRowIndex + 1
        DataGrid.Select(DataGrid.CurrentRowIndex)
    End Sub

    ''' <summary>
    ''' Moves to the first record and aligns the grid with the 1-to-0 index conversion.
    ''' </summary>
    Private Sub MoveFirst()
        DisableEvents = True
        DV.SelectedItem = Nothing
        If rsActiveTable.Count = 0 Then Exit Sub
        rsActiveTable.MoveFirst()
        DataGrid.CurrentRowIndex = rsActiveTable.AbsolutePosition - 1
        DataGrid.Select(DataGrid.CurrentRowIndex)
        ViewRecords()
        rsActiveTable.AbsolutePosition = DataGrid.CurrentRowIndex + 1
        DataGrid.Select(DataGrid.CurrentRowIndex)
    End Sub

    ''' <summary>
    ''' Moves to the last record in the same way as MoveFirst, and is not subject to the shareware
    ''' limit in MoveNext.
    ''' </summary>
    Private Sub MoveLast()
        DisableEvents = True
        DV.SelectedItem = Nothing
        If rsActiveTable.Count = 0 Then Exit Sub
        rsActiveTable.MoveLast()
        DataGrid.CurrentRowIndex = rsActiveTable.AbsolutePosition - 1
        DataGrid.Select(DataGrid.CurrentRowIndex)
        ViewRecords()
        rsActiveTable.AbsolutePosition = DataGrid.CurrentRowIndex + 1
        DataGrid.Select(DataGrid.CurrentRowIndex)
    End Sub

    Private Sub DataGrid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid.Click
    End Sub

    ''' <summary>
    ''' KeyPress helper that allows only digits, Enter and Backspace, and moves focus to NextCtrl
    ''' when Enter is pressed.
    ''' </summary>
    Public Sub NumbersOnlyInTextBoxFocusToNextControl(ByVal txtBoxCtrl As TextBox, _
                                                  ByVal e As KeyPressEventArgs, _
                                                  ByVal NextCtrl As Control)
        Dim strValid As String = "1234567890" + vbCr + vbBack

        ' For example, "7" passes, while "a", "-" or "." shows the warning and is discarded, so
        ' negative and decimal numbers cannot be typed.
        If InStr(strValid, e.KeyChar) = 0 Then
            MessageBox.Show("Input numbers only", "Numbers Only")
            e.Handled = True
            ' marks char as handled and do not allow it in textbox
        End If
        ' Enter is also marked as handled, so the text box never receives it and focus simply
        ' moves on.
        If e.KeyChar = vbCr Then
            NextCtrl.Focus()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Marks a label purple when the user edits its item; changes made by code are skipped through
    ''' DisableEvents.
    ''' </summary>
    Private Sub DV_ItemChanged(ByVal sender As System.Object, ByVal e As Resco.Controls.ItemEventArgs) Handles DV.ItemChanged
        If DisableEvents = True Then Exit Sub
        e.item.LabelBackColor = Color.Purple
    End Sub

#Region "ItemChanged, GotFocus and LostFocus Events"

    ''' <summary>
    ''' Text items turn on the soft input panel, which raises InputPanel_EnabledChanged and shrinks
    ''' the visible panes.
    ''' </summary>
    Private Sub DV_ItemGotFocus(ByVal sender As Object, ByVal e As Resco.Controls.ItemEventArgs) Handles DV.ItemGotFocus
        If TypeOf e.item Is ItemTextBox Then
            InputPanel.Enabled = True
        End If
        e.item.LabelBackColor = Color.LightCyan
    End Sub

    Private Sub DV_ItemLostFocus(ByVal sender As Object, ByVal e As Resco.Controls.ItemEventArgs) Handles DV.ItemLostFocus
        e.item.LabelBackColor = Color.Transparent
    End Sub

#End Region

    ''' <summary>
    ''' Resizes whichever panes the split menu shows so they fit above the soft keyboard, and
    ''' restores fixed heights when it closes.
    ''' </summary>
    Private Sub InputPanel_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles InputPanel.EnabledChanged
        If InputPanel.Enabled = True Then
            If ContextMenuSplit.MenuItems(0).Checked = True Then
                ' For example, if the visible desktop is 188 pixels high, the grid becomes 134
                ' pixels high.
                DataGrid.Height = InputPanel.VisibleDesktop.Height - 54
            End If
            If ContextMenuSplit.MenuItems(2).Checked = True Then
                DV.Height = InputPanel.VisibleDesktop.Height - 50
            End If
            If FraFormSettings.Visible = True Then
                DVForm.Height = InputPanel.VisibleDesktop.Height - 58
            End If
        Else
            If ContextMenuSplit.MenuItems(0).Checked = True Then
                DataGrid.Height = 212
            End If
            If ContextMenuSplit.MenuItems(2).Checked = True Then
                DV.Height = 234
            End If
            If FraFormSettings.Visible = True Then
                DVForm.Height = 208
            End If
        End If
    End Sub

#Region "Moved Button Click Events"

    Private Sub PictureBox9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox9.Click
        MoveFirst()
    End Sub

    Private Sub PictureBox19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox19.Click
        MovePrev()
    End Sub

    Private Sub PictureBox20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox20.Click
        MoveNext()
    End Sub

    Private Sub PictureBox18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox18.Click
        MoveLast()
    End Sub

#End Region

    ''' <summary>
    ''' Clears the table designer inputs for a new table. If an unsaved table is in progress, it
    ''' first asks whether to discard it.
    ''' </summary>
    Private Sub NewTable()
        Dim res As Integer
        InputPanel.Enabled = False
        ' The No button is the default, so simply confirming the dialog keeps the unsaved work and
        ' leaves this routine.
        If nuevaTabla Then
            res = MessageBox.Show("You currently work is not saved. You want to discard it?", _
                                  "Save Table", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
            Select Case res
                Case DialogResult.Yes
                    nuevaTabla = False
                Case DialogResult.No
                    Exit Sub
            End Select
        End If
        txtTableName.Text = ""
        txtTableName.Enabled = True
        txtFieldName.Text = ""
        txtFieldName.Enabled = True
        cboDataType.SelectedIndex = -1
        cboDataType.Enabled = True
        txtFieldLength.Text = ""
        txtFieldLength.Enabled = True
        ' The length box ends up disabled, whatever the line above set.
        txtFieldLength.Enabled = False
        chkIndexed.Checked = False
        chkIndexed.Enabled = True
        cboIndexed.SelectedIndex = -1
        cboIndexed.Enabled = False
        txtTableName.Text = ""
        lstProperties.Items.Clear()
        txtTableName.Focus()
        ' The flag is set at the end, so the next call asks before discarding this new table.
        nuevaTabla = True
    End Sub

End Class
