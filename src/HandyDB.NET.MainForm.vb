' Main window of a handheld database tool. While the form loads, it starts a splash on a second
' thread and suppresses its own painting until CloseSplash clears the splash reference. It keeps
' two connections: dbCONN to a settings file at "\HDBSetting.cdb", whose Forms and FormCtl tables
' describe data-entry forms, and cnDataFile to the user's chosen .cdb file. The user's file is
' created or opened through the File menu, its tables are listed from MSysTables, and tables can
' be dropped. Form rows are matched on gcTableName and gcDBName, so those globals must be set
' before the form queries run.
Imports InTheHand.AdoceNet
Imports System.Drawing
Imports System.Threading
Imports System.ComponentModel
Imports System.Reflection
Imports System
Imports Multcom


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region "Declaraciones"

    'tag Variables

    Private Const kMinAmountOfSplashTime_ms As Integer = 8000

#End Region

    ''' <summary>
    ''' Runs frmMain as the application's message loop, which ends when this form closes or
    ''' Application.Exit is called.
    ''' </summary>
    Shared Sub Main()
        Application.Run(New frmMain)
    End Sub


#Region "Splash Code"
    ''' <summary>
    ''' Painting is skipped while splash is set; CloseSplash sets it to Nothing, which lets normal
    ''' drawing resume.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        If Not splash Is Nothing Then
            ' Don't paint when the dialog is visible
            ' (This helps prevent flickering).
        Else
            MyBase.OnPaint(e)
        End If
    End Sub
    Protected Overrides Sub OnPaintBackground( _
        ByVal e As System.Windows.Forms.PaintEventArgs)

        If Not splash Is Nothing Then
            ' Don't paint when the dialog is visible
            ' (This helps prevent flickering).
        Else
            MyBase.OnPaintBackground(e)
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Blocks the UI thread for the whole splash time: a fixed 4000 ms wait, then 50 ms polls until
    ''' the splash reports at least 8000 ms. For example, if the splash reports 4100 ms after the
    ''' first wait, the loop sleeps about 78 more times. The loop reads splash.GetUpMilliseconds, so
    ''' splash must be assigned by the other thread before that first wait ends.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim splashThread As New Thread(New ThreadStart(AddressOf StartSplash))
        splashThread.Start()
        Thread.Sleep(4000)
        While splash.GetUpMilliseconds < kMinAmountOfSplashTime_ms
            Thread.Sleep(50)
        End While
        Me.CloseSplash()
    End Sub
    ''' <summary>
    ''' Closes the splash on its own thread, and lets OnPaint and OnPaintBackground draw the form
    ''' again.
    ''' </summary>
    Public Sub CloseSplash()
        ' Returning early makes a repeated call harmless, for example the call from OnClosing
        ' after Load has already closed the splash.
        If splash Is Nothing Then Exit Sub
        ' Invoke runs Close on the thread that owns the splash form and waits until it finishes.
        splash.Invoke(New MethodInvoker(AddressOf splash.Close))
        splash = Nothing
    End Sub
    ''' <summary>
    ''' Closes a splash that may still be up before the main form closes.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        Me.CloseSplash()
        MyBase.OnClosing(e)
    End Sub
    ''' <summary>
    ''' Constructing a Connection throws TypeLoadException when the ADOCE types cannot be loaded;
    ''' the app then shows a message and exits before any layout or database work.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            cnDataFile = New Connection
        Catch e2 As TypeLoadException
            MessageBox.Show("Error: ADOCE 3.1 is not installed on your device.")
            Application.Exit()
            Exit Sub
        End Try

        ' All panels are placed at the same top-left point, so they stack and are switched by
        ' their Visible flags.
        fraTables.Left = 1
        fraTables.Top = 1
        FraEdit.Left = 1
        FraEdit.Top = 1
        fraNewTable.Left = 1
        fraNewTable.Top = 1
        FraFormSettings.Top = 1
        FraFormSettings.Left = 1
        FraalterTable.Top = 1
        FraalterTable.Left = 1
        DV.Width = 224
        DV.Height = 100
        DV.Top = 10
        DV.Left = 4
        DV.BackColor = Color.White

        ' dbCONN is left open on the settings file for the later form queries, whether it was
        ' opened or freshly created.
        OpenDefaulDB()

    End Sub
    ''' <summary>
    ''' Any failure to open the fixed path, not only a missing file, disposes the connection and
    ''' falls through to creating the settings database.
    ''' </summary>
    Private Sub OpenDefaulDB()
        Try
            gcDefaultDBName = "\HDBSetting.cdb"
            dbCONN = New Connection
            dbCONN.Open(gcDefaultDBName)
        Catch ex As Exception
            dbCONN.Dispose()
            Call CreateDefaultDB()
        End Try
    End Sub
    

    ''' <summary>
    ''' Builds the settings file in two stages. A connection with no file runs CREATE DATABASE. The
    ''' new file is then opened to add Forms with a descending ID index, closed, reopened, and
    ''' FormCtl is added. On success dbCONN stays open. If creating the file fails, the method
    ''' returns with dbCONN closed.
    ''' </summary>
    Private Sub CreateDefaultDB()

        Dim lcSQLString As String
        Dim lcIndexCommand As String
        Dim lcSQL As String


        lcSQLString = "CREATE DATABASE '" & gcDefaultDBName & "'"
        Try
            dbCONN = New Connection
            dbCONN.Open()

            dbCONN.Execute(lcSQLString)
            dbCONN.Close()
        Catch ex As Exception
            MsgBox(ex.Message & " - Error creating default database.", vbCritical + vbOKOnly, "HandyDB Error")
            Exit Sub
        End Try

        Try
            lcSQLString = gcDefaultDBName

            dbCONN.Open(lcSQLString)

            ' One Forms row per form definition; its ID links it to the FormCtl rows created for
            ' the same form.
            lcSQL = "CREATE TABLE Forms (ID INT, " & _
                    "FormName varchar(32), " & _
                    "DBName varchar(50), " & _
                    "TableName varchar(32), " & _
                    "chkTitle bit, " & _
                    "Title varchar(32), " & _
                    "DVX int, " & _
                    "DVY int, " & _
                    "DVWidth int, " & _
                    "DVHeight int, " & _
                    "DVLblWidth int, " & _
                    "DVSepWidth int, " & _
                    "frmBackColor int, " & _
                    "frmForeColor int, " & _
                    "Description text )"

            dbCONN.Execute(lcSQL)

            ' The descending ID index matches the "ORDER BY ID DESC" query CreateForm uses to find
            ' the highest ID.
            lcIndexCommand = "CREATE INDEX FFQFIndex ON Forms (ID DESC)"
            dbCONN.Execute(lcIndexCommand)
            dbCONN.Close()

            dbCONN.Open(lcSQLString)


            ' One FormCtl row per field of a form, sharing the form's ID; FldNum keeps the field's
            ' position in the list.
            lcSQL = "CREATE TABLE FormCtl (ID int, " & _
                    "FormName varchar(32), " & _
                    "DBName varchar(50), " & _
                    "FldNum int, " & _
                    "FieldName varchar(32), " & _
                    "CtlType int, " & _
                    "Label varchar(30), " & _
                    "LblBackColor int, " & _
                    "LblForeColor int, " & _
                    "CtlMaxLenght int, " & _
                    "CtlHeight int, " & _
                    "CtlMultiLine bit, " & _
                    "CtlText varchar(32), " & _
                    "CtlStringData text, " & _
                    "CtlSQL text, " & _
                    "TextBackColor int, " & _
                    "TextForeColor int)"

            dbCONN.Execute(lcSQL)

        Catch ex2 As Exception
            MsgBox(ex2.Message)
            Exit Sub
        End Try

        MsgBox("Default Database created with success!", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "HandyDB .NET")
    End Sub

    ''' <summary>
    ''' Writes a new form definition: one Forms row, then one FormCtl row per item in lstProperties.
    ''' Both use the text in txtTableName and the current gcDBName.
    ''' </summary>
    Private Sub CreateForm()
        Dim liID As Integer
        rsForms = New Recordset
        rsFormCtl = New Recordset
        Dim lcSQL As String
        Dim liMaxIndex As Integer
        Dim liCount As Integer
        Dim lcFieldName As String

        lcSQL = "SELECT * FROM Forms ORDER BY ID DESC"

        rsForms.Open(lcSQL, dbCONN, LockType.Optimistic)

        ' The new ID is the highest existing ID plus one, or 1 for an empty table. For example,
        ' stored IDs 1, 2 and 5 put 5 first, giving 6.
        If rsForms.Count <> 0 Then
            liID = rsForms.Fields("Id").Value
        Else
            liID = 0
        End If

        liID = liID + 1
        rsForms.Close()


        lcSQL = "SELECT * FROM Forms ORDER BY ID ASC"
        rsForms.Open(lcSQL, dbCONN, LockType.Optimistic)
        'Add Form to Form Table()
        rsForms.AddNew()
        rsForms.Fields("Id").Value = liID
        rsForms.Fields("FormName").Value = txtTableName.Text
        rsForms.Fields("DBName").Value = gcDBName
        rsForms.Fields("TableName").Value = txtTableName.Text
        rsForms.Fields("chkTitle").Value = True
        rsForms.Fields("Title").Value = txtTableName.Text
        rsForms.Fields("DVLblWidth").Value = 50
        rsForms.Fields("DVSepWidth").Value = 8
        ' Colours are stored as ARGB integers: White.ToArgb is -1 and Black.ToArgb is -16777216.
        rsForms.Fields("frmBackColor").Value = Color.White.ToArgb
        rsForms.Fields("frmForeColor").Value = Color.Black.ToArgb
        rsForms.Fields("Description").Value = "Enter Description Here"
        rsForms.Update()
        rsForms.Close()
        rsForms.Dispose()

        liMaxIndex = lstProperties.Items.Count - 1
        lcSQL = "SELECT * FROM FormCtl ORDER BY ID DESC"
        rsFormCtl.Open(lcSQL, dbCONN, LockType.Optimistic)

        ' Rows follow the list order, so items "Name", "Age" get FldNum 0 and 1 and labels "Name:"
        ' and "Age:". An empty list runs 0 To -1 and writes no FormCtl rows.
        For liCount = 0 To liMaxIndex
            rsFormCtl.AddNew()
            rsFormCtl.Fields("Id").Value = liID
            rsFormCtl.Fields("FormName").Value = txtTableName.Text
            rsFormCtl.Fields("DBName").Value = gcDBName
            rsFormCtl.Fields("FldNum").Value = liCount
            lcFieldName = lstProperties.Items(liCount).Text
            rsFormCtl.Fields("FieldName").Value = lcFieldName
            rsFormCtl.Fields("CtlType").Value = 0
            rsFormCtl.Fields("Label").Value = lcFieldName & ":"
            rsFormCtl.Fields("LblBackColor").Value = Color.White.ToArgb
            rsFormCtl.Fields("LblForeColor").Value = Color.Black.ToArgb
            rsFormCtl.Fields("CtlMaxLenght").Value = 0 'Not set
            rsFormCtl.Fields("CtlHeight").Value = 16  ' Default Pocket PC size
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

    End Sub
    ''' <summary>
    ''' Moves the first selected item one place up or down by removing it and reinserting it. Errors
    ''' are caught and shown, including the one raised when nothing is selected.
    ''' </summary>
    Public Sub Move(ByVal val As MoveDirection)
        Try
            Dim liMaxIndex, liIndex As Object

            ' The maximum is taken before removal, so after removal it equals the new count and
            ' inserting there appends. For example, with 4 items and the last one selected, Down
            ' gives 4, clamped to 3, and the item stays last.
            liMaxIndex = lstProperties.Items.Count - 1

            liIndex = lstProperties.SelectedIndices.Item(0)
            Dim li As Object = lstProperties.Items(liIndex)

            lstProperties.Items.RemoveAt(liIndex)

            If val = MoveDirection.Up Then
                liIndex -= 1

                ' Moving up from index 0 clamps to 0, so the first item stays first.
                If liIndex < 0 Then liIndex = 0

                lstProperties.Items.Insert(liIndex, CType(li, ListViewItem))
            ElseIf val = MoveDirection.Down Then
                liIndex += 1

                If liIndex > liMaxIndex Then liIndex = liMaxIndex

                lstProperties.Items.Insert(liIndex, CType(li, ListViewItem))
            End If

            ' Reselecting the moved item lets repeated presses keep moving the same item.
            lstProperties.Items(liIndex).Selected = True
        Catch ex As Exception
            MsgBox(ex.Message & " - Modulo Move Error")
        End Try


    End Sub


    Private Sub frmMain_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Application.Exit raises Closing again under Mono, so this handler runs only once.
        RemoveHandler Me.Closing, AddressOf frmMain_Closing
        ' Application.Exit ends the message loop for every open form.
        Application.Exit()
    End Sub


#Region "MenuFile"

    

    ''' <summary>
    ''' A save dialog names the new file. On OK the file is created first, then cnDataFile is
    ''' switched to it and the table panel is shown with an empty list. Cancel only disables the
    ''' third item of the first submenu.
    ''' </summary>
    Private Sub NewDatabase()
        Dim rslt As DialogResult
        Dim lcNewDBName As String
        With DlgSaveDB
            .Filter = "Database|*.cdb"
            .FileName = ""
            rslt = .ShowDialog
        End With
        ' Lets pending paint messages run after the dialog closes.
        System.Windows.Forms.Application.DoEvents()

        If rslt = DialogResult.OK Then
            lcNewDBName = ""
            lcNewDBName = DlgSaveDB.FileName
            ' The file is created first, so a name that cannot be created leaves the open database
            ' as it was.
            Try
                CreateNewDB(lcNewDBName)
            Catch ex As Exception
                MsgBox(ex.Message & " - Error creating database.", vbCritical + vbOKOnly, "HandyDB Error")
                Exit Sub
            End Try
            ' A newly created file has no user tables, so the list is cleared instead of calling
            ' DisplayTables.
            lstTables.Items.Clear()

            If cnDataFile.State = ConnectionState.Open Then
                cnDataFile.Close()
                cnDataFile.ConnectionString = Nothing
            End If

            gcDBName = lcNewDBName
            cnDataFile.Open(lcNewDBName)
            SmartPanel1.Visible = False
            fraTables.Refresh()
            fraTables.Visible = True
            MainMenu1.MenuItems(0).MenuItems(0).MenuItems(2).Enabled = True

        Else
            MainMenu1.MenuItems(0).MenuItems(0).MenuItems(2).Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Same flow as NewDatabase for an existing file, except that the table list is filled from the
    ''' opened file.
    ''' </summary>
    Private Sub OpenDatabase()

        Dim rslt As DialogResult
        Dim cmdString As String

        With dlgOpenDB
            .Filter = "Database|*.cdb"
            rslt = .ShowDialog
        End With
        System.Windows.Forms.Application.DoEvents()

        If rslt = DialogResult.OK Then
            cmdString = dlgOpenDB.FileName
            ' Closed only once a file is chosen, so Cancel keeps the shown database open.
            If cnDataFile.State = ConnectionState.Open Then cnDataFile.Close()
            cnDataFile.Open(cmdString)
            gcDBName = cmdString
            DisplayTables()
            SmartPanel1.Visible = False
            fraTables.Visible = True
            MainMenu1.MenuItems(0).MenuItems(0).MenuItems(2).Enabled = True
        Else
            MainMenu1.MenuItems(0).MenuItems(0).MenuItems(2).Enabled = False
        End If

    End Sub


    ''' <summary>
    ''' Runs CREATE DATABASE on a connection with no file. Quotes in the name are doubled, so
    ''' Bob's.cdb is sent as 'Bob''s.cdb'. Finally closes the connection even when Execute throws,
    ''' and the exception passes on to the caller.
    ''' </summary>
    Private Sub CreateNewDB(ByVal NewDBName As String)
        Dim cnDataBase As New Connection

        cnDataBase.Open()
        Try
            cnDataBase.Execute("CREATE DATABASE '" & Replace(NewDBName, "'", "''") & "'")
        Finally
            cnDataBase.Close()
        End Try

        MsgBox("Database '" & NewDBName & "' created with sucess!", _
                MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Database Created")
    End Sub

#End Region

    ''' <summary>
    ''' Reads the MSysTables catalog of cnDataFile. Rows with TableFlags 0 are listed with image 1
    ''' and recorded in gaTableList. Other rows are listed with image 0 only while the second
    ''' ContextMenuView item is checked.
    ''' </summary>
    Public Sub DisplayTables()
        'Fills lstTables with the database tables

        Dim loItem As ListViewItem
        Dim liCount As Integer
        Dim loField As FieldCollection


        rsTables = New Recordset
        rsTables.Open("MSysTables", cnDataFile)

        lstTables.Items.Clear()
        liCount = 0
        Erase gaTableList
        ' The list is hidden while it is refilled and shown again after the final Refresh.
        lstTables.Visible = False
        ' Each iteration gives one catalog row's fields. For example, rows A (flags 0), MSysTables
        ' (flags not 0) and B (flags 0) give gaTableList = {A, B}.
        For Each loField In rsTables
            loItem = New ListViewItem
            loItem.Text = loField("TableName").Value

            If loField("TableFlags").Value = 0 Then
                loItem.ImageIndex = 1
                lstTables.Items.Add(loItem)
                ' gaTableList grows by one slot per user table. When there are none, it stays
                ' Nothing.
                ReDim Preserve gaTableList(liCount)
                gaTableList(liCount) = loField("TableName").Value
                liCount += 1
            ElseIf ContextMenuView.MenuItems(1).Checked Then
                loItem.ImageIndex = 0
                lstTables.Items.Add(loItem)
            End If

        Next
        rsTables.Close()
        rsTables.Dispose()
        lstTables.Refresh()
        lstTables.Visible = True
    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        Application.Exit()
    End Sub

    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        NewDatabase()
    End Sub


    ''' <summary>
    ''' Returns from the table panel to SmartPanel1 and disables the same menu item that opening a
    ''' database enables.
    ''' </summary>
    Private Sub PictureBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.Click
        fraTables.Visible = False
        SmartPanel1.Visible = True
        MainMenu1.MenuItems(0).MenuItems(0).MenuItems(2).Enabled = False

    End Sub


    ''' <summary>
    ''' Disables the whole first submenu while the new-table panel is shown.
    ''' </summary>
    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        MainMenu1.MenuItems(0).MenuItems(0).Enabled = False
        fraTables.Visible = False
        fraNewTable.Visible = True
    End Sub

    ''' <summary>
    ''' The system-table check reads gcTableName, while the confirmation text and DROP use the
    ''' selected list item.
    ''' </summary>
    Private Sub PictureBox5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox5.Click
        Dim lcSQLString As String
        Dim response As DialogResult

        If gcTableName = "MSysIndexes" Or gcTableName = "MSysProcs" Or gcTableName = "MSysFields" Or gcTableName = "MSysTables" Or gcTableName = "FFFControls" Then
            MsgBox("This is a System Table and is for view purpose only. Cannot be deleted.", MsgBoxStyle.Information, "System Table")
        ElseIf lstTables.SelectedIndices.Count = 1 Then
            ' Button2 (Cancel) is the default, so pressing Enter does not drop the table.
            response = MessageBox.Show("Dropping a table deletes a database table from a device and destroys all data it contains." & _
                          " It is an irreversible process, so use this option with care. " & _
                          "    Are you sure, you want to delete the '" & lstTables.Items(lstTables.SelectedIndices.Item(0)).Text & _
                             "' Table?", "Drop Table", MessageBoxButtons.OKCancel, _
                            MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
            Select Case response
                Case DialogResult.OK
                    ' Form definitions for gcTableName are removed before the table is dropped.
                    DeleteForm()
                    Try
                        ' Brackets let table names that contain spaces be dropped.
                        lcSQLString = "DROP TABLE [" & lstTables.Items(lstTables.SelectedIndices.Item(0)).Text & "]"
                        cnDataFile.Execute(lcSQLString)

                    Catch er1 As Exception
                        MsgBox(er1.Message & " - Error borrando la tabla")
                    End Try
                    'Refresh tables
                    DisplayTables()
            End Select
        Else
            MessageBox.Show("You need to select the Table icon first, to procced!", _
             "Drop Table", MessageBoxButtons.OK, _
            MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End If

    End Sub

    ''' <summary>
    ''' Removes form definitions matching gcTableName and gcDBName from the settings file. Quotes in
    ''' both are doubled. Any error is shown and not rethrown.
    ''' </summary>
    Private Sub DeleteForm()
        Try
            Dim liCount As Integer
            Dim lcSQL As String

            rsForms = New Recordset
            rsFormCtl = New Recordset


            lcSQL = "SELECT * FROM Forms WHERE FormName = '" & Replace(gcTableName, "'", "''") & "' AND DBName = '" & Replace(gcDBName, "'", "''") & "'"

            rsForms.Open(lcSQL, dbCONN, LockType.Optimistic)

            If rsForms.Count > 0 Then
                ' Delete acts on the current row, so one Forms row is removed even if several
                ' match.
                rsForms.Delete()

            End If

            lcSQL = "SELECT * FROM FormCtl WHERE FormName = '" & Replace(gcTableName, "'", "''") & "' AND DBName = '" & Replace(gcDBName, "'", "''") & "'"

            rsFormCtl.Open(lcSQL, dbCONN, LockType.Optimistic)

            If rsFormCtl.Count > 0 Then
                ' Deletes each matching FormCtl row in turn, moving to the next one after every
                ' delete.
                For liCount = 0 To rsFormCtl.Count - 1
                    rsFormCtl.Delete()
                    rsFormCtl.MoveNext()
                Next

            End If
            rsForms.Close()
            rsForms.Dispose()
            rsFormCtl.Close()
            rsFormCtl.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message & " - Error deleting Form.", MsgBoxStyle.Exclamation, "Delete Form")
        End Try

    End Sub
    ''' <summary>
    ''' Requires exactly one selected table, but takes the name from FocusedItem. When no definition
    ''' exists, NewForm is called before LoadForm. The edit panel then replaces the table panel.
    ''' </summary>
    Private Sub PictureBox4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox4.Click

        If lstTables.SelectedIndices.Count = 1 Then
            gcTableName = lstTables.FocusedItem.Text

            If CheckIfFormExist(gcTableName) Then
                LoadForm(gcTableName)
            Else
                NewForm()
                LoadForm(gcTableName)
            End If
            'puts in edit mode


            EditButtonsOn()
            EnableDVItems(False)
            SplitView()
            'Show Fraedit window

            fraTables.Visible = False
            FraEdit.Visible = True
            MainMenu1.MenuItems(0).MenuItems(0).Enabled = False
            Exit Sub

        Else
            MsgBox("You need to select a Table icon first, to proceed!", MsgBoxStyle.Information, "HandyDB .NET")

        End If

    End Sub
    ''' <summary>
    ''' True only when exactly one Forms row matches the name and gcDBName. Zero or duplicate
    ''' matches give False, which makes the caller run NewForm. rsForms is left closed and disposed.
    ''' </summary>
    Private Function CheckIfFormExist(ByVal FormName As String) As Boolean
        Dim lcSQL As String

        rsForms = New Recordset

        lcSQL = "SELECT * FROM Forms WHERE FormName = '" & Replace(FormName, "'", "''") & "' AND DBName = '" & Replace(gcDBName, "'", "''") & "'"

        rsForms.Open(lcSQL, dbCONN, LockType.Optimistic)

        If rsForms.Count = 1 Then
            CheckIfFormExist = True
        Else
            CheckIfFormExist = False
        End If

        rsForms.Close()
        rsForms.Dispose()


    End Function
End Class
