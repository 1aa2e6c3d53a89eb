Imports System
Imports System.Windows.Forms
''' <summary>
''' The start-up splash shown on an unregistered start. Main writes the install date into lab_date.
''' </summary>
Public Class frmsplash
	Public Sub New()
		MyBase.New()
		InitializeComponent
	End Sub
End Class
