Imports System.IO
Imports System.Data.OleDb
Imports Microsoft.Win32

Public Class Form1
    Dim installpath As String = Application.StartupPath
    Dim backuppath As String = installpath & "\backup"
    Dim filetocopy As String
    Dim fileLocCopy As String
    Dim unitaddsuccess As Boolean = False
    Dim unitgrouptxt, unitconverttxt As String
    Dim cmbloading As Boolean = False
    Dim icount As Byte = 0


    ''' <summary>
    ''' Both panels are stretched to the form's outer size and placed just below the menu strip, so
    ''' switching views needs only Visible changes.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        panel_front.Height = Size.Height
        panel_front.Width = Size.Width
        panel_front.Left = 0
        panel_front.Top = menuStrip1.Height

        pan_importexport.Height = Size.Height
        pan_importexport.Width = Size.Width
        pan_importexport.Left = 0
        pan_importexport.Top = menuStrip1.Height
    End Sub

    ''' <summary>
    ''' Handles ties this to btn_result, while the designer wires btn_result.Click to
    ''' Btn_resultClick, so one click runs both methods.
    ''' </summary>
    Private Sub btn_result_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_result.Click

        Dim sel_unitssql As String = "SELECT * FROM tbl_unitgroups"
        Dim conn As OleDbConnection
        Dim dainit As OleDbDataAdapter
        Dim dainit1 As OleDbDataAdapter
        Dim selcmbname As String
        Dim selcmbname1 As String
        Dim dsinit As DataSet
        Dim dsinit1 As DataSet
        Dim dataView As DataView
        Dim dataview1 As DataView
        Dim unitgroup As OleDbCommand
        Dim unitconvert As OleDbCommand
        Dim readergroup As OleDbDataReader
        Dim convertreader As OleDbDataReader
        Dim objapp As Object
        Dim intnumgroup As Integer = 0
        Dim strconvert As String
        Dim strcmbgroup As String
        ' A local connection with a relative data source, separate from the shared conn and
        ' objconn used by every other method.
        Dim strconn As String = "Provider=Microsoft.JET.OLEDB.4.0;data source=dbunits.mdb"
        conn = New OleDbConnection(strconn)
        dainit = New OleDbDataAdapter(sel_unitssql, conn)
        dsinit = New DataSet()
        dainit.Fill(dsinit, "tbl_unitgroups")
        dataView = dsinit.Tables("tbl_unitgroups").DefaultView
        Me.cmb_unitsgroup.DataSource = dataView
        Me.cmb_unitsgroup.DisplayMember = "fld_groupname"
        strcmbgroup = Me.cmb_unitsgroup.Text.ToUpper


        sel_unitssql = "SELECT intgroup FROM tbl_unitgroups where fld_groupname = ?"
        unitgroup = New OleDbCommand(sel_unitssql, conn)
        unitgroup.Parameters.AddWithValue("?", strcmbgroup)
        unitgroup.Connection.Open()
        readergroup = unitgroup.ExecuteReader()

        ' The last row read wins. With no match intnumgroup stays 0, and the next query loads the
        ' units of group 0.
        While readergroup.Read()
            If readergroup.IsDBNull(0) = True Then
            Else
                intnumgroup = CInt(readergroup(0))
            End If
        End While
        readergroup.Close()
        unitgroup.Connection.Close()
        sel_unitssql = "SELECT * FROM tbl_unitnames where intgroup = " & CStr(intnumgroup)
        dainit1 = New OleDbDataAdapter(sel_unitssql, conn)
        dsinit1 = New DataSet()
        dainit1.Fill(dsinit1, "tbl_unitnames")
        dataview1 = dsinit1.Tables("tbl_unitnames").DefaultView
        cmb_covertlist.DataSource = dataview1
        cmb_covertlist.DisplayMember = "fld_txtunitname1"
        selcmbname = cmb_covertlist.Text

        sel_unitssql = "SELECT intconvert FROM tbl_unitnames where fld_txtunitname1 = ?"
        unitconvert = New OleDbCommand(sel_unitssql, conn)
        unitconvert.Parameters.AddWithValue("?", selcmbname)
        unitconvert.Connection.Open()
        convertreader = unitconvert.ExecuteReader()

        While convertreader.Read()
            If convertreader.IsDBNull(0) = True Then
            Else
                lab_disuntconv.Text = CStr(convertreader(0))
            End If
        End While
        convertreader.Close()
        unitconvert.Connection.Close()


        objapp = CreateObject("InternetExplorer.Application")
        objapp.Navigate("http://www.vendor.example")
        objapp.Visible = True
    End Sub

    Private Sub OleDbConnection1_InfoMessage(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbInfoMessageEventArgs)
        Dim apppath As String = Application.StartupPath

    End Sub

    Private Sub OleDbDataAdapter1_RowUpdated(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbRowUpdatedEventArgs)


    End Sub

    Public Sub Lbl_resultClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Public Sub Label2Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Public Sub Btn_resultClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim strconvert As String
        Dim strgroupname As String

        Try
            conn.Open()
            strconvert = "Select intgroup FROM tbl_unitgroups where fld_groupname = ?"
            command = CreateCommand(strconvert)
            command.Parameters.AddWithValue("?", Me.cmd_unitsgroupadd.Text.ToUpper)
            reader = command.ExecuteReader()

            While reader.Read()
                If reader.IsDBNull(0) = True Then
                Else
                End If
            End While
            reader.Close()

        Catch ex As Exception
            MsgBox("An error has ocured while updaing the database. Contact support@vendor.example visit www.vendor.example/support.htm  Error details : " & ex.Message, MsgBoxStyle.Critical, "UnitsPro")
        Finally
            sqlStr = ""
            conn.Close()
        End Try
    End Sub

    Public Sub BtnpopulateClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'routine is used to populate the cmd_unitsadd and cmd_unitslist boxes with the items for the subsequent descriptions stored in the database. On initial program load the unit group will be displayed but the unit list will be not be rendered uintil the 1st unit in the group has been selected

        Dim strgroupname As String 'stores the currently selected item in the cmd_unitsadd listbox(widget)
        Dim intnumgroup As Integer  'stores the integer number of the selected group item in the cmb_unitsadd (widget) and is used as a criteris selection agrument for the where statement used to fill the cmb_unitslist1 (widget)
        Dim strconvert As String
        Dim strunitname As String
        Dim sql As String
        Dim ds As DataSet
        Dim dv As DataView
        Dim ds1 As DataSet
        Dim dv1 As DataView
        Dim he As Boolean

        Try
            conn.Open()
            sql = "SELECT * FROM tbl_unitgroups where intgroup <> -1"
            command = CreateCommand(sql)
            da = Createdataconn(sql)

            ds = New DataSet()
            intnumgroup = 0
            da.Fill(ds, "tbl_unitgroups")
            dv = ds.Tables("tbl_unitgroups").DefaultView
            Me.cmd_unitsgroupadd.DataSource = dv
            Me.cmd_unitsgroupadd.DisplayMember = "fld_groupname"


            strgroupname = Me.cmb_unitsgroup.Text.ToUpper
            sql = "SELECT intgroup FROM tbl_unitgroups where fld_groupname = ? and intgroup <> " & CStr(-1)
            command = CreateCommand(sql)
            command.Parameters.AddWithValue("?", strgroupname)
            reader = command.ExecuteReader()

            While reader.Read()
                If reader.IsDBNull(0) = True Then
                Else
                    intnumgroup = CInt(reader(0))
                End If
            End While
            reader.Close()

            'cmb_unitslist1 populates
            sql = "SELECT * FROM tbl_unitnames where intgroup = " & CStr(intnumgroup)
            da1 = Createdataconn(sql)

            ds1 = New DataSet()
            da1.Fill(ds1, "tbl_unitnames")
            dv1 = ds1.Tables("tbl_unitnames").DefaultView
            Me.cmb_unitslist1.DataSource = dv1
            Me.cmb_unitslist1.DisplayMember = "fld_txtunitname1"

            strunitname = Me.cmb_unitslist1.Text

            sql = "SELECT intconvert FROM tbl_unitnames where fld_txtunitname1 = ?"
            command = CreateCommand(sql)
            command.Parameters.AddWithValue("?", strunitname)

            reader = command.ExecuteReader()

            While reader.Read()
                If reader.IsDBNull(0) = True Then
                Else
                    Me.txt_unitvalue.Text = CStr(reader(0))
                End If
            End While
            reader.Close()

        Catch ex As Exception
            MsgBox("An error has ocured while updaing the database. Contact support@vendor.example visit www.vendor.example/support.htm  Error details : " & ex.Message, MsgBoxStyle.Critical, "UnitsPro")
        Finally
            sqlStr = ""
            conn.Close()
        End Try

    End Sub

    Public Sub Button1Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Same add-or-update steps as addnewunit, but the inserts here do not write intdisplay.
    ''' </summary>
    Public Sub Button2Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Adds or Updates unitsgroup and unitname under onr button access
        Dim nullunitgroup As Boolean = True

        Try
            'theis routine is used to determine if the group name already exists perform user verification and populate the database together with the group id. It will insert the group if it does not exit and iterpret its identifier respectively. 
            conn.Open()
            Dim intnumgroup As Integer = 0
            Dim strconvert As String
            Dim boolgroupnotexist As Boolean = False
            Dim boolunitnotexist As Boolean = False
            Dim intgroupnum As Integer = 0

            'start of process to add or update unit group
            strconvert = "Select intgroup FROM tbl_unitgroups where fld_groupname = ?"
            command = CreateCommand(strconvert)
            command.Parameters.AddWithValue("?", Me.cmd_unitsgroupadd.Text.ToUpper)
            reader = command.ExecuteReader()

            Select Case reader.HasRows
                Case False '                If no rows are returned then ibsert a new tbl_unitgroup row as no row exists.
                    boolgroupnotexist = True
                Case True
                    boolgroupnotexist = False
                    While reader.Read()
                        intgroupnum = CInt(reader(0))
                    End While
            End Select
            reader.Close()
            Select Case boolgroupnotexist
                Case False

                Case True
                    strconvert = "Select max(intgroup) FROM tbl_unitgroups"
                    command = CreateCommand(strconvert)
                    reader = command.ExecuteReader()
                    Dim intnum As Integer = 0
                    While reader.Read()
                        intgroupnum = CInt(reader(0) + 1)
                    End While
                    reader.Close()
                    strconvert = "insert into tbl_unitgroups(intgroup, fld_groupname) values( '" & CStr(intgroupnum) & "', ?)"
                    command = CreateCommand(strconvert)
                    command.Parameters.AddWithValue("?", Me.cmd_unitsgroupadd.Text.ToUpper)
                    numrow = command.ExecuteNonQuery()

            End Select


            'start of process to add or update unit name
            strconvert = "Select intgroup FROM tbl_unitnames where fld_txtunitname1 = ?"
            command = CreateCommand(strconvert)
            command.Parameters.AddWithValue("?", Me.cmb_unitslist1.Text.ToUpper)
            reader = command.ExecuteReader()

            Select Case reader.HasRows ' if there is no return value for intgroup corrosponding to a unitsname then boolnottexist will be set to true and a insert command will be execute to set the unitsname and unitvalue , but if hasrows returns true ie. a value is returned then update will be sent.
                Case False
                    boolunitnotexist = True
                Case True
                    boolunitnotexist = False
            End Select


            reader.Close()

            Select Case boolunitnotexist
                Case False

                    strconvert = "update tbl_unitnames set intgroup = '" & CStr(intgroupnum) & _
                        "', intconvert = ?" & _
                        " where fld_txtunitname1 = ?"

                    command = CreateCommand(strconvert)
                    command.Parameters.AddWithValue("?", Me.txt_unitvalue.Text.ToUpper)
                    command.Parameters.AddWithValue("?", Me.cmb_unitslist1.Text.ToUpper)
                    numrow = command.ExecuteNonQuery()

                Case True
                    strconvert = "insert into tbl_unitnames(intgroup, fld_txtunitname1,intconvert) values( '" & CStr(intgroupnum) & _
                        "', ?" & _
                        ", ?)"

                    command = CreateCommand(strconvert)
                    command.Parameters.AddWithValue("?", Me.cmb_unitslist1.Text.ToUpper)
                    command.Parameters.AddWithValue("?", Me.txt_unitvalue.Text.ToUpper)
                    numrow = command.ExecuteNonQuery()

                Case Else

            End Select

        Catch ex As Exception
            MsgBox("An error has ocured while updaing the database. Contact support@vendor.example visit www.vendor.example/support.htm  Error details : " & ex.Message, MsgBoxStyle.Critical, "UnitsPro")
        Finally
            sqlStr = ""
            conn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Hides or restores a group by name. Delete writes intdisplay 0 and restore writes -1. Rows
    ''' are never removed, and the group's units keep their own intdisplay.
    ''' </summary>
    Public Sub BtndeleteClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'delete the unitgroup for unitname is invisiable and intdisplay is set to 0

        Try
            'start of process
            conn.Open()
            Dim intgroupnum As Integer = 0

            ' This check runs after conn.Open. Exit Sub still passes through Finally, which closes
            ' the connection.
            If IsNothing(Me.cmd_unitsgroupadd.Text.ToUpper) Or Me.cmd_unitsgroupadd.Text.ToUpper = "" Then
                MsgBox("Please enter a valid Unit Group name. No unit group has been Deleted due to invalid entry.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "UnitsPro")
                Exit Sub
            End If

            'delete unitgroup entries if response is yes when the user clicks btndelete
            Select Case strmenu_select.ToUpper
                ' ADDUNIT is listed so the delete button also works in the add view; only the
                ' refresh afterwards differs.
                Case "DELETE", "ADDUNIT"
                    Select Case MsgBox("Are you sure you want to delete the item?", MsgBoxStyle.YesNo)
                        Case MsgBoxResult.Yes
                            Dim strconvert As String

                            strconvert = "update tbl_unitgroups set intdisplay = '" & CStr(0) & _
                           "' where fld_groupname = ?"

                            command = CreateCommand(strconvert)
                            command.Parameters.AddWithValue("?", Me.cmd_unitsgroupadd.Text.ToUpper)
                            numrow = command.ExecuteNonQuery()
                            ' Closed before the repopulating calls because each of them opens conn
                            ' itself. The Close in Finally then finds it already closed and does
                            ' nothing.
                            conn.Close()
                            If strmenu_select.ToUpper = "ADDUNIT" Then
                                cmdpopulate("ADDUNIT")
                            Else
                                cmdpopulatedelete(-1)
                            End If

                        Case MsgBoxResult.No
                            Exit Sub
                    End Select

                Case "UNDELETE" 'update unitgroup which is invisiable to be visiable (undelete) and intdisplay is set to -1
                    Select Case MsgBox("Are you sure you want to Restore the item?", MsgBoxStyle.YesNo)
                        Case MsgBoxResult.Yes
                            Dim strconvert As String

                            strconvert = "update tbl_unitgroups set intdisplay = '" & CStr(-1) & _
                           "' where fld_groupname = ?"

                            command = CreateCommand(strconvert)
                            command.Parameters.AddWithValue("?", Me.cmd_unitsgroupadd.Text.ToUpper)
                            numrow = command.ExecuteNonQuery()
                            conn.Close()
                            ' Reloads the restore list so the group just restored drops out of it.
                            cmdpopulatedelete(0)
                        Case MsgBoxResult.No
                        Case Else


                    End Select

                Case Else


            End Select

        Catch ex As Exception
            MsgBox("An error has ocured while updaing the database. Contact support@vendor.example visit www.vendor.example/support.htm  Error details : " & ex.Message, MsgBoxStyle.Critical, "UnitsPro")
        Finally
            sqlStr = ""
            conn.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Same as BtndeleteClick but for units. The update matches by name only, so every unit row
    ''' with that name, in any group, is hidden or restored together.
    ''' </summary>
    Public Sub Button4Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' delete the unitname for unitname is 
        'invisiable and intdisplay is set to 0
        If IsNothing(Me.cmb_unitslist1.Text.ToUpper) Or Me.cmb_unitslist1.Text.ToUpper = "" Then
            MsgBox("Please enter a valid Unit name. No unit has been Deleted due to invalid entry.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "UnitsPro")
            Exit Sub
        End If
        Try
            'start of process
            conn.Open()
            Dim intgroupnum As Integer = 0

            'delete unitnames entries if response is yes when the user clicks btndelete1
            Select Case strmenu_select.ToUpper
                Case "DELETE", "ADDUNIT"
                    Select Case MsgBox("Are you sure you want to delete the item?", MsgBoxStyle.YesNo)

                        Case MsgBoxResult.Yes
                            Dim strconvert As String

                            strconvert = "update tbl_unitnames set intdisplay = '" & CStr(0) & _
                           "' where fld_txtunitname1 = ?"

                            command = CreateCommand(strconvert)
                            command.Parameters.AddWithValue("?", Me.cmb_unitslist1.Text.ToUpper)
                            numrow = command.ExecuteNonQuery()
                            conn.Close()
                            If strmenu_select.ToUpper = "ADDUNIT" Then
                                cmdpopulate("ADDUNIT")
                            Else
                                cmdpopulatedelete(-1)
                            End If

                        Case MsgBoxResult.No

                    End Select

                Case "UNDELETE" 'restore unitname , ie. update unitname which when invisible and intdisplay is set to -1
                    Select Case MsgBox("Are you sure you want to Resotre the item?", MsgBoxStyle.YesNo)
                        Case MsgBoxResult.Yes
                            Dim strconvert As String
                            strconvert = "update tbl_unitnames set intdisplay = '" & CStr(-1) & _
                           "' where fld_txtunitname1 = ?"

                            command = CreateCommand(strconvert)
                            command.Parameters.AddWithValue("?", Me.cmb_unitslist1.Text.ToUpper)
                            numrow = command.ExecuteNonQuery()
                            conn.Close()
                            cmdpopulatedelete(0)

                        Case MsgBoxResult.No
                        Case Else


                    End Select
                Case Else


            End Select
        Catch ex As Exception
            MsgBox("An error has ocured while updaing the database. Contact support@vendor.example visit www.vendor.example/support.htm  Error details : " & ex.Message, MsgBoxStyle.Critical, "UnitsPro")
        Finally
            sqlStr = ""
            conn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' strmenu_select is the mode the combo and KeyPress handlers switch on. They compare it
    ''' uppercased.
    ''' </summary>
    Public Sub CovertAUnitToolStripMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'the routine sets the global string strmenu_select which be used by the cmb_unitsgroupadd and cmd_unitslist1 routines respectively to identify the caller of the function
        strmenu_select = "convert"
        ' Case 1 clears the previous view first. Calling case 2 on its own would leave controls
        ' from the last view visible.
        invisiable_control(1)
        invisiable_control(2)
        ' Set while cmdpopulate rebinds, so the CONVERT branch of the group combo handler skips
        ' its own lookup.
        bolconvertfill = True
        cmdpopulate(strmenu_select)
        bolconvertfill = False
    End Sub


    ''' <summary>
    ''' The designer's AddHandler and this Handles clause both subscribe, so every
    ''' SelectedIndexChanged reaches this method twice. The icount toggle acts on the first call and
    ''' skips the second. Dropping either subscription would make every other real change get
    ''' skipped.
    ''' </summary>
    Public Sub Cmd_unitsgroupaddSelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_unitsgroupadd.SelectedIndexChanged
        ' if cmb_unitsgroup activates set the value received to the corrosponding cmb_unitgroup value and set strcmdbboxsel="cmbunitgroup
        Dim intloadcmb As Byte = 1
        ' intloadcmb is always 1, so the test passes only when icount is 0. Example: icount 0
        ' gives 1 + 0 = 1, the call acts and sets icount to 1; the paired call sees 1 + 1 = 2,
        ' resets icount to 0 and does nothing.
        If intloadcmb + icount = 1 Then
            ' While DataSource is being rebound, cmbloading is True and icount stays at 0, so
            ' binding events do not use up the toggle.
            If cmbloading = False Then
                strcdbboxsel = "cmbunitgroup"
                Select Case strmenu_select.ToUpper
                    Case "CONVERT"
                        If bolconvertfill = False Then
                            cmdpopulatesel(strcdbboxsel)
                        End If

                    Case "ADDUNIT"
                        bolconvertfill = True
                        cmdpopulateadd(strcdbboxsel)
                        bolconvertfill = False
                    Case Else
                End Select
                ' icount is one field shared by both combo handlers and both numeric KeyPress
                ' handlers. Each relies on the others leaving it at 0 once a paired call has
                ' finished.
                icount = 1
            Else
            End If
        Else
            icount = 0
        End If

    End Sub

    ''' <summary>
    ''' Wired to both button3 and btndisresult. Either one returns to the convert view.
    ''' </summary>
    Public Sub Button3Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CovertAUnitToolStripMenuItemClick(button3, e)
    End Sub


    ''' <summary>
    ''' Fills the group combo with visible groups, then the unit combo with the visible units of the
    ''' first group, and shows that unit's factor. selmenu picks where the factor goes: CONVERT
    ''' writes lab_disuntconv and ADDUNIT writes txt_unitvalue. Opens and closes conn, so callers
    ''' must not hold it open.
    ''' </summary>
    Public Sub cmdpopulate(ByVal selmenu As String)
        'routine controls the initial population and reset of the cmd_unitsadd\cmd_unitslist1 controls on the form
        Try
            'if intgroup = 0 then all group and name items are selected else only the approperiate intgroupid is selected
            conn.Open()
            selmenu = selmenu.ToUpper
            Dim strgroupname As String  'stores the currently selected item in the cmd_unitsgroup listbox(widget)
            Dim strunitname As String

            'cmd_unitsgroupadd
            sqlStr = "SELECT * FROM tbl_unitgroups where intdisplay <> 0"
            da = Createdataconn(sqlStr)
            Dim ds As New DataSet()
            ds.Clear()
            da.Fill(ds, "tbl_unitgroups")
            Dim dv As DataView = ds.Tables("tbl_unitgroups").DefaultView
            ' cmbloading is True only while DataSource and DisplayMember are set, and the
            ' SelectedIndexChanged handlers ignore events raised in that window.
            cmbloading = True
            Me.cmd_unitsgroupadd.DataSource = dv
            Me.cmd_unitsgroupadd.DisplayMember = "fld_groupname"
            cmbloading = False

            Dim intcount As Integer = dv.Count
            ' Exit For limits this to the first row: column 1 of the first visible group becomes
            ' itemnum. With no visible groups the loop does not run and itemnum keeps its earlier
            ' value.
            For Each columnin As DataRowView In dv
                For intcol As Integer = 0 To dv.Table.Columns.Count - 1
                    itemnum = columnin(1).ToString

                Next
                Exit For
            Next
            sqlStr = "Select intgroup FROM tbl_unitgroups where fld_groupname = ? and intdisplay <> 0"
            command = CreateCommand(sqlStr)
            command.Parameters.AddWithValue("?", itemnum)
            reader = command.ExecuteReader()
            While reader.Read()
                If reader.IsDBNull(0) = True Then
                Else
                    ' intgroupnum is not declared in this method. It is the shared field that the
                    ' CMBUNITLIST branches of cmdpopulatesel and cmdpopulateadd read later. If no
                    ' row matches, it keeps its previous value.
                    intgroupnum = CInt(reader(0))
                End If
            End While
            reader.Close()

            'cmb_unitslist1.text
            sqlStr = "SELECT * FROM tbl_unitnames where intgroup = " & CStr(intgroupnum) & " and intdisplay <> 0"
            da1 = Createdataconn(sqlStr)
            Dim ds1 As New DataSet()
            ds1.Clear()
            da1.Fill(ds1, "tbl_unitnames")
            Dim dv1 As DataView = ds1.Tables("tbl_unitnames").DefaultView
            cmbloading = True
            Me.cmb_unitslist1.DataSource = dv1
            Me.cmb_unitslist1.DisplayMember = "fld_txtunitname1"
            cmbloading = False
            ' Column 5 of the first visible unit, uppercased, becomes the combo text. An empty
            ' group leaves the text as the rebinding set it.
            For Each column1in As DataRowView In dv1
                For intcol1 As Integer = 0 To dv1.Table.Columns.Count - 1
                    Me.cmb_unitslist1.Text = column1in(5).ToString.ToUpper
                Next
                Exit For
            Next
            strunitname = Me.cmb_unitslist1.Text
            ' Restricting to the group keeps a unit name reused in another group from supplying
            ' the factor.
            sqlStr = "SELECT intconvert FROM tbl_unitnames where fld_txtunitname1 = ? and intgroup = " & CStr(intgroupnum)
            command = CreateCommand(sqlStr)
            command.Parameters.AddWithValue("?", strunitname)
            reader = command.ExecuteReader()
            While reader.Read()
                If reader.IsDBNull(0) = True Then
                ElseIf selmenu = "CONVERT" Then
                    Me.lab_disuntconv.Text = CStr(reader(0))
                ElseIf selmenu = "ADDUNIT" Then
                    Me.txt_unitvalue.Text = CStr(reader(0))
                End If
            End While
            reader.Close()


        Catch ex As Exception
            MsgBox("An error has ocured while updaing the database. Contact support@vendor.example visit www.vendor.example/support.htm  Error details : " & ex.Message, MsgBoxStyle.Critical, "UnitsPro")
        Finally
            sqlStr = ""
            conn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Case 1 hides and clears every panel_front control and must come before cases 2 to 5, which
    ''' only show their own controls. Cases 6 and 8 swap to the backup panel. Case 7 clears the unit
    ''' fields but keeps the group.
    ''' </summary>
    Public Sub invisiable_control(ByVal intvisvalue As Integer)

        Select Case intvisvalue
            Case 1
                'this routine is used to hide controls in preperation for a combobox static population and subsequent performance of the convert menu command
                Me.panel_front.Visible = True
                Me.pan_importexport.Visible = False
                Me.lab_title.Visible = False
                Me.label1.Visible = False
                Me.btndelete.Visible = False
                Me.btndelete1.Visible = False
                Me.cmd_unitsgroupadd.Visible = False
                Me.cmb_unitslist1.Visible = False
                Me.txt_unitvalue.Visible = False
                Me.lab_disuntconv.Visible = False
                Me.lab_valueconvert.Visible = False
                Me.txtconvert.Visible = False
                Me.chkreverse.Visible = False

                Me.lab_resulttxt.Visible = False
                Me.lab_resultsln.Visible = False
                Me.btndisresult.Visible = False
                Me.btn_calcresults.Visible = False

                Me.lab_unitgroup.Visible = False
                Me.lab_unitsconvert.Visible = False
                Me.lab_entconvert.Visible = False
                Me.labunitconvert.Visible = False
                Me.lab_valueconvert.Visible = False

                Me.btnrefresh_unitc.Visible = False
                Me.btnrefresh_unitg.Visible = False

                Me.cmd_unitsgroupadd.Text = ""
                Me.cmb_unitslist1.Text = ""
                Me.txt_unitvalue.Text = ""
                Me.lab_disuntconv.Text = ""
                Me.txtconvert.Text = ""

                Me.lbcontdesc.Visible = False
                Me.lbcontdesc.Text = ""
            Case 2
                'this routine is used to set controls ready for unit conversion and representation by the convert menu selector (see case 1) 
                lab_title.Text = "Select the Unit Group, Unit to convert, Enter a unit value to convert, Finally click the Calculate Button :"
                label1.Text = "Unit Conversion :"
                Me.lab_title.Visible = True
                Me.cmd_unitsgroupadd.Visible = True
                Me.cmb_unitslist1.Visible = True
                Me.lab_disuntconv.Visible = True
                Me.lab_valueconvert.Visible = True
                Me.txtconvert.Visible = True
                Me.chkreverse.Visible = True

                Me.lab_resulttxt.Visible = True
                Me.lab_resultsln.Visible = True
                Me.btn_calcresults.Visible = True
                Me.btn_calcresults.Text = "&Calculate"

                Me.lab_unitgroup.Visible = True
                Me.lab_unitgroup.Text = "Select a unit conversion group :"
                Me.lab_unitsconvert.Visible = True
                Me.lab_unitsconvert.Text = "Select unit conversion :"
                Me.labunitconvert.Visible = True
                Me.labunitconvert.Text = "Unit Conversion value :"

                Me.lbcontdesc.Visible = True
                Me.lbcontdesc.Text = "*Calculation results are calculated by multipilcation i.e. (conversion value) x (unit value)"
                Me.chkreverse.Text = "Enables calculations to be preformed by division i.e. (unit value) / (conversion value)"
                ' DropDownList blocks typing in the convert, delete and restore views. Case 3 uses
                ' DropDown so new group and unit names can be typed.
                Me.cmd_unitsgroupadd.DropDownStyle = ComboBoxStyle.DropDownList
                Me.cmb_unitslist1.DropDownStyle = ComboBoxStyle.DropDownList

            Case 3
                'this routine is used to add ordelete controls ready for unit edit and addition()
                lab_title.Text = "Select or Enter a Unit Group, Enter a Unit conversion, Enter a unit value conversion, Finally click the Add Button :"
                label1.Text = "Add a New Unit :"
                Me.lab_title.Visible = True
                Me.cmd_unitsgroupadd.Visible = True
                Me.cmb_unitslist1.Visible = True
                Me.txt_unitvalue.Visible = True

                Me.btn_calcresults.Visible = True
                ' Btn_calcresultsClick matches this exact text uppercased, backslash included.
                Me.btn_calcresults.Text = "&Add\Edit Unit"

                Me.lab_unitgroup.Visible = True
                Me.lab_unitgroup.Text = "Add New unit conversion group:"
                Me.lab_unitsconvert.Visible = True
                Me.lab_unitsconvert.Text = "Add New unit conversion:"
                Me.lab_entconvert.Visible = True
                Me.lab_entconvert.Text = "Enter New or Edit existing unit conversion value:"

                Me.btnrefresh_unitc.Visible = True
                Me.btnrefresh_unitg.Visible = True
                Me.btndelete.Visible = True
                Me.btndelete1.Visible = True
                Me.btndelete.Text = "&Delete Units Group"
                Me.btndelete1.Text = "d&Elete Units Conversion"

                Me.lbcontdesc.Visible = True
                Me.lbcontdesc.Text = "Clicking this button will Add Or Update the unit selections above In the one process,)"
                Me.lbcontdesc.Text &= " rather the individually as above."

                Me.cmd_unitsgroupadd.DropDownStyle = ComboBoxStyle.DropDown
                Me.cmb_unitslist1.DropDownStyle = ComboBoxStyle.DropDown

            Case 4

                lab_title.Text = "Select the Unit Group, or Unit conversion, Click the approperiate DELETE button to remove the unit."
                label1.Text = "Delete Units :"
                Me.lab_title.Visible = True
                Me.btndelete.Visible = True 'this button will delete the unitgroup ie changes the value to invisiable(0 display) or initialise the reconstruction of the combobox cmd_unitsgroupadd if it is already invisiable (-1 display)
                Me.btndelete1.Visible = True 'this button will delete the unitname_unitvalues ie changes the value to invisiable(0 display) or initialise the reconstruction of the combobox cmd_unitslist1 if it is already invisiable (-1 display)
                Me.cmd_unitsgroupadd.Visible = True
                Me.cmb_unitslist1.Visible = True
                Me.btndelete.Text = "&Delete Units Group"
                Me.btndelete1.Text = "d&Elete Units Conversion"

                Me.lab_unitgroup.Visible = True
                Me.lab_unitgroup.Text = "Select the existing unit conversion group to Delete:"
                Me.lab_unitsconvert.Visible = True
                Me.lab_unitsconvert.Text = "Select the existing unit conversion to Delete:"

                Me.cmd_unitsgroupadd.DropDownStyle = ComboBoxStyle.DropDownList
                Me.cmb_unitslist1.DropDownStyle = ComboBoxStyle.DropDownList

            Case 5

                lab_title.Text = "Select the Unit Group, or Unit conversion, Click the approperiate RESTORE button to return the unit."
                label1.Text = "UnDelete Units :"
                Me.lab_title.Visible = True
                Me.btndelete.Visible = True 'this button will Undelete the unitgroup ie changes the value to visiable(-1 ) or initialise the reconstruction of the combobox cmd_unitsgroupadd if it is already visiable(1 ) display
                Me.btndelete1.Visible = True 'this button will Undelete the unitnametext ie changes the value to visiable(1 ) or initialise the reconstruction of the combobox cmd_unitslist1 if it is already visiable(-1 ) display
                Me.cmd_unitsgroupadd.Visible = True
                Me.cmb_unitslist1.Visible = True
                Me.btndelete.Text = "&RestoreUnits Group"
                Me.btndelete1.Text = "r&Estore Units Conversion"

                Me.lab_unitgroup.Visible = True
                Me.lab_unitgroup.Text = "Select the existing unit conversion group to Restore:"
                Me.lab_unitsconvert.Visible = True
                Me.lab_unitsconvert.Text = "Select the existing unit conversion to Restore:"

                Me.cmd_unitsgroupadd.DropDownStyle = ComboBoxStyle.DropDownList
                Me.cmb_unitslist1.DropDownStyle = ComboBoxStyle.DropDownList
            Case 6
                Me.panel_front.Visible = False
                Me.pan_importexport.Visible = True
                ' BtnimportexportClick matches this text uppercased, '&' included.
                btnimportexport.Text = "&Backup system"
                labbackrestore.Text = "The below options allows for the Backup of the current units system."
                labbackrestore.Text &= "The defualt backup system loctaion is displayed. If required select a new loctaion via the "
                labbackrestore.Text &= "backup location button. Click the Backup database button to create a backup of the system."
                labbackrestore.Text &= "It is recommended to backup the system when the user has entered in custom unit conversions"
                Me.label3.Text = "Location of Backup system :"
                Me.btnbackuppath.Text = "&Select backup system location."

            Case 7
                Me.cmb_unitslist1.Text = ""
                Me.txt_unitvalue.Text = ""
                Me.lab_disuntconv.Text = ""
                Me.txtconvert.Text = ""
            Case 8
                Me.panel_front.Visible = False
                Me.pan_importexport.Visible = True
                ' BtnimportexportClick matches this text uppercased, '&' included.
                btnimportexport.Text = "&Restore system"
                labbackrestore.Text = "The below options allows for the Restoration of a previously created back of units system."
                labbackrestore.Text &= "The defualt backup system loctaion is displayed. If required select a new loctaion via the "
                labbackrestore.Text &= "backup location button. Click the Restore system button to restore the system. Note the current system will be overwritten."

                Me.label3.Text = "Location of Restore system :"
                Me.btnbackuppath.Text = "&Select restore system location."
        End Select
    End Sub

    ''' <summary>
    ''' Index 3 needs at least four entries in cmb_unitsgroup's designer list, which has seven. With
    ''' fewer, Items.Item throws ArgumentOutOfRangeException.
    ''' </summary>
    Public Sub Form1Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CovertAUnitToolStripMenuItemClick(button3, e)
        check = Me.cmb_unitsgroup.Items.Item(3).ToString
    End Sub

    ''' <summary>
    ''' Multiplies the entered value by the stored factor. Example: 12 × 2.54 = 30.48. A Double
    ''' overflow gives Infinity rather than an exception, so the Catch is not reached by large
    ''' inputs.
    ''' </summary>
    Public Function calcresults(ByVal unitenter As Double, ByVal unitcalc As Double) As Double
        ' enter the uinttype  and multiplies by the unittype conversion factor return this value to be output.
        Try
            calcresults = unitenter * unitcalc
        Catch ex As Exception
            MsgBox("A Calculation error has occured. Check your user input before retrying the calculation, contact : support@vendor.example website : www.vendor.example/support.htm  Error details : " & ex.Message, MsgBoxStyle.Critical, "UnitsPro")
            calcresults = 0
        Finally

        End Try

    End Function

    Public Sub menuselections(ByVal mselect As String)
        'makes calls to getvalueconvert and calcreults procedures depending on the input value presented by the btnresults button control. 
        With Me
            Select Case mselect
                Case "CONVERT"
                    .lab_resultsln.Text = Str(calcresults(Val(.txtconvert.Text), Val(.lab_disuntconv.Text)))

            End Select
        End With
    End Sub

    Public Sub Btn_calcresultsClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'calls the menuselections entry function before handling the return data and sending it to a defined place and respectively. 

        Select Case btn_calcresults.Text.ToUpper

            ' Dispatch compares the uppercased button text, '&' included. invisiable_control cases
            ' 2 and 3 set "&Calculate" and "&Add\Edit Unit", so any change to that text must be
            ' matched here.
            Case "&CALCULATE"
                'send to calcresults which docalculation
                If IsNothing(Me.txtconvert.Text.ToUpper) Or Me.txtconvert.Text.ToUpper = "" Then
                    MsgBox("Please enter a valid unit to convert. No conversion result has been calculated due to invalid entry.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "UnitsPro")
                    Exit Sub
                End If

                If Me.chkreverse.Checked = True Then
                    ' Val reads the leading number with '.' as the decimal point whatever the
                    ' culture, and returns 0 for an empty label. An unset factor therefore gives 0
                    ' when multiplying.
                    lab_resultsln.Text = Format(calcresults_rev(Val(txtconvert.Text), Val(lab_disuntconv.Text)), formatdec)
                Else
                    lab_resultsln.Text = Format(calcresults(Val(txtconvert.Text), Val(lab_disuntconv.Text)), formatdec)
                End If

            Case "&ADD\EDIT UNIT"
                unitgrouptxt = Me.cmd_unitsgroupadd.Text.ToUpper
                unitconverttxt = Me.cmb_unitslist1.Text.ToUpper

                If IsNothing(cmd_unitsgroupadd.Text.ToUpper) Or cmd_unitsgroupadd.Text.ToUpper = "" Then
                    MsgBox("Please enter a valid unit to convert. No conversion result has been calculated due to invalid entry.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "UnitsPro")
                    Exit Sub
                End If

                If IsNothing(cmb_unitslist1.Text.ToUpper) Or cmb_unitslist1.Text.ToUpper = "" Then
                    MsgBox("Please enter a valid unit to convert. No conversion result has been calculated due to invalid entry.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "UnitsPro")
                    Exit Sub
                End If

                If IsNothing(txt_unitvalue.Text.ToUpper) Or txt_unitvalue.Text.ToUpper = "" Then

                    MsgBox("Please enter a valid unit to convert. No conversion result has been calculated due to invalid entry.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "UnitsPro")
                    Exit Sub
                End If

                'send to add new unit routine addnewuntit()
                addnewunit()

                ' False after any database error in addnewunit, so a failed save skips the
                ' repopulation.
                If unitaddsuccess = True Then
                    cmdpopulate("addunit") 'whole reinitialise the combo lists to set the latest items into the combo
                End If


        End Select
    End Sub

    ''' <summary>
    ''' Divides the entered value by the factor. Example: 30.48 / 2.54 = 12. A factor of 0 gives
    ''' Infinity, or NaN for 0 / 0, rather than an exception, so the Catch does not fire for it.
    ''' </summary>
    Public Function calcresults_rev(ByVal unitenter As Double, ByVal unitcalc As Double) As Double
        ' enter the uinttype  and divide by the unittype conversion factor return this value to be output.
        Try
            calcresults_rev = unitenter / unitcalc
        Catch ex As Exception
            MsgBox("A Calculation error has occured. Check your user input before retrying the calculation, contact : support@vendor.example website : www.vendor.example/support.htm  Error details : " & ex.Message, MsgBoxStyle.Critical, "UnitsPro")
            calcresults_rev = 0
        Finally

        End Try


    End Function


    ''' <summary>
    ''' Convert view. CMBUNITGROUP reloads the unit list and factor for the chosen group.
    ''' CMBUNITLIST reloads only the factor and relies on intgroupnum from the last group load.
    ''' </summary>
    Public Sub cmdpopulatesel(ByVal strcmdbox As String)
        'handles changes to the cmd_unitsgroupadd combobox, it populates both the cmd_unitsgroupadd combobox and cmb_unitslist1 combobox with the required data for a certain unitgroup and unitname respectively. 

        Try
            conn.Open()
            Dim strconvert As String
            Dim strunitname As String
            Select Case strcmdbox.ToUpper
                Case "CMBUNITGROUP"
                    itemnum = Me.cmd_unitsgroupadd.Text
                    sqlStr = "SELECT intgroup FROM tbl_unitgroups where fld_groupname = ? and intdisplay <> 0"
                    command = CreateCommand(sqlStr)
                    command.Parameters.AddWithValue("?", itemnum)
                    reader = command.ExecuteReader()
                    While reader.Read()
                        If reader.IsDBNull(0) = True Then
                        Else
                            ' Saved in the shared field because a later CMBUNITLIST call needs it.
                            intgroupnum = CInt(reader(0))
                        End If
                    End While
                    reader.Close()

                    'cmb_unitslist1.text
                    invisiable_control(7)
                    sqlStr = "SELECT * FROM tbl_unitnames where intgroup = " & CStr(intgroupnum) & " and intdisplay <> 0"
                    da1 = Createdataconn(sqlStr)
                    Dim ds1 As New DataSet()
                    ds1.Clear()
                    da1.Fill(ds1, "tbl_unitnames")
                    Dim dv1 As DataView = ds1.Tables("tbl_unitnames").DefaultView
                    cmbloading = True
                    Me.cmb_unitslist1.DataSource = dv1
                    Me.cmb_unitslist1.DisplayMember = "fld_txtunitname1"
                    cmbloading = False
                    For Each column1in As DataRowView In dv1
                        For intcol1 As Integer = 0 To dv1.Table.Columns.Count - 1
                            Me.cmb_unitslist1.Text = column1in(5).ToString
                        Next
                        Exit For
                    Next
                    strunitname = Me.cmb_unitslist1.Text
                    sqlStr = "SELECT intconvert FROM tbl_unitnames where fld_txtunitname1 = ? and intgroup = " & CStr(intgroupnum)
                    command = CreateCommand(sqlStr)
                    command.Parameters.AddWithValue("?", strunitname)
                    reader = command.ExecuteReader()
                    While reader.Read()
                        If reader.IsDBNull(0) = True Then
                        Else
                            Me.lab_disuntconv.Text = CStr(reader(0))
                        End If
                    End While
                    reader.Close()

                Case "CMBUNITLIST"
                    strunitname = Me.cmb_unitslist1.Text
                    invisiable_control(7)
                    ' intgroupnum must already hold the group picked in the group combo. Before
                    ' any group change it holds the id set by cmdpopulate.
                    sqlStr = "SELECT intconvert FROM tbl_unitnames where fld_txtunitname1 = ? AND intgroup = " & CStr(intgroupnum)
                    command = CreateCommand(sqlStr)
                    command.Parameters.AddWithValue("?", strunitname)
                    reader = command.ExecuteReader()
                    While reader.Read()
                        If reader.IsDBNull(0) = True Then
                        Else
                            Me.lab_disuntconv.Text = CStr(reader(0))

                        End If
                    End While
                    reader.Close()

                Case Else


            End Select

        Catch ex As Exception
            MsgBox("An error has ocured while updaing the database. Contact support@vendor.example visit www.vendor.example/support.htm  Error details : " & ex.Message, MsgBoxStyle.Critical, "UnitsPro")
        Finally
            sqlStr = ""
            conn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Like the group combo, this is subscribed twice, by Handles and by the designer's AddHandler,
    ''' and the two calls are paired through icount.
    ''' </summary>
    Public Sub Cmb_unitslist1SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_unitslist1.SelectedIndexChanged
        ' if cmb_unitsgroup activates set the value received to the corrosponding cmb_unitgroup value and set strcmdbboxsel="cmbunitgroup
        Dim intloadcmb As Byte = 1

        If intloadcmb + icount = 1 Then ' this controls whether the value selected in cmd_unitsadds_cmidx_change forces a cmb_unitslist1 c_idx in order to prevent a population of text box again with old data after new data is loaded.

            If IsNothing(Me.cmd_unitsgroupadd.Text.ToUpper) Or Me.cmd_unitsgroupadd.Text.ToUpper = "" Then
                MsgBox("Please select a valid Unit Group before continuing.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "UnitsPro")
                ' Setting icount here makes the paired second call reset it to 0 rather than show
                ' the same message again.
                icount = 1
                Exit Sub
            End If

            If cmbloading = False Then
                strcdbboxsel = "cmbunitlist"
                Select Case strmenu_select.ToUpper
                    Case "CONVERT"
                        If bolconvertfill = False Then
                            cmdpopulatesel(strcdbboxsel)
                        End If

                    Case "ADDUNIT"
                        bolconvertfill = True
                        cmdpopulateadd(strcdbboxsel)
                        bolconvertfill = False

                    Case Else
                End Select
                icount = 1
            Else
            End If

        Else
            icount = 0
        End If
    End Sub

    ''' <summary>
    ''' regtrue only decides whether the reminder appears; the add view opens either way.
    ''' </summary>
    Public Sub AddToolStripMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'implementation of the cusotm units menu call to load the add/edit/delete interface

        If regtrue = False Then
            MsgBox("This program is currently not registered, please purchase the program to support further development,www.vendor.example, Thanks", MsgBoxStyle.Information, "UnitsPro")
        End If

        strmenu_select = "addunit"
        invisiable_control(1)
        invisiable_control(3)
        bolconvertfill = True
        cmdpopulate(strmenu_select)
        bolconvertfill = False
    End Sub
    ''' <summary>
    ''' Adds or updates a group and a unit in one pass. New groups get max(intgroup) + 1 and are
    ''' inserted visible with intdisplay -1, the value the convert and add lists accept through
    ''' intdisplay &lt;&gt; 0.
    ''' </summary>
    Public Sub addnewunit()
        Dim nullunitgroup As Boolean = True

        Try
            'theis routine is used to determine if the group name already exists perform user verification and populate the database together with the group id. It will insert the group if it does not exit and iterpret its identifier respectively. 
            conn.Open()
            Dim intnumgroup As Integer = 0
            Dim strconvert As String
            Dim boolgroupnotexist As Boolean = False
            Dim boolunitnotexist As Boolean = False
            Dim intgroupnum As Integer = 0
            ' Reset here so that only a run reaching the end of the Try reports success to
            ' Btn_calcresultsClick.
            unitaddsuccess = False

            'start of process to add or update unit group
            strconvert = "Select intgroup FROM tbl_unitgroups where fld_groupname = ?"
            command = CreateCommand(strconvert)
            ' Names are stored in upper case and every lookup uppercases the typed text, so the
            ' user's casing never makes a second entry.
            command.Parameters.AddWithValue("?", Me.cmd_unitsgroupadd.Text.ToUpper)
            reader = command.ExecuteReader()

            Select Case reader.HasRows
                Case False '                If no rows are returned then ibsert a new tbl_unitgroup row as no row exists.
                    boolgroupnotexist = True
                Case True
                    boolgroupnotexist = False
                    While reader.Read()
                        ' If several rows share the name, the last row read supplies the id.
                        intgroupnum = CInt(reader(0))
                    End While
            End Select
            reader.Close()
            Select Case boolgroupnotexist
                Case False

                Case True
                    strconvert = "Select max(intgroup) FROM tbl_unitgroups"
                    command = CreateCommand(strconvert)
                    Dim intnum As Integer = 0
                    reader = command.ExecuteReader()
                    While reader.Read()
                        ' The new id is one past the current maximum. Example: a maximum of 7
                        ' gives 8. Ids of hidden groups are still counted, so they are never
                        ' handed out again.
                        intgroupnum = CInt(reader(0) + 1)
                    End While
                    reader.Close()
                    ' Inserted with -1 so the new group passes the intdisplay <> 0 filter of the
                    ' convert and add lists.
                    strconvert = "insert into tbl_unitgroups(intgroup, fld_groupname, intdisplay) values( '" & CStr(intgroupnum) & "', ?," & CStr(-1) & ")"
                    command = CreateCommand(strconvert)
                    command.Parameters.AddWithValue("?", Me.cmd_unitsgroupadd.Text.ToUpper)
                    numrow = command.ExecuteNonQuery()

            End Select


            'start of process to add or update unit name
            strconvert = "Select intgroup FROM tbl_unitnames where fld_txtunitname1 = ?"
            command = CreateCommand(strconvert)
            command.Parameters.AddWithValue("?", Me.cmb_unitslist1.Text.ToUpper)
            reader = command.ExecuteReader()

            Select Case reader.HasRows ' if there is no return value for intgroup corrosponding to a unitsname then boolnottexist will be set to true and a insert command will be execute to set the unitsname and unitvalue , but if hasrows returns true ie. a value is returned then update will be sent.
                Case False
                    boolunitnotexist = True
                Case True
                    boolunitnotexist = False
            End Select


            reader.Close()

            Select Case boolunitnotexist
                Case False

                    ' Writing intgroup moves an existing unit into the selected group. Example: a
                    ' unit stored under group 3 and saved while group 5 is selected ends up in
                    ' group 5. intdisplay is untouched, so a hidden unit stays hidden.
                    strconvert = "update tbl_unitnames set intgroup = '" & CStr(intgroupnum) & _
                        "', intconvert = ?" & _
                        " where fld_txtunitname1 = ?"

                    command = CreateCommand(strconvert)
                    ' OleDb binds '?' by position, not by name, so the factor is added first for
                    ' intconvert and the unit name second for the WHERE clause.
                    command.Parameters.AddWithValue("?", Me.txt_unitvalue.Text.ToUpper)
                    command.Parameters.AddWithValue("?", Me.cmb_unitslist1.Text.ToUpper)
                    numrow = command.ExecuteNonQuery()

                Case True
                    strconvert = "insert into tbl_unitnames(intgroup, fld_txtunitname1,intconvert,intdisplay) values( '" & CStr(intgroupnum) & _
                        "', ?" & _
                        ", ?," & CStr(-1) & ")"

                    command = CreateCommand(strconvert)
                    ' Name first, then factor, following the column order of the insert.
                    command.Parameters.AddWithValue("?", Me.cmb_unitslist1.Text.ToUpper)
                    command.Parameters.AddWithValue("?", Me.txt_unitvalue.Text.ToUpper)
                    numrow = command.ExecuteNonQuery()

                Case Else

            End Select
            ' Reached only when every statement above succeeded.
            unitaddsuccess = True
        Catch ex As Exception
            MsgBox("An error has ocured while updaing the database. Contact support@vendor.example visit www.vendor.example/support.htm  Error details : " & ex.Message, MsgBoxStyle.Critical, "UnitsPro")
        Finally
            sqlStr = ""
            conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the delete view, which lists rows with intdisplay -1.
    ''' </summary>
    Public Sub ExportToolStripMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'delete the unitgroup will make the unitgroup invisibleand intdisplay will be set to 0
        'delete the unitnames will make the unitname invisibleand intdisplay will be set to 0
        strmenu_select = "delete"
        invisiable_control(1)
        invisiable_control(4)
        cmdpopulatedelete(-1)
    End Sub

    ''' <summary>
    ''' Opens the restore view, which lists hidden rows with intdisplay 0.
    ''' </summary>
    Public Sub ImportToolStripMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'update unitgroup which when invisible and intdisplay is set to -1
        'update unitname which when invisible and intdisplay is set to -1
        If regtrue = False Then
            MsgBox("This program is currently not registered, please purchase the program to support further development,www.vendor.example, Thanks", MsgBoxStyle.Information, "UnitsPro")
        End If
        strmenu_select = "undelete"
        invisiable_control(1)
        invisiable_control(5)
        cmdpopulatedelete(0)


    End Sub

    Public Sub BtnimportexportClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'handles whether the backup\restore push button is defined as an import\export button and calls the savedata functon 

        Dim strselect As String = btnimportexport.Text.ToUpper
        ' The designer text "&Backup database" matches neither case, so the button does nothing
        ' until invisiable_control 6 or 8 sets "&Backup system" or "&Restore system".
        Select Case strselect
            Case "&BACKUP SYSTEM"
                savedata(btnimportexport.Text.ToUpper)
            Case "&RESTORE SYSTEM"
                savedata(btnimportexport.Text.ToUpper)
            Case Else

        End Select

    End Sub

    ''' <summary>
    ''' strbuttontext is the uppercased button text. Backup copies
    ''' installpath\database\dbunits.mdb to the chosen folder as dbunits.mdb; restore copies that
    ''' file back over the live one.
    ''' </summary>
    Public Sub savedata(ByVal strbuttontext As String)

        'do a check to see if the filelocation is null and or set the directory to the install directory if no path exists for backup - ie file locaiton required
        'set file path for dbunits_backup
        If IsNothing(labbackuppath.Text) Or labbackuppath.Text = "" Then
            MsgBox("No backup path has been specfied, Select a backup path before continuing.", MsgBoxStyle.Critical, "UnitsPro")
            Exit Sub
        End If

        filetocopy = installpath & "\database\dbunits.mdb"
        fileLocCopy = labbackuppath.Text & "\" & "dbunits.mdb"


        Select Case strbuttontext
            Case "&BACKUP SYSTEM"
                conn.Open()

                Try

                    ' When the source file is missing, nothing is copied and no exception is
                    ' raised.
                    If System.IO.File.Exists(filetocopy) = True Then
                        ' True overwrites an earlier backup of the same name. The target folder
                        ' must already exist, or File.Copy throws DirectoryNotFoundException.
                        System.IO.File.Copy(filetocopy, fileLocCopy, True)
                    End If

                    sqlStr = "SELECT * FROM tbl_unitgroups"
                    da = Createdataconn(sqlStr)

                    Dim ds As DataSet = New DataSet("unitgroups")
                    ds.Clear()
                    da.Fill(ds, "tbl_unitgroups")
                    ' With a bare file name, WriteXml writes to the process's current directory,
                    ' not to the backup folder.
                    ds.WriteXml("unitsdb.xml")

                    MsgBox("Backup of system Successfully completed", MsgBoxStyle.Information, "Backup Completed")
                Catch ex As Exception
                    MsgBox("The following error has occured during the copy process, Please retry the process. Contact support@vendor.example with the following error if the problem presists.." & ex.Message, MsgBoxStyle.Critical, "UnitsPro")

                Finally
                    conn.Close()
                    sqlStr = ""

                End Try


            Case "&RESTORE SYSTEM"


                Try

                    If System.IO.File.Exists(fileLocCopy) = True Then
                        ' Overwrites the live database. The backup must be named dbunits.mdb and
                        ' sit in the folder shown.
                        System.IO.File.Copy(fileLocCopy, filetocopy, True)
                        MsgBox("Restore of system Successfully completed", MsgBoxStyle.Information, "Restore Completed")
                    Else
                        MsgBox("Error : No system to Restore. Complete a successful backup before using this feature", MsgBoxStyle.Critical, "Restore Completed")
                    End If


                Catch ex As Exception
                    MsgBox("The following error has occured during the restore process, Please retry the process. Contact support@vendor.example with the following error if the problem presists.." & ex.Message, MsgBoxStyle.Critical, "UnitsPro")

                Finally

                End Try


            Case Else

        End Select
    End Sub

    Public Sub ExportToolStripMenuItem1Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Public Sub BackupToolStripMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' routine is used to implement backup path location and implement backup of the database. set backup button to backup text

        If regtrue = False Then
            MsgBox("This program is currently not registered, please purchase the program to support further development,www.vendor.example, Thanks", MsgBoxStyle.Information, "UnitsPro")
        End If
        strmenu_select = "backup"
        btnimportexport.Text = "&Backup system"
        'find path in the registry 
        obtain_regsettings()
        invisiable_control(6)
    End Sub

    Public Sub BtnbackuppathClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'this routine will set the backup path by assigning a folder path to the variable backup path


        Dim fbd As FolderBrowserDialog = New FolderBrowserDialog()
        ' The dialog opens at the path currently shown.
        fbd.SelectedPath = labbackuppath.Text

        If fbd.ShowDialog() = DialogResult.OK Then
            reg_key = "SOFTWARE\NorvaRix Software Design\" & programset
            'update the registry value for the backup path to be used as the defualt location. 
            Try
                ' A missing key makes regkey Nothing, so SetValue throws into the Catch.
                regkey = Registry.LocalMachine.OpenSubKey(reg_key, True)
                ' The registry gets the lowercased path while the label shows the original case.
                ' If the write fails, the label keeps the old path.
                regkey.SetValue("backuppath", fbd.SelectedPath.ToLower)
                labbackuppath.Text = fbd.SelectedPath
            Catch ex As Exception
                MsgBox("Cannot continue, error in registry, contact support@vendor.example, webpage : www.vendor.example/support.htm : error details : " & ex.Message, MsgBoxStyle.Critical, "Backup\Restore Error")
            End Try

        End If

    End Sub

    Public Sub RestoreToolStripMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' routine is used to implement to restore path location and implement retore of the database. set backup button to backup text
        strmenu_select = "restore"
        obtain_regsettings()
        invisiable_control(8)
    End Sub
    ''' <summary>
    ''' Reads the backup folder from a key under HKEY_LOCAL_MACHINE. If the value is missing it
    ''' stores installpath\backup as the default. The result is always shown in labbackuppath.
    ''' </summary>
    Private Sub obtain_regsettings()
        Dim strbackuppath As String
        'find path in the registry 
        reg_key = "SOFTWARE\NorvaRix Software Design\" & programset
        Try
            ' OpenSubKey returns Nothing for a missing key, and write access under
            ' HKEY_LOCAL_MACHINE can be refused. Either way the exception lands in the Catch,
            ' which uses the default without storing it.
            regkey = Registry.LocalMachine.OpenSubKey(reg_key, True)
            backuppath = CStr(regkey.GetValue("backuppath", "FALSE"))
            If backuppath = "FALSE" Then
                regkey.SetValue("backuppath", installpath & "\backup")
                backuppath = installpath & "\backup"
            End If

        Catch ex As Exception
            installpath = Application.StartupPath
            backuppath = installpath & "\backup"

        Finally
            ' In Finally so the label is set on both the registry path and the fallback path.
            labbackuppath.Text = backuppath
        End Try

    End Sub

    ''' <summary>
    ''' The add-view counterpart of cmdpopulatesel. It writes the factor into the editable
    ''' txt_unitvalue instead of lab_disuntconv.
    ''' </summary>
    Public Sub cmdpopulateadd(ByVal strcmdbox As String)

        'procedure handles the combox chnages for cmd_unitsadd function code and is similar to the csmpopuulatsel rotuine used for the conversion procedure. 


        'these routine populates the unit group cmb_unitsgroupadd text and cmd_unitslist1 text boxes depending on the option picked.
        Try
            'if intgroup = 0 then all group and name items are selected else only the approperiate intgroupid is selected
            conn.Open()
            Dim strconvert As String
            Dim strunitname As String
            Select Case strcmdbox.ToUpper
                Case "CMBUNITGROUP"
                    itemnum = Me.cmd_unitsgroupadd.Text
                    sqlStr = "SELECT intgroup FROM tbl_unitgroups where fld_groupname = ? and intdisplay <> 0"
                    command = CreateCommand(sqlStr)
                    command.Parameters.AddWithValue("?", itemnum)
                    reader = command.ExecuteReader()
                    While reader.Read()
                        If reader.IsDBNull(0) = True Then
                        Else
                            intgroupnum = CInt(reader(0))
                        End If
                    End While
                    reader.Close()

                    'cmb_unitslist1.text
                    sqlStr = "SELECT * FROM tbl_unitnames where intgroup = " & CStr(intgroupnum) & " and intdisplay <> 0"
                    invisiable_control(7)
                    da1 = Createdataconn(sqlStr)
                    Dim ds1 As New DataSet()
                    ds1.Clear()
                    da1.Fill(ds1, "tbl_unitnames")
                    Dim dv1 As DataView = ds1.Tables("tbl_unitnames").DefaultView
                    cmbloading = True
                    Me.cmb_unitslist1.DataSource = dv1
                    Me.cmb_unitslist1.DisplayMember = "fld_txtunitname1"
                    cmbloading = False
                    For Each column1in As DataRowView In dv1
                        For intcol1 As Integer = 0 To dv1.Table.Columns.Count - 1
                            Me.cmb_unitslist1.Text = column1in(5).ToString
                        Next
                        Exit For
                    Next
                    strunitname = Me.cmb_unitslist1.Text
                    ' Not restricted to the group, so when the same name exists in several groups,
                    ' the last row read supplies the value.
                    sqlStr = "SELECT intconvert FROM tbl_unitnames where fld_txtunitname1 = ?"
                    command = CreateCommand(sqlStr)
                    command.Parameters.AddWithValue("?", strunitname)
                    reader = command.ExecuteReader()
                    While reader.Read()
                        If reader.IsDBNull(0) = True Then
                        Else
                            Me.txt_unitvalue.Text = CStr(reader(0))

                        End If
                    End While
                    reader.Close()
                Case "CMBUNITLIST"
                    strunitname = Me.cmb_unitslist1.Text
                    invisiable_control(7)
                    ' Because of intdisplay <> 0, picking a hidden unit leaves txt_unitvalue empty
                    ' after the clear above.
                    sqlStr = "SELECT intconvert FROM tbl_unitnames where fld_txtunitname1 = ? AND intgroup = " & CStr(intgroupnum) & " and intdisplay <> 0"
                    command = CreateCommand(sqlStr)
                    command.Parameters.AddWithValue("?", strunitname)
                    reader = command.ExecuteReader()
                    While reader.Read()
                        If reader.IsDBNull(0) = True Then
                        Else
                            Me.txt_unitvalue.Text = CStr(reader(0))

                        End If
                    End While
                    reader.Close()
            End Select

        Catch ex As Exception
            MsgBox("An error has ocured while updaing the database. Contact support@vendor.example visit www.vendor.example/support.htm  Error details : " & ex.Message, MsgBoxStyle.Critical, "UnitsPro")
        Finally
            sqlStr = ""
            conn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Adds a group only. A name that already exists as a visible group stops with a message and
    ''' changes nothing.
    ''' </summary>
    Public Sub Btnrefresh_unitgClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'clicking this button will Add the unit group selection above ie. to the database as a result. 

        'Adds or Updates unitsgroup under onr button access
        Dim nullunitgroup As Boolean = True

        If IsNothing(cmd_unitsgroupadd.Text.ToUpper) Or cmd_unitsgroupadd.Text.ToUpper = "" Then
            MsgBox("Please enter a valid Unit Group name. No unit group has been added due to invalid entry.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "UnitsPro")
            Exit Sub
        End If

        Try
            'theis routine is used to determine if the group name already exists perform user verification and populate the database together with the group id. It will insert the group if it does not exit and iterpret its identifier respectively. 
            conn.Open()
            Dim intnumgroup As Integer = 0
            Dim strconvert As String
            Dim boolgroupnotexist As Boolean = False
            Dim intgroupnum As Integer = 0
            unitgrouptxt = Me.cmd_unitsgroupadd.Text.ToUpper
            unitconverttxt = Me.cmb_unitslist1.Text.ToUpper

            'start of process to add or update unit group
            strconvert = "Select intgroup FROM tbl_unitgroups where fld_groupname = ? AND intdisplay <> " & CStr(0)
            command = CreateCommand(strconvert)
            command.Parameters.AddWithValue("?", Me.cmd_unitsgroupadd.Text.ToUpper)
            reader = command.ExecuteReader()

            Select Case reader.HasRows
                Case False '                If no rows are returned then ibsert a new tbl_unitgroup row as no row exists.
                    boolgroupnotexist = True
                Case True
                    boolgroupnotexist = False
                    While reader.Read()
                        intgroupnum = CInt(reader(0))
                    End While
            End Select
            reader.Close()
            Select Case boolgroupnotexist
                Case False
                    MsgBox("Unit Group already exists, no changes have occured.")
                    ' Exit Sub inside Try still runs Finally, which closes conn.
                    Exit Sub
                Case True
                    strconvert = "Select max(intgroup) FROM tbl_unitgroups"
                    command = CreateCommand(strconvert)
                    Dim intnum As Integer = 0
                    reader = command.ExecuteReader()
                    While reader.Read()
                        intgroupnum = CInt(reader(0) + 1)
                    End While
                    reader.Close()
                    strconvert = "insert into tbl_unitgroups(intgroup, fld_groupname,intdisplay) values( '" & CStr(intgroupnum) & "', ?," & CStr(-1) & ")"
                    command = CreateCommand(strconvert)
                    command.Parameters.AddWithValue("?", Me.cmd_unitsgroupadd.Text.ToUpper)
                    numrow = command.ExecuteNonQuery()
                    ' Closed first because cmdpopulate opens conn itself, and opening an
                    ' OleDbConnection that is already open throws InvalidOperationException.
                    conn.Close()
                    ' cmdpopulate rebinds both combos and selects their first rows, which wipes
                    ' the typed text. The two calls after it put back the text captured in
                    ' unitgrouptxt and unitconverttxt before the insert.
                    cmdpopulate("addunit") 'completes a whole reinitialise the combo lists to set the notequal to 0 items into the combo control
                    Me.maintain_display("CMBUNITGROUP", unitgrouptxt, unitconverttxt, intgroupnum)
                    maintain_displayunitnames("CMBUNITLIST", unitgrouptxt, unitconverttxt, intgroupnum)
                Case Else
            End Select

        Catch ex As Exception
            MsgBox("An error has ocured while updaing the database. Contact support@vendor.example visit www.vendor.example/support.htm  Error details : " & ex.Message, MsgBoxStyle.Critical, "UnitsPro")
        Finally
            sqlStr = ""
            conn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Adds or updates one unit under a group name. This path never inserts a group: an unknown
    ''' group name leaves intgroupnum at 0, and the unit row is written with intgroup 0.
    ''' </summary>
    Public Sub Btnrefresh_unitcClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'implemted the clicking  of this button will Add or Update the unit selections above In the one process, rather the individuallu as above.
        'Adds or Updates unitgroup and textbox under a singleone button access
        Dim boolnothing As Boolean = True

        If IsNothing(cmd_unitsgroupadd.Text.ToUpper) Or cmd_unitsgroupadd.Text.ToUpper = "" Then
            MsgBox("Please enter a valid Unit Group name. No unit group has been added due to invalid entry.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "UnitsPro")
            Exit Sub
        End If


        If IsNothing(cmb_unitslist1.Text.ToUpper) Or cmb_unitslist1.Text.ToUpper = "" Then
            MsgBox("Please enter a valid Unit name. No unit name has been added due to invalid entry.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "UnitsPro")
            Exit Sub
        End If

        If IsNothing(txt_unitvalue.Text.ToUpper) Or txt_unitvalue.Text.ToUpper = "" Then

            MsgBox("Please enter a valid unit conversion value. No unit conversion value has been added due to invalid entry.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "UnitsPro")
            Exit Sub
        End If

        Try
            'theis routine is used to determine if the group name already exists perform user verification and populate the database together with the group id. It will insert the group if it does not exit and iterpret its identifier respectively. 
            conn.Open()
            Dim intnumgroup As Integer = 0
            Dim strconvert As String
            Dim boolunitnotexist As Boolean = False
            Dim intgroupnum As Integer = 0
            unitgrouptxt = Me.cmd_unitsgroupadd.Text.ToUpper
            unitconverttxt = Me.cmb_unitslist1.Text.ToUpper


            'start of process to add or update unit group
            strconvert = "Select intgroup FROM tbl_unitgroups where fld_groupname = ?"
            command = CreateCommand(strconvert)
            command.Parameters.AddWithValue("?", Me.cmd_unitsgroupadd.Text.ToUpper)
            reader = command.ExecuteReader()

            Select Case reader.HasRows
                Case False '                If no rows are returned then ibsert a new tbl_unitgroup row as no row exists.

                Case True

                    ' The last matching row supplies the id.
                    While reader.Read()
                        intgroupnum = CInt(reader(0))
                    End While
            End Select
            reader.Close()

            'start of process to add or update unit name
            strconvert = "Select intgroup FROM tbl_unitnames where fld_txtunitname1 = ?"
            command = CreateCommand(strconvert)
            command.Parameters.AddWithValue("?", Me.cmb_unitslist1.Text.ToUpper)
            reader = command.ExecuteReader()

            Select Case reader.HasRows ' if there is no return value for intgroup corrosponding to a unitsname then boolnottexist will be set to true and a insert command will be execute to set the unitsname and unitvalue , but if hasrows returns true ie. a value is returned then update will be sent.
                Case False
                    boolunitnotexist = True
                Case True
                    boolunitnotexist = False
            End Select


            reader.Close()

            Select Case boolunitnotexist
                Case False

                    ' As in addnewunit, updating intgroup moves an existing unit of this name into
                    ' the selected group.
                    strconvert = "update tbl_unitnames set intgroup = '" & CStr(intgroupnum) & _
                        "', intconvert = ?" & _
                        " where fld_txtunitname1 = ?"

                    command = CreateCommand(strconvert)
                    command.Parameters.AddWithValue("?", Me.txt_unitvalue.Text.ToUpper)
                    command.Parameters.AddWithValue("?", Me.cmb_unitslist1.Text.ToUpper)
                    numrow = command.ExecuteNonQuery()

                Case True
                    strconvert = "insert into tbl_unitnames(intgroup, fld_txtunitname1,intconvert,intdisplay) values( '" & CStr(intgroupnum) & _
                        "', ?" & _
                        ", ?," & CStr(-1) & ")"

                    command = CreateCommand(strconvert)
                    command.Parameters.AddWithValue("?", Me.cmb_unitslist1.Text.ToUpper)
                    command.Parameters.AddWithValue("?", Me.txt_unitvalue.Text.ToUpper)
                    numrow = command.ExecuteNonQuery()

                Case Else

            End Select
            ' Closed here, before the refresh, because cmdpopulate and maintain_display each open
            ' conn themselves; Finally closes it after an error.
            conn.Close()
            cmdpopulate("addunit") 'completes a whole reinitialise the combo lists to set the notequal to 0 items into the combo control
            Me.maintain_display("CMBUNITGROUP", unitgrouptxt, unitconverttxt, intgroupnum)
            ' The CMBUNITLIST branch reloads the factor of the restored unit name, using the group
            ' id found above.
            Me.maintain_display("CMBUNITLIST", unitgrouptxt, unitconverttxt, intgroupnum)


        Catch ex As Exception
            MsgBox("An error has ocured while updaing the database. Contact support@vendor.example visit www.vendor.example/support.htm  Error details : " & ex.Message, MsgBoxStyle.Critical, "UnitsPro")
        Finally
            conn.Close()
        End Try

    End Sub

    Public Sub Btnclear_unitgClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.cmd_unitsgroupadd.Text = ""
    End Sub

    Public Sub Btnclear_unitcClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.cmb_unitslist1.Text = ""
        Me.txt_unitvalue.Text = ""
    End Sub

    Private Sub refresh_listboxes()

    End Sub
    ''' <summary>
    ''' CMBUNITGROUP only puts text back into the two combos. CMBUNITLIST also reads the factor into
    ''' txt_unitvalue and opens and closes conn itself, so the caller must have closed it first.
    ''' </summary>
    Private Sub maintain_display(ByVal unitcontrol As String, ByVal unitgrptxt As String, ByVal unitconvrttxt As String, ByVal unitgroup As Integer)
        'routine establishes the display level text visability which has been reset during a control call for reconstuction of the combobox. The routine assigns the strings unitgrptxt and unitconvrttxt to the un_unitsgroupadd and cmb_unitslist1 respectively so that these textboxs to remain populated with the grouptext and unittype field text respectively after the control has been reset
        Dim strconvert As String
        Dim strunitname As String
        Try
            Select Case unitcontrol.ToUpper
                Case "CMBUNITGROUP"
                    Me.cmd_unitsgroupadd.Text = unitgrptxt
                    Me.cmb_unitslist1.Text = unitconvrttxt

                    Me.cmb_unitslist1.Text = unitconvrttxt


                Case "CMBUNITLIST"

                    Me.cmb_unitslist1.Text = unitconvrttxt
                    strunitname = unitconvrttxt
                    ' Filters on both group and visibility, so a hidden unit leaves txt_unitvalue
                    ' as it was.
                    sqlStr = "SELECT intconvert FROM tbl_unitnames where fld_txtunitname1 = ? AND intgroup = " & CStr(unitgroup) & " and intdisplay <> 0"
                    conn.Open()
                    command = CreateCommand(sqlStr)
                    command.Parameters.AddWithValue("?", strunitname)
                    reader = command.ExecuteReader()
                    While reader.Read()
                        If reader.IsDBNull(0) = True Then
                        Else
                            Me.txt_unitvalue.Text = CStr(reader(0))

                        End If
                    End While
                    reader.Close()
                    conn.Close()


            End Select
        Catch ex As Exception
            MsgBox("An error has ocured while updaing the database. Contact support@vendor.example visit www.vendor.example/support.htm  Error details : " & ex.Message, MsgBoxStyle.Critical, "UnitsPro")
        Finally
            conn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Handles attaches this to cmb_unitsgroup and the designer attaches it to
    ''' cmd_unitsgroupadd.KeyPress. There is no icount test, so it runs once per key on each
    ''' control.
    ''' </summary>
    Public Sub Cmd_unitsgroupadd_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmb_unitsgroup.KeyPress
        Dim intkeypress As Integer = AscW(e.KeyChar)
        Dim boolkeypress As Boolean = Char.IsNumber(e.KeyChar) 'returns boolean value on keypressed is number
        Dim boolalpha As Boolean = Char.IsLetter(e.KeyChar) 'returns boolean value about if keypressed is alphabetical

        Try
            Select Case intkeypress
                ' These ASCII codes are control characters other than backspace, '!' to ''', '*'
                ' to '.', ':' to '@', '[', ']', '_', '`' and '{' to '~'. Space, '(', ')', '/',
                ' '\', '^', letters and codes above 126 pass. Digits are handled by the next case.
                Case 0 To 7, 9 To 31, 33 To 39, 42 To 46, 58 To 64, 91, 93, 95, 96, 123 To 126
                    If strmenu_select.ToUpper = "CONVERT" Then
                        MsgBox("The keypressed can not be used to enter information. Please select a unit from the drop down list box display", MsgBoxStyle.Information, "UnitsPro")
                    ElseIf strmenu_select.ToUpper = "ADDUNIT" Then
                        MsgBox("The keypressed can not be used to enter information. Please use only Letters (a - z)", MsgBoxStyle.Information, "UnitsPro")
                    End If
                    System.Windows.Forms.SendKeys.Send("{backspace}")
                ' Digits are refused only in the convert view; the add view lets digits into group
                ' names.
                Case Asc("0") To Asc("9")
                    If strmenu_select.ToUpper = "CONVERT" Then
                        MsgBox("The keypressed can not be used to enter information. Please select a unit from the drop down list box display", MsgBoxStyle.Information, "UnitsPro")
                        System.Windows.Forms.SendKeys.Send("{backspace}")
                    End If

                Case Else

            End Select
        Catch ex As Exception
        Finally

        End Try
    End Sub

    Public Sub FileToolStripMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Lists rows whose intdisplay equals deleteval: -1 for the delete view and 0 for the restore
    ''' view. Rows with any other non-zero value appear in the convert view but in neither list.
    ''' Units come from every group, and both combo texts are cleared first.
    ''' </summary>
    Private Sub cmdpopulatedelete(ByVal deleteval As Integer)
        'this routine repopulates the cmd_unitsgroupadd control with unitgroups that have been set to be not deleted intdisplay <>(not equal) to 0 which bears the value of  1 or -1 ie not erased or erased. 

        Try
            conn.Open()

            Dim strgroupname As String  'stores the currently selected item in the cmd_unitsgroup listbox(widget)
            Dim strunitname As String

            'cmd_unitsgroupadd
            cmd_unitsgroupadd.Text = ""
            cmb_unitslist1.Text = ""
            sqlStr = "SELECT * FROM tbl_unitgroups where intdisplay = " & CStr(deleteval)
            da = Createdataconn(sqlStr)
            Dim ds As New DataSet()
            ds.Clear()
            da.Fill(ds, "tbl_unitgroups")
            Dim dv As DataView = ds.Tables("tbl_unitgroups").DefaultView
            Me.cmd_unitsgroupadd.DataSource = dv
            Me.cmd_unitsgroupadd.DisplayMember = "fld_groupname"
            Dim intcount As Integer = dv.Count

            sqlStr = "SELECT * FROM tbl_unitnames where intdisplay = " & CStr(deleteval)
            da1 = Createdataconn(sqlStr)
            Dim ds1 As New DataSet()
            ds1.Clear()
            da1.Fill(ds1, "tbl_unitnames")
            Dim dv1 As DataView = ds1.Tables("tbl_unitnames").DefaultView
            cmbloading = True
            Me.cmb_unitslist1.DataSource = dv1
            Me.cmb_unitslist1.DisplayMember = "fld_txtunitname1"
            cmbloading = False


        Catch ex As Exception
            MsgBox("An error has ocured while updaing the database. Contact support@vendor.example visit www.vendor.example/support.htm  Error details : " & ex.Message, MsgBoxStyle.Critical, "UnitsPro")
        Finally

            conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the unit list for one group id and shows the factor of its first visible unit. Only
    ''' the unitgroup argument is used. Opens and closes conn itself.
    ''' </summary>
    Public Sub maintain_displayunitnames(ByVal unitcontrol As String, ByVal unitgrptxt As String, ByVal unitconvrttxt As String, ByVal unitgroup As Integer)

        'routine establishes the display level text visability which has been reset during a control call for reconstuction of the combobox. The routine assigns the strings unitgrptxt and unitconvrttxt to the un_unitsgroupadd and cmb_unitslist1 respectively so that these textboxs to remain populated with the grouptext and unittype field text respectively after the control has been reset
        Dim strunitname As String
        Try
            conn.Open()
            ' DataSource is cleared before Items.Clear because a bound ComboBox refuses direct
            ' changes to Items with an ArgumentException.
            Me.cmb_unitslist1.DataSource = Nothing
            Me.cmb_unitslist1.Items.Clear()
            sqlStr = "SELECT * FROM tbl_unitnames where intgroup = " & CStr(unitgroup) & " and intdisplay <> 0"
            da1 = Createdataconn(sqlStr)
            Dim ds1 As New DataSet()
            ds1.Clear()
            da1.Fill(ds1, "tbl_unitnames")
            Dim dv1 As DataView = ds1.Tables("tbl_unitnames").DefaultView
            cmbloading = True
            Me.cmb_unitslist1.DataSource = dv1
            Me.cmb_unitslist1.DisplayMember = "fld_txtunitname1"
            cmbloading = False
            For Each column1in As DataRowView In dv1
                For intcol1 As Integer = 0 To dv1.Table.Columns.Count - 1
                    Me.cmb_unitslist1.Text = column1in(5).ToString
                Next
                Exit For
            Next
            strunitname = Me.cmb_unitslist1.Text
            sqlStr = "SELECT intconvert FROM tbl_unitnames where fld_txtunitname1 = ? and intgroup = " & CStr(unitgroup)
            command = CreateCommand(sqlStr)
            command.Parameters.AddWithValue("?", strunitname)
            reader = command.ExecuteReader()
            While reader.Read()
                If reader.IsDBNull(0) = True Then
                Else
                    Me.txt_unitvalue.Text = CStr(reader(0))

                End If
            End While
            reader.Close()

            conn.Close()


        Catch ex As Exception
            MsgBox("An error has ocured while updaing the database. Contact support@vendor.example visit www.vendor.example/support.htm  Error details : " & ex.Message, MsgBoxStyle.Critical, "UnitsPro")
        Finally
            conn.Close()
        End Try

    End Sub

    Public Sub BtncancelClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'navigates to cover a unit page
        CovertAUnitToolStripMenuItemClick(btncancel, e)
    End Sub

    ''' <summary>
    ''' Handles wires this to cmb_covertlist and the designer wires it to cmb_unitslist1.KeyPress.
    ''' The key rules match the group combo.
    ''' </summary>
    Public Sub cmb_unitslist1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmb_covertlist.KeyPress
        Dim intkeypress As Integer = AscW(e.KeyChar)
        Dim boolkeypress As Boolean = Char.IsNumber(e.KeyChar) 'returns boolean value on keypressed is number
        Dim boolalpha As Boolean = Char.IsLetter(e.KeyChar) 'returns boolean value about if keypressed is alphabetical

        Try
            Select Case intkeypress
                Case 0 To 7, 9 To 31, 33 To 39, 42 To 46, 58 To 64, 91, 93, 95, 96, 123 To 126
                    If strmenu_select.ToUpper = "CONVERT" Then
                        MsgBox("The keypressed can not be used to enter information. Please select a unit from the drop down list box display", MsgBoxStyle.Information, "UnitsPro")
                    ElseIf strmenu_select.ToUpper = "ADDUNIT" Then
                        MsgBox("The keypressed can not be used to enter information. Please use only Letters (a - z)", MsgBoxStyle.Information, "UnitsPro")
                    End If
                    System.Windows.Forms.SendKeys.Send("{backspace}")

                Case Asc("0") To Asc("9")
                    If strmenu_select.ToUpper = "CONVERT" Then
                        MsgBox("The keypressed can not be used to enter information. Please select a unit from the drop down list box display", MsgBoxStyle.Information, "UnitsPro")
                        System.Windows.Forms.SendKeys.Send("{backspace}")


                    End If

                Case Else

            End Select
        Catch ex As Exception
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Handles plus the designer's AddHandler deliver every key twice. The icount test checks the
    ''' first delivery and passes the second through untouched.
    ''' </summary>
    Public Sub txt_unitvalue_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_unitvalue.KeyPress
        Dim intkeypress As Integer = AscW(e.KeyChar)
        Dim boolkeypress As Boolean = Char.IsNumber(e.KeyChar) 'returns boolean value on keypressed is number
        Dim boolalpha As Boolean = Char.IsLetter(e.KeyChar) 'returns boolean value about if keypressed is alphabetical
        Const strpoint As String = "."
        Const strnumber As String = "0123456789"

        Dim intloadcmb As Byte = 1

        If intloadcmb + icount = 1 Then ' this controls whether the value selected in cmd_unitsadds_cmidx_change forces a cmb_unitslist1 c_idx in order to prevent a population of text box again with old data after new data is loaded.


            Try
                Select Case intkeypress
                    ' Accepted codes are 8 (backspace), 46 ('.') and 48 to 57 (digits). A second
                    ' '.' is not blocked, and Val reads only up to it. Example: Val("1.2.3") =
                    ' 1.2.
                    Case 8, 46, 48 To 57
                        icount = 1

                    Case Else
                        MsgBox("The keypressed can not be used to enter information. Please select a numerical key (0 - 9) or decimal point key(.)", MsgBoxStyle.Exclamation, "UnitsPro")
                        System.Windows.Forms.SendKeys.Send("{backspace}")
                        icount = 1
                End Select

            Catch ex As Exception
            Finally

            End Try
        Else : icount = 0
        End If
    End Sub

    ''' <summary>
    ''' Subscribed twice like txt_unitvalue, with the same icount pairing and the same accepted
    ''' keys.
    ''' </summary>
    Public Sub txtconvert_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtconvert.KeyPress
        Dim intkeypress As Integer = AscW(e.KeyChar)
        Dim boolkeypress As Boolean = Char.IsNumber(e.KeyChar) 'returns boolean value on keypressed is number
        Dim boolalpha As Boolean = Char.IsLetter(e.KeyChar) 'returns boolean value about if keypressed is alphabetical
        Const strpoint As String = "."
        Const strnumber As String = "0123456789"

        Dim intloadcmb As Byte = 1

        If intloadcmb + icount = 1 Then ' this controls whether the value selected in cmd_unitsadds_cmidx_change forces a cmb_unitslist1 c_idx in order to prevent a population of text box again with old data after new data is loaded.

            Try
                Select Case intkeypress
                    Case 8, 46, 48 To 57
                        icount = 1

                    Case Else
                        MsgBox("The keypressed can not be used to enter information. Please select a numerical key (0 - 9) or decimal point key(.)", MsgBoxStyle.Exclamation, "UnitsPro")
                        System.Windows.Forms.SendKeys.Send("{backspace}")
                        icount = 1
                End Select

            Catch ex As Exception
            Finally

            End Try
        Else : icount = 0
        End If
    End Sub

    ''' <summary>
    ''' Commands are built on objconn while callers open and close conn. ExecuteReader and
    ''' ExecuteNonQuery need the command's own connection to be open, so both names must refer to
    ''' the same connection.
    ''' </summary>
    Public Function CreateCommand(ByVal query As String) As IDbCommand
        Return New OleDbCommand(query, objconn)
    End Function
    ''' <summary>
    ''' Fill opens a closed connection itself and closes it afterwards, so adapters do not depend on
    ''' the caller's Open.
    ''' </summary>
    Public Function Createdataconn(ByVal query As String) As OleDbDataAdapter
        Return New OleDbDataAdapter(query, objconn)
    End Function

    Public Sub SetDecimalPercisionToolStripMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim formdecperc As New unitsset()
        If regtrue = False Then
            MsgBox("This program is currently not registered, please purchase the program to support further development,www.vendor.example, Thanks", MsgBoxStyle.Information, "UnitsPro")
        End If
        formdecperc.ShowDialog()
    End Sub

    Public Sub ExitToolStripMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows the calculator's shared window, the one whose labels calcmod reads.
    ''' </summary>
    Public Sub CalculatorToolStripMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Calculator.DefInstance.Show()
    End Sub

    ''' <summary>
    ''' Shows the reminder when unregistered, then runs the same code as the Functions menu entry.
    ''' </summary>
    Public Sub ConvertAUnitToolStripMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If regtrue = False Then
            MsgBox("This program is currently not registered, please purchase the program to support further development,www.vendor.example, Thanks", MsgBoxStyle.Information, "UnitsPro")
        End If
        CovertAUnitToolStripMenuItemClick(btncancel, e)

    End Sub


    Public Sub AddeditAUnitToolStripMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AddToolStripMenuItemClick(btncancel, e)
    End Sub


    Public Sub HomeToolStripMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            Process.Start("http://www.vendor.example")
        Catch ex As Exception
            MsgBox("An error has occurred in accessing the internet browser to visit website: www.vendor.example" & ex.Message, MsgBoxStyle.Critical, "UnitsPro")
        Finally

        End Try
    End Sub

    Public Sub ProductsToolStripMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            Process.Start("http://www.vendor.example/products.htm")
        Catch ex As Exception
            MsgBox("An error has occurred in accessing the internet browser to visit website: www.vendor.example/products.htm" & ex.Message, MsgBoxStyle.Critical, "UnitsPro")
        Finally

        End Try

    End Sub

    Public Sub SupportToolStripMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Process.Start("http://www.vendor.example/support.htm")
        Catch ex As Exception
            MsgBox("An error has occurred in accessing the internet browser to visit website: www.vendor.example/support.htm" & ex.Message, MsgBoxStyle.Critical, "UnitsPro")
        Finally

        End Try

    End Sub

    Public Sub PurchaseToolStripMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Process.Start("http://www.vendor.example/purpage.htm")
        Catch ex As Exception
            MsgBox("An error has occurred in accessing the internet browser to visit website: www.vendor.example/purpage.htm" & ex.Message, MsgBoxStyle.Critical, "UnitsPro")
        Finally

        End Try

    End Sub

    Public Sub HelpToolStripMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If regtrue = False Then
            MsgBox("This program is currently not registered, please purchase the program to support further development,www.vendor.example, Thanks", MsgBoxStyle.Information, "UnitsPro")
        End If

        Try
            Process.Start(help_file)
        Catch ex As Exception
            MsgBox("An error has occurred in accessing the help file. " & ex.Message, MsgBoxStyle.Critical, "UnitsPro")
        Finally

        End Try
    End Sub


    Public Sub UnlockToolStripMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim formlogin As New frmlogin()
        formlogin.ShowDialog()
    End Sub

    Public Sub AboutUnitsproToolStripMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim formabout As New frmabout()
        If regtrue = False Then
            MsgBox("This program is currently not registered, please purchase the program to support further development,www.vendor.example, Thanks", MsgBoxStyle.Information, "UnitsPro")
        End If
        formabout.ShowDialog()
    End Sub

End Class
