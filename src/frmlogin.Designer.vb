Partial Class frmlogin
	Inherits System.Windows.Forms.Form
	
	Private Sub InitializeComponent()
		Me.label1 = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'label1
		'
		Me.label1.Location = New System.Drawing.Point(12, 11)
		Me.label1.Name = "label1"
		Me.label1.Size = New System.Drawing.Size(347, 46)
		Me.label1.Text = "Registration is not available in this build."
		'
		'frmlogin
		'
		Me.ClientSize = New System.Drawing.Size(367, 70)
		Me.Controls.Add(Me.label1)
		Me.Name = "frmlogin"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Register UnitsPro"
		Me.ResumeLayout(False)

	End Sub
	Private label1 As System.Windows.Forms.Label
End Class
