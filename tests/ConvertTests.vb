''' <summary>
''' Drives the conversion view through its controls in a live run and checks the factor label, the
''' result label and the message boxes raised. Each test runs its steps inside ProgramRun.Run, which
''' records every message box text in ProgramRun.Messages, so checks on those texts that follow Run
''' see everything the steps raised.
''' </summary>
Public Class ConvertTests
    <Fact>
    Public Sub ConvertMultipliesOrDividesByTheUnitFactor()
        ProgramRun.Run(
            Sub(window)
                ProgramRun.MenuItem(window, "&Add/edit a unit").PerformClick()
                ' The defaults checked below must hold after switching to the add/edit view and
                ' back to the conversion view.
                ProgramRun.MenuItem(window, "Functions", "&Covert a unit").PerformClick()
                Dim groups = ProgramRun.Control(Of ComboBox)(window, "cmd_unitsgroupadd")
                Dim units = ProgramRun.Control(Of ComboBox)(window, "cmb_unitslist1")
                Assert.Equal("LENGTH", groups.Text)
                Assert.Equal("INCH TO CENTIMETRE", units.Text)
                Dim factor = ProgramRun.Control(Of Label)(window, "lab_disuntconv")
                Dim result = ProgramRun.Control(Of Label)(window, "lab_resultsln")
                ProgramRun.Choose(groups, "MASS")
                ' Choosing a group refills the unit list, so the unit shown changes with it.
                Assert.Equal("POUND TO KILOGRAM", units.Text)
                Assert.Equal("0.45359237", factor.Text)
                ProgramRun.Choose(groups, "LENGTH")
                ProgramRun.Choose(units, "FOOT TO METRE")
                Assert.Equal("0.3048", factor.Text)
                ProgramRun.Choose(units, "INCH TO CENTIMETRE")
                Assert.Equal("2.54", factor.Text)
                ProgramRun.Control(Of TextBox)(window, "txtconvert").Text = "12"
                ProgramRun.Control(Of Button)(window, "btn_calcresults").PerformClick()
                ' Forward conversion multiplies: 12 inches times 2.54 gives 30.48.
                Assert.Equal("30.48", result.Text)
                ProgramRun.Control(Of CheckBox)(window, "chkreverse").Checked = True
                ProgramRun.Control(Of Button)(window, "btn_calcresults").PerformClick()
                ' With reverse checked the value is divided: 12 / 2.54 = 4.724409…, cut to four
                ' places by the #.#### pattern that Run sets before the window opens.
                Assert.Equal("4.7244", result.Text)
            End Sub)
        ' No message box may open anywhere in these steps.
        Assert.Empty(ProgramRun.Messages)
    End Sub

    <Fact>
    Public Sub ConvertRefusesAnEmptyValueAndKeysOtherThanDigitsAndPoint()
        ProgramRun.Run(
            Sub(window)
                Dim value = ProgramRun.Control(Of TextBox)(window, "txtconvert")
                ProgramRun.Control(Of Button)(window, "btn_calcresults").PerformClick()
                ' An empty value leaves the result blank, and the message it raises becomes the
                ' first entry in Messages.
                Assert.Equal("", ProgramRun.Control(Of Label)(window, "lab_resultsln").Text)
                ProgramRun.Type(value, "1.5")
                ' Typing digits and the point raises nothing, so the only message so far is the
                ' one from the empty click.
                Assert.Equal(1, ProgramRun.Messages.Count)
                ProgramRun.Type(value, "x")
            End Sub)
        Assert.Equal(2, ProgramRun.Messages.Count)
        Assert.StartsWith("Please enter a valid unit to convert.", ProgramRun.Messages(0))
        Assert.StartsWith("The keypressed can not be used", ProgramRun.Messages(1))
    End Sub
End Class
