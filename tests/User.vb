Imports System.Reflection

''' <summary>
''' Runs frmMain as Sub Main builds it and works it as a user does: clicks its controls and
''' answers its modal message boxes and dialogs, in the order given to Answer.
''' </summary>
Public Class User
    Implements IDisposable

    Public Const SettingsFile As String = "/HDBSetting.cdb"
    Private Const Hidden As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic

    Public ReadOnly Form As HandyDBNET.frmMain
    ''' <summary>The text of every message box shown, in order.</summary>
    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly answers As New Queue(Of Object)
    Private WithEvents watcher As New Timer()

    ''' <summary>Starts the program; with newSettings, on a machine with no settings database.</summary>
    Public Sub New(Optional ByVal newSettings As Boolean = False)
        If newSettings Then File.Delete(SettingsFile)
        watcher.Interval = 100
        watcher.Start()
        Form = New HandyDBNET.frmMain()
        Form.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The answers to give, in order: a DialogResult presses that button of a message box (OK
    ''' when none is queued), a String is typed into a file dialog or the registration form, a
    ''' DialogResult given to a file dialog cancels it, a Color is picked in the colour dialog.
    ''' </summary>
    Public Sub Answer(ByVal ParamArray given() As Object)
        For Each one In given
            answers.Enqueue(one)
        Next
    End Sub

    Public Sub Click(ByVal target As Control)
        Raise(target, "OnClick", EventArgs.Empty)
    End Sub

    Public Sub Click(ByVal target As MenuItem)
        target.PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>Calls a control's protected On... method, as the user's action would.</summary>
    Public Sub Raise(ByVal target As Control, ByVal onEvent As String, ByVal e As EventArgs)
        Dim method = target.GetType().GetMethod(onEvent, Hidden Or BindingFlags.Public, Nothing, New Type() {e.GetType()}, Nothing)
        If method Is Nothing Then method = target.GetType().GetMethod(onEvent, Hidden)
        method.Invoke(target, New Object() {e})
        Application.DoEvents()
    End Sub

    ''' <summary>Selects and focuses one entry of a list, as a tap does.</summary>
    Public Sub SelectItem(ByVal list As ListView, ByVal text As String)
        For Each entry As ListViewItem In list.Items
            entry.Selected = (entry.Text = text)
            If entry.Selected Then entry.Focused = True
        Next
        Application.DoEvents()
    End Sub

    Private Function NextAnswer() As Object
        If answers.Count = 0 Then Return Nothing
        Return answers.Dequeue()
    End Function

    Private Sub watcher_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles watcher.Tick
        ' Only the last form opened, the modal one on top, is answered. The answer is posted, so
        ' that a dialog it opens in turn is answered too.
        If Application.OpenForms.Count = 0 Then Exit Sub
        Dim shown = Application.OpenForms(Application.OpenForms.Count - 1)
        If shown IsNot Form AndAlso Not TypeOf shown Is HandyDBNET.SplashForm Then
            watcher.Stop()
            shown.BeginInvoke(New Action(Of Form)(AddressOf Reply), shown)
        End If
    End Sub

    Private Sub Reply(ByVal shown As Form)
        watcher.Start()
        Dim buttons = shown.GetType().GetField("buttons", Hidden)
        Dim owner = shown.GetType().GetField("owner", Hidden)
        If buttons IsNot Nothing Then
            Messages.Add(shown.GetType().GetField("msgbox_text", Hidden).GetValue(shown))
            Dim wanted As String = If(answers.Count > 0 AndAlso TypeOf answers.Peek() Is DialogResult, NextAnswer().ToString(), "OK")
            For Each button As Button In buttons.GetValue(shown)
                If button IsNot Nothing AndAlso button.Text = wanted Then button.PerformClick()
            Next
        ElseIf owner IsNot Nothing Then
            Dim dialog = owner.GetValue(shown)
            Dim given = NextAnswer()
            If TypeOf dialog Is FileDialog AndAlso TypeOf given Is DialogResult Then
                Field(Of Button)(dialog, "cancelButton").PerformClick()
            ElseIf TypeOf dialog Is FileDialog Then
                Field(Of ComboBox)(dialog, "fileNameComboBox").Text = given
                Field(Of Button)(dialog, "openSaveButton").PerformClick()
            ElseIf TypeOf dialog Is ColorDialog Then
                Field(Of Panel)(dialog, "selectedColorPanel").BackColor = given
                Field(Of Button)(dialog, "okButton").PerformClick()
            End If
        ElseIf TypeOf shown Is InTheHand.Windows.Forms.RegistrationForm Then
            For Each box In shown.Controls.OfType(Of TextBox)()
                box.Text = NextAnswer()
            Next
            CType(shown.AcceptButton, Button).PerformClick()
        End If
    End Sub

    Private Shared Function Field(Of T)(ByVal owner As Object, ByVal name As String) As T
        Return owner.GetType().BaseType.GetField(name, Hidden).GetValue(owner)
    End Function

    ''' <summary>A new database file holding what the statements make, for the program to open.</summary>
    Public Shared Function Database(ByVal ParamArray statements() As String) As String
        Dim path = NewFileName()
        Using connection As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & path)
            connection.Open()
            For Each statement In statements
                Call New Mono.Data.Sqlite.SqliteCommand(statement, connection).ExecuteNonQuery()
            Next
        End Using
        Return path
    End Function

    ''' <summary>A database file name that is not taken yet.</summary>
    Public Shared Function NewFileName() As String
        Return System.IO.Path.Combine(System.IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".cdb")
    End Function

    ''' <summary>File &gt; Database &gt; Open on the given file.</summary>
    Public Sub OpenDatabase(ByVal path As String)
        Answer(path)
        Click(Form.MenuItem9)
    End Sub

    ''' <summary>Opens a table's records from the table list.</summary>
    Public Sub OpenTable(ByVal name As String)
        SelectItem(Form.lstTables, name)
        Click(Form.PictureBox4)
    End Sub

    ''' <summary>The control that shows the value of a record form's item.</summary>
    Public Shared Function Editor(ByVal view As Resco.Controls.DetailView, ByVal name As String) As Control
        Dim item = view.Items(name)
        Return view.Controls.Cast(Of Control)().First(Function(shown) shown.Tag Is item AndAlso shown.Name = item.Name)
    End Function

    ''' <summary>The names in a list view, in order.</summary>
    Public Shared Function Names(ByVal list As ListView) As String()
        Return list.Items.Cast(Of ListViewItem)().Select(Function(entry) entry.Text).ToArray()
    End Function

    ''' <summary>The rows a query gives on a database file, read with the same SQLite package.</summary>
    Public Shared Function Rows(ByVal path As String, ByVal sql As String) As List(Of Object())
        Dim found As New List(Of Object())
        Using connection As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & path)
            connection.Open()
            Using reader = New Mono.Data.Sqlite.SqliteCommand(sql, connection).ExecuteReader()
                While reader.Read()
                    Dim values(reader.FieldCount - 1) As Object
                    reader.GetValues(values)
                    found.Add(values)
                End While
            End Using
        End Using
        Return found
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        watcher.Dispose()
        Form.Dispose()
        Application.DoEvents()
    End Sub

End Class
