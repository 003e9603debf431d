' Handles the main form's table-design actions, the registration key flow, and the record toolbar
' that switches between browse and edit modes. Renaming, dropping and adding columns each build an
' ALTER TABLE statement and run it on a new database connection. Each of these first checks
' whether a saved custom form exists for the table in gcTableName and deletes it once the user
' agrees. ListView1 is changed to match only when the statement succeeds. Registration reads and
' writes a key value in the current user's registry, and IsRegistered then decides whether
' DataGrid_CurrentCellChanged lets the grid move past the fifth record or posts
' PullBackToFifthRecord. clsHelp wraps the Windows CE CreateProcess call so the help menu can
' start the help viewer on a local page.
Imports Multcom.Security.License
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Reflection
Imports System.IO
Imports System.IO.IsolatedStorage
Imports System.Security.Cryptography
Imports Resco.Controls
Imports System.Net.Sockets
Imports System.ComponentModel.PropertyDescriptor
Imports System.Windows.Forms.Control
Imports System.Text.Encoding
Imports HandyDBNET.clsHelp 'Important for peghelp
Imports System.Threading 'Import for peghelp
Imports System.Data.SqlClient
Imports InTheHand.Windows.Forms
Imports OpenNETCF.Win32


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region "Creating Table"
    ''' <summary>
    ''' Renames the column selected in ListView1, reading the old name from txtOldFieldName and the
    ''' new one from txtNewFieldName. The list row is retitled only after the ALTER statement has
    ''' run without an exception.
    ''' </summary>
    Private Sub btnRenameField_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRenameField.Click
        If ListView1.SelectedIndices.Count = 0 Then
            MsgBox("No item has been selected.", MsgBoxStyle.Information, "Rename Field")
            Exit Sub
        End If
        ' Kept so the same row can be deselected once the rename is done; the selection is still
        ' in place at that point.
        Dim index As Object = ListView1.SelectedIndices.Item(0)
        If txtNewFieldName.Text = "" Then
            MessageBox.Show("You need to Enter the new table name to proceed!", "Rename Table", _
                                MessageBoxButtons.OK, MessageBoxIcon.Warning, _
                                MessageBoxDefaultButton.Button1)
            txtNewFieldName.Focus()
        Else
            'If the Table has a Form ..then ask to the user if you want to continue
            If CheckIfFormExist(gcTableName) Then
                ' Button2 makes No the default answer, and choosing No leaves the table and its
                ' form untouched.
                Select Case MessageBox.Show( _
                         "If you alter the Table the program need to erase the custom Form created for this " _
                         & "Table, if this is saved." _
                         & vbNewLine & "Do you want to continue?", _
                         "Alter Table", MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                         MessageBoxDefaultButton.Button2)
                    Case DialogResult.Yes
                        DeleteForm()
                    Case DialogResult.No
                        Exit Sub
                End Select
            End If

            'Carefully, look at the sintaxis to execute this Alter instruction.
            'and remember your code should be compliant with SQL instruction
            Dim dba As New InTheHand.AdoceNet.Connection

            ' Closing brackets in the field names are doubled so each name stays inside its
            ' brackets. For example, a]b becomes [a]]b].
            Dim gsSQL As String = "ALTER TABLE [" _
                + gcTableName + "] RENAME [" _
                + txtOldFieldName.Text.Replace("]", "]]") + _
                "] TO [" _
                + txtNewFieldName.Text.Replace("]", "]]") + "]"

            ' The Finally block closes and disposes the connection on both paths, including the
            ' Exit Sub inside Catch. A failed rename therefore skips every list and text box
            ' update below.
            Try
                dba.Open(gcDBName)
                dba.ExecuteNonQuery(gsSQL)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Rename Field")
                Exit Sub
            Finally
                dba.Close()
                dba.Dispose()
            End Try
            ' Reached only after success. Only the row's first column text changes; the row is
            ' then deselected and both name boxes are cleared for the next rename.
            ListView1.Items(ListView1.SelectedIndices(0)).Text = txtNewFieldName.Text
            ListView1.Items.Item(index).Selected = False
            txtOldFieldName.Text = ""
            txtNewFieldName.Text = ""
            ' Turning the input panel off hides the soft keyboard before the confirmation box
            ' appears.
            InputPanel.Enabled = False
            MsgBox("Selected field renamed with success.", MsgBoxStyle.Information, "Rename Field")

        End If

    End Sub
    ''' <summary>
    ''' Drops the column named by the selected row's first column text, after its own yes/no prompt.
    ''' Callers run the form check before calling this.
    ''' </summary>
    Private Sub AlterRemoveField()


        If ListView1.SelectedIndices.Count = 0 Then
            MsgBox("No item has been selected.", MsgBoxStyle.Information, "Delete Field")
            Exit Sub
        End If
        ' Any answer other than No goes on to the drop.
        Dim MyResult = MsgBox("This action delete the field.", _
                        MsgBoxStyle.YesNo, "Delete selection")
        If MyResult = vbNo Then
            Exit Sub
        End If
        ' The stored form is erased only once the drop is confirmed.
        DeleteForm()

        ' Example: table People and selected row x]y give ALTER TABLE [People] DROP [x]]y].
        Dim gsSQL As String = _
        "ALTER TABLE [" + gcTableName + "] DROP [" + ListView1.Items(ListView1.SelectedIndices.Item(0)).Text.Replace("]", "]]") + "]"

        Dim dba As New InTheHand.AdoceNet.Connection
        Try

            dba.Open(gcDBName)

            dba.ExecuteNonQuery(gsSQL)
            ' The list row is removed only once the DROP has run.
            ListView1.Items.RemoveAt(ListView1.SelectedIndices(0))
        Catch ex As Exception
            ' The failing statement text is shown first, then the error message. The list is left
            ' as it was, because RemoveAt was skipped.
            MsgBox(gsSQL)
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error removing field")
        Finally
            dba.Close()
            dba.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Asks about the custom form only when one exists; the actual drop and its second confirmation
    ''' happen in AlterRemoveField.
    ''' </summary>
    Private Sub btnDeleteField_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteField.Click
        'If the Table has a Form ..then ask to the user if you want to continue
        If CheckIfFormExist(gcTableName) Then
            Select Case MessageBox.Show( _
                     "If you alter the Table the program need to erase the custom Form created for this " _
                     & "Table, if this is saved." _
                     & vbNewLine & "Do you want to continue?", _
                     "Alter Table", MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                     MessageBoxDefaultButton.Button2)
                ' Yes needs no action here, because AlterRemoveField deletes the form.
                Case DialogResult.Yes
                Case DialogResult.No
                    Exit Sub
            End Select
        End If
        AlterRemoveField()

    End Sub
    Private Sub txtAlterLenght_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlterLenght.KeyPress
        NumbersOnlyInTextBoxFocusToNextControl(txtAlterLenght, e, txtFieldAddName)
    End Sub

    ''' <summary>
    ''' Uses the same form check as the rename handler, then hands off to AddAlteredField, which
    ''' validates the inputs and runs the ALTER.
    ''' </summary>
    Private Sub btnAddAlterField_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddAlterField.Click
        'If the Table has a Form ..then ask to the user if you want to continue
        If CheckIfFormExist(gcTableName) Then
            Select Case MessageBox.Show( _
                     "If you alter the Table the program need to erase the custom Form created for this " _
                     & "Table, if this is saved." _
                     & vbNewLine & "Do you want to continue?", _
                     "Alter Table", MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                     MessageBoxDefaultButton.Button2)
                Case DialogResult.Yes
                    DeleteForm()
                Case DialogResult.No
                    Exit Sub
            End Select
        End If
        AddAlteredField()
    End Sub
    ''' <summary>
    ''' Adds a column whose SQL type is picked from the label in cboAlterData. On success it appends
    ''' a matching row to ListView1 and resets the inputs for the next field.
    ''' </summary>
    Private Sub AddAlteredField()

        Dim laField As ListViewItem
        Dim sSQL As String

        If txtFieldAddName.Text = "" Then
            MsgBox("You need to enter field name before", MsgBoxStyle.Critical, "HandyDB .NET")
            txtFieldAddName.Focus()
        ElseIf cboAlterData.Text = "Text" And txtAlterLenght.Text = "" Then
            MsgBox("You need to enter field length before", MsgBoxStyle.Critical, "HandyDB .NET")
            txtAlterLenght.Focus()
        Else
            ' The table name goes in as it is, while closing brackets in the new field name are
            ' doubled.
            sSQL = "ALTER TABLE [" + gcTableName + _
            "] ADD [" + txtFieldAddName.Text.Replace("]", "]]") + _
                    "]"
            ' Example: field Name, type Text and length 20 build ALTER TABLE [People] ADD [Name]
            ' varchar( 20), and type Yes/No instead ends in bit. A label that matches no case
            ' appends no type at all.
            Select Case cboAlterData.Text

                Case "Text"
                    sSQL += " varchar( " + txtAlterLenght.Text + ")"

                Case "Memo"
                    sSQL += " Text"

                Case "Integer"
                    sSQL += " Int"

                Case "Date/Time"
                    sSQL += " datetime"

                Case "Yes/No"
                    sSQL += " bit"

                Case "Double"
                    sSQL += " float"

                Case "OLE Object"
                    sSQL += " long varbinary"

            End Select
            Dim dba As New InTheHand.AdoceNet.Connection

            ' As in the rename, a failure shows the message and returns before the list or inputs
            ' change, and Finally still closes the connection.
            Try
                dba.Open(gcDBName)
                dba.ExecuteNonQuery(sSQL)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Add Field")
                Exit Sub
            Finally
                dba.Close()
                dba.Dispose()
            End Try

            ' The new row holds the type label as chosen in the combo box, not the SQL type. It
            ' also holds the length, which is empty for all types but Text.
            laField = New ListViewItem
            laField.Text = txtFieldAddName.Text
            laField.SubItems.Add(cboAlterData.Text)
            laField.SubItems.Add(txtAlterLenght.Text)
            ListView1.Items.Add(laField)

            txtFieldAddName.Text = ""
            ' Setting the index to -1 raises SelectedIndexChanged, whose Case Else clears and
            ' greys the length box. The two lines after it set the same state directly.
            cboAlterData.SelectedIndex = -1
            txtAlterLenght.Text = ""
            txtAlterLenght.Enabled = False
            txtFieldAddName.Focus()

        End If
    End Sub

    ''' <summary>
    ''' Keeps the length box in step with the chosen type. It is enabled, white and focused only for
    ''' Text; otherwise it is emptied, greyed and disabled, so a leftover length never reaches a
    ''' non-text column.
    ''' </summary>
    Private Sub cboAlterData_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAlterData.SelectedIndexChanged
        Select Case cboAlterData.Text

            Case "Text"
                txtAlterLenght.Text = ""
                txtAlterLenght.BackColor = Color.White
                txtAlterLenght.Enabled = True
                txtAlterLenght.Focus()
            Case Else
                txtAlterLenght.Text = ""
                txtAlterLenght.BackColor = Color.Gainsboro
                txtAlterLenght.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Toggles the check on the second item (index 1) of ContextMenuView before DisplayTables is
    ''' called, so that call runs with the new check state.
    ''' </summary>
    Private Sub MenuItem23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem23.Click
        If ContextMenuView.MenuItems.Item(1).Checked = True Then
            ContextMenuView.MenuItems.Item(1).Checked = False
        Else
            ContextMenuView.MenuItems.Item(1).Checked = True
        End If
        DisplayTables()


    End Sub

