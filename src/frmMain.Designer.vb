Option Strict Off
Option Explicit On
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents fraTables As Multcom.SmartPanel
    Friend WithEvents panel01 As Multcom.SmartPanel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents InputPanel As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents dlgOpenDB As System.Windows.Forms.OpenFileDialog
    Friend WithEvents DlgSaveDB As System.Windows.Forms.SaveFileDialog
    Friend WithEvents lstTables As System.Windows.Forms.ListView
    Friend WithEvents ilTableIcons As System.Windows.Forms.ImageList
    Friend WithEvents LargeImgLst As System.Windows.Forms.ImageList
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents FraEdit As Multcom.SmartPanel
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox12 As System.Windows.Forms.PictureBox
    Friend WithEvents SmartPanel6 As Multcom.SmartPanel
    Friend WithEvents SmartPanel2 As Multcom.SmartPanel
    Friend WithEvents DataGrid As System.Windows.Forms.DataGrid
    Friend WithEvents DV As Resco.Controls.DetailView
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox18 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox19 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox20 As System.Windows.Forms.PictureBox
    Friend WithEvents SmartPanel1 As Multcom.SmartPanel
    Friend WithEvents PictureBox15 As System.Windows.Forms.PictureBox
    Friend WithEvents SmartPanel4 As Multcom.SmartPanel
    Friend WithEvents SmartPanel5 As Multcom.SmartPanel
    Friend WithEvents lstProperties As System.Windows.Forms.ListView
    Friend WithEvents clmFieldName As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmType As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmSize As System.Windows.Forms.ColumnHeader

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim itmFrmName As Resco.Controls.ItemTextBox = New Resco.Controls.ItemTextBox()
        Dim itmTableName As Resco.Controls.ItemTextBox = New Resco.Controls.ItemTextBox()
        Dim itmLabelW As Resco.Controls.ItemNumeric = New Resco.Controls.ItemNumeric()
        Dim itmLabelSep As Resco.Controls.ItemNumeric = New Resco.Controls.ItemNumeric()
        Dim itmFrmForeColor As Resco.Controls.Item = New Resco.Controls.Item()
        Dim itmFrmBackColor As Resco.Controls.Item = New Resco.Controls.Item()
        Dim itmComments As Resco.Controls.ItemTextBox = New Resco.Controls.ItemTextBox()
        Dim itmFields As Resco.Controls.ItemComboBox = New Resco.Controls.ItemComboBox()
        Dim itmControls As Resco.Controls.ItemComboBox = New Resco.Controls.ItemComboBox()
        Dim itmLabel As Resco.Controls.ItemTextBox = New Resco.Controls.ItemTextBox()
        Dim itmText As Resco.Controls.ItemTextBox = New Resco.Controls.ItemTextBox()
        Dim itmLblForeColor As Resco.Controls.Item = New Resco.Controls.Item()
        Dim itmLblBackColor As Resco.Controls.Item = New Resco.Controls.Item()
        Dim itmTxtForeColor As Resco.Controls.Item = New Resco.Controls.Item()
        Dim itmTxtBackColor As Resco.Controls.Item = New Resco.Controls.Item()
        Dim itmHeight As Resco.Controls.ItemNumeric = New Resco.Controls.ItemNumeric()
        Dim itmMultiLine As Resco.Controls.ItemCheckBox = New Resco.Controls.ItemCheckBox()
        Dim itmStrData As Resco.Controls.ItemTextBox = New Resco.Controls.ItemTextBox()
        Dim itmSQL As Resco.Controls.ItemTextBox = New Resco.Controls.ItemTextBox()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.MenuItem8 = New System.Windows.Forms.MenuItem()
        Me.MenuItem9 = New System.Windows.Forms.MenuItem()
        Me.mnuCloseDatabase = New System.Windows.Forms.MenuItem()
        Me.MenuItem7 = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.MenuItem16 = New System.Windows.Forms.MenuItem()
        Me.mnuAbout = New System.Windows.Forms.MenuItem()
        Me.MenuItem17 = New System.Windows.Forms.MenuItem()
        Me.MenuItem6 = New System.Windows.Forms.MenuItem()
        Me.ContextMenuView = New System.Windows.Forms.ContextMenu()
        Me.mnuView = New System.Windows.Forms.MenuItem()
        Me.mnuViewList = New System.Windows.Forms.MenuItem()
        Me.mnuViewSmall = New System.Windows.Forms.MenuItem()
        Me.mnuViewLarge = New System.Windows.Forms.MenuItem()
        Me.MenuItem23 = New System.Windows.Forms.MenuItem()
        Me.ContextMenuSplit = New System.Windows.Forms.ContextMenu()
        Me.mnuGridView = New System.Windows.Forms.MenuItem()
        Me.mnuSplitView = New System.Windows.Forms.MenuItem()
        Me.mnuDetailView = New System.Windows.Forms.MenuItem()
        Me.mnuCounter = New System.Windows.Forms.MenuItem()
        Me.ContextMenuAlter = New System.Windows.Forms.ContextMenu()
        Me.mnuRenameTable = New System.Windows.Forms.MenuItem()
        Me.MenuItem19 = New System.Windows.Forms.MenuItem()
        Me.mnuRenameField = New System.Windows.Forms.MenuItem()
        Me.mnuAddField = New System.Windows.Forms.MenuItem()
        Me.MenuItem21 = New System.Windows.Forms.MenuItem()
        Me.mnuDropField = New System.Windows.Forms.MenuItem()
        Me.InputPanel = New Microsoft.WindowsCE.Forms.InputPanel(Me.components)
        Me.ColorDialog = New InTheHand.Windows.Forms.ColorDialog()
        Me.dlgOpenDB = New System.Windows.Forms.OpenFileDialog()
        Me.DlgSaveDB = New System.Windows.Forms.SaveFileDialog()
        Me.ilTableIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.LargeImgLst = New System.Windows.Forms.ImageList(Me.components)
        Me.SmartPanel1 = New Multcom.SmartPanel()
        Me.PictureBox15 = New System.Windows.Forms.PictureBox()
        Me.fraTables = New Multcom.SmartPanel()
        Me.lblTool0 = New rrice.controls.mobile.AdvLabel()
        Me.panel01 = New Multcom.SmartPanel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox16 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lstTables = New System.Windows.Forms.ListView()
        Me.FraEdit = New Multcom.SmartPanel()
        Me.lblTool1 = New rrice.controls.mobile.AdvLabel()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.PictureBox12 = New System.Windows.Forms.PictureBox()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.picEdit = New System.Windows.Forms.PictureBox()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.picCancelEdit = New System.Windows.Forms.PictureBox()
        Me.PictureBox13 = New System.Windows.Forms.PictureBox()
        Me.PictureBox14 = New System.Windows.Forms.PictureBox()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.PictureBox19 = New System.Windows.Forms.PictureBox()
        Me.PictureBox20 = New System.Windows.Forms.PictureBox()
        Me.PictureBox18 = New System.Windows.Forms.PictureBox()
        Me.Led = New LEDControl.LEDDisplay()
        Me.SmartPanel2 = New Multcom.SmartPanel()
        Me.DV = New Resco.Controls.DetailView()
        Me.SmartPanel6 = New Multcom.SmartPanel()
        Me.DataGrid = New System.Windows.Forms.DataGrid()
        Me.fraNewTable = New Multcom.SmartPanel()
        Me.SmartPanel4 = New Multcom.SmartPanel()
        Me.PictureBox23 = New System.Windows.Forms.PictureBox()
        Me.PictureBox24 = New System.Windows.Forms.PictureBox()
        Me.PictureBox17 = New System.Windows.Forms.PictureBox()
        Me.PictureBox21 = New System.Windows.Forms.PictureBox()
        Me.PictureBox22 = New System.Windows.Forms.PictureBox()
        Me.PictureBox25 = New System.Windows.Forms.PictureBox()
        Me.SmartPanel5 = New Multcom.SmartPanel()
        Me.AdvLabel1 = New rrice.controls.mobile.AdvLabel()
        Me.txtTableName = New System.Windows.Forms.TextBox()
        Me.AdvLabel2 = New rrice.controls.mobile.AdvLabel()
        Me.txtFieldName = New System.Windows.Forms.TextBox()
        Me.AdvLabel3 = New rrice.controls.mobile.AdvLabel()
        Me.cboDataType = New System.Windows.Forms.ComboBox()
        Me.AdvLabel4 = New rrice.controls.mobile.AdvLabel()
        Me.txtFieldLength = New System.Windows.Forms.TextBox()
        Me.chkIndexed = New rrice.controls.mobile.AdvCheckBox()
        Me.cboIndexed = New System.Windows.Forms.ComboBox()
        Me.btnAddField = New rrice.controls.mobile.AdvButton()
        Me.lstProperties = New System.Windows.Forms.ListView()
        Me.clmFieldName = New System.Windows.Forms.ColumnHeader()
        Me.clmType = New System.Windows.Forms.ColumnHeader()
        Me.clmSize = New System.Windows.Forms.ColumnHeader()
        Me.clmIndex = New System.Windows.Forms.ColumnHeader()
        Me.FraFormSettings = New Multcom.SmartPanel()
        Me.SmartPanel7 = New Multcom.SmartPanel()
        Me.PictureBox31 = New System.Windows.Forms.PictureBox()
        Me.PictureBox30 = New System.Windows.Forms.PictureBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.DVForm = New Resco.Controls.DetailView()
        Me.FraalterTable = New Multcom.SmartPanel()
        Me.SmartPanel3 = New Multcom.SmartPanel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.FraRenameTable = New Multcom.SmartPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtOldTableName = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtNewTableName = New System.Windows.Forms.TextBox()
        Me.btnRenameTable = New System.Windows.Forms.Button()
        Me.FraRenameField = New Multcom.SmartPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtOldFieldName = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtNewFieldName = New System.Windows.Forms.TextBox()
        Me.btnRenameField = New System.Windows.Forms.Button()
        Me.FraAddField = New Multcom.SmartPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtFieldAddName = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboAlterData = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtAlterLenght = New System.Windows.Forms.TextBox()
        Me.btnAddAlterField = New System.Windows.Forms.Button()
        Me.FraDeleteField = New Multcom.SmartPanel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtDeleteField = New System.Windows.Forms.TextBox()
        Me.btnDeleteField = New System.Windows.Forms.Button()
        Me.FraQuery = New Multcom.SmartPanel()
        Me.AdvLabel5 = New rrice.controls.mobile.AdvLabel()
        Me.lblTableName = New rrice.controls.mobile.AdvLabel()
        Me.AdvLabel6 = New rrice.controls.mobile.AdvLabel()
        Me.cboFields = New System.Windows.Forms.ComboBox()
        Me.AdvLabel7 = New rrice.controls.mobile.AdvLabel()
        Me.cboOperator = New System.Windows.Forms.ComboBox()
        Me.AdvLabel8 = New rrice.controls.mobile.AdvLabel()
        Me.txtText = New System.Windows.Forms.TextBox()
        Me.btnQuery = New rrice.controls.mobile.AdvButton()
        Me.btnShowAll = New rrice.controls.mobile.AdvButton()
        Me.btnCancelQuery = New rrice.controls.mobile.AdvButton()
        Me.FraAbout = New Multcom.SmartPanel()
        Me.SmartPanel8 = New Multcom.SmartPanel()
        Me.AdvLabel9 = New rrice.controls.mobile.AdvLabel()
        Me.AdvLabel10 = New rrice.controls.mobile.AdvLabel()
        Me.AdvLabel11 = New rrice.controls.mobile.AdvLabel()
        Me.lblCustomerName = New System.Windows.Forms.Label()
        Me.AdvLabel13 = New rrice.controls.mobile.AdvLabel()
        Me.btnRegister = New rrice.controls.mobile.AdvButton()
        Me.btnCloseAbout = New rrice.controls.mobile.AdvButton()
        Me.FraMessage = New Multcom.SmartPanel()
        Me.lblMessage = New rrice.controls.mobile.AdvLabel()
        Me.chkMessage = New rrice.controls.mobile.AdvCheckBox()
        Me.PictureBox28 = New System.Windows.Forms.PictureBox()
        Me.SmartPanel1.SuspendLayout()
        Me.fraTables.SuspendLayout()
        Me.panel01.SuspendLayout()
        Me.FraEdit.SuspendLayout()
        Me.SmartPanel2.SuspendLayout()
        Me.SmartPanel6.SuspendLayout()
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraNewTable.SuspendLayout()
        Me.SmartPanel4.SuspendLayout()
        Me.SmartPanel5.SuspendLayout()
        Me.FraFormSettings.SuspendLayout()
        Me.SmartPanel7.SuspendLayout()
        Me.FraalterTable.SuspendLayout()
        Me.SmartPanel3.SuspendLayout()
        Me.FraRenameTable.SuspendLayout()
        Me.FraRenameField.SuspendLayout()
        Me.FraAddField.SuspendLayout()
        Me.FraDeleteField.SuspendLayout()
        Me.FraQuery.SuspendLayout()
        Me.FraAbout.SuspendLayout()
        Me.SmartPanel8.SuspendLayout()
        Me.FraMessage.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem2, Me.MenuItem7, Me.MenuItem5, Me.MenuItem16, Me.mnuAbout, Me.MenuItem17, Me.MenuItem6})
        Me.MenuItem1.Text = "File"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 0
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem8, Me.MenuItem9, Me.mnuCloseDatabase})
        Me.MenuItem2.Text = "Database"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 0
        Me.MenuItem8.Text = "New"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 1
        Me.MenuItem9.Text = "Open"
        '
        'mnuCloseDatabase
        '
        Me.mnuCloseDatabase.Enabled = False
        Me.mnuCloseDatabase.Index = 2
        Me.mnuCloseDatabase.Text = "Close"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 1
        Me.MenuItem7.Text = "-"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 2
        Me.MenuItem5.Text = "Help"
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 3
        Me.MenuItem16.Text = "-"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 4
        Me.mnuAbout.Text = "About"
        '
        'MenuItem17
        '
        Me.MenuItem17.Index = 5
        Me.MenuItem17.Text = "-"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 6
        Me.MenuItem6.Text = "Exit"
        '
        'ContextMenuView
        '
        Me.ContextMenuView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuView, Me.MenuItem23})
        '
        'mnuView
        '
        Me.mnuView.Index = 0
        Me.mnuView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuViewList, Me.mnuViewSmall, Me.mnuViewLarge})
        Me.mnuView.Text = "View"
        '
        'mnuViewList
        '
        Me.mnuViewList.Index = 0
        Me.mnuViewList.Text = "List"
        '
        'mnuViewSmall
        '
        Me.mnuViewSmall.Index = 1
        Me.mnuViewSmall.Text = "Small Icons"
        '
        'mnuViewLarge
        '
        Me.mnuViewLarge.Checked = True
        Me.mnuViewLarge.Index = 2
        Me.mnuViewLarge.Text = "Large Icons"
        '
        'MenuItem23
        '
        Me.MenuItem23.Index = 1
        Me.MenuItem23.Text = "System Tables"
        '
        'ContextMenuSplit
        '
        Me.ContextMenuSplit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuGridView, Me.mnuSplitView, Me.mnuDetailView, Me.mnuCounter})
        '
        'mnuGridView
        '
        Me.mnuGridView.Index = 0
        Me.mnuGridView.Text = "Grid View"
        '
        'mnuSplitView
        '
        Me.mnuSplitView.Checked = True
        Me.mnuSplitView.Index = 1
        Me.mnuSplitView.Text = "Split View"
        '
        'mnuDetailView
        '
        Me.mnuDetailView.Index = 2
        Me.mnuDetailView.Text = "Form View"
        '
        'mnuCounter
        '
        Me.mnuCounter.Checked = True
        Me.mnuCounter.Index = 3
        Me.mnuCounter.Text = "Counter"
        '
        'ContextMenuAlter
        '
        Me.ContextMenuAlter.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRenameTable, Me.MenuItem19, Me.mnuRenameField, Me.mnuAddField, Me.MenuItem21, Me.mnuDropField})
        '
        'mnuRenameTable
        '
        Me.mnuRenameTable.Index = 0
        Me.mnuRenameTable.Text = "Rename Table"
        '
        'MenuItem19
        '
        Me.MenuItem19.Index = 1
        Me.MenuItem19.Text = "-"
        '
        'mnuRenameField
        '
        Me.mnuRenameField.Index = 2
        Me.mnuRenameField.Text = "Rename Field"
        '
        'mnuAddField
        '
        Me.mnuAddField.Index = 3
        Me.mnuAddField.Text = "Add Field"
        '
        'MenuItem21
        '
        Me.MenuItem21.Index = 4
        Me.MenuItem21.Text = "-"
        '
        'mnuDropField
        '
        Me.mnuDropField.Index = 5
        Me.mnuDropField.Text = "Drop Field"
        '
        'ilTableIcons
        '
        Me.ilTableIcons.ImageSize = New System.Drawing.Size(16, 16)
        Me.ilTableIcons.Images.Add(New System.Drawing.Bitmap(16, 16))
        Me.ilTableIcons.Images.Add(New System.Drawing.Bitmap(16, 16))
        '
        'LargeImgLst
        '
        Me.LargeImgLst.ImageSize = New System.Drawing.Size(32, 32)
        Me.LargeImgLst.Images.Add(New System.Drawing.Bitmap(32, 32))
        Me.LargeImgLst.Images.Add(New System.Drawing.Bitmap(32, 32))
        '
        'SmartPanel1
        '
        Me.SmartPanel1.Controls.Add(Me.PictureBox15)
        Me.SmartPanel1.Location = New System.Drawing.Point(1, 1)
        Me.SmartPanel1.Name = "SmartPanel1"
        Me.SmartPanel1.Size = New System.Drawing.Size(238, 266)
        '
        'PictureBox15
        '
        Me.PictureBox15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox15.Location = New System.Drawing.Point(19, 48)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(200, 120)
        Me.PictureBox15.TabStop = False
        '
        'fraTables
        '
        Me.fraTables.Controls.Add(Me.lblTool0)
        Me.fraTables.Controls.Add(Me.panel01)
        Me.fraTables.Controls.Add(Me.lstTables)
        Me.fraTables.Location = New System.Drawing.Point(1, 1)
        Me.fraTables.Name = "fraTables"
        Me.fraTables.Size = New System.Drawing.Size(238, 266)
        Me.fraTables.Visible = False
        '
        'lblTool0
        '
        Me.lblTool0.BackColor = System.Drawing.SystemColors.Info
        Me.lblTool0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTool0.Location = New System.Drawing.Point(4, 30)
        Me.lblTool0.Name = "lblTool0"
        Me.lblTool0.Size = New System.Drawing.Size(80, 16)
        Me.lblTool0.Visible = False
        '
        'panel01
        '
        Me.panel01.Controls.Add(Me.PictureBox2)
        Me.panel01.Controls.Add(Me.PictureBox5)
        Me.panel01.Controls.Add(Me.PictureBox4)
        Me.panel01.Controls.Add(Me.PictureBox16)
        Me.panel01.Controls.Add(Me.PictureBox6)
        Me.panel01.Controls.Add(Me.PictureBox7)
        Me.panel01.Controls.Add(Me.PictureBox3)
        Me.panel01.Controls.Add(Me.Button1)
        Me.panel01.Location = New System.Drawing.Point(0, 0)
        Me.panel01.Name = "panel01"
        Me.panel01.Size = New System.Drawing.Size(238, 30)
        '
        'PictureBox2
        '
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Location = New System.Drawing.Point(4, 4)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(22, 22)
        Me.PictureBox2.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox5.Location = New System.Drawing.Point(29, 4)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(22, 22)
        Me.PictureBox5.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox4.Location = New System.Drawing.Point(54, 4)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(22, 22)
        Me.PictureBox4.TabStop = False
        '
        'PictureBox16
        '
        Me.PictureBox16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox16.Location = New System.Drawing.Point(79, 4)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Size = New System.Drawing.Size(22, 22)
        Me.PictureBox16.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox6.ContextMenu = Me.ContextMenuAlter
        Me.PictureBox6.Location = New System.Drawing.Point(104, 4)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(22, 22)
        Me.PictureBox6.TabStop = False
        '
        'PictureBox7
        '
        Me.PictureBox7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox7.ContextMenu = Me.ContextMenuView
        Me.PictureBox7.Location = New System.Drawing.Point(129, 4)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(22, 22)
        Me.PictureBox7.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox3.Location = New System.Drawing.Point(154, 4)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(22, 22)
        Me.PictureBox3.TabStop = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(180, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(54, 22)
        Me.Button1.Text = "Button1"
        Me.Button1.Visible = False
        '
        'lstTables
        '
        Me.lstTables.LargeImageList = Me.LargeImgLst
        Me.lstTables.Location = New System.Drawing.Point(0, 32)
        Me.lstTables.MultiSelect = False
        Me.lstTables.Name = "lstTables"
        Me.lstTables.Size = New System.Drawing.Size(238, 234)
        Me.lstTables.SmallImageList = Me.ilTableIcons
        Me.lstTables.TabIndex = 0
        Me.lstTables.View = System.Windows.Forms.View.LargeIcon
        '
        'FraEdit
        '
        Me.FraEdit.Controls.Add(Me.lblTool1)
        Me.FraEdit.Controls.Add(Me.PictureBox8)
        Me.FraEdit.Controls.Add(Me.PictureBox12)
        Me.FraEdit.Controls.Add(Me.PictureBox10)
        Me.FraEdit.Controls.Add(Me.picEdit)
        Me.FraEdit.Controls.Add(Me.PictureBox11)
        Me.FraEdit.Controls.Add(Me.picCancelEdit)
        Me.FraEdit.Controls.Add(Me.PictureBox13)
        Me.FraEdit.Controls.Add(Me.PictureBox14)
        Me.FraEdit.Controls.Add(Me.PictureBox9)
        Me.FraEdit.Controls.Add(Me.PictureBox19)
        Me.FraEdit.Controls.Add(Me.PictureBox20)
        Me.FraEdit.Controls.Add(Me.PictureBox18)
        Me.FraEdit.Controls.Add(Me.Led)
        Me.FraEdit.Controls.Add(Me.SmartPanel2)
        Me.FraEdit.Controls.Add(Me.SmartPanel6)
        Me.FraEdit.Location = New System.Drawing.Point(1, 1)
        Me.FraEdit.Name = "FraEdit"
        Me.FraEdit.Size = New System.Drawing.Size(238, 266)
        Me.FraEdit.Visible = False
        '
        'lblTool1
        '
        Me.lblTool1.BackColor = System.Drawing.SystemColors.Info
        Me.lblTool1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTool1.Location = New System.Drawing.Point(4, 26)
        Me.lblTool1.Name = "lblTool1"
        Me.lblTool1.Size = New System.Drawing.Size(60, 16)
        Me.lblTool1.Visible = False
        '
        'PictureBox8
        '
        Me.PictureBox8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox8.Location = New System.Drawing.Point(4, 4)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox8.TabStop = False
        '
        'PictureBox12
        '
        Me.PictureBox12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox12.Location = New System.Drawing.Point(35, 4)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox12.TabStop = False
        '
        'PictureBox10
        '
        Me.PictureBox10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox10.Location = New System.Drawing.Point(60, 4)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox10.TabStop = False
        '
        'picEdit
        '
        Me.picEdit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picEdit.Location = New System.Drawing.Point(85, 4)
        Me.picEdit.Name = "picEdit"
        Me.picEdit.Size = New System.Drawing.Size(20, 20)
        Me.picEdit.TabStop = False
        '
        'PictureBox11
        '
        Me.PictureBox11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox11.Location = New System.Drawing.Point(60, 4)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox11.TabStop = False
        Me.PictureBox11.Visible = False
        '
        'picCancelEdit
        '
        Me.picCancelEdit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picCancelEdit.Location = New System.Drawing.Point(85, 4)
        Me.picCancelEdit.Name = "picCancelEdit"
        Me.picCancelEdit.Size = New System.Drawing.Size(20, 20)
        Me.picCancelEdit.TabStop = False
        Me.picCancelEdit.Visible = False
        '
        'PictureBox13
        '
        Me.PictureBox13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox13.Location = New System.Drawing.Point(108, 4)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox13.TabStop = False
        '
        'PictureBox14
        '
        Me.PictureBox14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox14.ContextMenu = Me.ContextMenuSplit
        Me.PictureBox14.Location = New System.Drawing.Point(129, 4)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox14.TabStop = False
        '
        'PictureBox9
        '
        Me.PictureBox9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox9.Location = New System.Drawing.Point(151, 4)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(14, 20)
        Me.PictureBox9.TabStop = False
        '
        'PictureBox19
        '
        Me.PictureBox19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox19.Location = New System.Drawing.Point(166, 4)
        Me.PictureBox19.Name = "PictureBox19"
        Me.PictureBox19.Size = New System.Drawing.Size(14, 20)
        Me.PictureBox19.TabStop = False
        '
        'PictureBox20
        '
        Me.PictureBox20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox20.Location = New System.Drawing.Point(181, 4)
        Me.PictureBox20.Name = "PictureBox20"
        Me.PictureBox20.Size = New System.Drawing.Size(14, 20)
        Me.PictureBox20.TabStop = False
        '
        'PictureBox18
        '
        Me.PictureBox18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox18.Location = New System.Drawing.Point(196, 4)
        Me.PictureBox18.Name = "PictureBox18"
        Me.PictureBox18.Size = New System.Drawing.Size(14, 20)
        Me.PictureBox18.TabStop = False
        '
        'Led
        '
        Me.Led.Font = New System.Drawing.Font(System.Drawing.FontFamily.GenericMonospace, 8.0!, System.Drawing.FontStyle.Bold)
        Me.Led.Location = New System.Drawing.Point(212, 4)
        Me.Led.Name = "Led"
        Me.Led.Size = New System.Drawing.Size(24, 20)
        Me.Led.Text = "0"
        '
        'SmartPanel2
        '
        Me.SmartPanel2.Controls.Add(Me.DV)
        Me.SmartPanel2.Location = New System.Drawing.Point(4, 32)
        Me.SmartPanel2.Name = "SmartPanel2"
        Me.SmartPanel2.Size = New System.Drawing.Size(232, 120)
        '
        'DV
        '
        Me.DV.BackColor = System.Drawing.Color.White
        Me.DV.Location = New System.Drawing.Point(4, 10)
        Me.DV.Name = "DV"
        Me.DV.Size = New System.Drawing.Size(224, 100)
        '
        'SmartPanel6
        '
        Me.SmartPanel6.Controls.Add(Me.DataGrid)
        Me.SmartPanel6.Location = New System.Drawing.Point(5, 152)
        Me.SmartPanel6.Name = "SmartPanel6"
        Me.SmartPanel6.Size = New System.Drawing.Size(233, 114)
        '
        'DataGrid
        '
        Me.DataGrid.CaptionVisible = False
        Me.DataGrid.DataMember = ""
        Me.DataGrid.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid.Location = New System.Drawing.Point(2, 10)
        Me.DataGrid.Name = "DataGrid"
        Me.DataGrid.Size = New System.Drawing.Size(228, 90)
        '
        'fraNewTable
        '
        Me.fraNewTable.Controls.Add(Me.SmartPanel4)
        Me.fraNewTable.Controls.Add(Me.SmartPanel5)
        Me.fraNewTable.Location = New System.Drawing.Point(1, 1)
        Me.fraNewTable.Name = "fraNewTable"
        Me.fraNewTable.Size = New System.Drawing.Size(238, 266)
        Me.fraNewTable.Visible = False
        '
        'SmartPanel4
        '
        Me.SmartPanel4.Controls.Add(Me.PictureBox23)
        Me.SmartPanel4.Controls.Add(Me.PictureBox24)
        Me.SmartPanel4.Controls.Add(Me.PictureBox17)
        Me.SmartPanel4.Controls.Add(Me.PictureBox21)
        Me.SmartPanel4.Controls.Add(Me.PictureBox22)
        Me.SmartPanel4.Controls.Add(Me.PictureBox25)
        Me.SmartPanel4.Location = New System.Drawing.Point(0, 0)
        Me.SmartPanel4.Name = "SmartPanel4"
        Me.SmartPanel4.Size = New System.Drawing.Size(238, 30)
        '
        'PictureBox23
        '
        Me.PictureBox23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox23.Location = New System.Drawing.Point(4, 4)
        Me.PictureBox23.Name = "PictureBox23"
        Me.PictureBox23.Size = New System.Drawing.Size(22, 22)
        Me.PictureBox23.TabStop = False
        '
        'PictureBox24
        '
        Me.PictureBox24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox24.Location = New System.Drawing.Point(29, 4)
        Me.PictureBox24.Name = "PictureBox24"
        Me.PictureBox24.Size = New System.Drawing.Size(22, 22)
        Me.PictureBox24.TabStop = False
        '
        'PictureBox17
        '
        Me.PictureBox17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox17.Location = New System.Drawing.Point(54, 4)
        Me.PictureBox17.Name = "PictureBox17"
        Me.PictureBox17.Size = New System.Drawing.Size(22, 22)
        Me.PictureBox17.TabStop = False
        '
        'PictureBox21
        '
        Me.PictureBox21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox21.Location = New System.Drawing.Point(79, 4)
        Me.PictureBox21.Name = "PictureBox21"
        Me.PictureBox21.Size = New System.Drawing.Size(22, 22)
        Me.PictureBox21.TabStop = False
        '
        'PictureBox22
        '
        Me.PictureBox22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox22.Location = New System.Drawing.Point(104, 4)
        Me.PictureBox22.Name = "PictureBox22"
        Me.PictureBox22.Size = New System.Drawing.Size(22, 22)
        Me.PictureBox22.TabStop = False
        '
        'PictureBox25
        '
        Me.PictureBox25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox25.Location = New System.Drawing.Point(129, 4)
        Me.PictureBox25.Name = "PictureBox25"
        Me.PictureBox25.Size = New System.Drawing.Size(22, 22)
        Me.PictureBox25.TabStop = False
        '
        'SmartPanel5
        '
        Me.SmartPanel5.Controls.Add(Me.AdvLabel1)
        Me.SmartPanel5.Controls.Add(Me.txtTableName)
        Me.SmartPanel5.Controls.Add(Me.AdvLabel2)
        Me.SmartPanel5.Controls.Add(Me.txtFieldName)
        Me.SmartPanel5.Controls.Add(Me.AdvLabel3)
        Me.SmartPanel5.Controls.Add(Me.cboDataType)
        Me.SmartPanel5.Controls.Add(Me.AdvLabel4)
        Me.SmartPanel5.Controls.Add(Me.txtFieldLength)
        Me.SmartPanel5.Controls.Add(Me.chkIndexed)
        Me.SmartPanel5.Controls.Add(Me.cboIndexed)
        Me.SmartPanel5.Controls.Add(Me.btnAddField)
        Me.SmartPanel5.Controls.Add(Me.lstProperties)
        Me.SmartPanel5.Location = New System.Drawing.Point(0, 30)
        Me.SmartPanel5.Name = "SmartPanel5"
        Me.SmartPanel5.Size = New System.Drawing.Size(238, 236)
        '
        'AdvLabel1
        '
        Me.AdvLabel1.Location = New System.Drawing.Point(4, 6)
        Me.AdvLabel1.Name = "AdvLabel1"
        Me.AdvLabel1.Size = New System.Drawing.Size(70, 16)
        Me.AdvLabel1.Text = "Table:"
        '
        'txtTableName
        '
        Me.txtTableName.Enabled = False
        Me.txtTableName.Location = New System.Drawing.Point(78, 4)
        Me.txtTableName.Name = "txtTableName"
        Me.txtTableName.Size = New System.Drawing.Size(156, 21)
        Me.txtTableName.TabIndex = 0
        '
        'AdvLabel2
        '
        Me.AdvLabel2.Location = New System.Drawing.Point(4, 30)
        Me.AdvLabel2.Name = "AdvLabel2"
        Me.AdvLabel2.Size = New System.Drawing.Size(70, 16)
        Me.AdvLabel2.Text = "Field:"
        '
        'txtFieldName
        '
        Me.txtFieldName.Enabled = False
        Me.txtFieldName.Location = New System.Drawing.Point(78, 28)
        Me.txtFieldName.Name = "txtFieldName"
        Me.txtFieldName.Size = New System.Drawing.Size(156, 21)
        Me.txtFieldName.TabIndex = 1
        '
        'AdvLabel3
        '
        Me.AdvLabel3.Location = New System.Drawing.Point(4, 54)
        Me.AdvLabel3.Name = "AdvLabel3"
        Me.AdvLabel3.Size = New System.Drawing.Size(70, 16)
        Me.AdvLabel3.Text = "Type:"
        '
        'cboDataType
        '
        Me.cboDataType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDataType.Enabled = False
        Me.cboDataType.Items.AddRange(New Object() {"Text", "Memo", "Integer", "Small Integer", "Double", "Date/Time", "Yes/No", "OLE Object"})
        Me.cboDataType.Location = New System.Drawing.Point(78, 52)
        Me.cboDataType.Name = "cboDataType"
        Me.cboDataType.Size = New System.Drawing.Size(156, 21)
        Me.cboDataType.TabIndex = 2
        '
        'AdvLabel4
        '
        Me.AdvLabel4.Location = New System.Drawing.Point(4, 78)
        Me.AdvLabel4.Name = "AdvLabel4"
        Me.AdvLabel4.Size = New System.Drawing.Size(70, 16)
        Me.AdvLabel4.Text = "Length:"
        '
        'txtFieldLength
        '
        Me.txtFieldLength.BackColor = System.Drawing.Color.Gainsboro
        Me.txtFieldLength.Enabled = False
        Me.txtFieldLength.Location = New System.Drawing.Point(78, 76)
        Me.txtFieldLength.Name = "txtFieldLength"
        Me.txtFieldLength.Size = New System.Drawing.Size(40, 21)
        Me.txtFieldLength.TabIndex = 3
        '
        'chkIndexed
        '
        Me.chkIndexed.Location = New System.Drawing.Point(122, 76)
        Me.chkIndexed.Name = "chkIndexed"
        Me.chkIndexed.Size = New System.Drawing.Size(58, 21)
        Me.chkIndexed.TabIndex = 4
        Me.chkIndexed.Text = "Index"
        '
        'cboIndexed
        '
        Me.cboIndexed.BackColor = System.Drawing.Color.Gainsboro
        Me.cboIndexed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIndexed.Enabled = False
        Me.cboIndexed.Items.AddRange(New Object() {"ASC", "DESC"})
        Me.cboIndexed.Location = New System.Drawing.Point(182, 76)
        Me.cboIndexed.Name = "cboIndexed"
        Me.cboIndexed.Size = New System.Drawing.Size(52, 21)
        Me.cboIndexed.TabIndex = 5
        '
        'btnAddField
        '
        Me.btnAddField.Location = New System.Drawing.Point(4, 102)
        Me.btnAddField.Name = "btnAddField"
        Me.btnAddField.Size = New System.Drawing.Size(230, 22)
        Me.btnAddField.TabIndex = 6
        Me.btnAddField.Text = "Add Field"
        '
        'lstProperties
        '
        Me.lstProperties.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmFieldName, Me.clmType, Me.clmSize, Me.clmIndex})
        Me.lstProperties.FullRowSelect = True
        Me.lstProperties.Location = New System.Drawing.Point(4, 128)
        Me.lstProperties.MultiSelect = False
        Me.lstProperties.Name = "lstProperties"
        Me.lstProperties.Size = New System.Drawing.Size(230, 104)
        Me.lstProperties.TabIndex = 7
        Me.lstProperties.View = System.Windows.Forms.View.Details
        '
        'clmFieldName
        '
        Me.clmFieldName.Text = "Field"
        Me.clmFieldName.Width = 70
        '
        'clmType
        '
        Me.clmType.Text = "Type"
        Me.clmType.Width = 60
        '
        'clmSize
        '
        Me.clmSize.Text = "Size"
        Me.clmSize.Width = 40
        '
        'clmIndex
        '
        Me.clmIndex.Text = "Index"
        Me.clmIndex.Width = 50
        '
        'FraFormSettings
        '
        Me.FraFormSettings.Controls.Add(Me.SmartPanel7)
        Me.FraFormSettings.Controls.Add(Me.DVForm)
        Me.FraFormSettings.Location = New System.Drawing.Point(1, 1)
        Me.FraFormSettings.Name = "FraFormSettings"
        Me.FraFormSettings.Size = New System.Drawing.Size(238, 266)
        Me.FraFormSettings.Visible = False
        '
        'SmartPanel7
        '
        Me.SmartPanel7.Controls.Add(Me.PictureBox31)
        Me.SmartPanel7.Controls.Add(Me.PictureBox30)
        Me.SmartPanel7.Controls.Add(Me.Button2)
        Me.SmartPanel7.Location = New System.Drawing.Point(0, 0)
        Me.SmartPanel7.Name = "SmartPanel7"
        Me.SmartPanel7.Size = New System.Drawing.Size(238, 30)
        '
        'PictureBox31
        '
        Me.PictureBox31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox31.Location = New System.Drawing.Point(4, 4)
        Me.PictureBox31.Name = "PictureBox31"
        Me.PictureBox31.Size = New System.Drawing.Size(22, 22)
        Me.PictureBox31.TabStop = False
        '
        'PictureBox30
        '
        Me.PictureBox30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox30.Location = New System.Drawing.Point(29, 4)
        Me.PictureBox30.Name = "PictureBox30"
        Me.PictureBox30.Size = New System.Drawing.Size(22, 22)
        Me.PictureBox30.TabStop = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(180, 4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(54, 22)
        Me.Button2.Text = "Button2"
        Me.Button2.Visible = False
        '
        'itmFrmName
        '
        itmFrmName.Label = "Form Name"
        itmFrmName.Name = "txtFrmName"
        '
        'itmTableName
        '
        itmTableName.Label = "Table Name"
        itmTableName.Name = "txtTableName"
        '
        'itmLabelW
        '
        itmLabelW.Label = "Label Width"
        itmLabelW.Name = "txtLabelW"
        '
        'itmLabelSep
        '
        itmLabelSep.Label = "Separator"
        itmLabelSep.Name = "txtLabelSep"
        '
        'itmFrmForeColor
        '
        itmFrmForeColor.Label = "Fore Color"
        itmFrmForeColor.Name = "frmForeColor"
        '
        'itmFrmBackColor
        '
        itmFrmBackColor.Label = "Back Color"
        itmFrmBackColor.Name = "frmBackColor"
        '
        'itmComments
        '
        itmComments.Height = 48
        itmComments.Label = "Comments"
        itmComments.MultiLine = True
        itmComments.Name = "txtComments"
        itmComments.WordWrap = True
        '
        'itmFields
        '
        itmFields.Label = "Field"
        itmFields.Name = "cboFields"
        '
        'itmControls
        '
        itmControls.Add("TextBox")
        itmControls.Add("ComboBox")
        itmControls.Add("CheckBox")
        itmControls.Add("Date")
        itmControls.Add("Time")
        itmControls.Label = "Control"
        itmControls.Name = "cboControls"
        '
        'itmLabel
        '
        itmLabel.Label = "Label"
        itmLabel.Name = "txtLabel"
        '
        'itmText
        '
        itmText.Label = "Text"
        itmText.Name = "txtText"
        '
        'itmLblForeColor
        '
        itmLblForeColor.Label = "Label Fore"
        itmLblForeColor.Name = "lblForeColor"
        '
        'itmLblBackColor
        '
        itmLblBackColor.Label = "Label Back"
        itmLblBackColor.Name = "lblBackColor"
        '
        'itmTxtForeColor
        '
        itmTxtForeColor.Label = "Text Fore"
        itmTxtForeColor.Name = "txtForeColor"
        '
        'itmTxtBackColor
        '
        itmTxtBackColor.Label = "Text Back"
        itmTxtBackColor.Name = "txtBackColor"
        '
        'itmHeight
        '
        itmHeight.Label = "Height"
        itmHeight.Name = "txtHeight"
        '
        'itmMultiLine
        '
        itmMultiLine.Label = "Multi Line"
        itmMultiLine.Name = "txtMultiLine"
        '
        'itmStrData
        '
        itmStrData.Label = "List Data"
        itmStrData.Name = "txtStrData"
        '
        'itmSQL
        '
        itmSQL.Label = "List SQL"
        itmSQL.Name = "txtSQL"
        '
        'DVForm
        '
        Me.DVForm.Items.Add(itmFrmName)
        Me.DVForm.Items.Add(itmTableName)
        Me.DVForm.Items.Add(itmLabelW)
        Me.DVForm.Items.Add(itmLabelSep)
        Me.DVForm.Items.Add(itmFrmForeColor)
        Me.DVForm.Items.Add(itmFrmBackColor)
        Me.DVForm.Items.Add(itmComments)
        Me.DVForm.Items.Add(itmFields)
        Me.DVForm.Items.Add(itmControls)
        Me.DVForm.Items.Add(itmLabel)
        Me.DVForm.Items.Add(itmText)
        Me.DVForm.Items.Add(itmLblForeColor)
        Me.DVForm.Items.Add(itmLblBackColor)
        Me.DVForm.Items.Add(itmTxtForeColor)
        Me.DVForm.Items.Add(itmTxtBackColor)
        Me.DVForm.Items.Add(itmHeight)
        Me.DVForm.Items.Add(itmMultiLine)
        Me.DVForm.Items.Add(itmStrData)
        Me.DVForm.Items.Add(itmSQL)
        Me.DVForm.LabelWidth = 80
        Me.DVForm.Location = New System.Drawing.Point(2, 32)
        Me.DVForm.Name = "DVForm"
        Me.DVForm.Size = New System.Drawing.Size(234, 208)
        '
        'FraalterTable
        '
        Me.FraalterTable.Controls.Add(Me.SmartPanel3)
        Me.FraalterTable.Controls.Add(Me.ListView1)
        Me.FraalterTable.Controls.Add(Me.FraRenameTable)
        Me.FraalterTable.Controls.Add(Me.FraRenameField)
        Me.FraalterTable.Controls.Add(Me.FraAddField)
        Me.FraalterTable.Controls.Add(Me.FraDeleteField)
        Me.FraalterTable.Location = New System.Drawing.Point(1, 1)
        Me.FraalterTable.Name = "FraalterTable"
        Me.FraalterTable.Size = New System.Drawing.Size(238, 266)
        Me.FraalterTable.Visible = False
        '
        'SmartPanel3
        '
        Me.SmartPanel3.Controls.Add(Me.PictureBox1)
        Me.SmartPanel3.Location = New System.Drawing.Point(0, 0)
        Me.SmartPanel3.Name = "SmartPanel3"
        Me.SmartPanel3.Size = New System.Drawing.Size(238, 30)
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(4, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(22, 22)
        Me.PictureBox1.TabStop = False
        '
        'ListView1
        '
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(2, 32)
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(234, 100)
        Me.ListView1.TabIndex = 0
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Field"
        Me.ColumnHeader1.Width = 100
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Type"
        Me.ColumnHeader2.Width = 70
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Size"
        Me.ColumnHeader3.Width = 50
        '
        'FraRenameTable
        '
        Me.FraRenameTable.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FraRenameTable.Controls.Add(Me.Label1)
        Me.FraRenameTable.Controls.Add(Me.Label5)
        Me.FraRenameTable.Controls.Add(Me.txtOldTableName)
        Me.FraRenameTable.Controls.Add(Me.Label10)
        Me.FraRenameTable.Controls.Add(Me.txtNewTableName)
        Me.FraRenameTable.Controls.Add(Me.btnRenameTable)
        Me.FraRenameTable.Location = New System.Drawing.Point(2, 136)
        Me.FraRenameTable.Name = "FraRenameTable"
        Me.FraRenameTable.Size = New System.Drawing.Size(234, 128)
        Me.FraRenameTable.Visible = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(4, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(224, 16)
        Me.Label1.Text = "Rename Table"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(4, 30)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 16)
        Me.Label5.Text = "Old name:"
        '
        'txtOldTableName
        '
        Me.txtOldTableName.Location = New System.Drawing.Point(78, 28)
        Me.txtOldTableName.Name = "txtOldTableName"
        Me.txtOldTableName.ReadOnly = True
        Me.txtOldTableName.Size = New System.Drawing.Size(150, 21)
        Me.txtOldTableName.TabIndex = 0
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(4, 56)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(70, 16)
        Me.Label10.Text = "New name:"
        '
        'txtNewTableName
        '
        Me.txtNewTableName.Location = New System.Drawing.Point(78, 54)
        Me.txtNewTableName.Name = "txtNewTableName"
        Me.txtNewTableName.Size = New System.Drawing.Size(150, 21)
        Me.txtNewTableName.TabIndex = 1
        '
        'btnRenameTable
        '
        Me.btnRenameTable.Location = New System.Drawing.Point(78, 84)
        Me.btnRenameTable.Name = "btnRenameTable"
        Me.btnRenameTable.Size = New System.Drawing.Size(80, 24)
        Me.btnRenameTable.TabIndex = 2
        Me.btnRenameTable.Text = "Rename"
        '
        'FraRenameField
        '
        Me.FraRenameField.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FraRenameField.Controls.Add(Me.Label2)
        Me.FraRenameField.Controls.Add(Me.Label8)
        Me.FraRenameField.Controls.Add(Me.txtOldFieldName)
        Me.FraRenameField.Controls.Add(Me.Label9)
        Me.FraRenameField.Controls.Add(Me.txtNewFieldName)
        Me.FraRenameField.Controls.Add(Me.btnRenameField)
        Me.FraRenameField.Location = New System.Drawing.Point(2, 136)
        Me.FraRenameField.Name = "FraRenameField"
        Me.FraRenameField.Size = New System.Drawing.Size(234, 128)
        Me.FraRenameField.Visible = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(4, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(224, 16)
        Me.Label2.Text = "Rename Field"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(4, 30)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(70, 16)
        Me.Label8.Text = "Old name:"
        '
        'txtOldFieldName
        '
        Me.txtOldFieldName.Location = New System.Drawing.Point(78, 28)
        Me.txtOldFieldName.Name = "txtOldFieldName"
        Me.txtOldFieldName.ReadOnly = True
        Me.txtOldFieldName.Size = New System.Drawing.Size(150, 21)
        Me.txtOldFieldName.TabIndex = 0
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(4, 56)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(70, 16)
        Me.Label9.Text = "New name:"
        '
        'txtNewFieldName
        '
        Me.txtNewFieldName.Location = New System.Drawing.Point(78, 54)
        Me.txtNewFieldName.Name = "txtNewFieldName"
        Me.txtNewFieldName.Size = New System.Drawing.Size(150, 21)
        Me.txtNewFieldName.TabIndex = 1
        '
        'btnRenameField
        '
        Me.btnRenameField.Location = New System.Drawing.Point(78, 84)
        Me.btnRenameField.Name = "btnRenameField"
        Me.btnRenameField.Size = New System.Drawing.Size(80, 24)
        Me.btnRenameField.TabIndex = 2
        Me.btnRenameField.Text = "Rename"
        '
        'FraAddField
        '
        Me.FraAddField.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FraAddField.Controls.Add(Me.Label3)
        Me.FraAddField.Controls.Add(Me.Label4)
        Me.FraAddField.Controls.Add(Me.txtFieldAddName)
        Me.FraAddField.Controls.Add(Me.Label6)
        Me.FraAddField.Controls.Add(Me.cboAlterData)
        Me.FraAddField.Controls.Add(Me.Label7)
        Me.FraAddField.Controls.Add(Me.txtAlterLenght)
        Me.FraAddField.Controls.Add(Me.btnAddAlterField)
        Me.FraAddField.Location = New System.Drawing.Point(2, 136)
        Me.FraAddField.Name = "FraAddField"
        Me.FraAddField.Size = New System.Drawing.Size(234, 128)
        Me.FraAddField.Visible = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(4, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(224, 16)
        Me.Label3.Text = "Add Field"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(4, 30)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(70, 16)
        Me.Label4.Text = "Name:"
        '
        'txtFieldAddName
        '
        Me.txtFieldAddName.Location = New System.Drawing.Point(78, 28)
        Me.txtFieldAddName.Name = "txtFieldAddName"
        Me.txtFieldAddName.Size = New System.Drawing.Size(150, 21)
        Me.txtFieldAddName.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(4, 56)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(70, 16)
        Me.Label6.Text = "Type:"
        '
        'cboAlterData
        '
        Me.cboAlterData.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAlterData.Items.AddRange(New Object() {"Text", "Memo", "Integer", "Double", "Date/Time", "Yes/No", "OLE Object"})
        Me.cboAlterData.Location = New System.Drawing.Point(78, 54)
        Me.cboAlterData.Name = "cboAlterData"
        Me.cboAlterData.Size = New System.Drawing.Size(150, 21)
        Me.cboAlterData.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(4, 84)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(70, 16)
        Me.Label7.Text = "Length:"
        '
        'txtAlterLenght
        '
        Me.txtAlterLenght.BackColor = System.Drawing.Color.Gainsboro
        Me.txtAlterLenght.Enabled = False
        Me.txtAlterLenght.Location = New System.Drawing.Point(78, 82)
        Me.txtAlterLenght.Name = "txtAlterLenght"
        Me.txtAlterLenght.Size = New System.Drawing.Size(50, 21)
        Me.txtAlterLenght.TabIndex = 2
        '
        'btnAddAlterField
        '
        Me.btnAddAlterField.Location = New System.Drawing.Point(148, 80)
        Me.btnAddAlterField.Name = "btnAddAlterField"
        Me.btnAddAlterField.Size = New System.Drawing.Size(80, 24)
        Me.btnAddAlterField.TabIndex = 3
        Me.btnAddAlterField.Text = "Add"
        '
        'FraDeleteField
        '
        Me.FraDeleteField.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FraDeleteField.Controls.Add(Me.Label11)
        Me.FraDeleteField.Controls.Add(Me.Label12)
        Me.FraDeleteField.Controls.Add(Me.txtDeleteField)
        Me.FraDeleteField.Controls.Add(Me.btnDeleteField)
        Me.FraDeleteField.Location = New System.Drawing.Point(2, 136)
        Me.FraDeleteField.Name = "FraDeleteField"
        Me.FraDeleteField.Size = New System.Drawing.Size(234, 128)
        Me.FraDeleteField.Visible = False
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(4, 4)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(224, 16)
        Me.Label11.Text = "Drop Field"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(4, 30)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(70, 16)
        Me.Label12.Text = "Field:"
        '
        'txtDeleteField
        '
        Me.txtDeleteField.Location = New System.Drawing.Point(78, 28)
        Me.txtDeleteField.Name = "txtDeleteField"
        Me.txtDeleteField.ReadOnly = True
        Me.txtDeleteField.Size = New System.Drawing.Size(150, 21)
        Me.txtDeleteField.TabIndex = 0
        '
        'btnDeleteField
        '
        Me.btnDeleteField.Location = New System.Drawing.Point(78, 58)
        Me.btnDeleteField.Name = "btnDeleteField"
        Me.btnDeleteField.Size = New System.Drawing.Size(80, 24)
        Me.btnDeleteField.TabIndex = 1
        Me.btnDeleteField.Text = "Drop"
        '
        'FraQuery
        '
        Me.FraQuery.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FraQuery.Controls.Add(Me.AdvLabel5)
        Me.FraQuery.Controls.Add(Me.lblTableName)
        Me.FraQuery.Controls.Add(Me.AdvLabel6)
        Me.FraQuery.Controls.Add(Me.cboFields)
        Me.FraQuery.Controls.Add(Me.AdvLabel7)
        Me.FraQuery.Controls.Add(Me.cboOperator)
        Me.FraQuery.Controls.Add(Me.AdvLabel8)
        Me.FraQuery.Controls.Add(Me.txtText)
        Me.FraQuery.Controls.Add(Me.btnQuery)
        Me.FraQuery.Controls.Add(Me.btnShowAll)
        Me.FraQuery.Controls.Add(Me.btnCancelQuery)
        Me.FraQuery.Location = New System.Drawing.Point(10, 50)
        Me.FraQuery.Name = "FraQuery"
        Me.FraQuery.Size = New System.Drawing.Size(220, 150)
        Me.FraQuery.Visible = False
        '
        'AdvLabel5
        '
        Me.AdvLabel5.Location = New System.Drawing.Point(4, 6)
        Me.AdvLabel5.Name = "AdvLabel5"
        Me.AdvLabel5.Size = New System.Drawing.Size(60, 16)
        Me.AdvLabel5.Text = "Table:"
        '
        'lblTableName
        '
        Me.lblTableName.Location = New System.Drawing.Point(68, 6)
        Me.lblTableName.Name = "lblTableName"
        Me.lblTableName.Size = New System.Drawing.Size(146, 16)
        '
        'AdvLabel6
        '
        Me.AdvLabel6.Location = New System.Drawing.Point(4, 32)
        Me.AdvLabel6.Name = "AdvLabel6"
        Me.AdvLabel6.Size = New System.Drawing.Size(60, 16)
        Me.AdvLabel6.Text = "Field:"
        '
        'cboFields
        '
        Me.cboFields.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFields.Location = New System.Drawing.Point(68, 30)
        Me.cboFields.Name = "cboFields"
        Me.cboFields.Size = New System.Drawing.Size(146, 21)
        Me.cboFields.TabIndex = 0
        '
        'AdvLabel7
        '
        Me.AdvLabel7.Location = New System.Drawing.Point(4, 58)
        Me.AdvLabel7.Name = "AdvLabel7"
        Me.AdvLabel7.Size = New System.Drawing.Size(60, 16)
        Me.AdvLabel7.Text = "Operator:"
        '
        'cboOperator
        '
        Me.cboOperator.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOperator.Items.AddRange(New Object() {"equal to", "begins with", "contains", "ends with"})
        Me.cboOperator.Location = New System.Drawing.Point(68, 56)
        Me.cboOperator.Name = "cboOperator"
        Me.cboOperator.Size = New System.Drawing.Size(146, 21)
        Me.cboOperator.TabIndex = 1
        '
        'AdvLabel8
        '
        Me.AdvLabel8.Location = New System.Drawing.Point(4, 84)
        Me.AdvLabel8.Name = "AdvLabel8"
        Me.AdvLabel8.Size = New System.Drawing.Size(60, 16)
        Me.AdvLabel8.Text = "Value:"
        '
        'txtText
        '
        Me.txtText.Location = New System.Drawing.Point(68, 82)
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New System.Drawing.Size(146, 21)
        Me.txtText.TabIndex = 2
        '
        'btnQuery
        '
        Me.btnQuery.Location = New System.Drawing.Point(4, 116)
        Me.btnQuery.Name = "btnQuery"
        Me.btnQuery.Size = New System.Drawing.Size(68, 24)
        Me.btnQuery.TabIndex = 3
        Me.btnQuery.Text = "Query"
        '
        'btnShowAll
        '
        Me.btnShowAll.Location = New System.Drawing.Point(76, 116)
        Me.btnShowAll.Name = "btnShowAll"
        Me.btnShowAll.Size = New System.Drawing.Size(68, 24)
        Me.btnShowAll.TabIndex = 4
        Me.btnShowAll.Text = "Show All"
        '
        'btnCancelQuery
        '
        Me.btnCancelQuery.Location = New System.Drawing.Point(148, 116)
        Me.btnCancelQuery.Name = "btnCancelQuery"
        Me.btnCancelQuery.Size = New System.Drawing.Size(66, 24)
        Me.btnCancelQuery.TabIndex = 5
        Me.btnCancelQuery.Text = "Cancel"
        '
        'FraAbout
        '
        Me.FraAbout.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FraAbout.Controls.Add(Me.SmartPanel8)
        Me.FraAbout.Controls.Add(Me.AdvLabel10)
        Me.FraAbout.Controls.Add(Me.AdvLabel11)
        Me.FraAbout.Controls.Add(Me.lblCustomerName)
        Me.FraAbout.Controls.Add(Me.AdvLabel13)
        Me.FraAbout.Controls.Add(Me.btnRegister)
        Me.FraAbout.Controls.Add(Me.btnCloseAbout)
        Me.FraAbout.Location = New System.Drawing.Point(10, 40)
        Me.FraAbout.Name = "FraAbout"
        Me.FraAbout.Size = New System.Drawing.Size(220, 170)
        Me.FraAbout.Visible = False
        '
        'SmartPanel8
        '
        Me.SmartPanel8.Controls.Add(Me.AdvLabel9)
        Me.SmartPanel8.Location = New System.Drawing.Point(0, 0)
        Me.SmartPanel8.Name = "SmartPanel8"
        Me.SmartPanel8.Size = New System.Drawing.Size(218, 24)
        '
        'AdvLabel9
        '
        Me.AdvLabel9.Location = New System.Drawing.Point(4, 4)
        Me.AdvLabel9.Name = "AdvLabel9"
        Me.AdvLabel9.Size = New System.Drawing.Size(210, 16)
        Me.AdvLabel9.Text = "HandyDB .NET"
        '
        'AdvLabel10
        '
        Me.AdvLabel10.Location = New System.Drawing.Point(4, 30)
        Me.AdvLabel10.Name = "AdvLabel10"
        Me.AdvLabel10.Size = New System.Drawing.Size(210, 16)
        Me.AdvLabel10.Text = "Database manager"
        '
        'AdvLabel11
        '
        Me.AdvLabel11.Location = New System.Drawing.Point(4, 54)
        Me.AdvLabel11.Name = "AdvLabel11"
        Me.AdvLabel11.Size = New System.Drawing.Size(210, 16)
        Me.AdvLabel11.Text = "Registered to:"
        '
        'lblCustomerName
        '
        Me.lblCustomerName.Location = New System.Drawing.Point(4, 72)
        Me.lblCustomerName.Name = "lblCustomerName"
        Me.lblCustomerName.Size = New System.Drawing.Size(210, 16)
        Me.lblCustomerName.Text = "Unregistered"
        '
        'AdvLabel13
        '
        Me.AdvLabel13.Location = New System.Drawing.Point(4, 96)
        Me.AdvLabel13.Name = "AdvLabel13"
        Me.AdvLabel13.Size = New System.Drawing.Size(210, 32)
        Me.AdvLabel13.Text = "Unregistered, each table takes 5 records."
        '
        'btnRegister
        '
        Me.btnRegister.Location = New System.Drawing.Point(4, 136)
        Me.btnRegister.Name = "btnRegister"
        Me.btnRegister.Size = New System.Drawing.Size(100, 24)
        Me.btnRegister.TabIndex = 0
        Me.btnRegister.Text = "Register"
        '
        'btnCloseAbout
        '
        Me.btnCloseAbout.Location = New System.Drawing.Point(114, 136)
        Me.btnCloseAbout.Name = "btnCloseAbout"
        Me.btnCloseAbout.Size = New System.Drawing.Size(100, 24)
        Me.btnCloseAbout.TabIndex = 1
        Me.btnCloseAbout.Text = "Close"
        '
        'FraMessage
        '
        Me.FraMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FraMessage.Controls.Add(Me.PictureBox28)
        Me.FraMessage.Controls.Add(Me.lblMessage)
        Me.FraMessage.Controls.Add(Me.chkMessage)
        Me.FraMessage.Location = New System.Drawing.Point(20, 80)
        Me.FraMessage.Name = "FraMessage"
        Me.FraMessage.Size = New System.Drawing.Size(200, 90)
        Me.FraMessage.Visible = False
        '
        'PictureBox28
        '
        Me.PictureBox28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox28.Location = New System.Drawing.Point(174, 4)
        Me.PictureBox28.Name = "PictureBox28"
        Me.PictureBox28.Size = New System.Drawing.Size(22, 22)
        Me.PictureBox28.TabStop = False
        '
        'lblMessage
        '
        Me.lblMessage.Location = New System.Drawing.Point(4, 8)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(166, 40)
        '
        'chkMessage
        '
        Me.chkMessage.Checked = True
        Me.chkMessage.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMessage.Location = New System.Drawing.Point(4, 60)
        Me.chkMessage.Name = "chkMessage"
        Me.chkMessage.Size = New System.Drawing.Size(190, 20)
        Me.chkMessage.TabIndex = 0
        Me.chkMessage.Text = "Show these messages"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Controls.Add(Me.FraMessage)
        Me.Controls.Add(Me.FraAbout)
        Me.Controls.Add(Me.FraQuery)
        Me.Controls.Add(Me.FraFormSettings)
        Me.Controls.Add(Me.FraalterTable)
        Me.Controls.Add(Me.fraNewTable)
        Me.Controls.Add(Me.FraEdit)
        Me.Controls.Add(Me.fraTables)
        Me.Controls.Add(Me.SmartPanel1)
        Me.Menu = Me.MainMenu1
        Me.Name = "frmMain"
        Me.Text = "HandyDB .NET"
        Me.SmartPanel1.ResumeLayout(False)
        Me.fraTables.ResumeLayout(False)
        Me.panel01.ResumeLayout(False)
        Me.FraEdit.ResumeLayout(False)
        Me.SmartPanel2.ResumeLayout(False)
        Me.SmartPanel6.ResumeLayout(False)
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraNewTable.ResumeLayout(False)
        Me.SmartPanel4.ResumeLayout(False)
        Me.SmartPanel5.ResumeLayout(False)
        Me.SmartPanel5.PerformLayout()
        Me.FraFormSettings.ResumeLayout(False)
        Me.SmartPanel7.ResumeLayout(False)
        Me.FraalterTable.ResumeLayout(False)
        Me.SmartPanel3.ResumeLayout(False)
        Me.FraRenameTable.ResumeLayout(False)
        Me.FraRenameTable.PerformLayout()
        Me.FraRenameField.ResumeLayout(False)
        Me.FraRenameField.PerformLayout()
        Me.FraAddField.ResumeLayout(False)
        Me.FraAddField.PerformLayout()
        Me.FraDeleteField.ResumeLayout(False)
        Me.FraDeleteField.PerformLayout()
        Me.FraQuery.ResumeLayout(False)
        Me.FraQuery.PerformLayout()
        Me.FraAbout.ResumeLayout(False)
        Me.SmartPanel8.ResumeLayout(False)
        Me.FraMessage.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
