' Calculator form logic that turns menu picks and button clicks into text fragments passed to
' AddExp, and evaluates the assembled readout. Those fragments are digits, operators, brackets,
' function openers, physical constants and memory recalls. Most menu items have both a Popup and a
' Click handler: the Popup calls the Click, and the Click forwards to the matching button handler,
' so each action has a single code path. Constant handlers first name the constant and its units
' in nlabel, then pass its value as an expression such as "m * 10 ^ e". pro_solve evaluates the
' readout through EvaluateExp, writes the result back in the same "*10^" notation, and appends new
' expressions to the Expressions history. Handlers that read the readout directly use On Error
' GoTo into cal_error, which reacts only to error 13.
Partial Friend Class Calculator
    Inherits System.Windows.Forms.Form


#Region "Nuke Menu Constants"

    ''' <summary>
    ''' Popup handlers reuse the Click handler, so showing this item's popup does the same work as
    ''' clicking it; the same pairing repeats for the menu items below.
    ''' </summary>
    Public Sub mnumol_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnumol.Popup
        mnumol_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnumol_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnumol.Click
        ' Forwards to the button's handler with the button as sender, so the menu and the button
        ' push the same constant text.
        volmcon_Click(volmcon, New System.EventArgs())
    End Sub
    Public Sub mnumuron_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnumuron.Popup
        mnumuron_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnumuron_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnumuron.Click
        ' The label names the constant and its units; the value goes in as an expression the
        ' evaluator computes, not as a literal double.
        nlabel.Text = "Muon mass (kg)"
        AddExp("1.8835326 * 10 ^ -28")
    End Sub
    Public Sub mnunatlog_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnunatlog.Popup
        mnunatlog_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnunatlog_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnunatlog.Click


    End Sub
    Public Sub mnuneu_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuneu.Popup
        mnuneu_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuneu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuneu.Click
        mve_Click(mve, New System.EventArgs())
    End Sub
    Public Sub mnunuclear_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnunuclear.Popup
        mnunuclear_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnunuclear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnunuclear.Click
        nlabel.Text = "Nuclear magnetron (J/T)"
        AddExp("5.0507865 * 10 ^ -27")
    End Sub
    Public Sub mnunumeight_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnunumeight.Popup
        mnunumeight_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnunumeight_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnunumeight.Click
        ' Menu digits go through Number_Click just as the keypad buttons do, so both paths produce
        ' identical text.
        Number_Click(8)
    End Sub
    Public Sub mnunumfour_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnunumfour.Popup
        mnunumfour_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnunumfour_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnunumfour.Click
        Number_Click(4)
    End Sub
    Public Sub mnunumnine_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnunumnine.Popup
        mnunumnine_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnunumnine_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnunumnine.Click
        Number_Click(9)
    End Sub
    Public Sub mnunumone_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnunumone.Popup
        mnunumone_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnunumone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnunumone.Click
        Number_Click(1)
    End Sub
    Public Sub mnunumseven_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnunumseven.Popup
        mnunumseven_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnunumseven_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnunumseven.Click
        Number_Click(7)
    End Sub
    Public Sub mnunumsix_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnunumsix.Popup
        mnunumsix_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnunumsix_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnunumsix.Click
        Number_Click(6)
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only when called directly. Number_Click keeps only the
    ''' last character of Str(10), so this passes "0".
    ''' </summary>
    Private Sub mnunumten_Click()
        Number_Click(10)
    End Sub
    Public Sub mnunumthree_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnunumthree.Popup
        mnunumthree_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnunumthree_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnunumthree.Click
        Number_Click(3)
    End Sub
    Public Sub mnunumtwo_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnunumtwo.Popup
        mnunumtwo_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnunumtwo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnunumtwo.Click
        Number_Click(2)
    End Sub
    Public Sub mnunumzero_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnunumzero.Popup
        mnunumzero_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnunumzero_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnunumzero.Click
        Number_Click(0)
    End Sub
    Public Sub mnuoneon_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuoneon.Popup
        mnuoneon_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuoneon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuoneon.Click


    End Sub
    Public Sub mnupaste_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnupaste.Popup
        mnupaste_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnupaste_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnupaste.Click
        ' Paste is routed through Command3's handler.
        Command3_Click(Command3, New System.EventArgs())
    End Sub
    Public Sub mnuper_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuper.Popup
        mnuper_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuper_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuper.Click
        epson_Click(epson, New System.EventArgs())
    End Sub
    Public Sub mnupercent_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnupercent.Popup


    End Sub
    Public Sub mnuperm_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuperm.Popup
        mnuperm_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuperm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuperm.Click
        pmeacon_Click(pmeacon, New System.EventArgs())
    End Sub
    Public Sub mnupla_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnupla.Popup
        mnupla_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnupla_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnupla.Click
        planke_Click(planke, New System.EventArgs())
    End Sub
    Public Sub mnuplus_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuplus.Popup
        mnuplus_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuplus_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuplus.Click
        ' Menu code 1 is the same "+" as the _Operator_1 button; Operator_Click owns the
        ' code-to-symbol mapping.
        Operator_Click(1)
    End Sub
    Public Sub mnupow10_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnupow10.Popup
        mnupow10_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnupow10_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnupow10.Click


    End Sub
    Public Sub mnupower_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnupower.Popup
        mnupower_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnupower_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnupower.Click
        ypx_Click(ypx, New System.EventArgs())
    End Sub
    Public Sub mnupro_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnupro.Popup
        mnupro_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnupro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnupro.Click
        mprocon_Click(mprocon, New System.EventArgs())
    End Sub
    Public Sub mnuprotonmag_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuprotonmag.Popup
        mnuprotonmag_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuprotonmag_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuprotonmag.Click
        nlabel.Text = "Proton magnetic moment (J/T)"
        AddExp("1.41060761 * 10 ^ -26")
    End Sub
    Public Sub mnurad_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnurad.Popup
        mnurad_Click(eventSender, eventArgs)
    End Sub
    ''' <summary>
    ''' The radians menu item switches through the mode button's handler only from degrees, so
    ''' choosing it in radian mode keeps radians.
    ''' </summary>
    Public Sub mnurad_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnurad.Click
        ' ldeg's visibility is the angle-mode state that mo_Click reads and flips.
        If ldeg.Visible Then mo_Click(mo, New System.EventArgs())
    End Sub
    Public Sub mnurat_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnurat.Popup
        mnurat_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnurat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnurat.Click
        ' The menu item has no logic of its own; it routes to Command1's handler.
        Command1_Click(Command1, New System.EventArgs())
    End Sub
    Public Sub mnurmem1_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnurmem1.Popup
        mnurmem1_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnurmem1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnurmem1.Click
        ' Passes the menu's own sender through; mr1_Click ignores both arguments, so any sender
        ' works.
        mr1_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnurmem2_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnurmem2.Popup
        mnurmem2_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnurmem2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnurmem2.Click
        mr2_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnurmem3_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnurmem3.Popup
        mnurmem3_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnurmem3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnurmem3.Click
        mr3_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnurmem4_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnurmem4.Popup
        mnurmem4_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnurmem4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnurmem4.Click
        mr4_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuryd_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuryd.Popup
        mnuryd_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuryd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuryd.Click
        rybergcon_Click(rybergcon, New System.EventArgs())
    End Sub
    Public Sub mnusinx_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnusinx.Popup
        mnusinx_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnusinx_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnusinx.Click
        ' Sine from the menu goes through the ccsin button handler.
        ccsin_Click(ccsin, New System.EventArgs())
    End Sub
    Public Sub mnuspeed_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuspeed.Popup
        mnuspeed_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuspeed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuspeed.Click
        lght_Click(lght, New System.EventArgs())
    End Sub
    Public Sub mnusqr_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnusqr.Popup
        mnusqr_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnusqr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnusqr.Click
        sqr_Click(sqr, New System.EventArgs())
    End Sub
    Public Sub mnusqrt_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnusqrt.Popup
        mnusqrt_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnusqrt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnusqrt.Click
        sqrt_Click(sqrt, New System.EventArgs())
    End Sub
    Public Sub mnuste_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuste.Popup
        mnuste_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuste_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuste.Click
        kn_Click(kn, New System.EventArgs())
    End Sub
    Public Sub mnutan_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnutan.Popup
        mnutan_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnutan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnutan.Click
        ttan_Click(ttan, New System.EventArgs())
    End Sub
    Private Sub mnutanx_Click()
        ' No Handles clause; it runs only if called and defers entirely to invstan_Click.
        invstan_Click()
    End Sub
    Public Sub mnuuni_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuuni.Popup
        mnuuni_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuuni_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuuni.Click
        rgas_Click(rgas, New System.EventArgs())
    End Sub
    Public Sub mnux_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnux.Popup
        mnux_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnux_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnux.Click
        ' Code 2 makes Operator_Click emit "*".
        Operator_Click(2)
    End Sub
    Public Sub mnuxfact_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuxfact.Popup


    End Sub
