' Lets the user edit a stored form layout and previews it live. OpenForm loads the form's row from
' Forms into the editor page DVForm and recolors the preview. OpenFormCtl then loads that form's
' rows from FormCtl, builds one DV preview item per row and fills cboFields with the field names.
' Picking a field calls GetFieldData, which moves rsFormCtl to that row and shows its properties.
' The save picture box calls UpdateFormData and then UpdateControlData, which write the edits back
' to the current rows of the shared recordsets rsForms and rsFormCtl. Label back colors mark edit
' state: purple after a change, blue on focus, transparent after loading or leaving an item.
Imports InTheHand.AdoceNet
Imports Resco.Controls

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region "Forms Designer Methods"

    ''' <summary>
    ''' Loads the form-level properties for frmName within the current database gcDBName into
    ''' DVForm, then applies the stored colors to the preview and the window. Only the first
    ''' matching row is read, so a row must exist for this name and database pair.
    ''' </summary>
    Private Sub OpenForm(ByVal frmName As String)
        Dim sqlstr As String
        rsForms = New Recordset
        ' Single quotes are doubled before being placed in the SQL literal, so a name such as
        ' O'Neil becomes O''Neil and the quoted string stays intact.
        sqlstr = "SELECT * FROM Forms WHERE FormName = '" & Replace(frmName, "'", "''") & "' AND DBName = '" & Replace(gcDBName, "'", "''") & "'"
        rsForms.Open(sqlstr, dbCONN, LockType.adLockOptimistic)

        ' The wait cursor is set only after the recordset has opened, and it is reset once the
        ' editor fields have been filled.
        Cursor.Current = Cursors.WaitCursor

        DVForm.Items("txtFrmName").Text = rsForms.Fields("FormName").Value
        DVForm.Items("txtFrmName").LabelBackColor = Color.Transparent

        DVForm.Items("txtTableName").Text = rsForms.Fields("TableName").Value
        DVForm.Items("txtTableName").LabelBackColor = Color.Transparent

        ' Label width is set through Value and separator width through Text. UpdateFormData reads
        ' both of them back through Text.
        DVForm.Items("txtLabelW").Value = rsForms.Fields("DVLblWidth").Value
        DVForm.Items("txtLabelW").LabelBackColor = Color.Transparent

        DVForm.Items("txtLabelSep").Text = rsForms.Fields("DVSepWidth").Value
        DVForm.Items("txtLabelSep").LabelBackColor = Color.Transparent

        ' Colors are stored as signed ARGB integers written by Color.ToArgb in UpdateFormData, so
        ' FromArgb restores them exactly. Opaque white, for example, is stored as -1. The color is
        ' shown as the swatch's text background.
        DVForm.Items("frmForeColor").TextBackColor = Color.FromArgb(CInt(rsForms.Fields("frmForeColor").Value))
        DVForm.Items("frmForeColor").LabelBackColor = Color.Transparent

        DVForm.Items("frmBackColor").TextBackColor = Color.FromArgb(CInt(rsForms.Fields("frmBackColor").Value))
        DVForm.Items("frmBackColor").LabelBackColor = Color.Transparent

        DVForm.Items("txtComments").Text = rsForms.Fields("Description").Value
        DVForm.Items("txtComments").LabelBackColor = Color.Transparent

        ' Clears the shared DisableEvents flag, the same flag that OpenFormCtl raises while it
        ' rebuilds the preview and clears when it finishes.
        DisableEvents = False

        Cursor.Current = Cursors.Default

        ' The preview DV and the window itself take the stored form colors, matching what
        ' UpdateFormData applies after a save.
        DV.ForeColor = Color.FromArgb(CInt(rsForms.Fields("frmForeColor").Value))
        DV.BackColor = Color.FromArgb(CInt(rsForms.Fields("frmBackColor").Value))

        Me.ForeColor = Color.FromArgb(CInt(rsForms.Fields("frmForeColor").Value))
        Me.BackColor = Color.FromArgb(CInt(rsForms.Fields("frmBackColor").Value))

    End Sub

    ''' <summary>
    ''' Loads the control rows for frmName ordered by FldNum, so the preview items and the cboFields
    ''' entries appear in the same order as the records. GetFieldData depends on this, because it
    ''' turns a combo index straight into a record position.
    ''' </summary>
    Private Sub OpenFormCtl(ByVal frmName As String)
        Dim sqlstr As String
        Dim x As Integer
        rsFormCtl = New Recordset
        sqlstr = "SELECT * FROM FormCtl WHERE FormName = '" & Replace(frmName, "'", "''") & "' AND DBName = '" & Replace(gcDBName, "'", "''") & "'" & " ORDER BY FldNum ASC"
        rsFormCtl.Open(sqlstr, dbCONN, LockType.adLockOptimistic)

        ' DisableEvents stays raised for the whole rebuild and is lowered again at the end of this
        ' method.
        DisableEvents = True

        ' The preview and the field list are emptied first, so calling this again for another form
        ' does not leave items from the previous form.
        DV.Visible = False
        DV.Items.Clear()
        CType(DVForm.Items("cboFields"), ItemComboBox).Clear()

        Dim aryString() As String
        Dim arrayType() As Integer
        ' Runs rsFormCtl.Count times and moves one record forward at the end of each pass, so each
        ' pass reads a different row starting from the first.
        For x = 0 To rsFormCtl.Count - 1
            ReDim aryString(x)
            ReDim arrayType(x)

            aryString(x) = rsFormCtl.Fields("FieldName").Value
            arrayType(x) = rsFormCtl.Fields("CtlType").Value

            'Populate Combo Box with field names
            CType(DVForm.Items("cboFields"), ItemComboBox).Add(aryString(x))

            ' CtlType selects the preview item class. Codes 0 to 3 map to textbox, combo box,
            ' checkbox and date picker, and 4 also creates a date item. Any other code adds no
            ' preview item, but the field name was already added to cboFields, so combo indices
            ' still line up with record positions.
            Select Case (rsFormCtl.Fields("CtlType").Value)
                Case 0 'Textbox
                    Dim selected0 As ItemTextBox
                    selected0 = New ItemTextBox
                    ' Each item is added to DV first and its name, label and colors are set
                    ' afterwards.
                    DV.Items.Add(selected0)

                    selected0.Name = rsFormCtl.Fields("FieldName").Value
                    selected0.Label = rsFormCtl.Fields("Label").Value
                    selected0.LabelForeColor = Color.FromArgb(CInt(rsFormCtl.Fields("LblForeColor").Value))
                    selected0.LabelBackColor = Color.FromArgb(CInt(rsFormCtl.Fields("LblBackColor").Value))
                    selected0.Text = rsFormCtl.Fields("CtlText").Value
                    selected0.TextForeColor = Color.FromArgb(CInt(rsFormCtl.Fields("TextForeColor").Value))
                    selected0.TextBackColor = Color.FromArgb(CInt(rsFormCtl.Fields("TextBackColor").Value))

                ' Only the textbox and checkbox branches copy CtlText. The combo box and date
                ' branches set only the name, label and colors.
                Case 1 'ComboBox
                    Dim selected1 As ItemComboBox
                    selected1 = New ItemComboBox
                    DV.Items.Add(selected1)
                    selected1.Name = rsFormCtl.Fields("FieldName").Value
                    selected1.Label = rsFormCtl.Fields("Label").Value
                    selected1.LabelForeColor = Color.FromArgb(CInt(rsFormCtl.Fields("LblForeColor").Value))
                    selected1.LabelBackColor = Color.FromArgb(CInt(rsFormCtl.Fields("LblBackColor").Value))
                    selected1.TextForeColor = Color.FromArgb(CInt(rsFormCtl.Fields("TextForeColor").Value))
                    selected1.TextBackColor = Color.FromArgb(CInt(rsFormCtl.Fields("TextBackColor").Value))

                Case 2 'CheckBox
                    Dim selected2 As ItemCheckBox
                    selected2 = New ItemCheckBox
                    DV.Items.Add(selected2)
                    selected2.Name = rsFormCtl.Fields("FieldName").Value
                    selected2.Label = rsFormCtl.Fields("Label").Value
                    selected2.LabelForeColor = Color.FromArgb(CInt(rsFormCtl.Fields("LblForeColor").Value))
                    selected2.LabelBackColor = Color.FromArgb(CInt(rsFormCtl.Fields("LblBackColor").Value))
                    selected2.Text = rsFormCtl.Fields("CtlText").Value
                    selected2.TextForeColor = Color.FromArgb(CInt(rsFormCtl.Fields("TextForeColor").Value))
                    selected2.TextBackColor = Color.FromArgb(CInt(rsFormCtl.Fields("TextBackColor").Value))

                Case 3 'DateTimePicker
                    Dim selected3 As ItemDateTime
                    selected3 = New ItemDateTime
                    DV.Items.Add(selected3)
                    selected3.Name = rsFormCtl.Fields("FieldName").Value
                    selected3.Label = rsFormCtl.Fields("Label").Value
                    selected3.LabelForeColor = Color.FromArgb(CInt(rsFormCtl.Fields("LblForeColor").Value))
                    selected3.LabelBackColor = Color.FromArgb(CInt(rsFormCtl.Fields("LblBackColor").Value))
                    selected3.TextForeColor = Color.FromArgb(CInt(rsFormCtl.Fields("TextForeColor").Value))
                    selected3.TextBackColor = Color.FromArgb(CInt(rsFormCtl.Fields("TextBackColor").Value))

                Case 4
                    ' Declared as the base Item type, so only the members common to all items are
                    ' set here.
                    Dim selected4 As Item
                    selected4 = New ItemDateTime
                    DV.Items.Add(selected4)
                    selected4.Name = rsFormCtl.Fields("FieldName").Value
                    selected4.Label = rsFormCtl.Fields("Label").Value
                    selected4.LabelForeColor = Color.FromArgb(CInt(rsFormCtl.Fields("LblForeColor").Value))
                    selected4.LabelBackColor = Color.FromArgb(CInt(rsFormCtl.Fields("LblBackColor").Value))
                    selected4.TextForeColor = Color.FromArgb(CInt(rsFormCtl.Fields("TextForeColor").Value))
                    selected4.TextBackColor = Color.FromArgb(CInt(rsFormCtl.Fields("TextBackColor").Value))

            End Select
            ' Advances to the next record for the next pass. Without this every pass would read
            ' the same row.
            rsFormCtl.MoveNext()
        Next

        ' The field combo's label is reset to transparent after the rebuild so it shows no
        ' pending-change marker.
        DVForm.Items("cboFields").LabelBackColor = Color.Transparent

        DisableEvents = False

    End Sub

    ''' <summary>
    ''' Writes the editor values into the current rsFormCtl row, which is the row GetFieldData last
    ''' positioned, and commits it. CtlType is taken from cboControls' SelectedIndex, so the order
    ''' of that list must match the 0 to 4 codes that OpenFormCtl switches on.
    ''' </summary>
    Private Sub UpdateControlData()
        ' Update database with data from controls
        rsFormCtl.Fields("CtlType").Value = CType(DVForm.Items("cboControls"), ItemComboBox).SelectedIndex
        rsFormCtl.Fields("Label").Value = DVForm.Items("txtLabel").Text
        ' Swatch colors are saved with ToArgb, which is the inverse of the FromArgb calls in
        ' GetFieldData and OpenFormCtl.
        rsFormCtl.Fields("LblForeColor").Value = DVForm.Items("lblForeColor").TextBackColor.ToArgb
        rsFormCtl.Fields("LblBackColor").Value = DVForm.Items("lblBackColor").TextBackColor.ToArgb
        rsFormCtl.Fields("CtlText").Value = DVForm.Items("txtText").Text
        rsFormCtl.Fields("CtlHeight").Value = DVForm.Items("txtHeight").Text
        ' CtlMultiLine receives the checkbox's Value, and GetFieldData restores it through
        ' Checked.
        rsFormCtl.Fields("CtlMultiLine").Value = CType(DVForm.Items("txtMultiLine"), ItemCheckBox).Value
        rsFormCtl.Fields("CtlStringData").Value = DVForm.Items("txtStrData").Text
        rsFormCtl.Fields("CtlSQL").Value = DVForm.Items("txtSQL").Text
        rsFormCtl.Fields("TextForeColor").Value = DVForm.Items("txtForeColor").TextBackColor.ToArgb
        rsFormCtl.Fields("TextBackColor").Value = DVForm.Items("txtBackColor").TextBackColor.ToArgb
        rsFormCtl.Update()

        ' These two color assignments come after Update, and nothing later in this method calls
        ' Update on rsFormCtl again.
        rsFormCtl.Fields("LblForeColor").Value = DVForm.Items("lblForeColor").TextBackColor.ToArgb ' Some reason it wont update colors
        rsFormCtl.Fields("LblBackColor").Value = DVForm.Items("lblBackColor").TextBackColor.ToArgb

    End Sub

    ''' <summary>
    ''' Copies the form-level editor fields into the current rsForms row, which is the row OpenForm
    ''' opened, and commits it. It then recolors the window, the preview and SmartPanel2 from the
    ''' values just stored, so the screen shows what was written.
    ''' </summary>
    Private Sub UpdateFormData()

        rsForms.Fields("FormName").Value = DVForm.Items("txtFrmName").Text ' Should never change this
        rsForms.Fields("frmForeColor").Value = DVForm.Items("frmForeColor").TextBackColor.ToArgb
        rsForms.Fields("frmBackColor").Value = DVForm.Items("frmBackColor").TextBackColor.ToArgb
        ' Widths are written from the items' Text, so they reach the fields as strings.
        rsForms.Fields("DVLblWidth").Value = DVForm.Items("txtLabelW").Text
        rsForms.Fields("DVSepWidth").Value = DVForm.Items("txtLabelSep").Text
        rsForms.Fields("Description").Value = DVForm.Items("txtComments").Text
        rsForms.Update()

        ' Change form colors
        Me.BackColor = Color.FromArgb(CInt(rsForms.Fields("frmBackColor").Value))
        ' The colors are read back from the recordset rather than from the swatches, so the
        ' display matches the stored integers.
        Me.ForeColor = Color.FromArgb(CInt(rsForms.Fields("frmForeColor").Value))
        DV.ForeColor = Color.FromArgb(CInt(rsForms.Fields("frmForeColor").Value))
        DV.BackColor = Color.FromArgb(CInt(rsForms.Fields("frmBackColor").Value))

        ' SmartPanel2's body follows the form back color as well.
        SmartPanel2.BodyBackgroundColor = Color.FromArgb(CInt(rsForms.Fields("frmBackColor").Value))


        ' Turns automatic refresh on for the preview after it has been recolored.
        DV.AutoRefresh = True
    End Sub

