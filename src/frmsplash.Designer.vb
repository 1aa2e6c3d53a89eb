Partial Class frmsplash
	Inherits System.Windows.Forms.Form
	
	Private Sub InitializeComponent()
		Me.label1 = New System.Windows.Forms.Label
		Me.lab_date = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'label1
		'
		Me.label1.Location = New System.Drawing.Point(12, 11)
		Me.label1.Name = "label1"
		Me.label1.Size = New System.Drawing.Size(347, 46)
		Me.label1.Text = "UnitsPro"
		'
		'lab_date
		'
		Me.lab_date.Location = New System.Drawing.Point(12, 70)
		Me.lab_date.Name = "lab_date"
		Me.lab_date.Size = New System.Drawing.Size(347, 24)
		'
		'frmsplash
		'
		Me.ClientSize = New System.Drawing.Size(367, 110)
		Me.Controls.Add(Me.lab_date)
		Me.Controls.Add(Me.label1)
		Me.Name = "frmsplash"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "UnitsPro"
		Me.ResumeLayout(False)

	End Sub
	Private label1 As System.Windows.Forms.Label
	Friend lab_date As System.Windows.Forms.Label
End Class
