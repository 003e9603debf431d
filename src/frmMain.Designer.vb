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
End Class
