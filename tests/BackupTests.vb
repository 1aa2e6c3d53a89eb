Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' Exercises the backup and restore panel reached from Functions, &amp;Utilities. A backup copies
''' dbunits.mdb into the folder shown in labbackuppath, and a restore brings it back, so deleted
''' unit groups return. The constructor runs before each test and removes the stored backuppath
''' value, so the panel starts on the default folder under the start-up path. The third test sets
''' its own folder and checks that the folder persists in the registry into a second run. The HKLM
''' key must already exist and be writable.
''' </summary>
Public Class BackupTests
    ''' <summary>
    ''' The first test relies on this being the same folder as Application.StartupPath &amp;
    ''' "\backup", the default that the label shows.
    ''' </summary>
    Private Shared ReadOnly BackupFolder As String = Path.Combine(ProgramRun.Folder, "backup")
    Private Const Key As String = "SOFTWARE\NorvaRix Software Design\chemmaths"

    ''' <summary>
    ''' Each test starts as after an install: the key exists and holds no backup folder yet.
    ''' </summary>
    Public Sub New()
        Registry.LocalMachine.OpenSubKey(Key, True).DeleteValue("backuppath", False)
    End Sub

    <Fact>
    Public Sub BackupCopiesTheDatabaseAndRestoreBringsItBack()
        ' Deleting any old copy first means the File.Exists check can only pass through this run's
        ' backup.
        File.Delete(Path.Combine(BackupFolder, "dbunits.mdb"))
        ProgramRun.Run(
            Sub(window)
                Dim button = ProgramRun.Control(Of Button)(window, "btnimportexport")
                ProgramRun.MenuItem(window, "Functions", "&Utilities", "&Backup database").PerformClick()
                Assert.True(ProgramRun.Control(Of Panel)(window, "pan_importexport").Visible)
                Assert.Equal(Application.StartupPath & "\backup", ProgramRun.Control(Of Label)(window, "labbackuppath").Text)
                button.PerformClick()
                Assert.True(File.Exists(Path.Combine(BackupFolder, "dbunits.mdb")))

                ProgramRun.MenuItem(window, "Functions", "Cu&Stom units", "&Delete Units").PerformClick()
                ' The Yes is queued before the click so that it answers the delete confirmation.
                ' Removing the group leaves 3 of the 4 starting groups.
                ProgramRun.Answers.Enqueue(DialogResult.Yes)
                ProgramRun.Control(Of Button)(window, "btndelete").PerformClick()
                Dim groups = ProgramRun.Control(Of ComboBox)(window, "cmd_unitsgroupadd")
                Assert.Equal(3, groups.Items.Count)

                ProgramRun.MenuItem(window, "Functions", "&Utilities", "&Restore restore").PerformClick()
                ' One button serves both menu items, and its caption shows which action it now
                ' runs.
                Assert.Equal("&Restore system", button.Text)
                button.PerformClick()
                ProgramRun.MenuItem(window, "&Convert a unit").PerformClick()
                Assert.Equal(4, groups.Items.Count)
            End Sub)
        Assert.Equal("Backup of system Successfully completed", ProgramRun.Messages(0))
        Assert.Equal("Restore of system Successfully completed", ProgramRun.Messages.Last())
        Assert.True(File.Exists(Path.Combine(ProgramRun.Folder, "unitsdb.xml")))
    End Sub

    <Fact>
    Public Sub RestoreWithNoBackupSaysThereIsNone()
        File.Delete(Path.Combine(BackupFolder, "dbunits.mdb"))
        ProgramRun.Run(
            Sub(window)
                ProgramRun.MenuItem(window, "Functions", "&Utilities", "&Restore restore").PerformClick()
                ProgramRun.Control(Of Button)(window, "btnimportexport").PerformClick()
            End Sub)
        Assert.Equal({"Error : No system to Restore. Complete a successful backup before using this feature"}, ProgramRun.Messages)
    End Sub

    <Fact>
    Public Sub TheLocationButtonStoresTheChosenFolderInTheRegistry()
        Dim chosen As String = Directory.CreateDirectory(Path.Combine(ProgramRun.Folder, "chosen")).FullName
        ProgramRun.Run(
            Sub(window)
                ProgramRun.MenuItem(window, "Functions", "&Utilities", "&Backup database").PerformClick()
                Dim shown = ProgramRun.Control(Of Label)(window, "labbackuppath")
                ' The label is set directly in place of a folder dialog. The button is expected to
                ' keep that text, and the backup then writes its copy there.
                shown.Text = chosen
                ProgramRun.Control(Of Button)(window, "btnbackuppath").PerformClick()
                Assert.Equal(chosen, shown.Text)
                ProgramRun.Control(Of Button)(window, "btnimportexport").PerformClick()
            End Sub)
        ' The path is stored in lower case, and the restore view of a fresh run shows that stored
        ' value.
        Assert.Equal(chosen.ToLower(), Registry.LocalMachine.OpenSubKey(Key).GetValue("backuppath"))
        Assert.True(File.Exists(Path.Combine(chosen, "dbunits.mdb")))
        ProgramRun.Run(
            Sub(window)
                ProgramRun.MenuItem(window, "Functions", "&Utilities", "&Restore restore").PerformClick()
                Assert.Equal(chosen.ToLower(), ProgramRun.Control(Of Label)(window, "labbackuppath").Text)
            End Sub)
    End Sub
End Class