#End Region


#Region "Buttons Event Handling"

    ''' <summary>
    ''' Toggles between degree and radian mode. The visible label (ldeg or lrad) holds the mode, and
    ''' the mnudeg/mnurad check marks are kept in step so the menu always shows the same mode as the
    ''' labels.
    ''' </summary>
    Private Sub mo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mo.Click
        ' In degree mode the branch switches everything to radians; in any other state it falls to
        ' the Else and restores degrees.
        If ldeg.Visible = True Then
            ldeg.Visible = False
            mnudeg.Checked = False
            mnurad.Checked = True
            lrad.Visible = True

        Else

            ' Check marks are updated before the labels, but both end consistent: only ldeg shown
            ' and only mnudeg checked.
            mnudeg.Checked = True
            mnurad.Checked = False
            lrad.Visible = False
            ldeg.Visible = True
        End If

    End Sub
    Private Sub mprocon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mprocon.Click
        nlabel.Text = "Proton mass (kg)"
        AddExp("1.672623 * 10 ^ -27")
    End Sub
    ''' <summary>
    ''' Memory recall: the text held in m1lab becomes the next expression fragment. None of the mr
    ''' handlers has a Handles clause; they run only through the mnurmem menu handlers.
    ''' </summary>
    Private Sub mr1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' Only a Nothing label text is skipped; an empty string still reaches AddExp.
        If IsNothing(m1lab.Text) Then Exit Sub
        AddExp(m1lab.Text)
    End Sub
    Private Sub mr2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If IsNothing(m2lab.Text) Then Exit Sub
        AddExp(m2lab.Text)
    End Sub
    Private Sub mr3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If IsNothing(m3lab.Text) Then Exit Sub
        AddExp(m3lab.Text)
    End Sub
    Private Sub mr4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If IsNothing(m4lab.Text) Then Exit Sub
        AddExp(m4lab.Text)
    End Sub
    Private Sub mve_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mve.Click
        nlabel.Text = "Neutron mass (kg)"
        AddExp("1.674929 * 10 ^ -27")
    End Sub
    ''' <summary>
    ''' Turns a digit code into its character and passes it on.
    ''' </summary>
    Private Sub Number_Click(ByVal num_option As Object)
        ' Str puts a leading space before a non-negative number, so Str(7) is " 7" and Right(...,
        ' 1) gives "7". Only the final character survives, so 10 becomes "0".
        AddExp(Microsoft.VisualBasic.Right(Str(num_option), 1))
    End Sub
    ''' <summary>
    ''' Replaces the readout with its reciprocal. Zero is refused with a message before any division
    ''' happens.
    ''' </summary>
    Private Sub on1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        On Error GoTo PROC_ERR
        ' CDbl raises error 13 on text that is not a number, such as "3+", and that lands in
        ' cal_error.
        ok = CDbl(richtxt_readout.Text)
        ' The Exit Sub here skips PROC_ERR, so the zero case shows only its own message.
        If ok = 0 Then
            MsgBox("Error : Division by zero. Re-enter a non zero number, before using this function.", MsgBoxStyle.Exclamation, "Calculator")
            Exit Sub
        Else
            ' Example: a readout of "4" becomes "0.25".
            richtxt_readout.Text = CStr(1 / CDbl(richtxt_readout.Text))
        End If