#End Region

#Region "DetailView Events"

    ''' <summary>
    ''' When an editor item loses focus, a checkbox's text turns gray if it is unchecked and black
    ''' if it is checked. Every item's label is reset to transparent, which clears the blue focus
    ''' marker or the purple change marker.
    ''' </summary>
    Private Sub DVForm_ItemLostFocus(ByVal sender As Object, ByVal e As Resco.Controls.ItemEventArgs) Handles DVForm.ItemLostFocus
        If TypeOf e.item Is Resco.Controls.ItemCheckBox Then
            If e.item.Value = False Then
                e.item.TextForeColor = System.Drawing.Color.Gray
            Else
                e.item.TextForeColor = System.Drawing.Color.Black
            End If

        End If
        e.item.LabelBackColor = Color.Transparent
    End Sub


    Private Sub DVForm_PageChanging(ByVal sender As Object, ByVal e As Resco.Controls.PageChangeEventArgs) Handles DVForm.PageChanging

        Select Case e.OldPageIndex
            Case 0

        End Select

    End Sub

    ''' <summary>
    ''' Marks the changed item's label purple until it loses focus or is reloaded. It reacts to two
    ''' items only: cboFields loads the chosen field, and cboControls decides whether the
    ''' string-data and SQL inputs can be edited.
    ''' </summary>
    Private Sub DVForm_ItemChanged(ByVal sender As Object, ByVal e As Resco.Controls.ItemEventArgs) Handles DVForm.ItemChanged
        e.item.LabelBackColor = Color.Purple
        Dim x, selection As Integer
        Select Case e.Name

            Case "cboFields"
                ' An index of -1 means nothing is selected, for example right after OpenFormCtl
                ' clears the list, and in that case nothing is loaded.
                If CType(DVForm.Items("cboFields"), Resco.Controls.ItemComboBox).SelectedIndex <> -1 Then
                    selection = CType(DVForm.Items("cboFields"), Resco.Controls.ItemComboBox).SelectedIndex
                    ' Combo indices start at 0 and record positions start at 1, so selecting the
                    ' third field (index 2) moves rsFormCtl to position 3.
                    x = selection + 1 '1 Based index
                    GetFieldData(x)
                End If

            Case "cboControls"
                ' Only index 1, which is the ComboBox code in OpenFormCtl, enables the string-data
                ' and SQL inputs with a white background. Every other type disables them and
                ' shades them WhiteSmoke.
                If CType(DVForm.Items("cboControls"), Resco.Controls.ItemComboBox).SelectedIndex = 1 Then

                    DVForm.Items("txtStrData").Enabled = True
                    DVForm.Items("txtStrData").TextBackColor = Color.White
                    DVForm.Items("txtStrData").LabelBackColor = Color.Transparent
                    DVForm.Items("txtSQL").Enabled = True
                    DVForm.Items("txtSQL").TextBackColor = Color.White
                    DVForm.Items("txtSQL").LabelBackColor = Color.Transparent
                Else

                    DVForm.Items("txtStrData").Enabled = False
                    DVForm.Items("txtStrData").TextBackColor = Color.WhiteSmoke
                    DVForm.Items("txtStrData").LabelBackColor = Color.Transparent
                    DVForm.Items("txtSQL").Enabled = False
                    DVForm.Items("txtSQL").TextBackColor = Color.WhiteSmoke
                    DVForm.Items("txtSQL").LabelBackColor = Color.Transparent
                End If

        End Select

    End Sub


    ''' <summary>
    ''' Validates only an item named "Qty". Text that parses to an integer is stored as the new
    ''' value; for example "7" sets the minimum-quantity message and "12" clears it. A value below
    ''' 10 is still accepted. Text that does not parse, such as "abc", makes Integer.Parse throw and
    ''' the edit is cancelled.
    ''' </summary>
    Private Sub DVForm_ItemValidating(ByVal sender As Object, ByVal e As Resco.Controls.ValidatingEventArgs) Handles DVForm.ItemValidating
        If e.item.Name = "Qty" Then
            Try
                e.NewValue = Integer.Parse(e.NewText)
                If e.NewValue < 10 Then
                    e.item.ErrorMessage = "Minimum quantity is 10!"
                Else
                    e.item.ErrorMessage = ""
                End If
            Catch
                e.Cancel = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Enables the input panel when a textbox item gains focus and marks the focused item's label
    ''' blue. Nothing in this handler turns the panel off again.
    ''' </summary>
    Private Sub DVForm_ItemGotFocus(ByVal sender As Object, ByVal e As Resco.Controls.ItemEventArgs) Handles DVForm.ItemGotFocus
        If TypeOf e.item Is Resco.Controls.ItemTextBox Then
            InputPanel.Enabled = True
        End If
        e.item.LabelBackColor = System.Drawing.Color.Blue
    End Sub

    ''' <summary>
    ''' Opens the color dialog for whichever of the six color swatches was clicked. The dialog
    ''' starts at the swatch's current color, and the swatch changes only when the user confirms
    ''' with OK. The new color reaches the database only when UpdateFormData or UpdateControlData
    ''' runs.
    ''' </summary>
    Private Sub DVForm_ItemClick(ByVal sender As Object, ByVal e As Resco.Controls.ItemEventArgs) Handles DVForm.ItemClick
        Select Case e.item.Name
            Case "frmForeColor"

                ColorDialog.Color = DVForm.Items("frmForeColor").TextBackColor
                If ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    DVForm.Items("frmForeColor").TextBackColor = ColorDialog.Color
                End If

            Case "frmBackColor"

                ColorDialog.Color = DVForm.Items("frmBackColor").TextBackColor
                If ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    DVForm.Items("frmBackColor").TextBackColor = ColorDialog.Color
                End If

            Case "lblForeColor"

                ColorDialog.Color = DVForm.Items("lblForeColor").TextBackColor
                If ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    DVForm.Items("lblForeColor").TextBackColor = ColorDialog.Color
                End If

            Case "lblBackColor"

                ColorDialog.Color = DVForm.Items("lblBackColor").TextBackColor
                If ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    DVForm.Items("lblBackColor").TextBackColor = ColorDialog.Color
                End If

            Case "txtForeColor"

                ColorDialog.Color = DVForm.Items("txtForeColor").TextBackColor
                If ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    DVForm.Items("txtForeColor").TextBackColor = ColorDialog.Color
                End If

            Case "txtBackColor"

                ColorDialog.Color = DVForm.Items("txtBackColor").TextBackColor
                If ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    DVForm.Items("txtBackColor").TextBackColor = ColorDialog.Color
                End If
        End Select

    End Sub

