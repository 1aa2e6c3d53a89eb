' Event handlers for a scientific calculator form, which either insert expression text into
' richtxt_readout or compute straight on the readout text. Most constant and function buttons call
' AddExp, which splices text in at the caret and leaves the caret after it. The direct-result
' handlers parse the current readout, compute the value and write it back: log, ln, exp,
' truncation and the divide-by-1000 step work on richtxt_readout, while the tangent and arctangent
' handlers work on Readout. Form-wide fields are cleared by Calculator_Load, which Cancel_Click
' also calls. The hyperbolic toggle changes the trig button captions that Command4_Click later
' tests, and the lrad/ldeg labels select radians or degrees. Each menu item's Popup forwards to
' its Click, which usually calls the matching button handler.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class Calculator
	Inherits System.Windows.Forms.Form
#Region "Upgrade Support "
	''' <summary>
	''' Lazily supplies one shared form: a new Calculator is built on first read, and again whenever
	''' the stored one has been disposed, so callers never get a closed form back.
	''' </summary>
	Public Shared Property DefInstance() As Calculator
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				' The flag is raised only while the constructor runs, letting other code tell that
				' this instance is being created as the default one.
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New Calculator()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As Calculator)
			m_vb6FormDefInstance = Value
		End Set
	End Property
#End Region
	
	''' <summary>
	''' Replaces the current selection (or inserts at the caret when nothing is selected) with Exp,
	''' then puts the caret right after the inserted text and refocuses the box. The text is handled
	''' as plain characters, and nothing checks that the result forms a valid expression.
	''' </summary>
	Private Sub AddExp(ByVal Exp As String)
		Dim Pos As Short
		
		Pos = richtxt_readout.SelectionStart
        ' Worked example: for text "12+34" with the caret at 3 and no selection, the result is
        ' "12+" & "Cos(" & "34", giving "12+Cos(34". A selection of length L skips those L
        ' characters of the old text.
        richtxt_readout.Text = VB.Mid(richtxt_readout.Text, 1, Pos) & Exp & VB.Mid(richtxt_readout.Text, Pos + 1 + richtxt_readout.SelectionLength)
		' Assigning Text moves the selection, so these steps clear any selection before the caret
		' is placed again.
		richtxt_readout.SelectionStart = False
        richtxt_readout.SelectionLength = Len(richtxt_readout.Text)
		richtxt_readout.SelectionLength = 0
        ' Continuing the example, the caret lands at 3 + 4 = 7, just after "Cos(", so the next
        ' insertion follows it.
        richtxt_readout.SelectionStart = Pos + Len(Exp)
        richtxt_readout.Focus()
	End Sub
	
	
	
	''' <summary>
	''' Each constant handler writes the constant's caption to nlabel and inserts its value as text
	''' in "mantissa * 10 ^ exponent" form, so the readout holds an expression, not a number.
	''' Several menu handlers below reuse these methods.
	''' </summary>
	Private Sub bohrcon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles bohrcon.Click
		nlabel.Text = "Bohr radius (m)"
        AddExp("5.29177249 * 10 ^ -11")
	End Sub
	
	Private Sub boltcon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles boltcon.Click
		nlabel.Text = "Boltzmann constant (J/k)"
        AddExp("1.380657 * 10 ^ -23")
	End Sub
	
	''' <summary>
	''' Full reset: the readout and both operands are cleared before every other field is reset.
	''' </summary>
	Private Sub Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cancel.Click
		richtxt_readout.Text = ""
		op1 = 0
		op2 = 0
		' Reuses the Load handler as the single place where the calculator state is set to its
		' start values.
		Calculator_Load(Me, New System.EventArgs())
	End Sub
	
	''' <summary>
	''' Clear-entry blanks the readout and then sends a Backspace keystroke to whichever control has
	''' focus at that moment.
	''' </summary>
	Private Sub cancelentry_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelEntry.Click
		richtxt_readout.Text = ""
		System.Windows.Forms.SendKeys.Send("{BS}")
	End Sub
	
	Private Sub cav_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cav.Click
		nlabel.Text = "Avogadros Number"
        AddExp("6.0221367 * 10 ^ 23")
	End Sub
	
	''' <summary>
	''' Inserts the cosine function name with an open parenthesis for the user to complete.
	''' </summary>
	Private Sub cccos_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cccos.Click
        ' On Error GoTo L0
        AddExp("Cos(")
        ' With the On Error line commented out, L0 is only a label, so cal_error runs on every
        ' click, right after the insertion.
        L0:
        cal_error()

	End Sub
	
	''' <summary>
	''' Closes the shared default instance rather than Me. If no default instance exists yet, the
	''' getter creates one first and that new form is the one closed.
	''' </summary>
	Private Sub ccdone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ccdone.Click
		Calculator.DefInstance.Close()
	End Sub
	
	''' <summary>
	''' Inserts pi rounded to 11 decimals as plain text.
	''' </summary>
	Private Sub ccpi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ccpi.Click
        AddExp("3.14159265359")

	End Sub
	
	Private Sub ccsin_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ccsin.Click
        ' On Error GoTo L0
        AddExp("Sin(")
        L0:
        cal_error()

	End Sub
	
	Private Sub ce_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ce.Click
		nlabel.Text = "Elementary charge (C)"
        AddExp("1.60217738 * 10 ^ -19")
	End Sub
	
	''' <summary>
	''' Divides the readout by 1000, for example "2500" becomes "2.5". CDbl raises an error on
	''' non-numeric text, and nothing in this method catches it because the On Error line is
	''' commented out.
	''' </summary>
	Private Sub ceng_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		' On Error GoTo L0
		richtxt_readout.Text = CStr(CDbl(richtxt_readout.Text) / 1000)
		
		L0: 
		cal_error()
	End Sub
	
	''' <summary>
	''' Shows the inv indicator when it is hidden and hides it when it is shown.
	''' </summary>
	Private Sub cmd_inv_trig_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_inv_trig.Click
		
		If inv.Visible = True Then
			inv.Visible = False
		Else
			inv.Visible = True
		End If
	End Sub
	
	Private Sub cme_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cme.Click
		nlabel.Text = "Electron mass (kg)"
        AddExp("9.1093897 * 10 ^ -31")
	End Sub
	
	''' <summary>
	''' Inserts a dimensionless ratio, so no "* 10 ^" part is needed.
	''' </summary>
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		nlabel.Text = "Ratio proton mass to electron mass"
        AddExp("1836.152701")
	End Sub
	
	''' <summary>
	''' Puts the readout text on the clipboard in Text format only.
	''' </summary>
	Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
		
		Dim objClip As New System.Windows.Forms.DataObject()
		
		objClip.SetData(System.Windows.Forms.DataFormats.Text, richtxt_readout.Text)
		System.Windows.Forms.Clipboard.SetDataObject(objClip)
		
	End Sub
	
	''' <summary>
	''' Pastes clipboard text into the readout, replacing what was there.
	''' </summary>
	Private Sub Command3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command3.Click
		
        ' Only the presence of a Text format is tested. The content itself is not checked for
        ' being numeric before it is assigned.
        If System.Windows.Forms.Clipboard.GetDataObject.GetDataPresent(System.Windows.Forms.DataFormats.Text) = False Then
            MsgBox("Clipboard contains invalid data. i.e. Non-Numeric. The Data can not be used", MsgBoxStyle.Exclamation, "GraphsPro")
        Else
            richtxt_readout.Text = System.Windows.Forms.Clipboard.GetDataObject.GetData(System.Windows.Forms.DataFormats.Text)
        End If
		
	End Sub
	
	''' <summary>
	''' Tangent on Readout, chosen by angle mode (lrad or ldeg visible) and by the caption hy_Click
	''' gave cccos ("cosx" or "Hcos"). If no branch matches, the readout is left unchanged.
	''' </summary>
	Private Sub Command4_Click()
		
		' On Error GoTo L0
		If lrad.Visible = True And cccos.Text = "cosx" Then
			' Radians: the value goes to Math.Tan unchanged.
			Readout.Text = CStr(Math.Tan(CDbl(Readout.Text)))
			
		ElseIf ldeg.Visible = True And cccos.Text = "cosx" Then 
			' Degrees to radians first: 45 gives 45 * pi / 180, about 0.7854, and its tangent is
			' about 1.
			y = (CDbl(Readout.Text)) * pi / 180
			Readout.Text = CStr(Math.Tan(y))
			
		ElseIf lrad.Visible = True And cccos.Text = "Hcos" Then 
            ' (e^x - e^-x) / (e^x - -e^-x) equals (e^x - e^-x) / (e^x + e^-x), which is tanh(x).
            ' The unary minus on the text converts it to a number before CDbl runs.
            Readout.Text = CStr((Math.Exp(CDbl(Readout.Text)) - Math.Exp(-1 * CDbl(Readout.Text))) / (Math.Exp(CDbl(Readout.Text)) - -Math.Exp(CDbl(-Readout.Text))))
			
		ElseIf ldeg.Visible = True And cccos.Text = "Hcos" Then 
			' The hyperbolic degree branch uses the raw value with no degree conversion, so both
			' hyperbolic branches give the same result, for example 0 gives 0 / 2 = 0.
			y = CDbl(Readout.Text)
            Readout.Text = CStr((Math.Exp(y) - Math.Exp(-1 * y)) / (Math.Exp(y) - -Math.Exp(-y)))
			
		End If
		
		L0: 
		' L0 is reached after every branch, so this check runs on every call and reads whatever
		' Err currently holds.
		Select Case Err.Number
			
			' Error 13 is the VB type-mismatch code. It shows a message and then does a full reset
			' through Cancel_Click.
			Case 13
				MsgBox("Error ! check Display", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, "Calculator")
                Cancel_Click(Cancel, New System.EventArgs())
			Case Else
		End Select
	End Sub
	
	''' <summary>
	''' Inserts the inverse-cosine function name as text. After that, cal_error runs every time,
	''' because L0 is only a label.
	''' </summary>
	Private Sub cosin_Click()
		
		' On Error GoTo L0
        AddExp("invcos(")
        L0:
        cal_error()

	End Sub
	
	Private Sub curie_const_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles curie_const.Click
		nlabel.Text = "Curie constant disintegrations s^-1"
        AddExp("3.7 * 10 ^ 10")
	End Sub
	
	Private Sub dalton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles dalton.Click
		nlabel.Text = "Atomic mass unit constant g"
        AddExp("1.661 * 10 ^ -24")
	End Sub
	
	''' <summary>
	''' Inserts the point at the caret without checking whether the number already has one.
	''' </summary>
	Private Sub Decimal_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Decimal_Renamed.Click
        AddExp(".")

	End Sub
	
	''' <summary>
	''' Turns a decimal degree value in Readout into degree'minute'second text. When DecimalFlag is
	''' not set, the value is treated as whole degrees.
	''' </summary>
	Private Sub degms_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles degms.Click
		
		If DecimalFlag = True Then
			
			' This step relies on DecimalFlag meaning that a point is present. With no point,
			' spcpos would be 0 and the Left call below would be given length -1, which raises an
			' error.
			spcpos = InStr(Readout.Text, ".")
			' The digits after the point are a fraction of a degree: 12.5 is 12'30'0.
			rword = Val("0." & VB.Right(Readout.Text, Len(Readout.Text) - spcpos))
			lword = VB.Left(Readout.Text, spcpos - 1)
			' The fraction is converted to seconds: 0.25 of a degree is 900 seconds.
			sword = rword * 3600
			
			' Minutes are the whole part of fraction * 60, and seconds are what remains after
			' those minutes: 10.25 gives 10'15'0, because Int(15) = 15 and 900 - 15 * 60 = 0.
			Readout.Text = lword & "'" & Int(rword * 60) & "'" & (sword - Int(rword * 60) * 60)
		Else
			' Whole degrees get zero minutes appended, for example "30" becomes "30'00".
			Readout.Text = Readout.Text & "'00"
		End If
		
	End Sub
	
	Private Sub epson_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles epson.Click
        nlabel.Text = "Permittivity constant (F/m)"
        AddExp("8.85418781762 * 10 ^ -12")
	End Sub
	
	''' <summary>
	''' e to the power of the readout. The guard uses Val, which reads only the leading numeric
	''' part, while the computation uses CDbl, so "5x" passes the check but then fails in CDbl.
	''' </summary>
	Private Sub ex_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		
		' On Error GoTo L0
		ok = Val(richtxt_readout.Text)
		' Math.Exp goes beyond the Double range just above 709. Capping at 706 keeps the result
		' finite (706 gives about 4e306). Negative inputs are always allowed and give results
		' between 0 and 1.
		If ok > 706 Then
            MsgBox("The Value entered is too large for calculation, use a value less than 706", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, "Calculator")
		Else
			
			richtxt_readout.Text = CStr(Math.Exp(CDbl(richtxt_readout.Text)))
		End If
		
		L0: 
		cal_error()
	End Sub
	
	Private Sub facon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles facon.Click
        nlabel.Text = "Faraday constant (C/mol)"
        AddExp("9.6485309 * 10 ^ 4")
	End Sub
	    
	''' <summary>
	''' Str puts a leading space before positive numbers and always uses "." as the decimal point,
	''' so " 96485.309" is appended each time the button receives focus.
	''' </summary>
	Private Sub facon_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles facon.Enter

        Text1.Text = Text1.Text & Str(96485.309)

	End Sub
	
	''' <summary>
	''' Drops the fractional part, truncating toward zero: 2.7 gives 2 and -2.7 gives -2.
	''' </summary>
	Private Sub fixit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		
		' On Error GoTo L0
		richtxt_readout.Text = CStr(Fix(CDbl(richtxt_readout.Text) * 1))
		L0: 
		cal_error()
	End Sub
	
	Private Sub Calculator_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
		
		
		
	End Sub
	
	''' <summary>
	''' Keys.Shift, Control and Alt are the bits 0x10000, 0x20000 and 0x40000, so integer division
	''' by 0x10000 maps them to 1, 2 and 4. For example, Ctrl+Shift+A (0x30041) gives 3.
	''' </summary>
	Private Sub Calculator_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
		
	End Sub
	
	''' <summary>
	''' Only the character code 48 ("0") is mapped, to Number_Click(0). Every other key passes
	''' through untouched.
	''' </summary>
	Private Sub Calculator_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		
		Select Case KeyAscii
			
			Case 48
				Number_Click(0)
				
		End Select
		
		' KeyAscii is never reassigned here, so Handled is set only when the typed character
		' itself has code 0.
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	Private Sub Calculator_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
	End Sub
	
	''' <summary>
	''' Sets every calculator field back to its start value. It runs on form load and again from
	''' Cancel_Click. Only fields are reset: button captions from hy_Click and the visibility of
	''' indicators such as hyp are left as they are.
	''' </summary>
	Private Sub Calculator_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		nExp = 0
		' ReDim Preserve down to upper bound 0 keeps only the first element, and the next line
		' blanks it, leaving a single empty expression.
		ReDim Preserve Expressions(nExp)
		Expressions(0) = ""
		
		CurrentOperator = 0
		
		' "normal" is the same value hy_Click writes when it leaves hyperbolic mode.
		trig = "normal"
		
		
		DecimalFlag = 0
		numops = 0
		nums = 0
		x = 0
		cal_x = 0
		cal_y = 0
		cal_tx = 0
		cal_ty = 0
		cal_ax = 0
		cal_ay = 0
		
		pluscount = 0
		minuscount = 0
		sumtimes = 0
		sumdiv = 0
		calresult = 0 'varible to hold the sum result
		plusresult = 0 'varible to hold the plus result
		negresult = 0
		plusadd = False
		minusadd = False
		
		textkeypress = True
		topower = False
		
		
	End Sub
	
	Private Sub gav_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles gav.Click
        nlabel.Text = "Gravitational constant (m^3/s^2.kg)"
        AddExp("6.6726 * 10 ^ -11")
	End Sub
	
	Private Sub grav_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles grav.Click
        nlabel.Text = "Gravitational constant (m/s^2)"
        AddExp("9.81")
	End Sub
	
	''' <summary>
	''' Switches between normal and hyperbolic trig. The visibility of hyp serves as the current
	''' mode, and the new captions ("cosx" or "Hcos") are what Command4_Click tests to pick its
	''' formula.
	''' </summary>
	Private Sub hy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles hy.Click
		If hyp.Visible = True Then
			trig = "normal"
			ccsin.Text = "sinx"
			cccos.Text = "cosx"
			ttan.Text = "tanx"
			hyp.Visible = False
            mnuhyp.Checked = False
		Else
			trig = "hype"
			ccsin.Text = "Hsin"
			cccos.Text = "Hcos"
			ttan.Text = "Htan"
			hyp.Visible = True
            mnuhyp.Checked = True
		End If
	End Sub
	
	''' <summary>
	''' Both branches insert the same text, so the angle mode does not change what is inserted. The
	''' same holds in ihtan and ihycos below.
	''' </summary>
	Private Sub ihsin()
		
		If lrad.Visible Then
			AddExp("ihsin(")
		Else
			AddExp("ihsin(")
		End If
		
	End Sub
	
	Private Sub ihtan()
		If lrad.Visible Then
			AddExp("ihtan(")
		Else
			AddExp("ihtan(")
        End If

    End Sub
	
	Private Sub ihycos()
		If lrad.Visible Then
			AddExp("ihcos(")
		Else
			AddExp("ihcos(")
			
		End If
		
	End Sub
	
	Private Sub invstan_Click()
		
		' On Error GoTo L0
		AddExp("invtan(")
		L0: 
		cal_error()

	End Sub
	
	''' <summary>
	''' Arctangent of Readout, with errors sent to L0 by an active On Error. The range test on 1 -
	''' x^2 rejects any |x| above about 1.414 before Atan is called.
	''' </summary>
	Private Sub itan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles itan.Click
		
		On Error GoTo L0
		' Worked numbers: x = 1 gives 0 and passes, while x = 2 gives 1 - 4 = -3, which is below
		' -1 and shows the message.
		ok = ((-1 * CDbl(Readout.Text) * CDbl(Readout.Text)) + 1)
		
		If ok < -1 Then
            MsgBox("Error : cannot solve ! incorrect value range", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, "Calculator")
			
			
		Else
			
			If lrad.Visible = True Then
				' Worked example: x = 1 gives about 0.7854, which is pi/4.
				Readout.Text = CStr(System.Math.Atan(CDbl(Readout.Text)))
			Else
				y = System.Math.Atan(CDbl(Readout.Text))
                ' The result is converted to degrees using 3.1415927 for pi: x = 1 gives about 45,
                ' with a small error from the rounded constant.
                Readout.Text = CStr((y * 180 / 3.1415927))
			End If
		End If
		' Both the success path and any trapped error reach L0, so cal_error runs on every call.
		L0: 
		cal_error()
	End Sub
	
	Private Sub kn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles kn.Click
        nlabel.Text = "Stefan-Bottzman constant (W/m^2.K^4)"
        AddExp("5.6705 * 10 ^ -8")
	End Sub
	
	Private Sub lght_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lght.Click
        nlabel.Text = "Speed of light,vacuum (m/s)"
        AddExp("299792458")
    End Sub

    ''' <summary>
    ''' Natural log of the readout. Zero and negative values are stopped with a message before
    ''' Math.Log can return -Infinity or NaN, for example 1 gives 0.
    ''' </summary>
    Private Sub lnce_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' On Error GoTo L0
        ok = CDbl(richtxt_readout.Text)
        If ok <= 0 Then
            MsgBox("Error : Value incorrect! Value must be greater than 0 (>0)", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, "Calculator")
        Else
            richtxt_readout.Text = CStr(Math.Log(CDbl(richtxt_readout.Text)))
        End If
        L0:
        cal_error()
    End Sub
	
	''' <summary>
	''' Base-10 log computed as ln(x) / ln(10), with the same guard for values greater than 0. For
	''' example, 100 gives 2.
	''' </summary>
	Private Sub log10_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		
		' On Error GoTo L0
		ok = CDbl(richtxt_readout.Text)
		If ok <= 0 Then
            MsgBox("Error : Value incorrect! Value must greater than 0 (>0)", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, "Calculator")
		Else
			
            ' The division can show rounding: 1000 gives 2.9999999999999996 rather than 3.
            richtxt_readout.Text = CStr(Math.Log(CDbl(richtxt_readout.Text)) / Math.Log(10))
		End If
		
		L0: 
		cal_error()
	End Sub
	
    ''' <summary>
    ''' Memory slots keep the readout text exactly as shown, with no numeric check. The m1lab to
    ''' m4lab labels are the storage.
    ''' </summary>
    Private Sub mc1_Click()
        m1lab.Text = richtxt_readout.Text
    End Sub


    Private Sub mc2_Click()
        m2lab.Text = richtxt_readout.Text
    End Sub


    Private Sub mc3_Click()
        m3lab.Text = richtxt_readout.Text
    End Sub


    ''' <summary>
    ''' The event arguments are accepted but never used. mnumem4_Click is the caller here.
    ''' </summary>
    Private Sub mc4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        m4lab.Text = richtxt_readout.Text
    End Sub

    ''' <summary>
    ''' Pattern used for every menu item below: Popup forwards to Click, so for items that have
    ''' sub-items, opening them runs the same action as choosing them. Most Click handlers then call
    ''' a button handler with that button as the sender.
    ''' </summary>
    Public Sub mnuato_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuato.Popup
        mnuato_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuato_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuato.Click
        dalton_Click(dalton, New System.EventArgs())
    End Sub

    Public Sub mnuavo_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuavo.Popup
        mnuavo_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuavo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuavo.Click
        cav_Click(cav, New System.EventArgs())
    End Sub

    Public Sub mnuboh_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuboh.Popup
        mnuboh_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuboh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuboh.Click
        bohrcon_Click(bohrcon, New System.EventArgs())
    End Sub

    Public Sub mnubohr_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnubohr.Popup
        mnubohr_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnubohr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnubohr.Click
        nlabel.Text = "Bohr magneton (J/T)"
        AddExp("9.2740154 * 10 ^ -24")
    End Sub

    Public Sub mnubolt_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnubolt.Popup
        mnubolt_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnubolt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnubolt.Click
        boltcon_Click(boltcon, New System.EventArgs())
    End Sub

    Public Sub mnucopy_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnucopy.Popup
        mnucopy_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnucopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnucopy.Click
        Command2_Click(Command2, New System.EventArgs())
    End Sub

    Private Sub mnucosx_Click()
        cosin_Click()

    End Sub
    Public Sub mnucosx1_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnucosx1.Popup
        mnucosx1_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnucosx1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnucosx1.Click
        cccos_Click(cccos, New System.EventArgs())
    End Sub

    Public Sub mnucur_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnucur.Popup
        mnucur_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnucur_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnucur.Click
        curie_const_Click(curie_const, New System.EventArgs())
    End Sub

    Public Sub mnudeg_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnudeg.Popup
        mnudeg_Click(eventSender, eventArgs)
    End Sub
    ''' <summary>
    ''' mo_Click is called only when ldeg is hidden, so choosing this item while already in degree
    ''' mode changes nothing.
    ''' </summary>
    Public Sub mnudeg_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnudeg.Click
        If Not ldeg.Visible Then mo_Click(mo, New System.EventArgs())
    End Sub

    Public Sub mnudeuterium_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnudeuterium.Popup
        mnudeuterium_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnudeuterium_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnudeuterium.Click
        nlabel.Text = "Deuterium atom mass (u)"
        AddExp("2.0141019")
    End Sub

    Public Sub mnudiv_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnudiv.Popup
        mnudiv_Click(eventSender, eventArgs)
    End Sub
    ''' <summary>
    ''' Operator menu items all go through Operator_Click with an index: 0 here, 4 for mnuequals and
    ''' 3 for mnuminus.
    ''' </summary>
    Public Sub mnudiv_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnudiv.Click
        Operator_Click(0)
    End Sub

    Public Sub mnuele_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuele.Popup
        mnuele_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuele_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuele.Click
        cme_Click(cme, New System.EventArgs())
    End Sub

    Public Sub mnuelect_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuelect.Popup
        mnuelect_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuelect_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuelect.Click
        remecon_Click(remecon, New System.EventArgs())
    End Sub

    Public Sub mnuelectcomp_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuelectcomp.Popup
        mnuelectcomp_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuelectcomp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuelectcomp.Click
        nlabel.Text = "Electron Compton wavelength (m)"
        AddExp("2.42631058 * 10 ^ -12")
    End Sub

    Public Sub mnuelectron_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuelectron.Popup
        mnuelectron_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuelectron_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuelectron.Click
        nlabel.Text = "Electron magnetic moment (J/T)"
        AddExp("9.28477 * 10 ^ -24")
    End Sub

    Public Sub mnuelem_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuelem.Popup
        mnuelem_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuelem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuelem.Click
        ce_Click(ce, New System.EventArgs())
    End Sub

    Public Sub mnuequals_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuequals.Popup
        mnuequals_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuequals_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuequals.Click
        Operator_Click(4)
    End Sub

    Public Sub mnuexit_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuexit.Popup
        mnuexit_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuexit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuexit.Click
        ccdone_Click(ccdone, New System.EventArgs())
    End Sub

    Public Sub mnuexp_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuexp.Popup
        mnuexp_Click(eventSender, eventArgs)
    End Sub
    ''' <summary>
    ''' The body is empty, so both this item's Click and its forwarding Popup leave the state
    ''' unchanged. The same applies to mnuexpx, mnufix and mnulog.
    ''' </summary>
    Public Sub mnuexp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuexp.Click
    End Sub

    Public Sub mnuexpx_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuexpx.Popup
        mnuexpx_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuexpx_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuexpx.Click
    End Sub

    Public Sub mnufar_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnufar.Popup
        mnufar_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnufar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnufar.Click
        facon_Click(facon, New System.EventArgs())
    End Sub

    Public Sub mnunumfive_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnunumfive.Popup
        mnunumfive_Click(eventSender, eventArgs)
    End Sub
    ''' <summary>
    ''' Enters the digit 5 through the same Number_Click path as the key handler uses for 0.
    ''' </summary>
    Public Sub mnunumfive_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnunumfive.Click
        Number_Click(5)
    End Sub
    Public Sub mnufix_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnufix.Popup
        mnufix_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnufix_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnufix.Click
    End Sub

    Public Sub mnugra_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnugra.Popup
        mnugra_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnugra_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnugra.Click
        gav_Click(gav, New System.EventArgs())
    End Sub

    Public Sub mnugrat_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnugrat.Popup
        mnugrat_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnugrat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnugrat.Click
        grav_Click(grav, New System.EventArgs())
    End Sub

    Public Sub mnuhelium_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuhelium.Popup
        mnuhelium_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuhelium_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuhelium.Click
        nlabel.Text = "Helium atom mass (u)"
        AddExp("4.0026032")
    End Sub

    Public Sub mnuhydrogenatommass_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuhydrogenatommass.Popup
        mnuhydrogenatommass_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuhydrogenatommass_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuhydrogenatommass.Click
        nlabel.Text = "Hydrogen atom mass (u)"
        AddExp("1.007825035")
    End Sub

    Public Sub mnuhyp_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuhyp.Popup
        mnuhyp_Click(eventSender, eventArgs)
    End Sub
    ''' <summary>
    ''' Delegates to hy_Click, which also sets mnuhyp.Checked, so the menu tick follows the button
    ''' state.
    ''' </summary>
    Public Sub mnuhyp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuhyp.Click
        hy_Click(hy, New System.EventArgs())
    End Sub

    Private Sub mnuinvsinx_Click()
        sinin_Click()
    End Sub

    Public Sub mnulog_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnulog.Popup
        mnulog_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnulog_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnulog.Click
    End Sub

    Public Sub mnumem1_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnumem1.Popup
        mnumem1_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnumem1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnumem1.Click
        mc1_Click()
    End Sub

    Public Sub mnumem2_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnumem2.Popup
        mnumem2_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnumem2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnumem2.Click
        mc2_Click()
    End Sub

    Public Sub mnumem3_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnumem3.Popup
        mnumem3_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnumem3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnumem3.Click
        mc3_Click()
    End Sub

    Public Sub mnumem4_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnumem4.Popup
        mnumem4_Click(eventSender, eventArgs)
    End Sub
    ''' <summary>
    ''' Passes its own sender and args on, and mc4_Click ignores both.
    ''' </summary>
    Public Sub mnumem4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnumem4.Click
        mc4_Click(eventSender, eventArgs)
    End Sub
	
    Public Sub mnuminus_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuminus.Popup
        mnuminus_Click(eventSender, eventArgs)
    End Sub
    ''' <summary>
    ''' Subtraction uses operator index 3.
    ''' </summary>
    Public Sub mnuminus_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuminus.Click
        Operator_Click(3)
    End Sub
	
End Class
