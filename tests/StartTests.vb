''' <summary>
''' Checks the state Main leaves the main window in: the conversion view is shown, its lists are
''' filled from the database, and the About menu item is hidden.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub MainShowsTheConvertViewFilledFromTheDatabase()
        ProgramRun.Run(
            Sub(window)
                Dim groups As ComboBox = ProgramRun.Control(Of ComboBox)(window, "cmd_unitsgroupadd")
                Assert.True(groups.Visible)
                Assert.Equal("Unit Conversion :", ProgramRun.Control(Of Label)(window, "label1").Text)
                Dim names = groups.Items.Cast(Of DataRowView)().Select(Function(r) r("fld_groupname").ToString())
                ' The names are sorted first, so only which groups are listed is checked, not
                ' their order.
                Assert.Equal({"AREA", "LENGTH", "MASS", "VOLUME"}, names.OrderBy(Function(n) n))
                Assert.Equal("INCH TO CENTIMETRE", ProgramRun.Control(Of ComboBox)(window, "cmb_unitslist1").Text)
                Assert.Equal("2.54", ProgramRun.Control(Of Label)(window, "lab_disuntconv").Text)
                Assert.False(window.aBoutToolStripMenuItem.Visible)
            End Sub)
        Assert.False(definstance.Visible)
    End Sub
End Class
