Imports InTheHand.AdoceNet
Imports OpenNETCF.Win32
Imports Microsoft.WindowsCE.Forms
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Data.SqlClient
Imports rrice.Controls.Mobile
Imports System.ComponentModel
Imports Resco.Controls


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Change to Large Icon View
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuViewLarge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewLarge.Click
        ' Submenu order is 0 List, 1 Small Icon and 2 Large Icon. Exactly one item is checked.
        ContextMenuView.MenuItems(0).MenuItems(0).Checked = False
        ContextMenuView.MenuItems(0).MenuItems(1).Checked = False
        ContextMenuView.MenuItems(0).MenuItems(2).Checked = True
        ' The Large and Small views swap LargeImageList between the two image lists. The List view
        ' leaves it unchanged.
        lstTables.View = View.LargeIcon
        lstTables.LargeImageList = LargeImgLst
    End Sub

    ''' <summary>
    ''' Change to List View
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuViewList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewList.Click
        ContextMenuView.MenuItems(0).MenuItems(0).Checked = True
        ContextMenuView.MenuItems(0).MenuItems(1).Checked = False
        ContextMenuView.MenuItems(0).MenuItems(2).Checked = False
        lstTables.View = View.List
    End Sub

    ''' <summary>
    ''' Change to Small Icon View
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuViewSmall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewSmall.Click
        ContextMenuView.MenuItems(0).MenuItems(0).Checked = False
        ContextMenuView.MenuItems(0).MenuItems(1).Checked = True
        ContextMenuView.MenuItems(0).MenuItems(2).Checked = False
        lstTables.View = View.SmallIcon
        lstTables.LargeImageList = ilTableIcons
    End Sub

    ''' <summary>
    '''  Center the Panel on Form
    ''' </summary>
    ''' <param name="Frm"></param>
    ''' <remarks></remarks>
    Private Sub FrameCenter(ByVal Frm As Windows.Forms.Panel)
        ' The vertical centre uses 85% of the working-area height, so the panel sits above true
        ' centre. For example, a height of 300 and a panel of 100 give a top of 300 * 0.85 / 2 -
        ' 50 = 77.5, rounded to a whole pixel. The panel is also made visible here.
        Frm.Top = (Screen.PrimaryScreen.WorkingArea.Height * 0.85 / 2) - (Frm.Height / 2)
        Frm.Left = (Screen.PrimaryScreen.WorkingArea.Width / 2) - (Frm.Width / 2)
        Frm.Visible = True
    End Sub

    ''' <summary>
    ''' Show all records in the Database File.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ShowAllRecords()
        Dim sSQL As String
        'Must first refresh the Recordset Object
        rsActiveTable.Close()
        ' The grid is detached first so it is not bound to the recordset while that is reopened.
        Me.DataGrid.DataSource = Nothing
        'Check the current table that is selected and read all record from table
        sSQL = "SELECT * FROM [" & gcTableName & "]"
        rsActiveTable.Open(sSQL, cnDataFile, LockType.OpenDynamic)
        Me.DataGrid.DataSource = rsActiveTable
        rsActiveTable.MoveFirst()
        'Set the current record for all containers
        Me.DataGrid.CurrentRowIndex = rsActiveTable.AbsolutePosition - 1
        Me.DataGrid.Select(Me.DataGrid.CurrentRowIndex)
        'Loading Record in Forms Window
        ViewRecords()
        ' This puts the recordset back on the grid's current row, so both show the same record
        ' after ViewRecords.
        rsActiveTable.AbsolutePosition = Me.DataGrid.CurrentRowIndex + 1
        Me.DataGrid.Select(Me.DataGrid.CurrentRowIndex)
    End Sub

    ''' <summary>
    '''  Error open the Query. Then we show all records for the selected table
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub QueryError()
        Dim sSQL As String

        'Force disconnect from dataset
        Me.DataGrid.DataSource = Nothing
        'Reload all records due to iznvalid query.
        rsActiveTable = New Recordset
        'Check the current table that is selected and read all record from table
        sSQL = "SELECT * FROM [" & gcTableName & "]"
        ' A fresh Recordset is opened here, because the one whose query failed was already closed
        ' in btnQuery_Click.
        rsActiveTable.Open(sSQL, cnDataFile, LockType.OpenDynamic)

        Me.DataGrid.DataSource = rsActiveTable
        rsActiveTable.MoveFirst()
        'Set the current record for all containers
        Me.DataGrid.CurrentRowIndex = rsActiveTable.AbsolutePosition - 1
        Me.DataGrid.Select(Me.DataGrid.CurrentRowIndex)
        'Loading Record in Forms Window
        ViewRecords()
        rsActiveTable.AbsolutePosition = Me.DataGrid.CurrentRowIndex + 1
        Me.DataGrid.Select(Me.DataGrid.CurrentRowIndex)
    End Sub

    ''' <summary>
    ''' Clear all control values that is set up in the Query Panel and 
    ''' bring up the Query Panel to execute a Query Search for the current Database Table
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PictureBox13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.lblTableName.Text = gcTableName
        Me.cboFields.SelectedIndex = -1
        Me.cboOperator.SelectedIndex = -1
        Me.txtText.Text = ""
        FrameCenter(Me.FraQuery)
    End Sub

    ''' <summary>
    ''' User do not want to execute a Query
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCancelQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelQuery.Click
        FraQuery.Visible = False
    End Sub

    ''' <summary>
    ''' Show all records in the Database File.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnShowAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowAll.Click
        ShowAllRecords()
    End Sub

    ''' <summary>
    ''' Execute a Query Search for the current Database Table.Query Search the current Database table. 
    ''' First validated the user select a filed and an operator for the query. 
    ''' If a filed and and operator is selected then we need to make a non case sensitive search for all record that 
    ''' match and also that there is more then one record that match, then open a new cursor,Query and errorhandler routine.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuery.Click
        Dim sSQL As String
        If (cboFields.SelectedIndex = -1 Or cboOperator.SelectedIndex = -1 Or txtText.Text = "") Then
            MsgBox("Sorry, you need to compose the query to proceed.", MsgBoxStyle.Critical, "Invalid Query")
            Exit Sub
        End If
        'Check the current table that is selected and read all record from table
        sSQL = "SELECT * FROM [" & lblTableName.Text & "] WHERE [" & cboFields.Text & "]"
        ' The operator index picks the comparison: 0 is equals, 1 is begins with, 2 is contains
        ' and 3 is ends with. For example, index 1 with "ab" adds LIKE 'ab%'.
        Select Case cboOperator.SelectedIndex
            Case 0
                ' The text goes in as typed, without quotes or escaping, so a text match under
                ' equals needs its quotes typed into txtText.
                sSQL = sSQL & " = " & txtText.Text & ""
            Case 1
                ' Single quotes are doubled inside the literal, so "it's" becomes 'it''s%'.
                sSQL = sSQL & " LIKE '" & txtText.Text.Replace("'", "''") & "%'"
            Case 2
                sSQL = sSQL & " LIKE '%" & txtText.Text.Replace("'", "''") & "%'"
            Case 3
                sSQL = sSQL & " LIKE '%" & txtText.Text.Replace("'", "''") & "'"
        End Select
        ' The recordset is closed before the new query opens on the same object. If Open fails,
        ' the Catch hands over to QueryError to rebuild it.
        Me.rsActiveTable.Close()
        Try
            rsActiveTable.Open(sSQL, cnDataFile, LockType.OpenDynamic)

            MsgBox(Me.rsActiveTable.Count & " - Records match your Query.", MsgBoxStyle.Exclamation, "Query Information")
            ' When nothing matches, the full table is reloaded so the grid is never left empty.
            If rsActiveTable.Count > 0 Then
                'Set the Location for all records
                rsActiveTable.MoveFirst()
                ViewRecords()
                Me.DataGrid.Update()
            Else
                ShowAllRecords()
            End If
        Catch ex As Exception
            MsgBox(ex.Message & "- Error executing query.", MsgBoxStyle.Information, "Query")

            QueryError()
        End Try
        ' The query panel is hidden and the input panel closed on every path, including after an
        ' error.
        Me.FraQuery.Visible = False
        InputPanel.Enabled = False
    End Sub

    ''' <summary>
    ''' Create a new Form for The Table Selected in the Database. Use all table fields as Form controls.
    ''' Add info to Forms table and FormCtl table
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub NewForm()
        Dim lngId As Integer
        Dim FldCount As Integer
        Dim sSQL As String
        Dim Workstring As String
        rsForms = New Recordset
        rsFormCtl = New Recordset
        'Check for the Form Control File access
        sSQL = "SELECT * FROM Forms ORDER BY ID DESC"
        rsForms.Open(sSQL, dbCONN, LockType.OpenDynamic)
        If rsForms.Count <> 0 Then
            lngId = rsForms.Fields("Id").Value
        Else
            lngId = 0
        End If
        lngId = lngId + 1
        rsForms.Close()


        sSQL = "SELECT * FROM Forms ORDER BY ID ASC"
        rsForms.Open(sSQL, dbCONN, LockType.OpenDynamic)
        'Add record to Forms File
        rsForms.AddNew()
        rsForms.Fields("Id").Value = lngId
        rsForms.Fields("FormName").Value = gcTableName
        rsForms.Fields("DBName").Value = gcDBName
        rsForms.Fields("TableName").Value = gcTableName
        rsForms.Fields("DVLblWidth").Value = 50
        rsForms.Fields("DVSepWidth").Value = 8
        ' Colours are stored as ARGB integers: White is -1 and Black is -16777216.
        rsForms.Fields("frmBackColor").Value = Color.White.ToArgb
        rsForms.Fields("frmForeColor").Value = Color.Black.ToArgb
        rsForms.Fields("Description").Value = "Enter Description Here"
        rsForms.Update()
        rsForms.Close()
        rsForms.Dispose()

        rsActiveTable = New Recordset
        sSQL = "SELECT * FROM [" & gcTableName & "]"
        rsActiveTable.Open(sSQL, cnDataFile, LockType.OpenDynamic)

        'Check for the Form Control File access
        sSQL = "SELECT * FROM FormCtl ORDER BY ID DESC"
        rsFormCtl.Open(sSQL, dbCONN, LockType.OpenDynamic)


        ' One FormCtl row is written per table field, all sharing the form Id. FldNum is the
        ' 0-based column order, so three fields give 0, 1 and 2.
        For FldCount = 0 To rsActiveTable.Fields.Count - 1
            'Saving control values
            rsFormCtl.AddNew()
            rsFormCtl.Fields("Id").Value = lngId
            rsFormCtl.Fields("FormName").Value = gcTableName
            rsFormCtl.Fields("DBName").Value = gcDBName
            rsFormCtl.Fields("FldNum").Value = FldCount
            Workstring = rsActiveTable.Fields(FldCount).Name
            rsFormCtl.Fields("FieldName").Value = Workstring
            rsFormCtl.Fields("CtlType").Value = 0
            ' Each label is the field name plus a colon, for example "Name:".
            rsFormCtl.Fields("Label").Value = Workstring & ":"
            rsFormCtl.Fields("LblBackColor").Value = Color.White.ToArgb
            rsFormCtl.Fields("LblForeColor").Value = Color.Black.ToArgb
            rsFormCtl.Fields("CtlMaxLenght").Value = 0
            rsFormCtl.Fields("CtlHeight").Value = 16
            rsFormCtl.Fields("CtlMultiLine").Value = False
            rsFormCtl.Fields("CtlText").Value = ""
            rsFormCtl.Fields("CtlStringData").Value = "Option1,Option2,Option3"
            rsFormCtl.Fields("CtlSQL").Value = ""
            rsFormCtl.Fields("TextBackColor").Value = Color.White.ToArgb
            rsFormCtl.Fields("TextForeColor").Value = Color.Black.ToArgb
            rsFormCtl.Update()
        Next

        rsFormCtl.Close()
        rsFormCtl.Dispose()
        ' rsActiveTable is closed and disposed here, so it must be reopened before it is used
        ' again.
        rsActiveTable.Close()
        rsActiveTable.Dispose()

    End Sub

    Private Sub PictureBox17_ParentChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox17.ParentChanged

    End Sub

    Private Sub mnuSplitView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSplitView.Click
        SplitView()
    End Sub

    Private Sub mnuGridView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGridView.Click
        GridView()
    End Sub


    Private Sub mnuDetailView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDetailView.Click
        DetailView()
    End Sub


    ''' <summary>
    '''  Make DetailView visible, the Form View is hidden and also positioning and
    ''' resize the both controls to fit in the forms layout.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DetailView()
        ' ContextMenuSplit order is 0 Grid, 1 Split and 2 Detail. Each view checks only its own
        ' item.
        ContextMenuSplit.MenuItems(0).Checked = False
        ContextMenuSplit.MenuItems(1).Checked = False
        ContextMenuSplit.MenuItems(2).Checked = True
        SmartPanel6.Visible = False
        SmartPanel2.Left = 4
        SmartPanel2.Top = 32
        SmartPanel2.Width = 232
        SmartPanel2.Height = 234
        DV.Height = 212
        SmartPanel2.Visible = True
    End Sub

    ''' <summary>
    ''' Make GridView visible, the DetailView is hidden and also positioning and
    ''' resize the both controls to fit in the forms layout.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GridView()
        ContextMenuSplit.MenuItems(0).Checked = True
        ContextMenuSplit.MenuItems(1).Checked = False
        ContextMenuSplit.MenuItems(2).Checked = False
        ' The grid alone fills the same area as the detail view alone: top 32, height 234, down to
        ' 266.
        SmartPanel6.Top = 32
        SmartPanel6.Left = 4
        SmartPanel6.Width = 233
        SmartPanel6.Height = 234
        DataGrid.Height = 212
        SmartPanel2.Visible = False
        SmartPanel6.Visible = True
    End Sub

    ''' <summary>
    ''' Make GridView visible, the DataGrid and form controls
    ''' is positioning and resize the both controls to fit in the forms layout.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SplitView()
        ' The split stacks the two panels. The detail panel runs from 32 to 152, where the grid
        ' panel starts, and the grid ends at 152 + 114 = 266, the same bottom as the single views.
        SmartPanel2.Width = 232
        SmartPanel2.Height = 120
        SmartPanel2.Left = 4
        SmartPanel2.Top = 32
        DV.Width = 224
        DV.Height = 100
        DV.Top = 10
        DV.Left = 4
        SmartPanel2.Visible = True
        SmartPanel6.Top = 152
        SmartPanel6.Left = 5
        SmartPanel6.Width = 233
        SmartPanel6.Height = 114
        DataGrid.Width = 228
        DataGrid.Height = 90
        SmartPanel6.Visible = True
        ContextMenuSplit.MenuItems(0).Checked = False
        ContextMenuSplit.MenuItems(1).Checked = True
        ContextMenuSplit.MenuItems(2).Checked = False
    End Sub

    Private Sub mnuRenameTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRenameTable.Click
        ' Exactly one table must be selected, because the later steps read that one item.
        If Me.lstTables.SelectedIndices.Count <> 1 Then
            MsgBox("Please select first a Table icon.", MsgBoxStyle.Information, "Alter Table")
            Exit Sub
        End If
        gcTableName = lstTables.FocusedItem.Text
        'disable editing of SYSTEM tables and notify
        Select Case gcTableName
            ' System tables are recognised only by these exact names and cannot be altered.
            Case "MSysIndexes", "MSysProcs", "MSysFields", "MSysTables", "FFFControls"
                'System table do not alter
                MsgBox("This is a System Table and is for view purpose only. Cannot be altered.", MsgBoxStyle.Information, "System Table")
                Exit Sub
        End Select
        ' The first main menu entry stays disabled while the alter panel is open.
        ' PictureBox1_Click enables it again.
        MainMenu1.MenuItems(0).MenuItems(0).Enabled = False
        Me.txtOldTableName.Text = gcTableName
        Me.txtNewFieldName.Text = ""
        Me.txtFieldName.Text = ""
        Me.txtDeleteField.Text = ""
        FraRenameField.Visible = False
        FraAddField.Visible = False
        FraRenameTable.Visible = True
        FraalterTable.Top = 1
        FraalterTable.Left = 1
        FraalterTable.Visible = True
        txtOldTableName.Text = gcTableName
        txtNewTableName.Focus()
        Exit Sub

    End Sub

    Private Sub mnuRenameField_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRenameField.Click
        If Me.lstTables.SelectedIndices.Count <> 1 Then
            MsgBox("Please select first a Table icon.", MsgBoxStyle.Information, "Alter Table")
            Exit Sub
        End If

        gcTableName = lstTables.FocusedItem.Text
        'disable editing of SYSTEM tables and notify
        Select Case gcTableName
            Case "MSysIndexes", "MSysProcs", "MSysFields", "MSysTables", "FFFControls"
                'System table do not alter
                MsgBox("This is a System Table and is for view purpose only. Cannot be altered.", MsgBoxStyle.Information, "System Table")
                Exit Sub
        End Select
        MainMenu1.MenuItems(0).MenuItems(0).Enabled = False
        Me.txtOldFieldName.Text = ""
        Me.txtNewFieldName.Text = ""
        Me.txtFieldName.Text = ""
        Me.txtDeleteField.Text = ""

        ' LoadTableProperties follows, to fill the field list before the rename-field panel is
        ' shown.
        Me.txtNewTableName.Focus()
        LoadTableProperties()
        FraAddField.Visible = False
        FraRenameTable.Visible = False
        FraRenameField.Visible = True
        FraalterTable.Visible = True
    End Sub

    Private Sub PictureBox37_ParentChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub PictureBox37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FraalterTable.Visible = False
        fraTables.Visible = True
    End Sub

    Private Sub mnuAddField_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddField.Click
        If Me.lstTables.SelectedIndices.Count <> 1 Then
            MsgBox("Please select first a Table icon.", MsgBoxStyle.Information, "Alter Table")
            Exit Sub
        End If
        gcTableName = lstTables.FocusedItem.Text
        'disable editing of SYSTEM tables and notify
        Select Case gcTableName
            Case "MSysIndexes", "MSysProcs", "MSysFields", "MSysTables", "FFFControls"
                'System table do not alter
                MsgBox("This is a System Table and is for view purpose only. Cannot be altered.", MsgBoxStyle.Information, "System Table")
                Exit Sub
        End Select
        MainMenu1.MenuItems(0).MenuItems(0).Enabled = False
        Me.txtOldTableName.Text = gcTableName
        FraRenameTable.Visible = False
        FraRenameField.Visible = False
        FraDeleteField.Visible = False
        Me.txtFieldAddName.Text = ""
        txtFieldAddName.Enabled = True
        cboAlterData.SelectedIndex = -1
        cboAlterData.Enabled = True
        txtAlterLenght.Text = ""
        ' The length box starts disabled, with no data type chosen.
        txtAlterLenght.Enabled = False
        LoadTableProperties()
        FraalterTable.Visible = True
        FraAddField.Visible = True
        Exit Sub

    End Sub

    Private Sub mnuDropField_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDropField.Click
        If Me.lstTables.SelectedIndices.Count <> 1 Then
            MsgBox("Please select first a Table icon.", MsgBoxStyle.Information, "Alter Table")
            Exit Sub
        End If
        gcTableName = lstTables.FocusedItem.Text
        'disable editing of SYSTEM tables and notify
        Select Case gcTableName
            Case "MSysIndexes", "MSysProcs", "MSysFields", "MSysTables", "FFFControls"
                'System table do not alter
                MsgBox("This is a System Table and is for view purpose only. Cannot be altered.", MsgBoxStyle.Information, "System Table")
                Exit Sub
        End Select
        MainMenu1.MenuItems(0).MenuItems(0).Enabled = False
        Me.txtNewFieldName.Text = ""
        Me.txtFieldName.Text = ""
        Me.txtDeleteField.Text = ""
        FraRenameTable.Visible = False
        FraRenameField.Visible = False
        FraAddField.Visible = False
        LoadTableProperties()
        FraDeleteField.Visible = True
        FraalterTable.Visible = True
        Exit Sub

    End Sub
    Private Sub AlterTableRemoveField()
        Dim sSQL As String
        Dim Answer As Object
        Dim cnConnection As Connection
        If Me.ListView1.SelectedIndices.Count = 0 Then
            MsgBox("No item has been selected.", MsgBoxStyle.Information, "No selection")
            Exit Sub
        End If
        ' Only No stops the drop.
        Answer = MsgBox("This action delete the field.", MsgBoxStyle.YesNo, "Delete selection")
        If Answer = vbNo Then
            Exit Sub
        End If
        ' The field name comes from the first selected list entry.
        sSQL = "ALTER TABLE [" & gcTableName & "] DROP [" & ListView1.Items(ListView1.SelectedIndices(0)).Text.Replace("]", "]]") & "]"

        cnConnection = New Connection
        Try
            ' A separate connection is opened on the gcDBName path for the schema change.
            cnConnection.Open(gcDBName)
            cnConnection.ExecuteNonQuery(sSQL)
            ' The list entry goes only once the field is dropped.
            ListView1.Items.RemoveAt(ListView1.SelectedIndices(0))
        Catch ex As Exception
            ' The failing statement is shown before the error message.
            MsgBox(sSQL)
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error removing field")
        Finally
            cnConnection.Close()
            cnConnection.Dispose()
        End Try
    End Sub

    Private Sub PictureBox1_ParentChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.ParentChanged

    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        FraalterTable.Visible = False
        MainMenu1.MenuItems(0).MenuItems(0).Enabled = True
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        ' SelectedIndexChanged also fires when the selection clears, and then SelectedIndices(0)
        ' throws. The empty Catch absorbs that case.
        Try

            ' One selection fills the rename, alter and delete boxes at once.
            txtOldFieldName.Text = ListView1.Items(ListView1.SelectedIndices(0)).Text
            txtFieldName.Text = ListView1.Items(ListView1.SelectedIndices(0)).Text
            txtDeleteField.Text = ListView1.Items(ListView1.SelectedIndices(0)).Text
            ' SubItems(1) holds the data type and SubItems(2) the length. The length is shown only
            ' for Text fields.
            cboDataType.Text = ListView1.Items(ListView1.SelectedIndices(0)).SubItems(1).Text
            If cboDataType.Text = "Text" Then
                txtFieldLength.Text = ListView1.Items(ListView1.SelectedIndices(0)).SubItems(2).Text
            Else
                txtFieldLength.Text = ""
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnRenameTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRenameTable.Click
        Dim sSQL As String
        Dim cnConnection As Connection
        Dim liIndex As Integer
        If Me.txtNewTableName.Text = "" Then
            MessageBox.Show("You need to Enter the new table name to proceed!", "Rename Table", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtNewTableName.Focus()
            Exit Sub
        End If
        ' A saved form is tied to the table name, so it is deleted before the rename. Choosing No
        ' leaves the table unchanged.
        If CheckIfFormExist(gcTableName) Then

            Select Case MessageBox.Show("If you alter the Table the program need to erase the custom Form created for this Table, if this is saved." & _
                 vbCrLf & "Do you want to continue?", "Alter Table", MessageBoxButtons.YesNo, MessageBoxIcon.Question,
                 MessageBoxDefaultButton.Button2)
                Case System.Windows.Forms.DialogResult.Yes
                    Call DeleteForm()
                Case Windows.Forms.DialogResult.No
                    Exit Sub
            End Select
        End If

        cnConnection = New Connection
        sSQL = "ALTER TABLE [" & gcTableName & "] TO [" & txtNewTableName.Text & "]"
        Try
            cnConnection.Open(gcDBName)
            cnConnection.ExecuteNonQuery(sSQL)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Rename Table")
            Exit Sub
        Finally
            cnConnection.Close()
            cnConnection.Dispose()
        End Try
        ' gcTableName takes the new name only after the ALTER has run.
        gcTableName = txtNewTableName.Text
        txtTableName.Text = ""
        ' The single selection checked in mnuRenameTable_Click is the list entry that gets
        ' renamed.
        liIndex = lstTables.SelectedIndices(0)
        lstTables.Items(liIndex).Text = gcTableName
        FraalterTable.Visible = False
        MainMenu1.MenuItems(0).MenuItems(0).Enabled = True
    End Sub
End Class