#End Region

#Region "DisplayFieldData"

    ''' <summary>
    ''' Moves rsFormCtl to the record at the 1-based position fieldId and copies its properties into
    ''' the editor items. Resetting each label to transparent clears any change marker, and the row
    ''' stays current so UpdateControlData can later write to it.
    ''' </summary>
    Private Sub GetFieldData(ByVal fieldId As Integer)
        rsFormCtl.AbsolutePosition = fieldId

        ' The stored CtlType becomes the selected index of cboControls, which is the same mapping
        ' that UpdateControlData reverses when saving.
        CType(DVForm.Items("cboControls"), Resco.Controls.ItemComboBox).SelectedIndex = rsFormCtl.Fields("CtlType").Value
        DVForm.Items("cboControls").LabelBackColor = Color.Transparent

        DVForm.Items("txtLabel").Text = rsFormCtl.Fields("Label").Value
        DVForm.Items("txtLabel").LabelBackColor = Color.Transparent
        DVForm.Items("lblForeColor").TextBackColor = Color.FromArgb(CInt(rsFormCtl.Fields("LblForeColor").Value))
        DVForm.Items("lblForeColor").LabelBackColor = Color.Transparent

        DVForm.Items("lblBackColor").TextBackColor = Color.FromArgb(CInt(rsFormCtl.Fields("LblBackColor").Value))
        DVForm.Items("lblBackColor").LabelBackColor = Color.Transparent

        DVForm.Items("txtText").Text = rsFormCtl.Fields("CtlText").Value
        DVForm.Items("txtText").LabelBackColor = Color.Transparent

        ' Height is loaded through Value but saved from Text in UpdateControlData.
        DVForm.Items("txtHeight").Value = rsFormCtl.Fields("CtlHeight").Value
        DVForm.Items("txtHeight").LabelBackColor = Color.Transparent

        CType(DVForm.Items("txtMultiLine"), ItemCheckBox).Checked = rsFormCtl.Fields("CtlMultiLine").Value
        DVForm.Items("txtMultiLine").LabelBackColor = Color.Transparent

        DVForm.Items("txtForeColor").TextBackColor = Color.FromArgb(CInt(rsFormCtl.Fields("TextForeColor").Value))
        DVForm.Items("txtForeColor").LabelBackColor = Color.Transparent
        DVForm.Items("txtBackColor").TextBackColor = Color.FromArgb(CInt(rsFormCtl.Fields("TextBackColor").Value))
        DVForm.Items("txtBackColor").LabelBackColor = Color.Transparent


        ' The string-data and SQL text are loaded whatever the control type is. Whether those
        ' inputs can be edited is decided only by the cboControls handler.
        DVForm.Items("txtStrData").Text = rsFormCtl.Fields("CtlStringData").Value
        DVForm.Items("txtStrData").LabelBackColor = Color.Transparent
        DVForm.Items("txtSQL").Text = rsFormCtl.Fields("CtlSQL").Value
        DVForm.Items("txtSQL").LabelBackColor = Color.Transparent

    End Sub

#End Region

#Region "Picture Box Events"

    Private Sub PictureBox31_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox31.ParentChanged

    End Sub

    ''' <summary>
    ''' Saves the form row first and then the current control row, clears the editor selection and
    ''' switches the editor to page index 1.
    ''' </summary>
    Private Sub PictureBox31_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox31.Click
        UpdateFormData()
        UpdateControlData()
        DVForm.SelectedItem = Nothing
        DVForm.CurrentPageIndex = 1
    End Sub


    Private Sub DVForm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DVForm.Click

    End Sub

    Private Sub PictureBox5_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox5.ParentChanged

    End Sub

    Private Sub PictureBox24_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox24.ParentChanged

    End Sub

    Private Sub PictureBox2_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox2.ParentChanged

    End Sub

    ''' <summary>
    ''' Shows a caption under the pressed icon by aligning lblTool0 with the icon's left edge. The
    ''' caption is visible only while the button is held down, and the MouseUp handler hides it.
    ''' </summary>
    Private Sub PictureBox2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox2.MouseDown
        lblTool0.Left = PictureBox2.Left
        lblTool0.Visible = True
        lblTool0.Text = "New Table"
    End Sub

    Private Sub PictureBox2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox2.MouseUp
        lblTool0.Visible = False
    End Sub

    ''' <summary>
    ''' The table toolbar icons all share lblTool0, so only one caption is shown at a time and each
    ''' press moves it under the pressed icon.
    ''' </summary>
    Private Sub PictureBox5_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox5.MouseDown
        lblTool0.Left = PictureBox5.Left
        lblTool0.Text = "Drop Table"
        lblTool0.Visible = True
    End Sub

    Private Sub PictureBox5_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox5.MouseUp
        lblTool0.Visible = False
    End Sub

    Private Sub PictureBox6_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox6.ParentChanged

    End Sub

    Private Sub PictureBox6_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox6.MouseUp
        lblTool0.Visible = False
    End Sub

    Private Sub PictureBox6_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox6.MouseDown
        lblTool0.Left = PictureBox6.Left
        lblTool0.Text = "Alter Table"
        lblTool0.Visible = True
    End Sub

    Private Sub PictureBox7_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox7.ParentChanged

    End Sub

    Private Sub PictureBox7_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox7.MouseDown
        lblTool0.Left = PictureBox7.Left
        lblTool0.Text = "View Menu"
        lblTool0.Visible = True
    End Sub

    Private Sub PictureBox7_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox7.MouseUp
        lblTool0.Visible = False
    End Sub

    Private Sub PictureBox4_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox4.MouseDown
        lblTool0.Left = PictureBox4.Left
        lblTool0.Text = "Edit Records"
        lblTool0.Visible = True
    End Sub

    Private Sub PictureBox4_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox4.MouseUp
        lblTool0.Visible = False
    End Sub

    ''' <summary>
    ''' The record toolbar icons use a second caption label, lblTool1, positioned the same way.
    ''' </summary>
    Private Sub PictureBox12_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox12.MouseDown
        lblTool1.Left = PictureBox12.Left
        lblTool1.Text = "New"
        lblTool1.Visible = True
    End Sub

    Private Sub PictureBox12_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox12.MouseUp
        ' Unlike lblTool0, the lblTool1 caption text is also cleared when the button is released.
        lblTool1.Text = ""
        lblTool1.Visible = False
    End Sub

    Private Sub PictureBox10_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox10.MouseDown
        lblTool1.Left = PictureBox10.Left
        lblTool1.Text = "Delete"
        lblTool1.Visible = True
    End Sub

    Private Sub PictureBox10_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox10.MouseUp
        lblTool1.Text = ""
        lblTool1.Visible = False
    End Sub

    ''' <summary>
    ''' This handler has no Handles clause, so it runs only if it is attached with AddHandler.
    ''' Unlike the other handlers, it does not move lblTool1 under an icon.
    ''' </summary>
    Private Sub PictureBox13_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        lblTool1.Text = "Filter"
        lblTool1.Visible = True
    End Sub

    Private Sub PictureBox13_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        lblTool1.Text = ""
        lblTool1.Visible = False
    End Sub

#End Region

End Class