#End Region
#Region "Registration"
    ''' <summary>
    ''' The dialog is built from testkey. When it closes with Yes, its IsRegistered and Key values
    ''' are copied into the form's fields, the key is written under the current user's Software key,
    ''' and LoadData updates the About panel.
    ''' </summary>
    Private Sub btnRegister_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRegister.Click

        Dim RegistrationForm As New InTheHand.Windows.Forms.RegistrationForm(testkey)
        RegistrationForm.KeyPrompt = "Please enter your registration key"
        If RegistrationForm.ShowDialog = DialogResult.Yes Then
            IsRegistered = RegistrationForm.IsRegistered
            regkey = RegistrationForm.Key

            'Save the registration key on the registry of the user
            Dim skey As OpenNETCF.Win32.RegistryKey
            Dim softwareKey As OpenNETCF.Win32.RegistryKey = Registry.CurrentUser.OpenSubKey("Software", True)
            ' If opening the program's subkey throws, the subkey is created instead. Either way,
            ' skey then receives the UserKey value that LoadRegistrationKey reads back from the
            ' same path.
            Try
                skey = softwareKey.OpenSubKey("LorlaVan\HandyDBNET", True)
            Catch ex As Exception
                skey = softwareKey.CreateSubKey("LorlaVan\HandyDBNET")
            End Try
            ' The key is stored whenever the dialog returns Yes, whether or not IsRegistered came
            ' back true.
            skey.SetValue("UserKey", regkey)

            MsgBox("Thank You, for register HandyDB .NET." & vbNewLine & _
            "The program now is unlocked to full registered version.", MsgBoxStyle.Information, "HandyDB .NET")

            'Change form data of shareware version
            LoadData()

        End If
    End Sub

#End Region
#Region "About Form"
    Private Sub mnuAbout_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles mnuAbout.Click
        ' While the About frame is shown, Register is enabled and the first main menu disabled.
        ' btnCloseAbout_Click enables the menu again.
        btnRegister.Enabled = True
        FrameCenter(FraAbout)
        MainMenu1.MenuItems(0).Enabled = False

    End Sub
    ''' <summary>
    ''' Enabling btnRegister here does not bring it back for a registered user, because LoadData
    ''' hides it with Visible rather than Enabled.
    ''' </summary>
    Private Sub btnCloseAbout_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnCloseAbout.Click
        btnRegister.Enabled = True
        FraAbout.Visible = False
        MainMenu1.MenuItems(0).Enabled = True

    End Sub
    ''' <summary>
    ''' Acts only when IsRegistered is true; an unregistered session keeps the Register button and
    ''' the customer label as they were.
    ''' </summary>
    Private Sub LoadData()
        '************************************
        '*     Load The User Information    *
        '************************************

        '*****************************************
        '* Disable Register Button if Registered *
        '*****************************************
        If IsRegistered Then
            btnRegister.Visible = False
            lblCustomerName.Text = OwnerDetails.Name
        End If
    End Sub
    ''' <summary>
    ''' Reads the stored key and sets IsRegistered from InTheHand.Registration.Check with testkey.
    ''' Any exception during the read or the check goes to the Catch, which creates the program's
    ''' subkey under Software so a later btnRegister_Click can write into it. IsRegistered then
    ''' keeps whatever value it already had.
    ''' </summary>
    Private Sub LoadRegistrationKey()
        Try
            'This is the loading of the Registration key on the registry of the user
            regkey = Registry.CurrentUser.OpenSubKey( _
            "Software\LorlaVan\HandyDBNET", True).GetValue("UserKey")
            IsRegistered = InTheHand.Registration.Check(testkey, regkey)

        Catch ex As Exception
            Dim skey As OpenNETCF.Win32.RegistryKey
            skey = Registry.CurrentUser.OpenSubKey("Software", True)
            skey.CreateSubKey("LorlaVan\HandyDBNET")
        End Try

    End Sub

#End Region




    ''' <summary>
    ''' Keeps rsActiveTable on the same record as the grid row and, when not registered, limits
    ''' browsing to the first five records.
    ''' </summary>
    Private Sub DataGrid_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid.CurrentCellChanged
        If rsActiveTable.Count = 0 Then
            ' 'Cell is outside data table; just stay put
        ElseIf IsRegistered = False Then
            ' Any position of 6 or more is pulled back to grid row 4, the fifth row counted from
            ' zero, which is record position 5. The message is shown before the move.
            If rsActiveTable.AbsolutePosition >= 6 Then
                SharewareMsg()
                ' The grid takes a new row only once this event is over, so the pull-back is posted.
                BeginInvoke(New MethodInvoker(AddressOf PullBackToFifthRecord))
            Else
                'Cell can be positioned here; mark record current
                Try
                    ' Grid rows count from 0 and AbsolutePosition counts from 1, so row 3 becomes
                    ' position 4. If the grid row is rejected, the Catch falls back to row 0 and
                    ' position 1.
                    rsActiveTable.AbsolutePosition = DataGrid.CurrentRowIndex + 1
                    DataGrid.Select(DataGrid.CurrentRowIndex)
                Catch ex As SystemException
                    DataGrid.CurrentRowIndex = 0
                    rsActiveTable.AbsolutePosition = DataGrid.CurrentRowIndex + 1
                    DataGrid.Select(DataGrid.CurrentRowIndex)
                End Try
                'update combobo with values and populate the additional textbox
                ViewRecords()
            End If
        Else
            'Cell can be positioned here; mark record current
            Try
                ' When registered, the same sync runs with no limit on the row.
                rsActiveTable.AbsolutePosition = DataGrid.CurrentRowIndex + 1
                DataGrid.Select(DataGrid.CurrentRowIndex)
            Catch ex As SystemException
                DataGrid.CurrentRowIndex = 0
                rsActiveTable.AbsolutePosition = DataGrid.CurrentRowIndex + 1
                DataGrid.Select(DataGrid.CurrentRowIndex)
            End Try
            'update combobox with values and populate the additional textbox
            ViewRecords()

        End If
    End Sub

    ''' <summary>
    ''' Runs after the cell change event has returned, because it was posted with BeginInvoke. Any
    ''' exception is caught and ignored, so a failure part way leaves the grid and recordset where
    ''' the failing step left them.
    ''' </summary>
    Private Sub PullBackToFifthRecord()
        'limits the shareware version to 5 records of table
        Try
            ' Moving 4 from the beginning lands on the fifth record; grid row 4 and
            ' AbsolutePosition 5 are then set to point at that same record.
            rsActiveTable.Move(4, InTheHand.AdoceNet.Bookmarks.Beginning)
            DataGrid.CurrentRowIndex = 4
            rsActiveTable.AbsolutePosition = DataGrid.CurrentRowIndex + 1
            DataGrid.Select(DataGrid.CurrentRowIndex)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Hides the soft keyboard first so it does not cover the modal notice about the five-record
    ''' limit.
    ''' </summary>
    Private Sub SharewareMsg()
        InputPanel.Enabled = False
        MessageBox.Show("Current version of HandyDB .NET is a shareware version." & vbNewLine & _
        "And allow you to add, edit or save the first 5 records only of each table." & vbNewLine & _
        "If you want to work with HandyDB .NET" & vbNewLine & _
        "without any restriction, Please buy it at our web site" & vbNewLine & _
        "http://www.shareware-vendor.example", _
        "Shareware Information", MessageBoxButtons.OK, MessageBoxIcon.Warning, _
        MessageBoxDefaultButton.Button1)
    End Sub

    Private Sub DV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DV.Click
    End Sub
    Private Sub PictureBox11_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox11.ParentChanged
    End Sub
    ''' <summary>
    ''' NewRec decides whether the edited items are saved as a new record or as changes to the
    ''' current one.
    ''' </summary>
    Private Sub PictureBox11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox11.Click
        If NewRec Then
            SaveNewRecord()
        Else
            'Update this record only
            UpdateRecord()
        End If


    End Sub
    'Cancel Edit Button click subroutine
    Private Sub picCancelEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picCancelEdit.Click
        ' Leaves edit mode without saving: the toolbar returns to browse mode, DV loses its
        ' selection, and its items are disabled before ViewRecords runs.
        NewRec = False
        EditButtonsOn()
        DV.SelectedItem = Nothing
        EnableDVItems(False)
        ViewRecords()
    End Sub
    Private Sub picEdit_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles picEdit.ParentChanged
    End Sub

    Private Sub picEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picEdit.Click
        ' These table names are view-only here, and PictureBox16_Click1 checks the same list.
        If gcTableName = "MSysIndexes" _
        Or gcTableName = "MSysProcs" _
        Or gcTableName = "MSysFields" _
        Or gcTableName = "MSysTables" _
        Or gcTableName = "FFFControls" _
        Then
            MsgBox("This is a System Table and is for view purpose only. Cannot be altered.", _
            MsgBoxStyle.Information, "System Table")
            Exit Sub
        End If

        ' Switches the toolbar to edit mode: Save and Cancel move to fixed spots at the top, and
        ' the browse buttons are hidden. Any exception ends the handler, and the changes made up
        ' to that point stay in place.
        Try
            'set controls positions and disable controls
            picCancelEdit.Top = 4
            picCancelEdit.Left = 85
            PictureBox11.Top = 4
            PictureBox11.Left = 60
            'Edit control Visibility
            picCancelEdit.Visible = True
            PictureBox10.Visible = False 'Edit Info
            picEdit.Visible = False 'Edit Pointer
            PictureBox11.Visible = True 'Save
            PictureBox12.Visible = False 'New
            PictureBox13.Visible = False 'Filter
            PictureBox14.Visible = False 'View
            'Enable DV Items
            EnableDVItems(True)
            'Focus Control
            DV.Refresh()
            Me.DV.SelectedItem = DV.Items(0)
            Me.DV.SelectedItem = DV.Items(0)

        Catch ex As Exception
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Returns the toolbar to browse mode, undoing the layout set in picEdit_Click, and clears
    ''' NewRec and disables the DV items.
    ''' </summary>
    Private Sub EditButtonsOn()
        picCancelEdit.Top = 4
        picCancelEdit.Left = 85
        PictureBox11.Top = 4
        PictureBox11.Left = 60
        'Edit Control Visibility

        PictureBox10.Visible = True 'Edit Info
        picEdit.Visible = True 'Edit pointer
        picCancelEdit.Visible = False 'Cancel Edit
        PictureBox10.Visible = True 'Search pointer
        PictureBox11.Visible = False 'Save Edit
        PictureBox12.Visible = True 'New
        PictureBox13.Visible = True 'Search
        PictureBox14.Visible = True 'View
        NewRec = False

        EnableDVItems(False)
        InputPanel.Enabled = False
    End Sub