' The success path also flows into cal_error; it acts only when Err.Number is 13.
PROC_ERR:
        cal_error()
    End Sub
    ''' <summary>
    ''' Maps an operator code to expression text: 0 "/", 1 "+", 2 "*", 3 "-", 5 "(", 6 ")". Code 4
    ''' evaluates instead of appending.
    ''' </summary>
    Private Sub Operator_Click(ByVal op_option As Object)
        ' A code outside 0 to 6 matches no Case and does nothing.
        Select Case op_option
            Case 0
                AddExp("/")
            Case 1
                AddExp("+")
            Case 2
                AddExp("*")
            Case 3
                AddExp("-")
            Case 4
                ' The equals button and menu reach pro_solve only through this branch.
                pro_solve()
            Case 5
                AddExp("(")
            Case 6
                AddExp(")")
        End Select
    End Sub
    ''' <summary>
    ''' Raises 10 to the number in the readout and shows the result.
    ''' </summary>
    Private Sub p10_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        On Error GoTo PROC_ERR
        ' Only a Nothing text is replaced by 1; an empty string is left as it is.
        If richtxt_readout.Text Is Nothing Then
            richtxt_readout.Text = 1
        End If
        ' Val reads the leading number and stops at the first character it cannot parse: "2" gives
        ' "100", "3+4" gives 10^3 = "1000", and text with no leading number gives 10^0 = "1".
        richtxt_readout.Text = CStr(10 ^ Val(richtxt_readout.Text))
PROC_ERR:
        cal_error()
    End Sub
    ''' <summary>
    ''' Divides the readout by 100; non-numeric text makes CDbl raise error 13, handled in
    ''' cal_error.
    ''' </summary>
    Private Sub Percent_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        On Error GoTo PROC_ERR
        ' Example: "50" becomes "0.5".
        richtxt_readout.Text = CStr(CDbl(richtxt_readout.Text) / 100)
PROC_ERR:
        cal_error()
    End Sub
    Private Sub planke_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles planke.Click
        nlabel.Text = "Planck constant (J.s)"
        ' Same pattern as the other constants: the label is set first, then the value expression
        ' is passed to AddExp.
        AddExp("6.6260754 * 10 ^ -34")
    End Sub
    Private Sub pm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)


    End Sub
    Private Sub pmeacon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pmeacon.Click
        nlabel.Text = "Permeability constant (H/m)"
        AddExp("1.25663706143 * 10 ^ -6")
    End Sub
    Private Sub remecon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles remecon.Click
        nlabel.Text = "Electron charge to mass ratio (C/kg)"
        AddExp("1.75881961 * 10 ^ 11")
    End Sub
    Private Sub rgas_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rgas.Click
        nlabel.Text = "Universal gas constant (J/mol.k)"
        ' Passed as a plain decimal because it needs no power of ten.
        AddExp("8.31451")
    End Sub
    Private Sub rybergcon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rybergcon.Click
        nlabel.Text = "Rydberg constant (m^-1)"
        AddExp("1.0973731534 * 10 ^ 7")
    End Sub
    ''' <summary>
    ''' Starts an inverse-sine call; the closing bracket comes later from Operator_Click code 6.
    ''' </summary>
    Private Sub sinin_Click()
        On Error GoTo PROC_ERR
        AddExp("invsin(")
