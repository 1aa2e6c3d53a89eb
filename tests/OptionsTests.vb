''' <summary>
''' Checks the decimal pattern dialog and the Exit menu item of the Options menu.
''' </summary>
Public Class OptionsTests
    <Fact>
    Public Sub TheChosenDecimalPatternFormatsTheNextResult()
        Dim offered As String = Nothing
        ProgramRun.Run(
            Sub(window)
                ' ProgramRun's timer runs this action once, when it finds the decimal places
                ' dialog open.
                ProgramRun.Decimals =
                    Sub(dialog)
                        Dim choice = ProgramRun.Control(Of ComboBox)(dialog, "comboBox1")
                        ' This records the pattern the dialog offers on opening, which must be the
                        ' #.#### that Run sets.
                        offered = choice.Text
                        choice.SelectedItem = "#.##"
                        ProgramRun.Control(Of Button)(dialog, "button1").PerformClick()
                    End Sub
                ProgramRun.MenuItem(window, "&Options", "&Set decimal percision").PerformClick()
                Dim units = ProgramRun.Control(Of ComboBox)(window, "cmb_unitslist1")
                ProgramRun.Choose(units, "FOOT TO METRE")
                ProgramRun.Control(Of TextBox)(window, "txtconvert").Text = "12"
                ProgramRun.Control(Of Button)(window, "btn_calcresults").PerformClick()
                ' 12 feet times 0.3048 is 3.6576, which the chosen #.## pattern rounds to 3.66.
                Assert.Equal("3.66", ProgramRun.Control(Of Label)(window, "lab_resultsln").Text)
            End Sub)
        Assert.Equal("#.####", offered)
    End Sub

    <Fact>
    Public Sub ExitClosesTheWindowAndMainReturns()
        ' With closeAfter False, Run does not close the window itself, so Main returns only if
        ' Exit closes it.
        ProgramRun.Run(Sub(window) ProgramRun.MenuItem(window, "&Options", "&Exit").PerformClick(), closeAfter:=False)
        Assert.False(definstance.Visible)
    End Sub
End Class