#Region "Screen Filter Menu"
    Private Sub PictureBox13_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox13.ParentChanged
    End Sub
    ''' <summary>
    ''' Opens the query frame centred, with the field, operator and value inputs emptied and the
    ''' current table's name in lblTableName.
    ''' </summary>
    Private Sub PictureBox13_Click1(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox13.Click
        FrameCenter(FraQuery)
        cboFields.SelectedIndex = -1
        cboOperator.SelectedIndex = -1
        txtText.Text = ""
        lblTableName.Text = gcTableName
    End Sub

#End Region
#Region "Main Menu File"
    ''' <summary>
    ''' Hides the tables frame and shows SmartPanel1 in its place.
    ''' </summary>
    Private Sub mnuCloseDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCloseDatabase.Click
        fraTables.Visible = False
        SmartPanel1.Visible = True
        'disable mnuCloseDatabase
        MainMenu1.MenuItems(0).MenuItems(0).MenuItems(2).Enabled = False

    End Sub

#End Region
#Region "Screen Middle Frame "
    Private Sub PictureBox3_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox3.ParentChanged
    End Sub
#End Region
    Private Sub PictureBox25_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox25.ParentChanged
    End Sub
    Private Sub PictureBox16_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox16.ParentChanged
    End Sub
    ''' <summary>
    ''' Opens the custom form designer for gcTableName, creating a form first when none is saved.
    ''' Exactly one table must be selected, and the system tables are skipped without a message.
    ''' </summary>
    Private Sub PictureBox16_Click1(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox16.Click
        If lstTables.SelectedIndices.Count = 1 Then
            If gcTableName = "MSysIndexes" _
            Or gcTableName = "MSysProcs" _
            Or gcTableName = "MSysFields" _
            Or gcTableName = "MSysTables" _
            Or gcTableName = "FFFControls" _
            Then
                Exit Sub
            End If
            If CheckIfFormExist(gcTableName) = False Then
                'if form not exist create a new one... 
                NewForm()
            End If
            OpenForm(gcTableName)

            'open columns (contains the field's list)
            OpenFormCtl(gcTableName)
            ' Starts the field chooser on its first entry and the form on page 0, with rsFormCtl
            ' moved to its first row. After that, the edit frame is swapped for the form settings
            ' frame.
            CType(DVForm.Items("cboFields"), ItemComboBox).SelectedIndex = 0
            DVForm.Items("cboFields").LabelBackColor = Color.Transparent 'set format for control

            DVForm.SelectedItem = Nothing
            DVForm.CurrentPageIndex = 0
            'current form move first

            rsFormCtl.MoveFirst()
            FraEdit.Visible = False
            FraFormSettings.Visible = True
        Else
            MsgBox("You need to select a Table icon first, to proceed!", MsgBoxStyle.Information, "HandyDB .NET")
        End If

    End Sub
    ''' <summary>
    ''' While the button is pressed, lblTool0 is shown at its left edge as a caption, and MouseUp
    ''' clears and hides it again. The other MouseDown and MouseUp pairs below do the same with
    ''' lblTool1.
    ''' </summary>
    Private Sub PictureBox16_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox16.MouseDown
        lblTool0.Left = PictureBox16.Left
        lblTool0.Text = "Custom Form"
        lblTool0.Visible = True

    End Sub
    Private Sub PictureBox16_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox16.MouseUp
        lblTool0.Text = ""
        lblTool0.Visible = False
    End Sub
    Private Sub picCancelEdit_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picCancelEdit.MouseDown
        lblTool1.Left = picCancelEdit.Left
        lblTool1.Text = "Cancel"
        lblTool1.Visible = True

    End Sub
    Private Sub picCancelEdit_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picCancelEdit.MouseUp
        lblTool1.Text = ""
        lblTool1.Visible = False
    End Sub
    Private Sub PictureBox11_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox11.MouseDown
        lblTool1.Left = PictureBox11.Left
        lblTool1.Text = "Save"
        lblTool1.Visible = True

    End Sub
    Private Sub PictureBox11_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox11.MouseUp
        lblTool1.Text = ""
        lblTool1.Visible = False
    End Sub
    Private Sub PictureBox14_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox14.ParentChanged


    End Sub

    Private Sub PictureBox14_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox14.MouseDown
        lblTool1.Left = PictureBox14.Left
        lblTool1.Text = "View"
        lblTool1.Visible = True

    End Sub
    Private Sub PictureBox14_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox14.MouseUp
        lblTool1.Text = ""
        lblTool1.Visible = False
    End Sub

    ''' <summary>
    ''' Starts the help viewer on the index anchor of the help page. The Boolean result of
    ''' clsHelp.CreateProcess is not checked, so a failed start shows nothing.
    ''' </summary>
    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click

        Dim pi As clsHelp.ProcessInfo
        Dim exe As String
        exe = "peghelp.exe"

        pi = New clsHelp.ProcessInfo
        clsHelp.CreateProcess(exe, "\Windows\hdbnethelp.htm#index", pi)
    End Sub

    Private Sub PictureBox23_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox23.ParentChanged
    End Sub

#Region "Clases auxiliares"

    ''' <summary>
    ''' The user the program runs for, shown on the About panel once registered.
    ''' </summary>
    Public Class Owner
        ''' <summary>
        ''' Read from Environment.UserName when an instance is created.
        ''' </summary>
        Public Name As String = Environment.UserName
    End Class

#End Region

    Private Sub lstProperties_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstProperties.SelectedIndexChanged
    End Sub

    Private Sub Led_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Led.Click
    End Sub
    ''' <summary>
    ''' Holding the counter down shows the record count, and releasing it shows the current position
    ''' again.
    ''' </summary>
    Private Sub Led_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Led.MouseDown
        Led.Text = rsActiveTable.Count
    End Sub
    Private Sub Led_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Led.MouseUp
        Led.Text = rsActiveTable.AbsolutePosition
    End Sub

    ''' <summary>
    ''' The check mark on the fourth item (index 3) of ContextMenuSplit decides the toggle, and Led
    ''' visibility is set to match it.
    ''' </summary>
    Private Sub mnuCounter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCounter.Click
        If ContextMenuSplit.MenuItems(3).Checked Then
            Led.Visible = False
            ContextMenuSplit.MenuItems(3).Checked = False
        Else
            Led.Visible = True
            ContextMenuSplit.MenuItems(3).Checked = True
        End If
    End Sub

    Private Sub picEdit_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picEdit.MouseDown
        lblTool1.Left = picEdit.Left
        lblTool1.Text = "Edit"
        lblTool1.Visible = True
    End Sub
    Private Sub picEdit_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picEdit.MouseUp
        lblTool1.Text = ""
        lblTool1.Visible = False
    End Sub
    Private Sub PictureBox13_MouseDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox13.MouseDown
        lblTool1.Left = PictureBox13.Left
        lblTool1.Text = "Filter"
        lblTool1.Visible = True

    End Sub
    Private Sub PictureBox13_MouseUp1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox13.MouseUp
        lblTool1.Text = ""
        lblTool1.Visible = False
    End Sub
    Private Sub picCancelEdit_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles picCancelEdit.ParentChanged
    End Sub
    Private Sub PictureBox28_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox28.ParentChanged
    End Sub
    ''' <summary>
    ''' Hides the message frame and enables the edit frame again.
    ''' </summary>
    Private Sub PictureBox28_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox28.Click
        FraEdit.Enabled = True
        FraMessage.Visible = False
    End Sub

    Public Enum MoveDirection
        Up
        Down
    End Enum
End Class

Public Class clsHelp

    ''' <summary>
    ''' The Declare takes ten arguments, so calls with three arguments resolve to the Shared wrapper
    ''' below and calls with ten to the native function in the Windows CE core library.
    ''' </summary>
    Public Declare Function CreateProcess Lib "CoreDll.dll" Alias "CreateProcess" (ByVal imageName As String, ByVal cmdLine As String, ByVal lpProcessAttributes As IntPtr, ByVal lpThreadAttributes As IntPtr, ByVal boolInheritHandles As Integer, ByVal dwCreationFlags As Integer, ByVal lpEnvironment As IntPtr, ByVal lpszCurrentDir As IntPtr, ByVal si() As Byte, ByVal pi As ProcessInfo) As Integer
    Public Declare Function WaitForSingleObject Lib "CoreDll.dll" Alias "WaitForSingleObject" (ByVal Handle As IntPtr, ByVal Wait As Integer) As Integer
    Public Declare Function GetLastError Lib "CoreDll.dll" Alias "GetLastError" () As Integer
    Public Declare Function CloseHandle Lib "CoreDll.dll" Alias "CloseHandle" (ByVal Handle As IntPtr) As Integer

    ''' <summary>
    ''' Laid out like the Win32 PROCESS_INFORMATION structure: two handles followed by the process
    ''' and thread ids.
    ''' </summary>
    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)> _
    Public Class ProcessInfo
        Public hProcess As IntPtr
        Public hThread As IntPtr
        Public ProcessId As Integer
        Public ThreadId As Integer
    End Class

    ''' <summary>
    ''' Starts ExeName with CmdLine and reports only whether the process was created. Both returned
    ''' handles are closed before the function returns.
    ''' </summary>
    Public Shared Function CreateProcess(ByVal ExeName As String, ByVal CmdLine As String, ByVal pi As ProcessInfo) As Boolean
        Dim StartupInfo() As Byte
        Dim retval As Integer

        ' pi is passed ByVal, so a ProcessInfo created here stays local and the caller does not
        ' see its handles or ids.
        If IsNothing(pi) = True Then
            pi = New ProcessInfo
        End If


        ' ReDim with an upper bound of 128 gives 129 zeroed bytes, which are passed as the startup
        ' info block.
        ReDim StartupInfo(128)

        ' Passes null attributes, no handle inheritance, no creation flags, no environment and no
        ' working directory. The native call returns 0 when it fails.
        retval = CreateProcess(ExeName, CmdLine, IntPtr.Zero, IntPtr.Zero, 0, 0, IntPtr.Zero, IntPtr.Zero, StartupInfo, pi)

        If 0 = retval Then
            Return False
        End If

        ' A timeout of 0 only polls the process handle. The result is not used, and True is
        ' returned whenever the process started. The handles are not needed after that.
        retval = WaitForSingleObject(pi.hProcess, 0)
        CloseHandle(pi.hThread)
        CloseHandle(pi.hProcess)

        Return True

    End Function


End Class
