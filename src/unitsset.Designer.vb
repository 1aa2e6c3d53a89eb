Partial Class unitsset
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Designer variable used to keep track of non-visual components.
	''' </summary>
	Private components As System.ComponentModel.IContainer
	
	''' <summary>
	''' Disposes resources used by the form.
	''' </summary>
	''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If components IsNot Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	
	''' <summary>
	''' This method is required for Windows Forms designer support.
	''' Do not change the method contents inside the source code editor. The Forms designer might
	''' not be able to load this method if it was changed manually.
	''' </summary>
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(unitsset))
		Me.label1 = New System.Windows.Forms.Label
		Me.comboBox1 = New System.Windows.Forms.ComboBox
		Me.button1 = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'label1
		'
		Me.label1.Location = New System.Drawing.Point(12, 11)
		Me.label1.Name = "label1"
		Me.label1.Size = New System.Drawing.Size(347, 46)
		Me.label1.TabIndex = 0
		Me.label1.Text = "Select the deciemal percision for displayed results."
		'
		'comboBox1
		'
		Me.comboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.comboBox1.FormattingEnabled = True
		Me.comboBox1.Items.AddRange(New Object() {"#.#", "#.##", "#.###", "#.####", "#.#####", "#.######", "#.#######", "#.########", "#.#########", "#.##########", "#.###########"})
		Me.comboBox1.Location = New System.Drawing.Point(37, 95)
		Me.comboBox1.Name = "comboBox1"
		Me.comboBox1.Size = New System.Drawing.Size(286, 24)
		Me.comboBox1.TabIndex = 1
		'
		'button1
		'
		Me.button1.Location = New System.Drawing.Point(95, 161)
		Me.button1.Name = "button1"
		Me.button1.Size = New System.Drawing.Size(154, 38)
		Me.button1.TabIndex = 2
		Me.button1.Text = "&Ok"
		Me.button1.UseVisualStyleBackColor = True
		AddHandler Me.button1.Click, AddressOf Me.Button1Click
		'
		'unitsset
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(8, 16)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.HighlightText
		Me.ClientSize = New System.Drawing.Size(367, 257)
		Me.ControlBox = False
		Me.Controls.Add(Me.button1)
		Me.Controls.Add(Me.comboBox1)
		Me.Controls.Add(Me.label1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "unitsset"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Decimal place setting"
		Me.ResumeLayout(False)

	End Sub
	Private button1 As System.Windows.Forms.Button
	Private comboBox1 As System.Windows.Forms.ComboBox
	Private label1 As System.Windows.Forms.Label
End Class
