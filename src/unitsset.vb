' A dialog that shows the current number format in comboBox1 and, on Button1Click, stores the
' chosen text unchecked in the shared formatdec.
Imports System
Imports System.Windows.Forms
Public Class unitsset
	Public Sub New()
		MyBase.New()
		InitializeComponent
		If formatdec = "#.####" Then
			comboBox1.Text = "#.####"
		Else
			comboBox1.Text = formatdec
		End If
	End Sub
    Public Sub Button1Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        formatdec = comboBox1.Text
        Me.Close()
    End Sub
End Class
