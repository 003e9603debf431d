Imports DetailView
Imports System.Data.SqlServerCe
Imports rrice.Data.AdoCe

Imports InTheHand.Net.Sockets
Imports InTheHand.Net
Imports InTheHand.Net.Bluetooth
Imports InTheHand.Net.Ports

Imports LEDControl
Imports rrice.controls

Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents PictureBox13 As System.Windows.Forms.PictureBox
    Friend WithEvents mnuCloseDatabase As System.Windows.Forms.MenuItem
    Friend WithEvents PictureBox16 As System.Windows.Forms.PictureBox
    Friend WithEvents lblMessage As rrice.controls.mobile.AdvLabel
    Friend WithEvents chkMessage As rrice.controls.mobile.AdvCheckBox
    Friend WithEvents Led As LEDControl.LEDDisplay
    Friend WithEvents mnuCounter As System.Windows.Forms.MenuItem
    Friend WithEvents FraMessage As Multcom.SmartPanel
    Friend WithEvents PictureBox28 As System.Windows.Forms.PictureBox
End Class
