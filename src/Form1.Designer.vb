Partial Class Form1
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code"
    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents cmb_unitsgroup As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_covertlist As System.Windows.Forms.ComboBox
    Friend WithEvents txt_unitvalue As System.Windows.Forms.TextBox
    Friend WithEvents btn_result As System.Windows.Forms.Button
    Friend WithEvents lbl_result As System.Windows.Forms.Label
    Friend WithEvents txtconvert As System.Windows.Forms.TextBox
    Friend WithEvents cmb_unitslist1 As System.Windows.Forms.ComboBox
    Friend WithEvents cmd_unitsgroupadd As System.Windows.Forms.ComboBox
    Private processhelp As System.Diagnostics.Process
    Private aboutUnitsproToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private unlockToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private purchaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private supportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private productsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private homeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private websiteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public aBoutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public helpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private addeditAUnitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private convertAUnitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private exitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private setDecimalPercisionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private lbcontdesc As System.Windows.Forms.Label
    Private btncancel As System.Windows.Forms.Button
    Private labbackrestore As System.Windows.Forms.Label
    Private btnrefresh_unitg As System.Windows.Forms.Button
    Private btnrefresh_unitc As System.Windows.Forms.Button
    Private labunitconvert As System.Windows.Forms.Label
    Private lab_entconvert As System.Windows.Forms.Label
    Private lab_unitsconvert As System.Windows.Forms.Label
    Private lab_unitgroup As System.Windows.Forms.Label
    Private label3 As System.Windows.Forms.Label
    Private button3 As System.Windows.Forms.Button
    Public label1 As System.Windows.Forms.Label
    Private restoreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private btnbackuppath As System.Windows.Forms.Button
    Private folderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Private labbackuppath As System.Windows.Forms.Label
    Public saveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Public openFileDialog1 As System.Windows.Forms.OpenFileDialog
    Private labinportexport As System.Windows.Forms.Label
    Private btnimportexport As System.Windows.Forms.Button
    Private pan_importexport As System.Windows.Forms.Panel
    Public btn_calcresults As System.Windows.Forms.Button
    Public chkreverse As System.Windows.Forms.CheckBox
    Friend panel_front As System.Windows.Forms.Panel
    Public btndisresult As System.Windows.Forms.Button
    Public lab_valueconvert As System.Windows.Forms.Label
    Public lab_title As System.Windows.Forms.Label
    Friend btndelete1 As System.Windows.Forms.Button
    Private backupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private utilitiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private importToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private exportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private addToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private customToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private covertAUnitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private functionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private calculatorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private fileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private menuStrip1 As System.Windows.Forms.MenuStrip
    Public lab_resulttxt As System.Windows.Forms.Label
    Public lab_resultsln As System.Windows.Forms.Label
    Friend btndelete As System.Windows.Forms.Button
    Friend button2 As System.Windows.Forms.Button
    Friend btnpopulate As System.Windows.Forms.Button
    Public lab_disuntconv As System.Windows.Forms.Label
    Friend button1 As System.Windows.Forms.Button

