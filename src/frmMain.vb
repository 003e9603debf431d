' Declares the main form's controls, its database connections and recordsets, and the shared state
' flags, and sets up how the form starts. StartSplash shows a splash form on its own message loop,
' and AppPath finds the folder the running assembly was loaded from. The constructor works in a
' fixed order: it builds the controls, reads the registration key, creates the owner details and
' then loads data. Dispose adds nothing beyond the base form's cleanup.
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports InTheHand
Imports InTheHand.Windows.Forms
Imports InTheHand.AdoceNet
Imports Microsoft.WindowsCE.Forms

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets Handles clauses in the partial class attach event handlers to these fields,
    ''' and a handler stays with the field when a new control is assigned to it. Friend access means
    ''' other code in the same assembly can reach the controls directly.
    ''' </summary>
    Friend WithEvents picCancelEdit As System.Windows.Forms.PictureBox
    Friend WithEvents clmIndex As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtTableName As System.Windows.Forms.TextBox
    Friend WithEvents AdvLabel1 As rrice.controls.mobile.AdvLabel
    Friend WithEvents cboIndexed As System.Windows.Forms.ComboBox
    Friend WithEvents txtFieldLength As System.Windows.Forms.TextBox
    Friend WithEvents cboDataType As System.Windows.Forms.ComboBox
    Friend WithEvents txtFieldName As System.Windows.Forms.TextBox
    Friend WithEvents AdvLabel2 As rrice.controls.mobile.AdvLabel
    Friend WithEvents AdvLabel3 As rrice.controls.mobile.AdvLabel
    Friend WithEvents AdvLabel4 As rrice.controls.mobile.AdvLabel
    Friend WithEvents btnAddField As rrice.controls.mobile.AdvButton
    Friend WithEvents chkIndexed As rrice.controls.mobile.AdvCheckBox
    Friend WithEvents PictureBox17 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox21 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox22 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox23 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox24 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox25 As System.Windows.Forms.PictureBox
    Friend WithEvents fraNewTable As Multcom.SmartPanel
    Friend WithEvents PictureBox30 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox31 As System.Windows.Forms.PictureBox
    Friend WithEvents SmartPanel7 As Multcom.SmartPanel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents DVForm As Resco.Controls.DetailView
    Friend WithEvents btnCloseAbout As rrice.controls.mobile.AdvButton
    Friend WithEvents FraFormSettings As Multcom.SmartPanel
    Friend WithEvents ColorDialog As InTheHand.Windows.Forms.ColorDialog
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents lblTool1 As rrice.controls.mobile.AdvLabel
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents lblTool0 As rrice.controls.mobile.AdvLabel
    Friend WithEvents ContextMenuView As System.Windows.Forms.ContextMenu
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem23 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuView As System.Windows.Forms.MenuItem
    Friend WithEvents mnuViewList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuViewSmall As System.Windows.Forms.MenuItem
    Friend WithEvents mnuViewLarge As System.Windows.Forms.MenuItem
    Friend WithEvents FraQuery As Multcom.SmartPanel
    Friend WithEvents btnQuery As rrice.controls.mobile.AdvButton
    Friend WithEvents btnShowAll As rrice.controls.mobile.AdvButton
    Friend WithEvents lblTableName As rrice.controls.mobile.AdvLabel
    Friend WithEvents AdvLabel8 As rrice.controls.mobile.AdvLabel
    Friend WithEvents AdvLabel7 As rrice.controls.mobile.AdvLabel
    Friend WithEvents AdvLabel6 As rrice.controls.mobile.AdvLabel
    Friend WithEvents AdvLabel5 As rrice.controls.mobile.AdvLabel
    Friend WithEvents btnCancelQuery As rrice.controls.mobile.AdvButton
    Friend WithEvents txtText As System.Windows.Forms.TextBox
    Friend WithEvents cboOperator As System.Windows.Forms.ComboBox
    Friend WithEvents cboFields As System.Windows.Forms.ComboBox
    Friend WithEvents ContextMenuSplit As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuGridView As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSplitView As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDetailView As System.Windows.Forms.MenuItem
    Friend WithEvents PictureBox14 As System.Windows.Forms.PictureBox
    Friend WithEvents ContextMenuAlter As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRenameTable As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRenameField As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAddField As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDropField As System.Windows.Forms.MenuItem
    Friend WithEvents FraalterTable As Multcom.SmartPanel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents FraRenameTable As Multcom.SmartPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtOldTableName As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnRenameTable As System.Windows.Forms.Button
    Friend WithEvents txtNewTableName As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents SmartPanel3 As Multcom.SmartPanel
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents FraDeleteField As Multcom.SmartPanel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnDeleteField As System.Windows.Forms.Button
    Friend WithEvents txtDeleteField As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents FraRenameField As Multcom.SmartPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnRenameField As System.Windows.Forms.Button
    Friend WithEvents txtOldFieldName As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtNewFieldName As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents FraAddField As Multcom.SmartPanel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtFieldAddName As System.Windows.Forms.TextBox
    Friend WithEvents cboAlterData As System.Windows.Forms.ComboBox
    Friend WithEvents txtAlterLenght As System.Windows.Forms.TextBox
    Friend WithEvents btnAddAlterField As System.Windows.Forms.Button
    Friend WithEvents SmartPanel8 As Multcom.SmartPanel
    Friend WithEvents lblCustomerName As System.Windows.Forms.Label
    Friend WithEvents btnRegister As rrice.controls.mobile.AdvButton
    Friend WithEvents FraAbout As Multcom.SmartPanel
    Friend WithEvents AdvLabel9 As rrice.controls.mobile.AdvLabel
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents AdvLabel13 As rrice.controls.mobile.AdvLabel
    Friend WithEvents AdvLabel11 As rrice.controls.mobile.AdvLabel
    Friend WithEvents AdvLabel10 As rrice.controls.mobile.AdvLabel
    Friend WithEvents picEdit As System.Windows.Forms.PictureBox

    ''' <summary>
    ''' Two separate Connection objects are kept public so other code in the assembly can reuse
    ''' them. Nothing in this part of the class opens them, so they stay Nothing until something
    ''' assigns them.
    ''' </summary>
    Public cnDataFile As Connection

    Public dbCONN As Connection

    ''' <summary>
    ''' These names and the table list array are public and start as Nothing. Any reader must check
    ''' for Nothing before use, because the code shown here never fills them.
    ''' </summary>
    Public gcDBName As String
    Public gcDefaultDBName As String
    Public gcTableName As String
    Public gaTableList() As String

    ''' <summary>
    ''' The recordsets are shared across the whole form rather than kept per method. A caller that
    ''' reuses one must expect that it may still hold rows or state left by an earlier use.
    ''' </summary>
    Friend rs As Recordset
    Friend rsTables As Recordset
    Friend rsActiveTable As Recordset
    Friend rsForms As Recordset
    Friend rsFormCtl As Recordset
    Friend rsTable As Recordset
    Dim x As Integer
    Dim Id As Integer
    Public gaFieldList() As String
    ''' <summary>
    ''' Each of these flags starts False on every new form, so no earlier state carries over when
    ''' the form is built again.
    ''' </summary>
    Dim NewRec As Boolean = False
    Dim DisableEvents As Boolean = False
    Dim nuevaTabla As Boolean = False

    ''' <summary>
    ''' This field is assigned in the constructor before LoadData runs, so it is never Nothing by
    ''' the time data loading starts.
    ''' </summary>
    Dim OwnerDetails As Owner

    ''' <summary>
    ''' In VB the bound 55 is the highest index, so this array holds 56 bytes (indices 0 to 55).
    ''' </summary>
    Dim testkey() As Byte = New Byte(55) {}

    '/ Factory : for testing dev easliy
    Dim regkey As String = "12345"

    '/ Flag
    Dim IsRegistered As Boolean = False

    ''' <summary>
    ''' This value is passed straight to the SplashForm constructor in StartSplash.
    ''' </summary>
    Const kSplashUpdateInterval_ms As Integer = 200

    ''' <summary>
    ''' The field is Shared, so one splash reference serves every frmMain instance. It stays Nothing
    ''' until StartSplash runs.
    ''' </summary>
    Private Shared splash As SplashForm = Nothing

    ''' <summary>
    ''' Application.Run starts a message loop on the calling thread and does not return until the
    ''' splash form closes. Code that must go on while the splash is showing therefore has to call
    ''' this from another thread.
    ''' </summary>
    Public Shared Sub StartSplash()
        splash = New SplashForm(kSplashUpdateInterval_ms)
        Application.Run(splash)
    End Sub

    ''' <summary>
    ''' The assembly's CodeBase gives the full path of the running module, and GetDirectoryName
    ''' removes the file name. For example, \Program Files\App\App.exe becomes \Program Files\App.
    ''' </summary>
    Public Shared Function AppPath() As String
        Dim path As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly. _
                           GetExecutingAssembly.GetName().CodeBase.ToString())
        Return path
    End Function

    ''' <summary>
    ''' The order of these calls matters. The controls exist only after InitializeComponent, and
    ''' OwnerDetails is created before LoadData, so both are ready for any later step that uses
    ''' them.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Get the Registration key from the Registry

        LoadRegistrationKey()

        '\\ Init \\\
        OwnerDetails = New Owner()

        ' This runs inside the constructor, so any exception it throws stops the form from being
        ' created at all.
        LoadData()

        'Add any initialization after the InitializeComponent() call


    End Sub

    ''' <summary>
    ''' Disposing is passed straight to the base Form. No other resources or connections are
    ''' released here.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

End Class
