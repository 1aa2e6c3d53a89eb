Partial Class frmabout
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
		Me.label1.Text = "UnitsPro unit converter"
		'
		'frmabout
		'
		Me.ClientSize = New System.Drawing.Size(367, 70)
		Me.Controls.Add(Me.label1)
		Me.Name = "frmabout"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "About UnitsPro"
		Me.ResumeLayout(False)

	End Sub
	Private label1 As System.Windows.Forms.Label
End Class
