''' <summary>
''' Checks that deleting marks groups and units as gone from the conversion lists and that restoring
''' brings them back. Every delete or restore click opens a confirmation box, which ProgramRun
''' answers from its Answers queue. Each answer must therefore be queued before its click, or the
''' box gets OK instead. The delete and restore views use the same two combo boxes and the same
''' buttons: btndelete1 acts on the chosen unit and btndelete on the chosen group.
''' </summary>
Public Class DeleteRestoreTests
    ''' <summary>
    ''' The combo boxes are bound to data rows, so their item texts are read from the given column
    ''' of each DataRowView rather than from the items themselves.
    ''' </summary>
    Private Shared Function Listed(ByVal box As ComboBox, ByVal column As String) As String()
        Return box.Items.Cast(Of DataRowView)().Select(Function(r) r(column).ToString()).ToArray()
    End Function

    ''' <summary>
    ''' Passing Nothing for group or unit leaves that list as it is.
    ''' </summary>
    Private Shared Sub Pick(ByVal window As Form1, ByVal group As String, ByVal unit As String)
        Dim groups = ProgramRun.Control(Of ComboBox)(window, "cmd_unitsgroupadd")
        Dim units = ProgramRun.Control(Of ComboBox)(window, "cmb_unitslist1")
        If group IsNot Nothing Then ProgramRun.Choose(groups, group)
        If unit IsNot Nothing Then ProgramRun.Choose(units, unit)
    End Sub

    <Fact>
    Public Sub DeletedItemsLeaveTheConvertListsAndRestoredItemsComeBack()
        ProgramRun.Run(
            Sub(window)
                Dim groups = ProgramRun.Control(Of ComboBox)(window, "cmd_unitsgroupadd")
                Dim units = ProgramRun.Control(Of ComboBox)(window, "cmb_unitslist1")
                ProgramRun.MenuItem(window, "Functions", "Cu&Stom units", "&Delete Units").PerformClick()
                ' The delete view lists 9 units.
                Assert.Equal(9, units.Items.Count)
                Pick(window, Nothing, "FOOT TO METRE")
                ' The queued Yes answers the confirmation box this click opens.
                ProgramRun.Answers.Enqueue(DialogResult.Yes)
                ProgramRun.Control(Of Button)(window, "btndelete1").PerformClick()
                Pick(window, "MASS", Nothing)
                ProgramRun.Answers.Enqueue(DialogResult.Yes)
                ProgramRun.Control(Of Button)(window, "btndelete").PerformClick()
                Assert.DoesNotContain("FOOT TO METRE", Listed(units, "fld_txtunitname1"))
                Assert.DoesNotContain("MASS", Listed(groups, "fld_groupname"))

                ProgramRun.MenuItem(window, "&Convert a unit").PerformClick()
                Assert.DoesNotContain("MASS", Listed(groups, "fld_groupname"))
                Pick(window, "LENGTH", Nothing)
                ' Of the LENGTH units, only the deleted FOOT TO METRE is missing.
                Assert.Equal({"INCH TO CENTIMETRE", "MILE TO KILOMETRE"}, Listed(units, "fld_txtunitname1"))

                ProgramRun.MenuItem(window, "Functions", "Cu&Stom units", "&Restore Units").PerformClick()
                ' The restore view lists only the deleted items.
                Assert.Equal({"MASS"}, Listed(groups, "fld_groupname"))
                Assert.Equal({"FOOT TO METRE"}, Listed(units, "fld_txtunitname1"))
                Pick(window, "MASS", "FOOT TO METRE")
                ProgramRun.Answers.Enqueue(DialogResult.Yes)
                ProgramRun.Control(Of Button)(window, "btndelete1").PerformClick()
                Pick(window, "MASS", Nothing)
                ProgramRun.Answers.Enqueue(DialogResult.Yes)
                ProgramRun.Control(Of Button)(window, "btndelete").PerformClick()
                ' Once both items are restored, nothing deleted is left, so the group list is
                ' empty.
                Assert.Empty(groups.Items)

                ProgramRun.MenuItem(window, "&Convert a unit").PerformClick()
                Assert.Contains("MASS", Listed(groups, "fld_groupname"))
                Pick(window, "LENGTH", Nothing)
                Assert.Contains("FOOT TO METRE", Listed(units, "fld_txtunitname1"))
            End Sub)
        ' One confirmation box each for the two deletes and the two restores.
        Assert.Equal(4, ProgramRun.Messages.Count)
    End Sub

    <Fact>
    Public Sub AnsweringNoKeepsTheItem()
        ProgramRun.Run(
            Sub(window)
                ProgramRun.MenuItem(window, "Functions", "Cu&Stom units", "&Delete Units").PerformClick()
                Pick(window, "AREA", "ACRE TO HECTARE")
                ' Answering No to both confirmations must leave both items undeleted, so the
                ' restore view shows nothing afterwards.
                ProgramRun.Answers.Enqueue(DialogResult.No)
                ProgramRun.Control(Of Button)(window, "btndelete1").PerformClick()
                ProgramRun.Answers.Enqueue(DialogResult.No)
                ProgramRun.Control(Of Button)(window, "btndelete").PerformClick()
                ProgramRun.MenuItem(window, "Functions", "Cu&Stom units", "&Restore Units").PerformClick()
                Assert.Empty(ProgramRun.Control(Of ComboBox)(window, "cmd_unitsgroupadd").Items)
                Assert.Empty(ProgramRun.Control(Of ComboBox)(window, "cmb_unitslist1").Items)
            End Sub)
        ' Both confirmation boxes show the same question.
        Assert.Equal({"Are you sure you want to delete the item?", "Are you sure you want to delete the item?"}, ProgramRun.Messages)
    End Sub
End Class