#End Region


    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.panel_front = New System.Windows.Forms.Panel
        Me.lbcontdesc = New System.Windows.Forms.Label
        Me.btncancel = New System.Windows.Forms.Button
        Me.btnrefresh_unitc = New System.Windows.Forms.Button
        Me.btnrefresh_unitg = New System.Windows.Forms.Button
        Me.lab_unitgroup = New System.Windows.Forms.Label
        Me.lab_unitsconvert = New System.Windows.Forms.Label
        Me.lab_entconvert = New System.Windows.Forms.Label
        Me.labunitconvert = New System.Windows.Forms.Label
        Me.btn_calcresults = New System.Windows.Forms.Button
        Me.lab_valueconvert = New System.Windows.Forms.Label
        Me.chkreverse = New System.Windows.Forms.CheckBox
        Me.btndelete1 = New System.Windows.Forms.Button
        Me.btndelete = New System.Windows.Forms.Button
        Me.lab_resultsln = New System.Windows.Forms.Label
        Me.lab_resulttxt = New System.Windows.Forms.Label
        Me.btndisresult = New System.Windows.Forms.Button
        Me.txtconvert = New System.Windows.Forms.TextBox
        Me.button2 = New System.Windows.Forms.Button
        Me.btnpopulate = New System.Windows.Forms.Button
        Me.button1 = New System.Windows.Forms.Button
        Me.lab_disuntconv = New System.Windows.Forms.Label
        Me.cmb_unitslist1 = New System.Windows.Forms.ComboBox
        Me.cmd_unitsgroupadd = New System.Windows.Forms.ComboBox
        Me.lab_title = New System.Windows.Forms.Label
        Me.lbl_result = New System.Windows.Forms.Label
        Me.btn_result = New System.Windows.Forms.Button
        Me.txt_unitvalue = New System.Windows.Forms.TextBox
        Me.cmb_covertlist = New System.Windows.Forms.ComboBox
        Me.cmb_unitsgroup = New System.Windows.Forms.ComboBox
        Me.menuStrip1 = New System.Windows.Forms.MenuStrip
        Me.fileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.setDecimalPercisionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.exitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.functionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.covertAUnitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.calculatorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.customToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.addToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.exportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.importToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.utilitiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.backupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.restoreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.convertAUnitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.addeditAUnitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.helpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.aBoutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.websiteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.homeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.productsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.supportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.purchaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.unlockToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.aboutUnitsproToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.pan_importexport = New System.Windows.Forms.Panel
        Me.labbackrestore = New System.Windows.Forms.Label
        Me.button3 = New System.Windows.Forms.Button
        Me.label3 = New System.Windows.Forms.Label
        Me.btnbackuppath = New System.Windows.Forms.Button
        Me.labbackuppath = New System.Windows.Forms.Label
        Me.btnimportexport = New System.Windows.Forms.Button
        Me.labinportexport = New System.Windows.Forms.Label
        Me.openFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.saveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.folderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.label1 = New System.Windows.Forms.Label
        Me.processhelp = New System.Diagnostics.Process
        Me.panel_front.SuspendLayout()
        Me.menuStrip1.SuspendLayout()
        Me.pan_importexport.SuspendLayout()
        Me.SuspendLayout()
        '
        'panel_front
        '
        Me.panel_front.Controls.Add(Me.lbcontdesc)
        Me.panel_front.Controls.Add(Me.btncancel)
        Me.panel_front.Controls.Add(Me.btnrefresh_unitc)
        Me.panel_front.Controls.Add(Me.btnrefresh_unitg)
        Me.panel_front.Controls.Add(Me.lab_unitgroup)
        Me.panel_front.Controls.Add(Me.lab_unitsconvert)
        Me.panel_front.Controls.Add(Me.lab_entconvert)
        Me.panel_front.Controls.Add(Me.labunitconvert)
        Me.panel_front.Controls.Add(Me.btn_calcresults)
        Me.panel_front.Controls.Add(Me.lab_valueconvert)
        Me.panel_front.Controls.Add(Me.chkreverse)
        Me.panel_front.Controls.Add(Me.btndelete1)
        Me.panel_front.Controls.Add(Me.btndelete)
        Me.panel_front.Controls.Add(Me.lab_resultsln)
        Me.panel_front.Controls.Add(Me.lab_resulttxt)
        Me.panel_front.Controls.Add(Me.btndisresult)
        Me.panel_front.Controls.Add(Me.txtconvert)
        Me.panel_front.Controls.Add(Me.button2)
        Me.panel_front.Controls.Add(Me.btnpopulate)
        Me.panel_front.Controls.Add(Me.button1)
        Me.panel_front.Controls.Add(Me.lab_disuntconv)
        Me.panel_front.Controls.Add(Me.cmb_unitslist1)
        Me.panel_front.Controls.Add(Me.cmd_unitsgroupadd)
        Me.panel_front.Controls.Add(Me.lab_title)
        Me.panel_front.Controls.Add(Me.lbl_result)
        Me.panel_front.Controls.Add(Me.btn_result)
        Me.panel_front.Controls.Add(Me.txt_unitvalue)
        Me.panel_front.Controls.Add(Me.cmb_covertlist)
        Me.panel_front.Controls.Add(Me.cmb_unitsgroup)
        Me.panel_front.Location = New System.Drawing.Point(785, 397)
        Me.panel_front.Name = "panel_front"
        Me.panel_front.Size = New System.Drawing.Size(128, 104)
        Me.panel_front.TabIndex = 0
        '
        'lbcontdesc
        '
        Me.lbcontdesc.Location = New System.Drawing.Point(530, 342)
        Me.lbcontdesc.Name = "lbcontdesc"
        Me.lbcontdesc.Size = New System.Drawing.Size(366, 42)
        Me.lbcontdesc.TabIndex = 31
        '
        'btncancel
        '
        Me.btncancel.Enabled = False
        Me.btncancel.Location = New System.Drawing.Point(741, 483)
        Me.btncancel.Name = "btncancel"
        Me.btncancel.Size = New System.Drawing.Size(129, 37)
        Me.btncancel.TabIndex = 30
        Me.btncancel.Text = "&Cancel"
        Me.btncancel.UseVisualStyleBackColor = True
        Me.btncancel.Visible = False
        AddHandler Me.btncancel.Click, AddressOf Me.BtncancelClick
        '
        'btnrefresh_unitc
        '
        Me.btnrefresh_unitc.Location = New System.Drawing.Point(579, 135)
        Me.btnrefresh_unitc.Name = "btnrefresh_unitc"
        Me.btnrefresh_unitc.Size = New System.Drawing.Size(163, 59)
        Me.btnrefresh_unitc.TabIndex = 27
        Me.btnrefresh_unitc.Text = "a&Dd\Edit new unit\value"
        Me.btnrefresh_unitc.UseVisualStyleBackColor = True
        Me.btnrefresh_unitc.Visible = False
        AddHandler Me.btnrefresh_unitc.Click, AddressOf Me.Btnrefresh_unitcClick
        '
        'btnrefresh_unitg
        '
        Me.btnrefresh_unitg.Location = New System.Drawing.Point(579, 51)
        Me.btnrefresh_unitg.Name = "btnrefresh_unitg"
        Me.btnrefresh_unitg.Size = New System.Drawing.Size(163, 55)
        Me.btnrefresh_unitg.TabIndex = 26
        Me.btnrefresh_unitg.Text = "&Add new Group"
        Me.btnrefresh_unitg.UseVisualStyleBackColor = True
        Me.btnrefresh_unitg.Visible = False
        AddHandler Me.btnrefresh_unitg.Click, AddressOf Me.Btnrefresh_unitgClick
        '
        'lab_unitgroup
        '
        Me.lab_unitgroup.Location = New System.Drawing.Point(14, 66)
        Me.lab_unitgroup.Name = "lab_unitgroup"
        Me.lab_unitgroup.Size = New System.Drawing.Size(315, 33)
        Me.lab_unitgroup.TabIndex = 25
        Me.lab_unitgroup.Text = "Select a unit conversion group"
        Me.lab_unitgroup.Visible = False
        '
        'lab_unitsconvert
        '
        Me.lab_unitsconvert.Location = New System.Drawing.Point(14, 118)
        Me.lab_unitsconvert.Name = "lab_unitsconvert"
        Me.lab_unitsconvert.Size = New System.Drawing.Size(315, 36)
        Me.lab_unitsconvert.TabIndex = 24
        Me.lab_unitsconvert.Text = "Select a unit conversion"
        Me.lab_unitsconvert.Visible = False
        '
        'lab_entconvert
        '
        Me.lab_entconvert.Location = New System.Drawing.Point(14, 183)
        Me.lab_entconvert.Name = "lab_entconvert"
        Me.lab_entconvert.Size = New System.Drawing.Size(315, 33)
        Me.lab_entconvert.TabIndex = 23
        Me.lab_entconvert.Text = "Enter a unit conversion value"
        Me.lab_entconvert.Visible = False
        '
        'labunitconvert
        '
        Me.labunitconvert.Location = New System.Drawing.Point(14, 235)
        Me.labunitconvert.Name = "labunitconvert"
        Me.labunitconvert.Size = New System.Drawing.Size(299, 37)
        Me.labunitconvert.TabIndex = 22
        Me.labunitconvert.Text = "Unit Conversion value ="
        Me.labunitconvert.Visible = False
        '
        'btn_calcresults
        '
        Me.btn_calcresults.Location = New System.Drawing.Point(335, 335)
        Me.btn_calcresults.Name = "btn_calcresults"
        Me.btn_calcresults.Size = New System.Drawing.Size(157, 50)
        Me.btn_calcresults.TabIndex = 21
        Me.btn_calcresults.Text = "&Calculate"
        Me.btn_calcresults.UseVisualStyleBackColor = True
        Me.btn_calcresults.Visible = False
        AddHandler Me.btn_calcresults.Click, AddressOf Me.Btn_calcresultsClick
        '
        'lab_valueconvert
        '
        Me.lab_valueconvert.Location = New System.Drawing.Point(14, 290)
        Me.lab_valueconvert.Name = "lab_valueconvert"
        Me.lab_valueconvert.Size = New System.Drawing.Size(315, 33)
        Me.lab_valueconvert.TabIndex = 20
        Me.lab_valueconvert.Text = "Enter a Value to convert :"
        Me.lab_valueconvert.Visible = False
        '
        'chkreverse
        '
        Me.chkreverse.Location = New System.Drawing.Point(335, 449)
        Me.chkreverse.Name = "chkreverse"
        Me.chkreverse.Size = New System.Drawing.Size(537, 64)
        Me.chkreverse.TabIndex = 19
        Me.chkreverse.Text = "Reverse Direction"
        Me.chkreverse.UseVisualStyleBackColor = True
        Me.chkreverse.Visible = False
        '
        'btndelete1
        '
        Me.btndelete1.Location = New System.Drawing.Point(748, 135)
        Me.btndelete1.Name = "btndelete1"
        Me.btndelete1.Size = New System.Drawing.Size(172, 59)
        Me.btndelete1.TabIndex = 18
        Me.btndelete1.Text = "&Delete Unit Conversion"
        Me.btndelete1.Visible = False
        AddHandler Me.btndelete1.Click, AddressOf Me.Button4Click
        '
        'btndelete
        '
        Me.btndelete.Location = New System.Drawing.Point(748, 51)
        Me.btndelete.Name = "btndelete"
        Me.btndelete.Size = New System.Drawing.Size(173, 55)
        Me.btndelete.TabIndex = 17
        Me.btndelete.Text = "&Delete Unit Group"
        Me.btndelete.Visible = False
        AddHandler Me.btndelete.Click, AddressOf Me.BtndeleteClick
        '
        'lab_resultsln
        '
        Me.lab_resultsln.Location = New System.Drawing.Point(499, 407)
        Me.lab_resultsln.Name = "lab_resultsln"
        Me.lab_resultsln.Size = New System.Drawing.Size(311, 34)
        Me.lab_resultsln.TabIndex = 16
        Me.lab_resultsln.Visible = False
        '
        'lab_resulttxt
        '
        Me.lab_resulttxt.Location = New System.Drawing.Point(335, 407)
        Me.lab_resulttxt.Name = "lab_resulttxt"
        Me.lab_resulttxt.Size = New System.Drawing.Size(144, 34)
        Me.lab_resulttxt.TabIndex = 15
        Me.lab_resulttxt.Text = "Result ="
        Me.lab_resulttxt.Visible = False
        '
        'btndisresult
        '
        Me.btndisresult.Location = New System.Drawing.Point(75, 481)
        Me.btndisresult.Name = "btndisresult"
        Me.btndisresult.Size = New System.Drawing.Size(95, 34)
        Me.btndisresult.TabIndex = 14
        Me.btndisresult.Text = "&Calculate"
        Me.btndisresult.UseVisualStyleBackColor = True
        Me.btndisresult.Visible = False
        AddHandler Me.btndisresult.Click, AddressOf Me.Button3Click
        '
        'txtconvert
        '
        Me.txtconvert.Location = New System.Drawing.Point(335, 287)
        Me.txtconvert.Name = "txtconvert"
        Me.txtconvert.Size = New System.Drawing.Size(140, 22)
        Me.txtconvert.TabIndex = 13
        Me.txtconvert.Visible = False
        AddHandler Me.txtconvert.KeyPress, AddressOf Me.txtconvert_KeyPress
        '
        'button2
        '
        Me.button2.Location = New System.Drawing.Point(918, 462)
        Me.button2.Name = "button2"
        Me.button2.Size = New System.Drawing.Size(22, 37)
        Me.button2.TabIndex = 12
        Me.button2.Text = "&Add"
        Me.button2.Visible = False
        AddHandler Me.button2.Click, AddressOf Me.Button2Click
        '
        'btnpopulate
        '
        Me.btnpopulate.Location = New System.Drawing.Point(200, 483)
        Me.btnpopulate.Name = "btnpopulate"
        Me.btnpopulate.Size = New System.Drawing.Size(10, 37)
        Me.btnpopulate.TabIndex = 11
        Me.btnpopulate.Text = "&fill"
        Me.btnpopulate.Visible = False
        AddHandler Me.btnpopulate.Click, AddressOf Me.BtnpopulateClick
        '
        'button1
        '
        Me.button1.Location = New System.Drawing.Point(244, 483)
        Me.button1.Name = "button1"
        Me.button1.Size = New System.Drawing.Size(22, 37)
        Me.button1.TabIndex = 10
        Me.button1.Text = "&Edit"
        Me.button1.Visible = False
        AddHandler Me.button1.Click, AddressOf Me.Button1Click
        '
        'lab_disuntconv
        '
        Me.lab_disuntconv.Location = New System.Drawing.Point(335, 235)
        Me.lab_disuntconv.Name = "lab_disuntconv"
        Me.lab_disuntconv.Size = New System.Drawing.Size(230, 24)
        Me.lab_disuntconv.TabIndex = 9
        Me.lab_disuntconv.Visible = False
        AddHandler Me.lab_disuntconv.Click, AddressOf Me.Label2Click
        '
        'cmb_unitslist1
        '
        Me.cmb_unitslist1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cmb_unitslist1.FormattingEnabled = True
        Me.cmb_unitslist1.Location = New System.Drawing.Point(335, 121)
        Me.cmb_unitslist1.Name = "cmb_unitslist1"
        Me.cmb_unitslist1.Size = New System.Drawing.Size(230, 24)
        Me.cmb_unitslist1.TabIndex = 7
        Me.cmb_unitslist1.Visible = False
        AddHandler Me.cmb_unitslist1.SelectedIndexChanged, AddressOf Me.Cmb_unitslist1SelectedIndexChanged
        AddHandler Me.cmb_unitslist1.KeyPress, AddressOf Me.cmb_unitslist1_KeyPress
        '
        'cmd_unitsgroupadd
        '
        Me.cmd_unitsgroupadd.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cmd_unitsgroupadd.Location = New System.Drawing.Point(335, 66)
        Me.cmd_unitsgroupadd.Name = "cmd_unitsgroupadd"
        Me.cmd_unitsgroupadd.Size = New System.Drawing.Size(230, 24)
        Me.cmd_unitsgroupadd.TabIndex = 6
        Me.cmd_unitsgroupadd.Visible = False
        AddHandler Me.cmd_unitsgroupadd.SelectedIndexChanged, AddressOf Me.Cmd_unitsgroupaddSelectedIndexChanged
        AddHandler Me.cmd_unitsgroupadd.KeyPress, AddressOf Me.Cmd_unitsgroupadd_KeyPress
        '
        'lab_title
        '
        Me.lab_title.Location = New System.Drawing.Point(14, 20)
        Me.lab_title.Name = "lab_title"
        Me.lab_title.Size = New System.Drawing.Size(907, 28)
        Me.lab_title.TabIndex = 5
        Me.lab_title.Text = "Add new unit conversion :"
        Me.lab_title.Visible = False
        '
        'lbl_result
        '
        Me.lbl_result.Location = New System.Drawing.Point(14, 493)
        Me.lbl_result.Name = "lbl_result"
        Me.lbl_result.Size = New System.Drawing.Size(91, 28)
        Me.lbl_result.TabIndex = 4
        Me.lbl_result.Text = "Select a unit to convert"
        Me.lbl_result.Visible = False
        AddHandler Me.lbl_result.Click, AddressOf Me.Lbl_resultClick
        '
        'btn_result
        '
        Me.btn_result.Location = New System.Drawing.Point(216, 483)
        Me.btn_result.Name = "btn_result"
        Me.btn_result.Size = New System.Drawing.Size(22, 37)
        Me.btn_result.TabIndex = 3
        Me.btn_result.Text = "&losdcmb"
        Me.btn_result.Visible = False
        AddHandler Me.btn_result.Click, AddressOf Me.Btn_resultClick
        '
        'txt_unitvalue
        '
        Me.txt_unitvalue.Location = New System.Drawing.Point(335, 183)
        Me.txt_unitvalue.Name = "txt_unitvalue"
        Me.txt_unitvalue.Size = New System.Drawing.Size(172, 22)
        Me.txt_unitvalue.TabIndex = 2
        Me.txt_unitvalue.Visible = False
        AddHandler Me.txt_unitvalue.KeyPress, AddressOf Me.txt_unitvalue_KeyPress
        '
        'cmb_covertlist
        '
        Me.cmb_covertlist.Location = New System.Drawing.Point(14, 513)
        Me.cmb_covertlist.Name = "cmb_covertlist"
        Me.cmb_covertlist.Size = New System.Drawing.Size(147, 24)
        Me.cmb_covertlist.TabIndex = 1
        Me.cmb_covertlist.Text = "units_conversion_list"
        Me.cmb_covertlist.Visible = False
        '
        'cmb_unitsgroup
        '
        Me.cmb_unitsgroup.Items.AddRange(New Object() {"$unitspro567#", "$metal345#", "$area345#", "$volume345#", "$boron543#", "$carbon654#", "$mass345345#"})
        Me.cmb_unitsgroup.Location = New System.Drawing.Point(22, 449)
        Me.cmb_unitsgroup.Name = "cmb_unitsgroup"
        Me.cmb_unitsgroup.Size = New System.Drawing.Size(124, 24)
        Me.cmb_unitsgroup.TabIndex = 0
        Me.cmb_unitsgroup.Text = "units_group"
        Me.cmb_unitsgroup.Visible = False
        '
        'menuStrip1
        '
        Me.menuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.fileToolStripMenuItem, Me.functionsToolStripMenuItem, Me.convertAUnitToolStripMenuItem, Me.addeditAUnitToolStripMenuItem, Me.helpToolStripMenuItem, Me.aBoutToolStripMenuItem})
        Me.menuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.menuStrip1.Name = "menuStrip1"
        Me.menuStrip1.Size = New System.Drawing.Size(954, 28)
        Me.menuStrip1.TabIndex = 1
        Me.menuStrip1.Text = "menuStrip1"
        '
        'fileToolStripMenuItem
        '
        Me.fileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.setDecimalPercisionToolStripMenuItem, Me.exitToolStripMenuItem})
        Me.fileToolStripMenuItem.Name = "fileToolStripMenuItem"
        Me.fileToolStripMenuItem.Size = New System.Drawing.Size(73, 24)
        Me.fileToolStripMenuItem.Text = "&Options"
        AddHandler Me.fileToolStripMenuItem.Click, AddressOf Me.FileToolStripMenuItemClick
        '
        'setDecimalPercisionToolStripMenuItem
        '
        Me.setDecimalPercisionToolStripMenuItem.Name = "setDecimalPercisionToolStripMenuItem"
        Me.setDecimalPercisionToolStripMenuItem.Size = New System.Drawing.Size(220, 24)
        Me.setDecimalPercisionToolStripMenuItem.Text = "&Set decimal percision"
        AddHandler Me.setDecimalPercisionToolStripMenuItem.Click, AddressOf Me.SetDecimalPercisionToolStripMenuItemClick
        '
        'exitToolStripMenuItem
        '
        Me.exitToolStripMenuItem.Name = "exitToolStripMenuItem"
        Me.exitToolStripMenuItem.Size = New System.Drawing.Size(220, 24)
        Me.exitToolStripMenuItem.Text = "&Exit"
        AddHandler Me.exitToolStripMenuItem.Click, AddressOf Me.ExitToolStripMenuItemClick
        '
        'functionsToolStripMenuItem
        '
        Me.functionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.covertAUnitToolStripMenuItem, Me.customToolStripMenuItem, Me.utilitiesToolStripMenuItem, Me.calculatorToolStripMenuItem})
        Me.functionsToolStripMenuItem.Name = "functionsToolStripMenuItem"
        Me.functionsToolStripMenuItem.Size = New System.Drawing.Size(83, 24)
        Me.functionsToolStripMenuItem.Text = "Functions"
        '
        'covertAUnitToolStripMenuItem
        '
        Me.covertAUnitToolStripMenuItem.Name = "covertAUnitToolStripMenuItem"
        Me.covertAUnitToolStripMenuItem.Size = New System.Drawing.Size(165, 24)
        Me.covertAUnitToolStripMenuItem.Text = "&Covert a unit"
        AddHandler Me.covertAUnitToolStripMenuItem.Click, AddressOf Me.CovertAUnitToolStripMenuItemClick
        '
        'customToolStripMenuItem
        '
        Me.customToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.addToolStripMenuItem, Me.exportToolStripMenuItem, Me.importToolStripMenuItem})
        Me.customToolStripMenuItem.Name = "customToolStripMenuItem"
        Me.customToolStripMenuItem.Size = New System.Drawing.Size(165, 24)
        Me.customToolStripMenuItem.Text = "Cu&Stom units"
        '
        'addToolStripMenuItem
        '
        Me.addToolStripMenuItem.Name = "addToolStripMenuItem"
        Me.addToolStripMenuItem.Size = New System.Drawing.Size(175, 24)
        Me.addToolStripMenuItem.Text = "&Add/Edit Units"
        AddHandler Me.addToolStripMenuItem.Click, AddressOf Me.AddToolStripMenuItemClick
        '
        'exportToolStripMenuItem
        '
        Me.exportToolStripMenuItem.Name = "exportToolStripMenuItem"
        Me.exportToolStripMenuItem.Size = New System.Drawing.Size(175, 24)
        Me.exportToolStripMenuItem.Text = "&Delete Units"
        AddHandler Me.exportToolStripMenuItem.Click, AddressOf Me.ExportToolStripMenuItemClick
        '
        'importToolStripMenuItem
        '
        Me.importToolStripMenuItem.Name = "importToolStripMenuItem"
        Me.importToolStripMenuItem.Size = New System.Drawing.Size(175, 24)
        Me.importToolStripMenuItem.Text = "&Restore Units"
        AddHandler Me.importToolStripMenuItem.Click, AddressOf Me.ImportToolStripMenuItemClick
        '
        'utilitiesToolStripMenuItem
        '
        Me.utilitiesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.backupToolStripMenuItem, Me.restoreToolStripMenuItem})
        Me.utilitiesToolStripMenuItem.Name = "utilitiesToolStripMenuItem"
        Me.utilitiesToolStripMenuItem.Size = New System.Drawing.Size(165, 24)
        Me.utilitiesToolStripMenuItem.Text = "&Utilities"
        '
        'backupToolStripMenuItem
        '
        Me.backupToolStripMenuItem.Name = "backupToolStripMenuItem"
        Me.backupToolStripMenuItem.Size = New System.Drawing.Size(191, 24)
        Me.backupToolStripMenuItem.Text = "&Backup database"
        AddHandler Me.backupToolStripMenuItem.Click, AddressOf Me.BackupToolStripMenuItemClick
        '
        'restoreToolStripMenuItem
        '
        Me.restoreToolStripMenuItem.Name = "restoreToolStripMenuItem"
        Me.restoreToolStripMenuItem.Size = New System.Drawing.Size(191, 24)
        Me.restoreToolStripMenuItem.Text = "&Restore restore"
        AddHandler Me.restoreToolStripMenuItem.Click, AddressOf Me.RestoreToolStripMenuItemClick
        '
        'calculatorToolStripMenuItem
        '
        Me.calculatorToolStripMenuItem.Name = "calculatorToolStripMenuItem"
        Me.calculatorToolStripMenuItem.Size = New System.Drawing.Size(165, 24)
        Me.calculatorToolStripMenuItem.Text = "&Calculator"
        AddHandler Me.calculatorToolStripMenuItem.Click, AddressOf Me.CalculatorToolStripMenuItemClick
        '
        'convertAUnitToolStripMenuItem
        '
        Me.convertAUnitToolStripMenuItem.Name = "convertAUnitToolStripMenuItem"
        Me.convertAUnitToolStripMenuItem.Size = New System.Drawing.Size(113, 24)
        Me.convertAUnitToolStripMenuItem.Text = "&Convert a unit"
        AddHandler Me.convertAUnitToolStripMenuItem.Click, AddressOf Me.ConvertAUnitToolStripMenuItemClick
        '
        'addeditAUnitToolStripMenuItem
        '
        Me.addeditAUnitToolStripMenuItem.Name = "addeditAUnitToolStripMenuItem"
        Me.addeditAUnitToolStripMenuItem.Size = New System.Drawing.Size(122, 24)
        Me.addeditAUnitToolStripMenuItem.Text = "&Add/edit a unit"
        AddHandler Me.addeditAUnitToolStripMenuItem.Click, AddressOf Me.AddeditAUnitToolStripMenuItemClick
        '
        'helpToolStripMenuItem
        '
        Me.helpToolStripMenuItem.Name = "helpToolStripMenuItem"
        Me.helpToolStripMenuItem.Size = New System.Drawing.Size(53, 24)
        Me.helpToolStripMenuItem.Text = "&Help"
        AddHandler Me.helpToolStripMenuItem.Click, AddressOf Me.HelpToolStripMenuItemClick
        '
        'aBoutToolStripMenuItem
        '
        Me.aBoutToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.websiteToolStripMenuItem, Me.unlockToolStripMenuItem, Me.aboutUnitsproToolStripMenuItem})
        Me.aBoutToolStripMenuItem.Name = "aBoutToolStripMenuItem"
        Me.aBoutToolStripMenuItem.Size = New System.Drawing.Size(60, 24)
        Me.aBoutToolStripMenuItem.Text = "a&Bout"
        '
        'websiteToolStripMenuItem
        '
        Me.websiteToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.homeToolStripMenuItem, Me.productsToolStripMenuItem, Me.supportToolStripMenuItem, Me.purchaseToolStripMenuItem})
        Me.websiteToolStripMenuItem.Name = "websiteToolStripMenuItem"
        Me.websiteToolStripMenuItem.Size = New System.Drawing.Size(177, 24)
        Me.websiteToolStripMenuItem.Text = "&Website"
        '
        'homeToolStripMenuItem
        '
        Me.homeToolStripMenuItem.Name = "homeToolStripMenuItem"
        Me.homeToolStripMenuItem.Size = New System.Drawing.Size(136, 24)
        Me.homeToolStripMenuItem.Text = "&Home"
        AddHandler Me.homeToolStripMenuItem.Click, AddressOf Me.HomeToolStripMenuItemClick
        '
        'productsToolStripMenuItem
        '
        Me.productsToolStripMenuItem.Name = "productsToolStripMenuItem"
        Me.productsToolStripMenuItem.Size = New System.Drawing.Size(136, 24)
        Me.productsToolStripMenuItem.Text = "&Products"
        AddHandler Me.productsToolStripMenuItem.Click, AddressOf Me.ProductsToolStripMenuItemClick
        '
        'supportToolStripMenuItem
        '
        Me.supportToolStripMenuItem.Name = "supportToolStripMenuItem"
        Me.supportToolStripMenuItem.Size = New System.Drawing.Size(136, 24)
        Me.supportToolStripMenuItem.Text = "&Support"
        AddHandler Me.supportToolStripMenuItem.Click, AddressOf Me.SupportToolStripMenuItemClick
        '
        'purchaseToolStripMenuItem
        '
        Me.purchaseToolStripMenuItem.Name = "purchaseToolStripMenuItem"
        Me.purchaseToolStripMenuItem.Size = New System.Drawing.Size(136, 24)
        Me.purchaseToolStripMenuItem.Text = "&Purchase"
        AddHandler Me.purchaseToolStripMenuItem.Click, AddressOf Me.PurchaseToolStripMenuItemClick
        '
        'unlockToolStripMenuItem
        '
        Me.unlockToolStripMenuItem.Name = "unlockToolStripMenuItem"
        Me.unlockToolStripMenuItem.Size = New System.Drawing.Size(177, 24)
        Me.unlockToolStripMenuItem.Text = "&Unlock"
        AddHandler Me.unlockToolStripMenuItem.Click, AddressOf Me.UnlockToolStripMenuItemClick
        '
        'aboutUnitsproToolStripMenuItem
        '
        Me.aboutUnitsproToolStripMenuItem.Name = "aboutUnitsproToolStripMenuItem"
        Me.aboutUnitsproToolStripMenuItem.Size = New System.Drawing.Size(177, 24)
        Me.aboutUnitsproToolStripMenuItem.Text = "&About unitspro"
        AddHandler Me.aboutUnitsproToolStripMenuItem.Click, AddressOf Me.AboutUnitsproToolStripMenuItemClick
        '
        'pan_importexport
        '
        Me.pan_importexport.Controls.Add(Me.labbackrestore)
        Me.pan_importexport.Controls.Add(Me.button3)
        Me.pan_importexport.Controls.Add(Me.label3)
        Me.pan_importexport.Controls.Add(Me.btnbackuppath)
        Me.pan_importexport.Controls.Add(Me.labbackuppath)
        Me.pan_importexport.Controls.Add(Me.btnimportexport)
        Me.pan_importexport.Location = New System.Drawing.Point(14, 100)
        Me.pan_importexport.Name = "pan_importexport"
        Me.pan_importexport.Size = New System.Drawing.Size(754, 422)
        Me.pan_importexport.TabIndex = 3
        Me.pan_importexport.Visible = False
        '
        'labbackrestore
        '
        Me.labbackrestore.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labbackrestore.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.labbackrestore.Location = New System.Drawing.Point(25, 25)
        Me.labbackrestore.Name = "labbackrestore"
        Me.labbackrestore.Size = New System.Drawing.Size(900, 110)
        Me.labbackrestore.TabIndex = 8
        Me.labbackrestore.Text = "label4"
        '
        'button3
        '
        Me.button3.Enabled = False
        Me.button3.Location = New System.Drawing.Point(757, 455)
        Me.button3.Name = "button3"
        Me.button3.Size = New System.Drawing.Size(169, 39)
        Me.button3.TabIndex = 7
        Me.button3.Text = "&Cancel"
        Me.button3.UseVisualStyleBackColor = True
        Me.button3.Visible = False
        AddHandler Me.button3.Click, AddressOf Me.Button3Click
        '
        'label3
        '
        Me.label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label3.Location = New System.Drawing.Point(3, 160)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(296, 43)
        Me.label3.TabIndex = 6
        Me.label3.Text = "Current Backup path :"
        '
        'btnbackuppath
        '
        Me.btnbackuppath.Location = New System.Drawing.Point(299, 218)
        Me.btnbackuppath.Name = "btnbackuppath"
        Me.btnbackuppath.Size = New System.Drawing.Size(316, 47)
        Me.btnbackuppath.TabIndex = 5
        Me.btnbackuppath.Text = "Change the backup path location:"
        Me.btnbackuppath.UseVisualStyleBackColor = True
        AddHandler Me.btnbackuppath.Click, AddressOf Me.BtnbackuppathClick
        '
        'labbackuppath
        '
        Me.labbackuppath.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labbackuppath.Location = New System.Drawing.Point(299, 160)
        Me.labbackuppath.Name = "labbackuppath"
        Me.labbackuppath.Size = New System.Drawing.Size(512, 43)
        Me.labbackuppath.TabIndex = 4
        Me.labbackuppath.Text = "display backup location path"
        '
        'btnimportexport
        '
        Me.btnimportexport.Location = New System.Drawing.Point(299, 316)
        Me.btnimportexport.Name = "btnimportexport"
        Me.btnimportexport.Size = New System.Drawing.Size(316, 46)
        Me.btnimportexport.TabIndex = 2
        Me.btnimportexport.Text = "&Backup database"
        Me.btnimportexport.UseVisualStyleBackColor = True
        AddHandler Me.btnimportexport.Click, AddressOf Me.BtnimportexportClick
        '
        'labinportexport
        '
        Me.labinportexport.Location = New System.Drawing.Point(164, 34)
        Me.labinportexport.Name = "labinportexport"
        Me.labinportexport.Size = New System.Drawing.Size(74, 33)
        Me.labinportexport.TabIndex = 0
        Me.labinportexport.Visible = False
        '
        'openFileDialog1
        '
        Me.openFileDialog1.DefaultExt = "xml"
        Me.openFileDialog1.FileName = "openFileDialog1"
        Me.openFileDialog1.Filter = "XML Files (""*.xml"")|*.xml"
        '
        'saveFileDialog1
        '
        Me.saveFileDialog1.CreatePrompt = True
        Me.saveFileDialog1.DefaultExt = "xml"
        Me.saveFileDialog1.FileName = "units"
        Me.saveFileDialog1.Filter = "XML Files (""*.xml"")|*.xml"
        '
        'label1
        '
        Me.label1.Location = New System.Drawing.Point(12, 38)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(65, 29)
        Me.label1.TabIndex = 4
        Me.label1.Text = "label1"
        Me.label1.Visible = False
        '
        'processhelp
        '
        Me.processhelp.StartInfo.Domain = ""
        Me.processhelp.StartInfo.LoadUserProfile = False
        Me.processhelp.StartInfo.Password = Nothing
        Me.processhelp.StartInfo.StandardErrorEncoding = Nothing
        Me.processhelp.StartInfo.StandardOutputEncoding = Nothing
        Me.processhelp.StartInfo.UserName = ""
        Me.processhelp.SynchronizingObject = Me
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(954, 606)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.pan_importexport)
        Me.Controls.Add(Me.panel_front)
        Me.Controls.Add(Me.menuStrip1)
        Me.Controls.Add(Me.labinportexport)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.menuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "UnitsPro"
        AddHandler Load, AddressOf Me.Form1Load
        Me.panel_front.ResumeLayout(False)
        Me.panel_front.PerformLayout()
        Me.menuStrip1.ResumeLayout(False)
        Me.menuStrip1.PerformLayout()
        Me.pan_importexport.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


End Class
