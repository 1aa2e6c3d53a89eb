Imports System
Imports System.Windows.Forms
''' <summary>
''' Stand-in for the registration dialog, which Main and the Unlock menu item show. It never
''' registers anybody: it takes no key and leaves the main window's title as it is.
''' </summary>
Public Class frmlogin
	Public Sub New()
		MyBase.New()
		InitializeComponent
	End Sub
End Class
