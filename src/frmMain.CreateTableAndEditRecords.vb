Imports InTheHand.AdoceNet

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    Private Sub LoadTableProperties()
        'This function reads the fields of the selected table and 
        'fills the listview control with those fields attributes
        Dim lsSQL As String
        Dim lcDataType As String
        Dim liCount As Integer
        Dim lNewItem As ListViewItem
        Dim liValue2 As Integer
        ListView1.Items.Clear() 'Initialize the listview control

        Try
            Me.rsActiveTable = New Recordset
            'Using the SQL view command to load the table fields
            lsSQL = "SELECT * FROM [" & gcTableName & "]"

            Me.rsActiveTable.Open(lsSQL, Me.cnDataFile, LockType.OptimisticLock)

            For liCount = 0 To Me.rsActiveTable.Fields.Count - 1
                lcDataType = ""
                ' Each field's type name is mapped to the label the table designer uses. A type
                ' not listed leaves lcDataType empty, so its Type column shows blank.
                Select Case Me.rsActiveTable.Fields.Item(liCount).Type.ToString
                    Case "StringFixedLength"
                        lcDataType = "Text"
                    Case "String"
                        lcDataType = "Memo"
                    Case "adVarbinary"
                        lcDataType = "varbinary"
                    Case "Object"
                        lcDataType = "Ole Object"
                    Case "Int32"
                        lcDataType = "Integer"
                    Case "Int16"
                        lcDataType = "smallint"
                    Case "Double"
                        lcDataType = "Double"
                    Case "DateTime"
                        lcDataType = "Date/Time"
                    Case "Boolean"
                        lcDataType = "Yes/No"
                End Select

                lNewItem = New ListViewItem
                lNewItem.Text = Me.rsActiveTable.Fields.Item(liCount).Name
                lNewItem.SubItems.Add(lcDataType)
                ' DefinedSize is shown as the field length, so a varchar(30) column lists 30.
                liValue2 = Me.rsActiveTable.Fields.Item(liCount).DefinedSize
                lNewItem.SubItems.Add(liValue2.ToString)
                ListView1.Items.Add(lNewItem)
            Next
        Catch ex As Exception
        End Try
        ' The recordset is closed and disposed after the loop so the shared rsActiveTable is not
        ' left open. An error inside the loop is swallowed, and the list keeps the fields read
        ' before it.
        Me.rsActiveTable.Close()
        Me.rsActiveTable.Dispose()
    End Sub

    ''' <summary>
    ''' Compares case-insensitively against the names shown in lstTables, so "Clients" matches
    ''' "CLIENTS". With no match, or an empty list, the function returns the default False.
    ''' </summary>
    Private Function TableExist(ByVal TN As String) As Boolean
        'Returns if ,the Table already exist
        Dim liIndex As Integer
        Dim Test As String

        For liIndex = 0 To Me.lstTables.Items.Count - 1
            Test = UCase(Me.lstTables.Items.Item(liIndex).Text)
            If Test = UCase(TN) Then 'if a match table name is found
                Return True          'return True means the table already exist
            End If

        Next liIndex
    End Function

    Private Sub CreateTable()
        'This function create a new table using Create Sql statement
        'Once it has been created, it will add the table into the listview control
        'and create the form

        Dim GSql As String

        Dim lcDataType As String
        Dim lcFrom As Integer
        Dim lcIndex As String
        Dim Question As DialogResult
        Dim liCount As Integer
        Dim lcFinalSQL As String
        Dim lcFieldAttribil As String
        Dim lcConType As String
        Dim MiError As Exception

        GSql = "CREATE TABLE [" & Me.txtTableName.Text & "] ("

        If Me.txtTableName.Text = "" Then
            MsgBox("Please enter the table name, before proceed.", MsgBoxStyle.Exclamation, "Table Creation")
            Me.txtTableName.Focus()
        Else
            If Me.TableExist(Me.txtTableName.Text) Then
                MsgBox("Sorry, the Table Name already exist. Please choose other name to continue.", MsgBoxStyle.Exclamation, "Table Creation")
                Me.txtTableName.Focus()
            Else 'No errors. We can proceed to create a New table.

                ' lcFrom is the last row index. ReDim Preserve grows gaFieldList by one slot per
                ' field, so with three fields it ends holding entries 0 to 2, one column
                ' definition each.
                lcFrom = Me.lstProperties.Items.Count - 1

                For liCount = 0 To lcFrom
                    ReDim Preserve Me.gaFieldList(liCount)

                    lcFieldAttribil = "[" & Me.lstProperties.Items.Item(liCount).Text & "]"

                    lcConType = Me.lstProperties.Items.Item(liCount).SubItems(1).Text
                    ' A field added with no type gets none, not the type of the field before it.
                    lcDataType = ""

                    Select Case lcConType

                        Case "Text"
                            lcDataType = "varchar"
                        Case "Memo"
                            lcDataType = "text"
                        Case "adVarbinary"
                            lcDataType = "varbinary"
                        Case "OLE Object"
                            lcDataType = "long varbinary"
                        Case "Integer"
                            lcDataType = "int"
                        Case "Small Integer"
                            lcDataType = "smallint"
                        Case "Double"
                            lcDataType = "float"
                        Case "Date/Time"
                            lcDataType = "datetime"
                        Case "Yes/No"
                            lcDataType = " bit"
                    End Select

                    ' Only Text fields carry a length, because cboDataType_SelectedIndexChanged
                    ' clears it for every other type. A row "Name", Text, 30 becomes "[Name]
                    ' varchar (30)".
                    If Me.lstProperties.Items.Item(liCount).SubItems(2).Text <> "" Then
                        lcFinalSQL = "(" & Me.lstProperties.Items.Item(liCount).SubItems(2).Text & ")"
                    Else
                        lcFinalSQL = ""
                    End If

                    Me.gaFieldList(liCount) = lcFieldAttribil & " " & lcDataType & " " & lcFinalSQL

                    ' Every definition but the last gets a trailing ", ". Two fields give "CREATE
                    ' TABLE [T] ([A] varchar (30), [B] int )".
                    If liCount = lcFrom Then

                        GSql = GSql & Me.gaFieldList(liCount)

                    Else
                        GSql = GSql & Me.gaFieldList(liCount) & ", "
                    End If

                Next liCount

                GSql = GSql & ")"

                ' The user confirms only after the statement is built. Answering No leaves the
                ' designed fields in place.
                Question = MessageBox.Show("You want to create the designed Table?", "Table Creation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                If Question = Windows.Forms.DialogResult.No Then Exit Sub
                Try
                    'Create the New table.
                    Me.cnDataFile.ExecuteNonQuery(GSql)
                Catch MiError
                    MsgBox(MiError.Message, MsgBoxStyle.Critical, "Error in Table Creation")
                    Exit Sub
                End Try
                Try

                    'while table was created succesfully. Proceed to add it to the list of tables couse this is an invariable result
                    'Add his new table to his list of tables

                    Dim lMiI As ListViewItem
                    lMiI = New ListViewItem
                    lMiI.Text = Me.txtTableName.Text
                    lMiI.ImageIndex = 1
                    Me.lstTables.Items.Add(lMiI)
                    Me.lstTables.View = View.LargeIcon
                    Me.lstTables.Visible = True
                Catch MiError
                End Try

                lcFrom = Me.lstProperties.Items.Count - 1
                'Now create the indexes of the fields marked as indexed

                Try
                    For liCount = 0 To lcFrom
                        ' SubItems(3) holds "NO" or the sort direction taken from cboIndexed, and
                        ' that direction is written into the statement. The index name comes from
                        ' the field position, so the third field gives PrimaryKey2.
                        If Me.lstProperties.Items.Item(liCount).SubItems(3).Text <> "NO" Then
                            lcFieldAttribil = "[" & Me.lstProperties.Items.Item(liCount).Text & "]"

                            lcIndex = "CREATE INDEX PrimaryKey" & liCount & " ON [" & _
                                   Me.txtTableName.Text & "] (" & lcFieldAttribil & " " & _
                                   Me.lstProperties.Items.Item(liCount).SubItems(3).Text & ")"

                            ' All indexes share one Try. The first failure stops the indexes after
                            ' it, but the table itself stays created.
                            Me.cnDataFile.Execute(lcIndex)

                        End If
                    Next liCount
                Catch MiError
                    MsgBox(MiError.Message, MsgBoxStyle.OkOnly, "Index creation error")
                End Try

                ' Clearing nuevaTabla stops the exit button from asking to discard work that is
                ' now saved.
                Me.nuevaTabla = False
                CreateForm()
                'To this point, the table should have been created. So, show this message 
                'and initialize the form for a new table creation.
                MessageBox.Show("Table '" & Me.txtTableName.Text & "' created with success.", "Table Creation", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Me.txtTableName.Text = ""
                Me.txtTableName.Enabled = False
                Me.txtFieldName.Text = ""
                Me.txtFieldName.Enabled = False
                Me.cboDataType.SelectedIndex = -1
                Me.cboDataType.Enabled = False
                Me.txtFieldLength.Text = ""
                Me.txtFieldLength.Enabled = False
                Me.chkIndexed.Enabled = False
                Me.cboIndexed.SelectedIndex = -1
                Me.cboIndexed.Enabled = False
                Me.lstProperties.Items.Clear()

            End If
        End If

    End Sub

    Private Sub chkIndexed_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIndexed.Click
        ' Checking the box defaults the direction to ASC. Unchecking clears it, so AddField
        ' records "NO".
        If Me.chkIndexed.Checked Then
            Me.cboIndexed.BackColor = Color.White
            Me.cboIndexed.Enabled = True
            Me.cboIndexed.Text = "ASC"
        Else
            Me.cboIndexed.SelectedIndex = -1
            Me.cboIndexed.BackColor = Color.Gainsboro
            Me.cboIndexed.Enabled = False
        End If

    End Sub

    Private Sub cboDataType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDataType.SelectedIndexChanged
        'This function lock the Field Length TextBox in case this isnt text data type
        If Me.cboDataType.Text = "Text" Then
            Me.txtFieldLength.Text = ""
            Me.txtFieldLength.BackColor = Color.White
            Me.txtFieldLength.Enabled = True
            Me.txtFieldLength.Focus()
        Else
            Me.txtFieldLength.Text = ""
            Me.txtFieldLength.BackColor = Color.Gainsboro
            Me.txtFieldLength.Enabled = False
        End If

    End Sub

    Private Sub AddField()
        'In this function we add the fields to the properties listview
        'beside, we control if some field properties are empty.

        Dim laField As System.Windows.Forms.ListViewItem

        ' The table name is required before any field. A length is required only for Text fields.
        If Me.txtTableName.Text = "" Then
            MsgBox("You need to enter Table name before start filling fields attributes.", MsgBoxStyle.Critical, "HandyDB .NET")
            txtTableName.Focus()
            Exit Sub
        Else
            If Me.txtFieldName.Text = "" Then
                MsgBox("You need to enter field name before", MsgBoxStyle.Critical, "HandyDB .NET")
                Me.txtFieldName.Focus()
                Exit Sub
            ElseIf Me.cboDataType.Text = "Text" And Me.txtFieldLength.Text = "" Then
                MsgBox("You need to enter field length before", MsgBoxStyle.Critical, "HandyDB .NET")
                Me.txtFieldLength.Focus()
                Exit Sub
            Else 'something to add to the list
                laField = New ListViewItem
                laField.Text = Me.txtFieldName.Text
                laField.SubItems.Add(Me.cboDataType.Text)
                laField.SubItems.Add(Me.txtFieldLength.Text)
                ' The fourth sub-item is "NO" or the index direction. CreateTable reads it to
                ' decide which indexes to build.
                If Me.chkIndexed.Checked Then
                    laField.SubItems.Add(Me.cboIndexed.Text)
                Else
                    laField.SubItems.Add("NO")
                End If
                Me.lstProperties.Items.Add(laField)
                Me.txtFieldName.Text = ""
                Me.cboDataType.SelectedIndex = -1
                Me.txtFieldLength.Text = ""
                Me.txtFieldLength.Enabled = False
                Me.chkIndexed.Checked = False
                Me.cboIndexed.SelectedIndex = -1
                Me.cboIndexed.Enabled = False
                Me.txtFieldName.Focus()
            End If

        End If

    End Sub

    Private Sub RemoveField()
        'This function will delete a selected field definition from the list
        If Me.lstProperties.SelectedIndices.Count = 0 Then
            MsgBox("No item has been selected.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No selection")
        Else
            Dim Answer
            Answer = MsgBox("This action delete the field.", MsgBoxStyle.YesNo, "Delete selection")
            If Answer = MsgBoxResult.No Then Exit Sub
            ' Only the first selected field is removed.
            Me.lstProperties.Items.RemoveAt(Me.lstProperties.SelectedIndices.Item(0))
        End If

    End Sub

    Private Sub btnNewTable_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        NewTable()
    End Sub

    Private Sub btnAddField_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddField.Click
        AddField()
    End Sub

    Private Sub txtFieldLength_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFieldLength.KeyPress
        ' Only digits are accepted for the length, and chkIndexed is passed as the next control.
        Me.NumbersOnlyInTextBoxFocusToNextControl(Me.txtFieldLength, e, Me.chkIndexed)
    End Sub

    Private Sub PictureBox23_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox23.Click
        NewTable()
    End Sub

    ''' <summary>
    ''' The table name and at least one field are checked before CreateTable. With no fields the
    ''' statement would be "CREATE TABLE [T] ()".
    ''' </summary>
    Private Sub PictureBox24_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox24.Click
        'try to save the Table
        Me.InputPanel.Enabled = False
        If Me.txtTableName.Text = "" Then
            MessageBox.Show("You need to enter the Table Name first to proceed!", "Table Creation", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Me.txtTableName.Focus()
            Exit Sub
        End If

        If Me.lstProperties.Items.Count = 0 Then
            MsgBox("You need to enter at least 1 field definition to proceed!", MsgBoxStyle.Critical, "Save Table")
            Exit Sub
        End If
        CreateTable()
    End Sub

    Private Sub PictureBox17_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox17.Click
        Move(MoveDirection.Up)

    End Sub

    Private Sub PictureBox21_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox21.Click
        Move(MoveDirection.Down)

    End Sub

    Private Sub PictureBox22_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox22.Click
        RemoveField()
    End Sub

    Private Sub PictureBox25_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox25.Click
        Me.InputPanel.Enabled = False

        'Exit from the create table function
        If Me.nuevaTabla Then
            Dim Answer = MessageBox.Show("You currently work is not saved. You want to discard it and exit?", "Save Table", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
            Select Case Answer
                Case DialogResult.Yes
                    Me.nuevaTabla = False
                Case DialogResult.No
                    Exit Sub
            End Select
        End If
        Me.txtTableName.Text = ""
        Me.txtTableName.Enabled = False
        Me.txtFieldName.Text = ""
        Me.txtFieldName.Enabled = False
        Me.cboDataType.SelectedIndex = -1
        Me.cboDataType.Enabled = False
        Me.txtFieldLength.Text = ""
        Me.txtFieldLength.Enabled = False
        Me.chkIndexed.Checked = False
        Me.chkIndexed.Enabled = True
        Me.cboIndexed.SelectedIndex = -1
        Me.cboIndexed.Enabled = False
        Me.lstProperties.Items.Clear()
        ' The first item of the first menu is enabled again once the designer closes.
        Me.MainMenu1.MenuItems(0).MenuItems(0).Enabled = True
        fraNewTable.Visible = False
        fraTables.Visible = True


    End Sub

    Private Sub AddNewRecord()

        ' An unregistered copy refuses a new record once the table holds 5. Adding is allowed at 4
        ' records, so the table stops at 5.
        If Not Me.IsRegistered AndAlso Me.rsActiveTable.Count >= 5 Then
            SharewareMsg()
            Exit Sub
        End If

        'This sub is use to add to the form a new Record
        'if the field is a numeric type. initialize this field with zero
        'Remember that this application work with navigator data type, and
        'the method of adding a new record change a little bit.
        Me.DisableEvents = True

        ClearForm()
        Me.NewRec = True

        ' Clearing the selection and refreshing before selecting item 0 redraws the emptied form
        ' and puts the cursor on its first field.
        Me.DV.SelectedItem = Nothing

        Me.DV.Refresh()

        Me.DV.SelectedItem = Me.DV.Items.Item(0)

    End Sub

    Private Sub SaveNewRecord()
        'In this function we add the new record bye the standard ADO.NET method
        Me.DisableEvents = True

        Dim laDV As String
        Dim li_tel As Integer

        'Try Saving the registry
        Try
            ' Fields are copied by index, so the DetailView items must match the recordset fields
            ' in count and order.
            Me.rsActiveTable.AddNew()
            For li_tel = 0 To Me.rsActiveTable.Fields.Count - 1
                'First of all, to some type of items, we need to analize the give correct Navigator
                'data for the input

                laDV = (Me.DV.Items.Item(li_tel).GetType).ToString

                ' Checkbox items give their boolean Value. Every other item gives its Text, and
                ' the field takes it as text.
                If laDV = "Resco.Controls.ItemCheckBox" Then
                    'Depending of the current Value stored at the checkbox, save it to the
                    'boolean field
                    Me.rsActiveTable.Fields(li_tel).Value = Me.DV.Items.Item(li_tel).Value
                Else
                    Me.rsActiveTable.Fields(li_tel).Value = Me.DV.Items.Item(li_tel).Text
                End If

                'Reset the new values to the Regular font type
                Me.DV.Items.Item(li_tel).TextFont = New System.Drawing.Font( _
                                                        Me.DV.Items.Item(li_tel).TextFont.Name, _
                                                        Me.DV.Items.Item(li_tel).TextFont.Size, _
                                                        FontStyle.Regular)
            Next li_tel

            Me.rsActiveTable.Update()

        Catch Mierror As Exception
            ' The form stays in entry mode with what was typed, so it can be put right and saved.
            MsgBox(Mierror.Message & " - Error saving new record.", MsgBoxStyle.Critical, "Save Record")
            Exit Sub
        End Try

        Me.DV.SelectedItem = Nothing
        Me.DisableEvents = True

        Me.NewRec = False

        If Me.chkMessage.Checked Then
            Me.FraEdit.Enabled = False
            Me.lblMessage.Text = "New record saved with success!."
            Me.FrameCenter(Me.FraMessage)
        End If

        ' The DataSource is set to Nothing first so the grid rebinds and shows the added row.
        Me.DataGrid.DataSource = Nothing
        Me.DataGrid.DataSource = Me.rsActiveTable

        'Set the datagrid position to the last record inserted
        Me.ViewRecords()

        Me.PictureBox12.Visible = True

        Try
            ' AbsolutePosition counts from 1 and CurrentRowIndex from 0, so position 6 selects
            ' grid row 5.
            Me.DataGrid.CurrentRowIndex = Me.rsActiveTable.AbsolutePosition - 1
            Me.DataGrid.Select(Me.DataGrid.CurrentRowIndex)
        Catch ex As Exception

        End Try
        Exit Sub

    End Sub

    Private Sub UpdateRecord()
        'This function is use to update the current record given the data
        '     stored in the image screen
        Dim laDV As String
        Dim liCount As Integer 'Count the Current Selected Item

        ' An empty table has no row to update.
        If Me.rsActiveTable.Count = 0 Then
            MsgBox("Current table do not have records. Please select new record icon to start add records", MsgBoxStyle.Critical, "Update Error")
            Exit Sub
        End If

        Dim liAP As Integer

        liAP = Me.rsActiveTable.AbsolutePosition 'Store the absolute position of the row to update
        ' Moves the recordset to the row selected in the grid. Grid row 0 is absolute position 1.
        Me.rsActiveTable.AbsolutePosition = Me.DataGrid.CurrentRowIndex + 1

        Me.DisableEvents = True

        Me.DV.SelectedItem = Nothing

        'Begin the Saving process.'Try Saving it in the table
        Try
            For liCount = 0 To Me.rsActiveTable.Fields.Count - 1
                laDV = (Me.DV.Items.Item(liCount).GetType).ToString
                If laDV = "Resco.Controls.ItemCheckBox" Then
                    'Depending of the current Value stored at the checkbox, save it to the
                    'boolean field
                    Me.rsActiveTable.Fields(liCount).Value = Me.DV.Items.Item(liCount).Value
                Else
                    Me.rsActiveTable.Fields(liCount).Value = Me.DV.Items.Item(liCount).Text
                End If

                'Reset the new values to the Regular font type
                Me.DV.Items.Item(liCount).TextFont = New System.Drawing.Font( _
                                                        Me.DV.Items.Item(liCount).TextFont.Name, _
                                                        Me.DV.Items.Item(liCount).TextFont.Size, _
                                                        FontStyle.Regular)
            Next liCount

            Me.rsActiveTable.Update()

            ' The position is set again after Update so the recordset stays on the grid's selected
            ' row.
            Me.rsActiveTable.AbsolutePosition = Me.DataGrid.CurrentRowIndex + 1
        Catch MiError As Exception
            ' The form stays in edit mode with the edit, so it can be put right and saved.
            MsgBox(MiError.Message & " - Error updating record.", MsgBoxStyle.Critical, "Update Record")
            Me.DisableEvents = False
            Exit Sub
        End Try

        If Me.chkMessage.Checked Then
            Me.FraEdit.Enabled = False
            Me.lblMessage.Text = "Record updated with success."
            FrameCenter(Me.FraMessage)
        End If

        Me.NewRec = False

        Me.EditButtonsOn()
        Me.DisableEvents = False

    End Sub

    Private Sub deleteRecord()
        'Whit this function we delete a record
        Dim Answer As DialogResult


        'Remember that this system work with data navigator so your code as well as you
        'method to delete the record, must have in mind this situation
        If Me.rsActiveTable.Count = 0 Then Exit Sub

        'If NewRec, then the data in the screen is new written by the user
        'so, don't need to be saved.
        If Me.NewRec Then Exit Sub

        If Me.rsActiveTable.Count = 0 Then Exit Sub

        Answer = MessageBox.Show("Do you really want to delete the current record?", "Delete Record", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

        If Answer = Windows.Forms.DialogResult.Yes Then
            ' BindingContext Position counts from 0 like the grid, so no +1 is added here, unlike
            ' AbsolutePosition.
            Me.DV.BindingContext(Me.rsActiveTable).Position = Me.DataGrid.CurrentRowIndex
            Me.rsActiveTable.Delete()
            ClearForm()
            'Reassing the data grid to the table to reflect the changes
            Me.ViewRecords()
        Else
            Me.DV.BindingContext(Me.rsActiveTable).Position = Me.DataGrid.CurrentRowIndex
            Me.ViewRecords()
        End If

    End Sub

    ''' <summary>
    ''' Empties every DetailView item for entry of a new record. Checkboxes become False and text
    ''' items empty.
    ''' </summary>
    Private Sub ClearForm()
        'Construct the control with the first record of the table

        Dim laDV As String
        Dim I As Integer
        Me.DisableEvents = True

        For I = 0 To Me.rsActiveTable.Fields.Count - 1

            laDV = (Me.DV.Items.Item(I).GetType).ToString

            If laDV = "Resco.Controls.ItemCheckBox" Then
                Me.DV.Items.Item(I).Value = False
            Else
                Me.DV.Items.Item(I).Text = ""
            End If

            'Set to the current date if necessary
            If laDV = "Resco.Controls.ItemDateTime" Then
                Me.DV.Items.Item(I).Text = CStr(Today)
            End If
        Next I

    End Sub

    Private Sub PictureBox12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox12.Click

        'Check if the Table is a System table protected to be edited
        If gcTableName = "MSysIndexes" Or gcTableName = "MSysProcs" Or gcTableName = "MSysFields" Or gcTableName = "MSysTables" Or gcTableName = "FFFControls" Then
            MsgBox("This is a System Table and is for view purpose only. Cannot be altered.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "System Table")
            Exit Sub
        End If

        'Remember that this system work with data navigator so your code as well as you
        'method to add a new record, must have in mind this situation

        'The Save Data Button now will be use to Save New Recors and Updates.

        Me.picCancelEdit.Top = 4
        Me.picCancelEdit.Left = 85
        Me.PictureBox11.Top = 4
        Me.PictureBox11.Left = 60

        Me.picCancelEdit.Visible = True
        Me.PictureBox10.Visible = False
        Me.picEdit.Visible = False
        Me.PictureBox11.Visible = True

        Me.PictureBox12.Visible = False
        Me.PictureBox13.Visible = False
        Me.PictureBox14.Visible = False

        EnableDVItems(True)

        AddNewRecord()

    End Sub

    Private Sub PictureBox10_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox10.ParentChanged
    End Sub

    Private Sub PictureBox10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox10.Click
        deleteRecord()
    End Sub

    Private Sub PictureBox12_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox12.ParentChanged
    End Sub

    Private Sub PictureBox8_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox8.ParentChanged
    End Sub

    Private Sub PictureBox4_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox4.ParentChanged
    End Sub

    Private Sub lstTables_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstTables.SelectedIndexChanged
        ' gcTableName changes only when exactly one table is selected. Deselecting keeps the
        ' previous name.
        If Me.lstTables.SelectedIndices.Count = 1 Then
            gcTableName = Me.lstTables.Items.Item(Me.lstTables.SelectedIndices.Item(0)).Text
        End If
    End Sub

    Private Sub PictureBox30_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox30.ParentChanged
    End Sub

    Private Sub PictureBox30_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox30.Click
        'Cancel Form_Setting option
        rsForms.Close()
        rsForms.Dispose()
        Me.InputPanel.Enabled = False
        Me.DV.Visible = True
        Me.FraFormSettings.Visible = False
        Me.fraTables.Visible = True


    End Sub
End Class
