''' <summary>
''' Drives the Calculator window opened from the main window's Functions menu, reaching its buttons,
''' menu items and readout box directly through Calculator.DefInstance. Buttons and menu items
''' append text to the readout, the _Operator_4 button evaluates it, and the result replaces the
''' readout text. On a syntax error the expression stays in the readout and a message goes to
''' ProgramRun.Messages. Expected numbers are built as CStr of a Double so that they match the
''' readout's formatting.
''' </summary>
Public Class CalculatorTests
    ''' <summary>
    ''' Opens the calculator from the main window's Functions menu and runs steps in it.
    ''' </summary>
    Private Shared Sub WithCalculator(ByVal steps As Action(Of Calculator))
        ProgramRun.Run(
            Sub(window)
                ProgramRun.MenuItem(window, "Functions", "&Calculator").PerformClick()
                ' DefInstance is read after the click, so steps get the window the menu has just
                ' shown. Once that window is disposed, the next click supplies a new one.
                steps(Calculator.DefInstance)
            End Sub)
    End Sub

    Private Shared Sub Press(ByVal ParamArray buttons() As Button)
        For Each button As Button In buttons
            button.PerformClick()
        Next
    End Sub

    ''' <summary>Types expression into the readout and presses '='.</summary>
    Private Shared Function Solve(ByVal calc As Calculator, ByVal expression As String) As String
        ' Setting Text skips the buttons, so any string, malformed ones included, can be
        ' evaluated.
        calc.richtxt_readout.Text = expression
        calc._Operator_4.PerformClick()
        Return calc.richtxt_readout.Text
    End Function

    <Fact>
    Public Sub TheFunctionsMenuOpensTheSharedCalculatorWindow()
        WithCalculator(
            Sub(calc)
                Assert.True(calc.Visible)
                Assert.Contains(calc, Application.OpenForms.Cast(Of Form)())
            End Sub)
    End Sub

    <Fact>
    Public Sub ButtonsAndMenusBuildTheExpressionAndEqualsEvaluatesIt()
        WithCalculator(
            Sub(calc)
                ' The readout shows the operators as typed, and evaluation does the product first:
                ' 2+3*4 gives 14.
                Press(calc._Number_2, calc._Operator_1, calc._Number_3, calc._Operator_2, calc._Number_4)
                Assert.Equal("2+3*4", calc.richtxt_readout.Text)
                calc._Operator_4.PerformClick()
                Assert.Equal("14", calc.richtxt_readout.Text)
                calc.Cancel.PerformClick()
                ' _Operator_5 and _Operator_6 are the brackets. (2+3) squared by sqr is 25, the
                ' menu items then add *2, and equals gives 50.
                Press(calc._Operator_5, calc._Number_2, calc._Operator_1, calc._Number_3, calc._Operator_6, calc.sqr)
                calc.mnux.PerformClick()
                calc.mnunumtwo.PerformClick()
                calc.mnuequals.PerformClick()
                Assert.Equal("50", calc.richtxt_readout.Text)
                calc.Cancel.PerformClick()
                ' Here _Operator_0 divides and ypx raises to a power, so "9 sqrt / 2 ^ 0.5" is
                ' 3/1.41421356..., shown as 2.12132034355964.
                Press(calc._Number_9, calc.sqrt, calc._Operator_0, calc._Number_2, calc.ypx, calc._Number_0, calc.Decimal_Renamed, calc._Number_5, calc._Operator_4)
                Assert.Equal("2.12132034355964", calc.richtxt_readout.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub SineDependsOnTheModeAndInvAndHypeChangeTheFunction()
        Dim results As New List(Of String)
        WithCalculator(
            Sub(calc)
                ' The toggles accumulate because none is pressed twice: first the starting degree
                ' mode, then radians, then inverse, then inverse with hyperbolic. The last result,
                ' log(0.5+sqrt(1.25)), is the inverse hyperbolic sine of 0.5.
                For Each toggle As Button In {Nothing, calc.mo, calc.cmd_inv_trig, calc.hy}
                    If toggle IsNot Nothing Then toggle.PerformClick()
                    calc.richtxt_readout.Text = ""
                    Press(calc.ccsin, calc._Number_0, calc.Decimal_Renamed, calc._Number_5, calc._Operator_6, calc._Operator_4)
                    results.Add(calc.richtxt_readout.Text)
                Next
                ' With hy on, the three function buttons change their captions, even though
                ' inverse is also on.
                Assert.Equal({"Hsin", "Hcos", "Htan"}, {calc.ccsin.Text, calc.cccos.Text, calc.ttan.Text})
            End Sub)
        Assert.Equal(CStr(Math.Sin(0.5 * pi / 180)), results(0))
        Assert.Equal(CStr(Math.Sin(0.5)), results(1))
        Assert.Equal(CStr(Math.Asin(0.5)), results(2))
        Assert.Equal(CStr(Math.Log(0.5 + Math.Sqrt(1.25))), results(3))
    End Sub

    <Fact>
    Public Sub TheModeMenuItemsChooseTheirModeWhateverTheModeWas()
        WithCalculator(
            Sub(calc)
                ' Each item is clicked twice to show that it selects its mode rather than toggling
                ' it back.
                calc.mnurad.PerformClick()
                calc.mnurad.PerformClick()
                Assert.True(calc.lrad.Visible And calc.mnurad.Checked)
                calc.mnudeg.PerformClick()
                calc.mnudeg.PerformClick()
                Assert.True(calc.ldeg.Visible And calc.mnudeg.Checked)
            End Sub)
    End Sub

    <Fact>
    Public Sub AFunctionKeepsTheSignBeforeItAndServesAsAnExponentOrArgument()
        WithCalculator(
            Sub(calc)
                ' The leading minus negates the function value (-0.5), and a function may serve as
                ' an exponent (3*2^0.5). In the last case Cos(0)=1 becomes the argument of Sin, so
                ' the result is the sine of 1 degree.
                Assert.Equal(CStr(-Math.Sin(30 * pi / 180)), Solve(calc, "-Sin(30)"))
                Assert.Equal(CStr(3 * 2 ^ Math.Sin(30 * pi / 180)), Solve(calc, "3*2^Sin(30)"))
                Assert.Equal(CStr(Math.Sin(1 * pi / 180)), Solve(calc, "SinCos(0)"))
            End Sub)
    End Sub

    <Fact>
    Public Sub ConstantsInsertTheirValueAndNameIt()
        WithCalculator(
            Sub(calc)
                ' Each constant puts its value as text into the readout, very large or small
                ' values in "x * 10 ^ n" form, and its name into nlabel.
                calc.lght.PerformClick()
                Assert.Equal("299792458", calc.richtxt_readout.Text)
                Assert.Equal("Speed of light,vacuum (m/s)", calc.nlabel.Text)
                calc.Cancel.PerformClick()
                calc.mnumuron.PerformClick()
                Assert.Equal("1.8835326 * 10 ^ -28", calc.richtxt_readout.Text)
                Assert.Equal("Muon mass (kg)", calc.nlabel.Text)
                calc.Cancel.PerformClick()
                calc.ccpi.PerformClick()
                Assert.Equal("3.14159265359", calc.richtxt_readout.Text)
                calc.Cancel.PerformClick()
                calc.mnuneu.PerformClick()
                Assert.Equal("1.674929 * 10 ^ -27", calc.richtxt_readout.Text)
                calc.Cancel.PerformClick()
                calc.rybergcon.PerformClick()
                Assert.Equal("1.0973731534 * 10 ^ 7", calc.richtxt_readout.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub StoredMemoriesAreInsertedAtTheCaret()
        WithCalculator(
            Sub(calc)
                calc.richtxt_readout.Text = "12"
                calc.mnumem2.PerformClick()
                calc.richtxt_readout.Text = "7"
                calc.mnumem4.PerformClick()
                calc.richtxt_readout.Text = "+"
                calc.richtxt_readout.SelectionStart = 0
                ' Recall inserts at the caret and leaves the caret after the inserted text, so
                ' "12" and then "7" go in front of "+" in that order.
                calc.mnurmem2.PerformClick()
                calc.mnurmem4.PerformClick()
                Assert.Equal("127+", calc.richtxt_readout.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub CopyThenPasteGivesTheSameTextBack()
        WithCalculator(
            Sub(calc)
                calc.richtxt_readout.Text = "6.02*10^23"
                calc.mnucopy.PerformClick()
                calc.richtxt_readout.Text = "1"
                ' Paste replaces the readout rather than inserting at the caret, since the "1"
                ' does not survive.
                calc.mnupaste.PerformClick()
                Assert.Equal("6.02*10^23", calc.richtxt_readout.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub CClearsEverythingAndCEClearsTheEntry()
        WithCalculator(
            Sub(calc)
                calc.richtxt_readout.Text = "1+2"
                ' Both buttons empty the readout here, so these checks do not tell them apart.
                calc.CancelEntry.PerformClick()
                Assert.Equal("", calc.richtxt_readout.Text)
                calc.richtxt_readout.Text = "1+2"
                calc.Cancel.PerformClick()
                Assert.Equal("", calc.richtxt_readout.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub ExitClosesTheWindowAndTheNextOpenIsFresh()
        ProgramRun.Run(
            Sub(window)
                ProgramRun.MenuItem(window, "Functions", "&Calculator").PerformClick()
                Dim first As Calculator = Calculator.DefInstance
                first.richtxt_readout.Text = "42"
                ' ccdone and mnuexit both dispose the window, and the fresh window opened next has
                ' an empty readout.
                first.ccdone.PerformClick()
                Assert.True(first.IsDisposed)
                ProgramRun.MenuItem(window, "Functions", "&Calculator").PerformClick()
                Assert.NotSame(first, Calculator.DefInstance)
                Assert.Equal("", Calculator.DefInstance.richtxt_readout.Text)
                Dim second As Calculator = Calculator.DefInstance
                second.mnuexit.PerformClick()
                Assert.True(second.IsDisposed)
            End Sub)
    End Sub

    <Fact>
    Public Sub PowersRunFirstThenProductsLeftToRightThenSums()
        WithCalculator(
            Sub(calc)
                ' Powers group left to right, (2^3)^2 = 64, and products and quotients go left to
                ' right, 8/2*4 = 16. A leading sign applies after the power: -2^2 = -4 and 8/-2^2
                ' = 8/-4 = -2.
                Assert.Equal("64", Solve(calc, "2^3^2"))
                Assert.Equal("13", Solve(calc, "1+3*2^2"))
                Assert.Equal("16", Solve(calc, "8/2*4"))
                Assert.Equal("-4", Solve(calc, "-2^2"))
                Assert.Equal("-2", Solve(calc, "8/-2^2"))
            End Sub)
    End Sub

    <Fact>
    Public Sub BracketsNestAndMultiplyWhatStandsBesideThem()
        WithCalculator(
            Sub(calc)
                Assert.Equal("25", Solve(calc, "(2+3)^2"))
                Assert.Equal("3", Solve(calc, "(1+(2))"))
                ' A bracket placed next to a number multiplies it, on either side.
                Assert.Equal("6", Solve(calc, "2(3)"))
                Assert.Equal("6", Solve(calc, "(2)3"))
            End Sub)
    End Sub

    <Fact>
    Public Sub SignsWithoutANumberBeforeThemNegateTheOperand()
        WithCalculator(
            Sub(calc)
                ' Two minus signs cancel, --5 gives 5, and a sign after an operator negates the
                ' operand, 3+-2 gives 1. A very small result is shown as a mantissa with a
                ' two-digit exponent rather than as a decimal.
                Assert.Equal("5", Solve(calc, "--5"))
                Assert.Equal("1", Solve(calc, "3+-2"))
                Assert.Equal("1.5*10^-07", Solve(calc, "0.00000015"))
            End Sub)
    End Sub

    <Fact>
    Public Sub SyntaxErrorsGiveTheirMessageAndKeepTheExpression()
        WithCalculator(
            Sub(calc)
                ' Each wrong expression, the empty one included, is left in the readout unchanged
                ' and adds one message, in the order of this list.
                For Each wrong As String In {"2+", ")", "1..2", "(2", "*2", "2a", "", "-"}
                    Assert.Equal(wrong, Solve(calc, wrong))
                Next
            End Sub)
        Assert.Equal({"A number must exist after the operation( + ).", "Missing parenthesis '(' .",
                      "Invalid decimal point existing.", "Missing parenthesis ')' .",
                      "A number must exist before the operation ( * ).", "Invalid input has been entered( a ).",
                      "No expression has been entered to be evaluated",
                      "Negative sign has been entered without a number, correct expression."}, ProgramRun.Messages)
    End Sub
End Class
