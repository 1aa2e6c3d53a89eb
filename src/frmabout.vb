Imports System
Imports System.Windows.Forms
''' <summary>
''' The About box that the About menu item shows: it names the program.
''' </summary>
Public Class frmabout
	Public Sub New()
		MyBase.New()
		InitializeComponent
	End Sub
End Class