PROC_ERR:
        cal_error()
    End Sub
    Private Sub sqr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles sqr.Click
        AddExp("^2")
    End Sub
    Private Sub sqrt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles sqrt.Click
        AddExp("^0.5")
    End Sub
    ''' <summary>
    ''' Opens a Tan( call in the expression; the argument and the ")" are entered afterwards.
    ''' </summary>
    Private Sub ttan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ttan.Click
        On Error GoTo PROC_ERR
        AddExp("Tan(")
PROC_ERR:
        cal_error()
    End Sub
    Private Sub volmcon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles volmcon.Click
        nlabel.Text = "Molar volume of ideal gas at STP (m^3/mol)"
        AddExp("2.24 * 10 ^ -2")
    End Sub
    ''' <summary>
    ''' Computes the factorial of the readout by repeated multiplication.
    ''' </summary>
    Private Sub xfact_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        On Error GoTo PROC_ERR
        Dim num_temp As Double, fact_temp As Double, counter As Double
        num_temp = 1
        ' CDbl doubles as a numeric check: non-numeric text raises error 13 before any
        ' multiplying.
        ok = CDbl(richtxt_readout.Text)
        ' 170! is about 7.3 * 10^306, and 171! is beyond the largest Double, so 170 is the last
        ' value that yields a finite result.
        If ok > 170 Then
            MsgBox("The Value is too large for calculation, use a value less than 170", MsgBoxStyle.Exclamation, "Calculator")
            Exit Sub
        End If
        ' The bound comes from CInt(Readout.Text). Example: 5 gives 1*2*3*4*5 = 120. A bound below
        ' 1 skips the loop and leaves num_temp at 1.
        For counter = 1 To CInt(Readout.Text)
            num_temp = num_temp * counter
        Next counter
        ' Writes the product into richtxt_readout, replacing the input.
        richtxt_readout.Text = CStr(num_temp)
PROC_ERR:
        cal_error()
    End Sub
    Private Sub ypx_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ypx.Click
        AddExp("^")
    End Sub

    ''' <summary>
    ''' Shared error handler for the On Error GoTo PROC_ERR blocks. It is Public, so code outside
    ''' these handlers can call it too.
    ''' </summary>
    Public Sub cal_error()
        ' Only error 13 (type mismatch from a CDbl or CInt on bad text) produces a message; any
        ' other error number falls through silently.
        Select Case Err.Number
            Case 13
                MsgBox("Error ! An incorrect value has been entered,Check the Display and re-enter the number if the value is incorrect ", MsgBoxStyle.Exclamation, "Calculator")
                ' After the warning the readout is cleared through the Cancel button's handler, so
                ' the bad value is not kept.
                Cancel_Click(Cancel, New EventArgs())
        End Select
    End Sub


    ''' <summary>
    ''' Evaluates the whole readout. It strips the spaces, hands the text to EvaluateExp, rewrites
    ''' any exponent "E" as "*10^", and records a new expression in the history.
    ''' </summary>
    Sub pro_solve()
        Dim exp_temp As String
        ' Constant handlers pass text such as "1.672623 * 10 ^ -27"; removing every space gives
        ' "1.672623*10^-27", the form that is both evaluated and stored in history.
        exp_temp = Trim(richtxt_readout.Text)
        exp_temp = Replace(exp_temp, " ", "") ' get rid of any spaces
        richtxt_readout.Text = exp_temp
        Dim r As String, new_r As String, r_char As String, i As Byte
        ' The readout is reset to "0" before evaluating. When EvaluateExp returns False, the Else
        ' below puts the expression back so that it can be corrected.
        richtxt_readout.Text = "0"
        ' Clearing the selection length first, then setting it to the expression length, makes the
        ' selection update on each solve.
        richtxt_readout.SelectionLength = 0
        richtxt_readout.SelectionLength = Len(exp_temp) ' add colouring so user sees highlight
        ' do_once is set to True before every evaluation, including repeated solves of the same
        ' text.
        do_once = True
        Dim ans As Double
        ' The same readout control is passed as both of the last two arguments. The readout
        ' already holds "0" while EvaluateExp runs.
        If EvaluateExp(exp_temp, ans, 0, richtxt_readout, richtxt_readout) Then
            ' CStr of a very large or very small Double gives scientific form such as "1.5E-27";
            ' the loop below rewrites that form.
            richtxt_readout.Text = CStr(ans)
            new_r = ""
            r = Trim(richtxt_readout.Text)
            ' Copies the result character by character and swaps each "E". Example: "1.5E-27"
            ' becomes "1.5*10^-27", which can be solved again unchanged.
            For i = 1 To Len(r)
                r_char = Mid(r, i, 1)
                Select Case r_char
                    Case "E"
                        r_char = "*10^"
                End Select
                new_r = new_r & r_char
            Next
            richtxt_readout.Text = new_r
            ' Puts the caret at the end so the next fragment follows the result.
            richtxt_readout.SelectionStart = Len(richtxt_readout.Text)
            ' don't add same thing to expression
            If exp_temp <> Expressions(nExp) Then
                nExp = nExp + 1
                ' The history grows by one slot per new expression. Preserve keeps the earlier
                ' entries, and the newest entry always sits at nExp.
                ReDim Preserve Expressions(nExp)
                Expressions(nExp) = exp_temp
                ' nTemp is moved to the newest index along with nExp.
                nTemp = nExp
            End If
        Else
            ' On failure the space-stripped expression replaces the "0", not the text as typed.
            richtxt_readout.Text = exp_temp
        End If
        ' Focus goes back to the readout on both the success and the failure path.
        richtxt_readout.Focus()

    End Sub
    ''' <summary>
    ''' Each keypad operator button passes its own index to Operator_Click; the index determines the
    ''' symbol, not the handler.
    ''' </summary>
    Private Sub _Operator_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Operator_1.Click
        Operator_Click(1)
    End Sub
    Private Sub _Operator_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Operator_0.Click
        Operator_Click(0)
    End Sub
    Private Sub _Operator_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Operator_2.Click
        Operator_Click(2)
    End Sub
    Private Sub _Operator_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Operator_3.Click
        Operator_Click(3)
    End Sub
    Private Sub _Operator_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Operator_5.Click
        Operator_Click(5)
    End Sub
    Private Sub _Operator_6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Operator_6.Click
        Operator_Click(6)
    End Sub
    Private Sub _Operator_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Operator_4.Click
        Operator_Click(4)
    End Sub
    ''' <summary>
    ''' Keypad digits pass their value through Number_Click, the same path the numeric menu items
    ''' use.
    ''' </summary>
    Private Sub _Number_7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Number_7.Click
        Number_Click(7)
    End Sub
    Private Sub _Number_8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Number_8.Click
        Number_Click(8)
    End Sub


    Private Sub _Number_9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Number_9.Click
        Number_Click(9)
    End Sub
    Private Sub _Number_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Number_4.Click
        Number_Click(4)
    End Sub
    Private Sub _Number_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Number_5.Click
        Number_Click(5)
    End Sub
    Private Sub _Number_6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Number_6.Click
        Number_Click(6)
    End Sub
    Private Sub _Number_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Number_3.Click
        Number_Click(3)
    End Sub
    Private Sub _Number_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Number_2.Click
        Number_Click(2)
    End Sub
    Private Sub _Number_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Number_1.Click
        Number_Click(1)
    End Sub
    Private Sub _Number_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Number_0.Click
        Number_Click(0)
    End Sub
#End Region
    ''' <summary>
    ''' Has no Handles clause and an empty body, so it runs only if called and does nothing.
    ''' </summary>
    Sub CcsinClick(ByVal sender As Object, ByVal e As EventArgs)
    End Sub
End Class
