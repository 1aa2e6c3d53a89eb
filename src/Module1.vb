' Holds the program's shared state and its startup logic: one OLE DB connection to an Access
' database under the startup folder, a trial and registration check against values in the
' local-machine registry, and a routine that fills the main form's unit lists. Main runs first. It
' sets the shared connection string, decides whether the program is registered or on trial, then
' shows the main form modally, and it returns once that dialog closes. CreateCommand1 and
' Createdataconn1 need that connection string to be set already, while cmdpopulate1 opens its own
' connections from conStr.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SQL
Imports System.Data.OleDb
Imports Microsoft.Win32
Module Module1
    Public objconn As New OleDbConnection
    Public conStr As String = ("Provider=Microsoft.JET.OLEDB.4.0;data source= " & Application.StartupPath & "\database\dbunits.mdb")
    ''' <summary>
    ''' conn is the same object as objconn, so setting conn.ConnectionString in Main also configures
    ''' the connection used by CreateCommand1 and Createdataconn1.
    ''' </summary>
    Public conn As OleDbConnection = objconn
    Public objadapter As New OleDbDataAdapter
	''' <summary>
	''' da and da1 both point to the one adapter in objadapter.
	''' </summary>
	Public da As OleDbDataAdapter = objadapter
	Public da1 As OleDbDataAdapter = objadapter
	Public command As OleDbCommand
	Public reader As OleDbDataReader
	Public numrow As Integer
	Public reg_num As String
	Public reg_version As String
    Public installdate, regdate, regnum, regversion, regtry, rissue As String
	Public regkey As RegistryKey
    Public check, nums, backup, block, goo, cstart, crnum  As String
    Public str1 As String = "98u"
    Public str2 As String = "Tp6"
    Public str3 As String = "FDG"
    Public str4 As String = "345"
	''' <summary>
	''' A .NET custom format with up to four optional decimals, so 3.14159 shows as 3.1416 and 2.5
	''' shows as 2.5; unitsset can replace it.
	''' </summary>
	Public formatdec As String = "#.####"
    Public sqlStr, strmenu_select, itemnum, strcdbboxsel, reg_key As String
    Public intgroupnum As Integer
    Public bolconvertfill As Boolean
    Private new_reg As Integer

    Private reg_okay As Boolean = False
    Public regtrue As Boolean = False
    Public pi As Double = 3.142
    Public programset As String = "chemmaths"
    Public definstance As New Form1
	Public help_file As String = System.Windows.Forms.Application.StartupPath & "\help\unitsprohelp.chm"
	<STAThread()> _
	Public Sub Main()

        Dim ll As Boolean = True
		Dim logon As new frmlogin()
		Dim splash As new frmsplash()

		' The count includes the current process, so a value above 1 means another copy with the
		' same name is running, and this copy ends at once.
		If System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess().ProcessName).Length > 1 Then
			MsgBox("Application is already running", MsgBoxStyle.Critical, "UnitsPro")
			End
		End If

		conn.ConnectionString = conStr
		If programset = "unitspro" Then
			reg_key = "SOFTWARE\NorvaRix Software Design\" & programset
			Try
				' OpenSubKey returns Nothing when the key is missing. The GetValue calls below
				' then throw, and the outer filter, which is true only when regkey is Nothing,
				' reports the settings problem and ends the program.
				regkey = Registry.LocalMachine.OpenSubKey(reg_key, True)
				reg_num = "0110o3998*"
				reg_version = "1.0"
				regkey = Registry.LocalMachine.OpenSubKey(reg_key, True)
                regdate = regkey.GetValue("installdate", Today)
                regnum = regkey.GetValue("rnum", reg_num)
                regversion = regkey.GetValue("version", reg_version)
				' Counts unregistered launches and is "1" when the value is absent; it is compared
				' as a number below.
				regtry = regkey.GetValue("issue", "1")
                definstance.Text = programset.ToUpper + " V " + reg_version + " - Unregistered"
                nums = str1 + str2 + str3 + str4
                block = regkey.GetValue("chemstart", "ytrefg010")
                backup = regkey.GetValue("cstart", "ytrefg011")
                goo = regkey.GetValue("set", "ytrefg101")
                cstart = regkey.GetValue("start", "ytrefg101")
                crnum = regkey.GetValue("regnum", "ytrefg101")


				' The key is closed here because each branch below reopens it.
				If Not IsNothing(regkey) Then regkey.Close()

				' The chemstart value must equal a string built around nums; if it does not, the
				' program stays unregistered.
				If block = "#1" + nums + "01110" Then
					reg_okay = True
				End If

				' The limit applies from 20 up: with issue at 19 this launch continues and writes
				' 20, and the next launch reaches this prompt.
				If Not reg_okay And regtry >= 20 Then 'give the program to breath and show logon form
                    MsgBox("Trial period is now over. Please purchase the product to continue to use the product. For details visit http://www.evrerel.com")
                    logon.ShowDialog()
                    ' Success after the logon dialog is detected only by the main form's title
                    ' having been changed to the Registered text; otherwise both forms are
                    ' disposed and the process ends.
                    If definstance.Text = programset.ToUpper + " V " + reg_version + " - Registered" Then
						reg_okay = True
					Else
                        definstance.Dispose()
                        logon.Dispose()
						End
					End If
				End If

                Select Case reg_okay
                    Case False
                        Try
                            regkey = Registry.LocalMachine.OpenSubKey(reg_key, True)
                            new_reg = regtry + 1
                            regkey.SetValue("issue", new_reg)
                            regkey.Close()
                        Catch When regkey Is Nothing
                            MsgBox(programset.ToUpper + " can not continue due to incorrect system settings. Notify NorvaRix Software Design www.evrerel.com", MsgBoxStyle.Critical, "UnitsPro")
                            End
                        End Try
                        ' The stored install date is shown on the splash screen before the main
                        ' form opens.
                        installdate = regdate
                        splash.lab_date.Text = installdate
                        splash.ShowDialog()
                        definstance.ShowDialog()
                    Case True
                        Try
                            ' The key is opened and closed only to confirm it still exists; if it
                            ' is missing, Close throws and the filter ends the program.
                            regkey = Registry.LocalMachine.OpenSubKey(reg_key, True)
                            regkey.Close()
                        Catch When regkey Is Nothing
                            MsgBox(programset.ToUpper + " can not continue due to incorrect system settings. Notify NorvaRix Software Design www.evrerel.com", MsgBoxStyle.Critical, "UnitsPro")
                            End
                        End Try
                        definstance.Text = programset.ToUpper + " V " + reg_version + " - Registered"
                        regtrue = True
                        definstance.ShowDialog()
                        Exit Sub
                End Select
			Catch When regkey Is Nothing
				MsgBox(programset + " can not continue due to incorrect system settings. Notify NorvaRix Software Design www.evrerel.com")
				End
			Finally
			End Try
        ElseIf programset = "chemmaths" Then
            ' The chemmaths setting skips the registry entirely, treats the program as registered,
            ' and hides the about and help menu items.
            regtrue = True
            definstance.aBoutToolStripMenuItem.Visible = False
            definstance.helpToolStripMenuItem.Visible = False
            definstance.ShowDialog()
		End If
	End Sub
	''' <summary>
	''' Builds a command on the shared objconn, which the caller must open and close.
	''' </summary>
	Public Function CreateCommand1(ByVal query As String) As IDbCommand
		Return New OleDbCommand(query, objconn)
	End Function
	Public Function Createdataconn1(ByVal query As String) As OleDbDataAdapter
		Return New OleDbDataAdapter(query, objconn)
	End Function
	''' <summary>
	''' Only "CONVERT", in any letter case, does anything. It refreshes in order the group list, the
	''' units of the group named in cmb_unitsgroup, and the conversion value of the unit shown in
	''' cmb_unitslist1.
	''' </summary>
	Public Sub cmdpopulate1(ByVal strcmdwhich As String)
		Dim selitems As String = strcmdwhich.ToUpper
		Dim sqlcmd As String
		Dim myConnection1 As OleDbConnection
		Dim myDataAdapter1 As OleDbDataAdapter
		Dim myDataAdapter2 As OleDbDataAdapter
        Dim myDataSet1, myDataSet2 As Dataset
		Dim mydataview1, mydataview2 As Dataview
		Dim valueint As Integer
		Dim valueunit, curunit As String
		Dim valuecmd, valuecmd1 As OleDbCommand
		Dim valueDataReader, valueDataReader1 As OleDbDataReader
		With definstance
			Select Case selitems
				Case "CONVERT"
					sqlCmd = "SELECT * FROM tbl_unitgroups where intgroup <> -1"
					myConnection1 = New OleDbConnection(conStr)
					myDataAdapter1 = New OleDbDataAdapter(sqlCmd, myConnection1)
					myDataSet1 = New DataSet
					valueint = 0
					' Fill opens and closes myConnection1 itself. Groups with intgroup -1 are left
					' out here and in the lookup below.
					myDataAdapter1.Fill(myDataSet1, "tbl_unitgroups")
					mydataview1 = myDataSet1.Tables("tbl_unitgroups").DefaultView
					.cmd_unitsgroupadd.DataSource = mydataview1
					.cmd_unitsgroupadd.DisplayMember = "fld_groupname"
					curunit = .cmb_unitsgroup.Text.ToUpper
					sqlcmd = "SELECT intgroup FROM tbl_unitgroups where fld_groupname = ? and intgroup <> " + CStr(- 1)
					valuecmd = New OleDbCommand(sqlcmd, myConnection1)
					valuecmd.Parameters.AddWithValue("?", curunit)
					valuecmd.Connection.Open()
					valueDataReader = valuecmd.ExecuteReader
					' When several rows match, the last one wins; when none match, valueint stays
					' 0, so the units query selects intgroup 0.
					Do While valueDataReader.Read
						If valueDataReader.IsDBNull(0) Then
						Else
							valueint = CInt(valueDataReader.Item(0))
						End If
					Loop
					valueDataReader.Close()
					' This close matters because valuecmd1 later calls Open on the same
					' connection, which throws if the connection is still open.
					valuecmd.Connection.Close()
					sqlcmd = "SELECT * FROM tbl_unitnames where intgroup = " + CStr(valueint)
					myDataAdapter2 = New OleDbDataAdapter(sqlcmd, myConnection1)
					myDataSet2 = New DataSet
					myDataAdapter2.Fill(myDataSet2, "tbl_unitnames")
					mydataview2 = myDataSet2.Tables("tbl_unitnames").DefaultView
					.cmb_unitslist1.DataSource = mydataview2
					.cmb_unitslist1.DisplayMember = "fld_txtunitname1"
					' After binding, Text is the display value of the current item, which is
					' normally the first unit in the list.
					valueunit = .cmb_unitslist1.Text
					sqlcmd = "SELECT intconvert FROM tbl_unitnames where fld_txtunitname1 = ?"
					valuecmd1 = New OleDbCommand(sqlcmd, myConnection1)
					valuecmd1.Parameters.AddWithValue("?", valueunit)
					valuecmd1.Connection.Open()
					valueDataReader1 = valuecmd1.ExecuteReader
					' When no row matches or the value is null, txt_unitvalue keeps its previous
					' text.
					Do While valueDataReader1.Read
						If valueDataReader1.IsDBNull(0) Then
						Else
							.txt_unitvalue.Text = CStr(valueDataReader1.Item(0))
						End If
					Loop
					valueDataReader1.Close()
					valuecmd1.Connection.Close()
			End Select
		End With
	End Sub

End Module
