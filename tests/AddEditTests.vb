''' <summary>
''' Drives the main window's Add/Edit Units view through ProgramRun. Each test opens the view from
''' the menu, types into the group and unit combo boxes and the factor box, presses one of three
''' buttons, and then reads the result back through the Convert a unit view. That view reuses the
''' same two combo boxes, and choosing a group and a unit there puts the stored factor into
''' lab_disuntconv. ProgramRun.Messages collects the messages shown during a run and is checked
''' after Run returns, so a test expecting none also proves that no warning came up.
''' </summary>
Public Class AddEditTests
    ''' <summary>
    ''' The menu captions must match exactly, access-key ampersands and odd capitals included.
    ''' </summary>
    Private Shared Sub OpenAddView(ByVal window As Form1)
        ProgramRun.MenuItem(window, "Functions", "Cu&Stom units", "&Add/Edit Units").PerformClick()
    End Sub

    ''' <summary>
    ''' Text is set directly rather than by choosing an item, so names not yet in the lists can be
    ''' typed, and empty strings feed the refusal checks.
    ''' </summary>
    Private Shared Sub Fill(ByVal window As Form1, ByVal group As String, ByVal unit As String, ByVal factor As String)
        ProgramRun.Control(Of ComboBox)(window, "cmd_unitsgroupadd").Text = group
        ProgramRun.Control(Of ComboBox)(window, "cmb_unitslist1").Text = unit
        ProgramRun.Control(Of TextBox)(window, "txt_unitvalue").Text = factor
    End Sub

    Private Shared Function Converted(ByVal window As Form1, ByVal group As String, ByVal unit As String) As String
        ProgramRun.MenuItem(window, "&Convert a unit").PerformClick()
        Dim groups = ProgramRun.Control(Of ComboBox)(window, "cmd_unitsgroupadd")
        ProgramRun.Choose(groups, group)
        Dim units = ProgramRun.Control(Of ComboBox)(window, "cmb_unitslist1")
        ProgramRun.Choose(units, unit)
        ' The factor comes back as label text, so the assertions compare strings such as "2.5",
        ' not numbers.
        Return ProgramRun.Control(Of Label)(window, "lab_disuntconv").Text
    End Function

    <Fact>
    Public Sub AddEditUnitAddsANewGroupAndUnitAndUpdatesAnExistingFactor()
        ProgramRun.Run(
            Sub(window)
                OpenAddView(window)
                Assert.Equal("&Add\Edit Unit", ProgramRun.Control(Of Button)(window, "btn_calcresults").Text)
                Fill(window, "time", "hour to minute", "60")
                ProgramRun.Control(Of Button)(window, "btn_calcresults").PerformClick()
                ' The group and unit were typed in lower case but are looked up here in upper
                ' case, and the test relies on finding them.
                Assert.Equal("60", Converted(window, "TIME", "HOUR TO MINUTE"))
                OpenAddView(window)
                Fill(window, "LENGTH", "INCH TO CENTIMETRE", "2.5")
                ProgramRun.Control(Of Button)(window, "btn_calcresults").PerformClick()
                Assert.Equal("2.5", Converted(window, "LENGTH", "INCH TO CENTIMETRE"))
            End Sub)
        Assert.Empty(ProgramRun.Messages)
    End Sub

    <Fact>
    Public Sub AddNewGroupAddsOnlyANewGroupAndRefusesOneThatExists()
        ProgramRun.Run(
            Sub(window)
                OpenAddView(window)
                Fill(window, "MASS", "", "")
                ProgramRun.Control(Of Button)(window, "btnrefresh_unitg").PerformClick()
                Fill(window, "SPEED", "", "")
                ProgramRun.Control(Of Button)(window, "btnrefresh_unitg").PerformClick()
                ProgramRun.MenuItem(window, "&Convert a unit").PerformClick()
                Dim groups = ProgramRun.Control(Of ComboBox)(window, "cmd_unitsgroupadd")
                ' Four groups exist at the start (see EmptyFieldsAreRefusedWithAMessage). So 5
                ' means that SPEED was added and that MASS, already present, was not added a
                ' second time.
                Assert.Equal(5, groups.Items.Count)
                Assert.NotEqual(-1, groups.FindStringExact("SPEED"))
            End Sub)
        Assert.Equal({"Unit Group already exists, no changes have occured."}, ProgramRun.Messages)
    End Sub

    <Fact>
    Public Sub AddEditNewUnitValueAddsAUnitUnderTheTypedGroup()
        ProgramRun.Run(
            Sub(window)
                OpenAddView(window)
                Fill(window, "VOLUME", "PINT TO LITRE", "0.56826125")
                ProgramRun.Control(Of Button)(window, "btnrefresh_unitc").PerformClick()
                Assert.Equal("0.56826125", Converted(window, "VOLUME", "PINT TO LITRE"))
            End Sub)
        Assert.Empty(ProgramRun.Messages)
    End Sub

    <Fact>
    Public Sub EmptyFieldsAreRefusedWithAMessage()
        ProgramRun.Run(
            Sub(window)
                OpenAddView(window)
                Fill(window, "", "", "")
                ProgramRun.Control(Of Button)(window, "btn_calcresults").PerformClick()
                ProgramRun.Control(Of Button)(window, "btnrefresh_unitg").PerformClick()
                Fill(window, "MASS", "", "")
                ProgramRun.Control(Of Button)(window, "btnrefresh_unitc").PerformClick()
                Assert.Equal(4, ProgramRun.Control(Of ComboBox)(window, "cmd_unitsgroupadd").Items.Count)
            End Sub)
        ' There is one message per click, in click order: empty fields on the commit button, then
        ' on the group button, then a group with no unit name on the unit button. StartsWith
        ' allows text after each message.
        Assert.Equal(3, ProgramRun.Messages.Count)
        Assert.StartsWith("Please enter a valid unit to convert.", ProgramRun.Messages(0))
        Assert.StartsWith("Please enter a valid Unit Group name.", ProgramRun.Messages(1))
        Assert.StartsWith("Please enter a valid Unit name.", ProgramRun.Messages(2))
    End Sub
End Class
