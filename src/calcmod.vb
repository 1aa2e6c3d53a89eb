' Evaluates an arithmetic expression typed into a rich text box and colours that box's characters
' as it parses: operators, signs, bracket pairs and errors. The expression may hold brackets,
' implicit multiplication, powers and sine, cosine and tangent functions. EvaluateExp first
' shortens each function name to its capital letter. It then scans the text into parallel arrays
' of operands and the operators after them, calling itself on each bracket or function operand
' with an offset so colouring lands on the right characters of the whole box. Powers are folded
' first, then products, quotients and functions, then the sum. The trig field and the Calculator
' form's controls pick the function variant; do_once must be True before a call for names to be
' shortened.
Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic.ControlChars
Imports Microsoft.VisualBasic.Strings
Imports Microsoft.VisualBasic.Constants
Imports Microsoft.Win32
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Data.OleDb

Module calcmod

    ''' <summary>
    ''' Holds "normal" or "hype" to choose circular or hyperbolic functions in EvaluateExp; with any
    ''' other value a function leaves ans at whatever it last held, 0 for the first function in a
    ''' call.
    ''' </summary>
    Public trig As String
    ''' <summary>
    ''' When True, the next EvaluateExp call shortens function names. EvaluateExp clears it after
    ''' that first pass, so its recursive calls on sub-expressions, whose names are already one
    ''' letter, leave the text as it is.
    ''' </summary>
    Public do_once As Boolean
    ''' <summary>
    ''' Returns True and sets Result on success, and False after showing a message otherwise. OffSet
    ''' is the position in ObjSrc just before Expression's first character, so character k of
    ''' Expression is coloured at OffSet + k.
    ''' </summary>
    Public Function EvaluateExp(ByVal Expression As String, ByRef Result As Double, ByVal OffSet As Short, ByVal ObjSrc As Object, ByVal ObjDes As Object) As Boolean
        ' Any run-time error, here or in SetColor's late-bound calls, jumps to Err, which shows
        ' its description and returns False.
        On Error GoTo Err
        Dim Ex, CopyEx As String
        Ex = Trim(Expression)
        Dim Len1 As Short = Len(Ex)
        CopyEx = ""
        For Pos As Short = 1 To Len1
            Dim tempstr As String = Mid(Ex, Pos, 1)
            ' Changing Pos inside the For loop moves the loop on, so Pos += 2 plus Next's step
            ' drops the two characters after an S, C or T: "sin30" becomes "S30" and "cos(1)"
            ' becomes "C(1)". This happens to any such letter, whatever follows it.
            If do_once = True Then
                Select Case tempstr
                    Case "S", "s"
                        tempstr = UCase(tempstr)
                        Pos += 2
                    Case "C", "c"
                        tempstr = UCase(tempstr)
                        Pos += 2
                    Case "T", "t"
                        tempstr = UCase(tempstr)
                        Pos += 2
                End Select
            End If
            CopyEx += tempstr
        Next
        do_once = False
        Ex = Trim(CopyEx)

        Len1 = Len(Ex)
        ' err_flag is never set True, so returning it reports failure.
        Dim err_flag As Boolean = False
        Dim i As Short = 0
        Dim j As Short = 0
        Dim Token As String = ""
        Result = 0
        ' Negative is the pending sign, flipped by each leading '-'. ParenthesisFirst marks a
        ' bracket or function value in ParenResult waiting to be stored in place of Token.
        ' decimal_point records that Token already has a '.'.
        Dim Negative, ParenthesisFirst, decimal_point As Boolean
        decimal_point = False
        ParenthesisFirst = False
        Dim PrevTokenCondition As Boolean = True
        ' Set when '(' follows an operand: the implicit '*' is stored first and control then jumps
        ' back to NextParenthesis to scan the bracket.
        Dim AddParenthesis As Boolean
        Dim PExp As String
        Dim ParenResult As Double
        ' PosEnd, Pos1 and Pos2 are Byte, so a bracket scan past position 255 raises an overflow,
        ' which the Err handler reports.
        Dim PosEnd As Byte
        Dim ans As Double
        ' An expression that is empty after trimming fails here.
        If Len1 = 0 Then
            MsgBox("No expression has been entered to be evaluated", MsgBoxStyle.Exclamation, "Error in Syntax")
            Return err_flag
        End If
        ' SubResult(k) is operand k and SubOp(k) the operator after it; index 0 is unused and both
        ' arrays grow by one per operator.
        Dim SubResult() As Double, SubOp() As String
        For i = 1 To Len1
            Dim Ch As String = Mid(Ex, i, 1)
            Select Case Ch
                Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "."
                    ' A second '.' in the same number is rejected; decimal_point is cleared when
                    ' the number is stored.
                    If Ch = "." Then
                        If decimal_point = True Then
                            MsgBox("Invalid decimal point existing.", MsgBoxStyle.Exclamation, "Error in Syntax")
                            Exit Function
                        Else
                            decimal_point = True
                        End If
                    End If
                    Token &= Ch
                    ' A digit straight after a closing bracket means multiplication. "(2)3" stores
                    ' the bracket value with an implicit '*', and the digit, already in Token,
                    ' becomes the next operand, giving 6.
                    If ParenthesisFirst = True Then
                        If PrevTokenCondition = True Then
                            Ch = "*"
                        Else
                            MsgBox("Error in expression : Operation(*,-,+ etc) must exist after the Parenthesis.", MsgBoxStyle.Exclamation, "Error in Syntax")
                            Exit Function
                        End If
                        GoTo Jump1
                    End If
                Case "("
                    ' A '(' after a digit or ')' also means multiplication: "2(3)" is stored as 2
                    ' * 3. IsOperation decides which characters count as operators.
                    If i > 1 Then
                        If IsOperation(Mid(Ex, i - 1, 1)) = False Then
                            If PrevTokenCondition = True Then
                                Ch = "*"
                                AddParenthesis = True
                            Else
                                MsgBox("Error in expression : Operation(*,-,+ etc) must exist before the Parenthesis.", MsgBoxStyle.Exclamation, "Error in Syntax")
                                Exit Function
                            End If
                            GoTo Jump1
                        End If
                    End If
NextParenthesis:
                    ' Pos1 counts '(' including this one and Pos2 counts ')'. The ')' that makes
                    ' them equal closes the bracket, so "(1+(2))" is taken whole.
                    Dim Pos1 As Byte = 1
                    Dim Pos2 As Byte = 0
                    For PosEnd = i + 1 To Len1
                        If Mid(Ex, PosEnd, 1) = "(" Then
                            Pos1 += 1
                        End If
                        If Mid(Ex, PosEnd, 1) = ")" Then
                            Pos2 += 1
                        End If
                        If Mid(Ex, PosEnd, 1) = ")" And Pos2 = Pos1 Then
                            PExp = Mid(Ex, i + 1, PosEnd - 1 - i)
                            ' The inner text starts at box position OffSet + i + 1, so passing i +
                            ' OffSet keeps its colouring aligned.
                            If EvaluateExp(PExp, ParenResult, i + OffSet, ObjSrc, ObjDes) = False Then Exit Function
                            ParenthesisFirst = True
                            Exit For
                        End If
                    Next
                    ' With no matching ')', the '(' is coloured red and the call fails.
                    If ParenthesisFirst = False Then
                        MsgBox("Missing parenthesis ')' .", MsgBoxStyle.Exclamation, "Error in Syntax")
                        SetColor(ObjSrc, OffSet + i, RGB(255, 0, 0), True)
                        Exit Function
                    End If
                    ' Scanning resumes after the closing ')'.
                    i = PosEnd
                    AddParenthesis = False
                Case ")"
                    ' Matched ')' characters are skipped by i = PosEnd, so any ')' reaching here
                    ' has no '('.
                    MsgBox("Missing parenthesis '(' .", MsgBoxStyle.Exclamation, "Error in Syntax")
                    SetColor(ObjSrc, OffSet + i, RGB(255, 0, 0), True)
                    Exit Function
                Case "*", "/", "+", "-", "^", "S", "s", "T", "C"
                    ' A function letter that stands as the operand of ^ or of another function,
                    ' signs aside, is worked out first with its own operand, the next number or
                    ' bracket, and is then taken as a bracket's value: 2^S30 raises 2 to sin 30,
                    ' and SC30 is the sine of cos 30.
                    If InStr("SCT", Ch) > 0 And Token = "" And ParenthesisFirst = False And j > 0 AndAlso InStr("^SCT", SubOp(j)) > 0 Then
                        ' The operand runs over digits, points and function letters at depth 0. A
                        ' '(' raises the depth, and its matching ')' ends the operand and is
                        ' included. In "2^S(1+2)*3" the operand is "(1+2)".
                        Dim Depth As Short = 0
                        For PosEnd = i + 1 To Len1
                            Dim NextCh As String = Mid(Ex, PosEnd, 1)
                            If NextCh = "(" Then Depth += 1
                            If Depth = 0 And InStr("0123456789.SCT", NextCh) = 0 Then Exit For
                            If NextCh = ")" Then Depth -= 1 : If Depth = 0 Then PosEnd += 1 : Exit For
                        Next
                        ' Mid(Ex, i, PosEnd - i) is the letter plus its operand; offset i - 1 +
                        ' OffSet maps its first character back to box position OffSet + i.
                        If EvaluateExp(Mid(Ex, i, PosEnd - i), ParenResult, i - 1 + OffSet, ObjSrc, ObjDes) = False Then Exit Function
                        ' The letter and the operand's last character are coloured as a bracket pair.
                        PExp = Mid(Ex, i + 1, PosEnd - i - 2)
                        ParenthesisFirst = True
                        ' Next then moves to PosEnd, the first character after the operand.
                        i = PosEnd - 1
                        GoTo Jump10
                    End If
                    ' An operator with no operand before it is either a sign or a prefix function.
                    ' '+' is ignored, and each '-' flips Negative, so "--2" is 2; both are
                    ' coloured green. A function letter gets an empty left operand, stored as
                    ' Val("") = 0.
                    If Token = "" And ParenthesisFirst = False Then
                        If Ch = "-" Or Ch = "+" Then
                            If Ch = "-" Then
                                Negative = Not Negative
                            End If
                            SetColor(ObjSrc, OffSet + i, RGB(0, 176, 0), True)
                            GoTo Jump10
                        Else
                            If Not Ch = "S" And Not Ch = "T" And Not Ch = "C" Then
                                MsgBox("A number must exist before the operation ( " & Ch & " ).", MsgBoxStyle.Exclamation, "Error in Syntax")
                                Exit Function
                            End If
                        End If
                    End If
                    ' An operator may not be the last character.
                    If i = Len1 Then
                        MsgBox("A number must exist after the operation( " & Ch & " ).", MsgBoxStyle.Exclamation, "Error in Syntax")
                        Exit Function
                    End If
                    ' Explicit operators are coloured purple and bold; implicit '*' reaches Jump1
                    ' directly and stays uncoloured.
                    SetColor(ObjSrc, OffSet + i, RGB(192, 0, 192), True)
Jump1:
                    j = j + 1
                    Array.Resize(SubResult, j + 1)
                    Array.Resize(SubOp, j + 1)
                    ' A minus sign before a base applies after the power, and one before a
                    ' function letter after the function, so the pending sign becomes an extra
                    ' factor of -1: -2^2 is stored as -1 * 2 ^ 2 and gives -4, and -S30 as
                    ' -1 * S30. If the previous operator was / or ^, the inserted factor reuses
                    ' it, so 8/-2^2 becomes 8 / -1 / 2^2 and gives -2.
                    If Negative = True And (Ch = "^" Or Ch = "S" Or Ch = "C" Or Ch = "T") Then
                        SubResult(j) = "-1"
                        SubOp(j) = "*"
                        Negative = False
                        If j > 1 Then
                            Select Case SubOp(j - 1)
                                Case "/"
                                    SubOp(j) = "/"
                                Case "^"
                                    SubOp(j) = "^"
                            End Select
                        End If
                        GoTo Jump1
                    End If
                    ' Here i is the character after the ')', so the '(' lies Len(PExp) + 2 before
                    ' it and the ')' just before. Both get one random colour whose channels lie
                    ' between 50 and 200.
                    If ParenthesisFirst = True Then
                        SubResult(j) = ParenResult
                        If Negative = True Then SubResult(j) = -SubResult(j)
                        Randomize()
                        Dim buncol As Integer = RGB(Rnd() * 150 + 50, Rnd() * 150 + 50, Rnd() * 150 + 50)
                        SetColor(ObjSrc, (OffSet + i) - Len(PExp) - 2, buncol, True)
                        SetColor(ObjSrc, (OffSet + i) - 1, buncol, True)
                        ParenthesisFirst = False
                    Else
                        ' Val reads the collected digits; the sign is applied after conversion.
                        SubResult(j) = Val(Token)
                        If Negative = True Then SubResult(j) = -SubResult(j)
                        Token = ""
                        decimal_point = False
                    End If
                    Negative = False
                    SubOp(j) = Ch
                    ' Completes an implicit '*' before a bracket by scanning that bracket now.
                    If AddParenthesis = True Then GoTo NextParenthesis
                Case Else
                    ' Spaces inside the expression and letters without a case above fail here.
                    MsgBox("Invalid input has been entered( " & Ch & " ).", MsgBoxStyle.Exclamation, "Error in Syntax")
                    Exit Function
            End Select
Jump10:
        Next
        ' Stores the last operand. SubOp is not grown, because no operator follows the last
        ' operand.
        j = j + 1
        Array.Resize(SubResult, j + 1)
        ' After the loop i is Len1 + 1, so the bracket colouring arithmetic above still finds a
        ' closing ')' that ends the text.
        If ParenthesisFirst = True Then
            SubResult(j) = ParenResult
            If Negative = True Then SubResult(j) = -SubResult(j)
            Randomize()
            Dim buncol As Integer = RGB(Rnd() * 150 + 50, Rnd() * 150 + 50, Rnd() * 150 + 50)
            SetColor(ObjSrc, (OffSet + i) - Len(PExp) - 2, buncol, True)
            SetColor(ObjSrc, (OffSet + i) - 1, buncol, True)
        ElseIf Not Token = "" Then
            SubResult(j) = Val(Token)
            If Negative = True Then SubResult(j) = -SubResult(j)
        Else
            If Negative = True Then
                MsgBox("Negative sign has been entered without a number, correct expression.", MsgBoxStyle.Exclamation, "Error in Syntax")
            Else
                MsgBox("An Unknown Error has occurred, Recheck the expression.", MsgBoxStyle.Exclamation, "Error in Syntax")
            End If
            Exit Function
        End If
        ' j is now the number of operators, and the operands sit in SubResult(1) to SubResult(j +
        ' 1).
        j = j - 1
        ' Powers are folded left to right into the right slot, so 2^3^2 gives (2^3)^2 = 64 in
        ' SubResult(3).
        For i = 1 To j
            If SubOp(i) = "^" Then
                SubResult(i + 1) = SubResult(i) ^ SubResult(i + 1)
            End If
        Next

        ' Copies each power chain's result back into its left slot, so an operator before it sees
        ' the power: 3*2^2 turns operands 3, 2, 2 into 3, 4, 4.
        For i = j To 1 Step -1
            If SubOp(i) = "^" Then
                SubResult(i) = SubResult(i + 1)
            End If
        Next
        ' Products and quotients fold into the right slot, while ^ carries the running value past
        ' its right slot. For 3*2^2: slot 2 becomes 12, then slot 3 becomes 12.
        For i = 1 To j
            Select Case SubOp(i)
                Case "^"
                    SubResult(i + 1) = SubResult(i)
                Case "*"
                    SubResult(i + 1) = SubResult(i) * SubResult(i + 1)
                Case "/"
                    SubResult(i + 1) = SubResult(i) / SubResult(i + 1)
                Case "S"
                    ' The Calculator form's controls choose radians or degrees and normal or
                    ' inverse. If no branch matches, ans keeps its previous value.
                    Select Case trig
                        Case "normal"
                            If Calculator.DefInstance.lrad.Visible = True And Calculator.DefInstance.cccos.Text = "cosx" Then
                                If Calculator.DefInstance.inv.Visible = False Then
                                    ans = Math.Sin(SubResult(i + 1))
                                Else
                                    ' atan(x / sqrt(1 - x^2)) equals asin x. For |x| > 1, Math.Pow
                                    ' of a negative number gives NaN.
                                    ans = Math.Atan(SubResult(i + 1) / Math.Pow((-1 * SubResult(i + 1) * SubResult(i + 1) + 1), 0.5))
                                End If
                            ElseIf Calculator.DefInstance.ldeg.Visible = True And Calculator.DefInstance.cccos.Text = "cosx" Then
                                If Calculator.DefInstance.inv.Visible = False Then
                                    Dim x As Double = SubResult(i + 1) * pi / 180
                                    ans = Math.Sin(x)
                                Else
                                    Dim x As Double = SubResult(i + 1) * (pi / 180)
                                    ' The angle comes out in radians and is turned into degrees,
                                    ' so 0.5 gives 30.
                                    x = Math.Atan(SubResult(i + 1) / Math.Pow((-1 * SubResult(i + 1) * SubResult(i + 1) + 1), 0.5))
                                    ans = x * 180 / pi
                                End If
                            End If
                        Case "hype"
                            ' sinh(x) = (e^x - e^-x) / 2. Hyperbolic functions take no angle, so
                            ' the radian and degree branches compute the same value.
                            If Calculator.DefInstance.lrad.Visible = True And Calculator.DefInstance.hyp.Visible = True Then
                                If Calculator.DefInstance.inv.Visible = False Then
                                    ans = (Math.Exp(SubResult(i + 1)) - Math.Exp(-1 * SubResult(i + 1))) / 2
                                Else
                                    ' asinh(x) = ln(x + sqrt(x^2 + 1)).
                                    ans = Math.Log(SubResult(i + 1) + (Math.Pow((SubResult(i + 1) * 1 * SubResult(i + 1) + 1), 0.5)))
                                End If

                            ElseIf Calculator.DefInstance.ldeg.Visible = True And Calculator.DefInstance.hyp.Visible = True Then
                                If Calculator.DefInstance.inv.Visible = False Then
                                    Dim x As Double = SubResult(i + 1)
                                    ans = (Math.Exp(x) - Math.Exp(-x)) / 2
                                Else
                                    Dim x As Double = SubResult(i + 1)
                                    ans = Math.Log(x + (Math.Pow(x * x + 1, 0.5)))
                                End If
                            End If
                    End Select
                    ' The function's left slot held the placeholder 0, which the '*' step turned
                    ' into 0 ("2*S30": slot 2 = 2 * 0). So the function reaches back to
                    ' SubResult(i - 1), the running product, and writes 2 * sin 30 into its
                    ' operand slot. At the start or after + or -, the value stands alone.
                    Select Case i - 1
                        Case Is <= 0
                            SubResult(i + 1) = ans
                        Case Is >= 1
                            Select Case SubOp(i - 1)
                                Case "*"
                                    SubResult(i + 1) = SubResult(i - 1) * ans
                                Case "/"
                                    SubResult(i + 1) = SubResult(i - 1) / ans
                                Case "+", "-"
                                    SubResult(i + 1) = ans
                            End Select
                    End Select

                ' Cosine follows the same layout as sine: operand in SubResult(i + 1) and a
                ' placeholder on the left.
                Case "C"
                    Select Case trig
                        Case "normal"
                            If Calculator.DefInstance.lrad.Visible = True And Calculator.DefInstance.cccos.Text = "cosx" Then
                                If Calculator.DefInstance.inv.Visible = False Then
                                    ans = Math.Cos(SubResult(i + 1))
                                Else
                                    ' Uses acos x = pi/2 + atan(-x / sqrt(1 - x^2)), with the
                                    ' constant 1.5708 in place of pi/2.
                                    ans = Math.Atan(-1 * SubResult(i + 1) / Math.Pow((-1 * SubResult(i + 1) * SubResult(i + 1) + 1), 0.5)) + 1.5708
                                End If
                            ElseIf Calculator.DefInstance.ldeg.Visible = True And Calculator.DefInstance.cccos.Text = "cosx" Then
                                If Calculator.DefInstance.inv.Visible = False Then
                                    Dim x As Double = SubResult(i + 1) * pi / 180
                                    ans = Math.Cos(x)
                                Else
                                    Dim x As Double = SubResult(i + 1) * 180 / pi
                                    ' Computes the inverse cosine in radians, then ans converts it
                                    ' to degrees.
                                    x = Math.Atan(-1 * SubResult(i + 1) / Math.Pow((-1 * SubResult(i + 1) * SubResult(i + 1) + 1), 0.5)) + 1.5708
                                    ans = x * 180 / pi
                                End If
                            End If
                        Case "hype"
                            ' cosh(x) = (e^x + e^-x) / 2.
                            If Calculator.DefInstance.lrad.Visible = True And Calculator.DefInstance.hyp.Visible = True Then
                                If Calculator.DefInstance.inv.Visible = False Then
                                    ans = (Math.Exp(SubResult(i + 1)) + Math.Exp(-1 * SubResult(i + 1))) / 2
                                Else
                                    ' acosh(x) = ln(x + sqrt(x^2 - 1)), which is NaN for x below
                                    ' 1.
                                    ans = Math.Log(SubResult(i + 1) + (Math.Pow((SubResult(i + 1) * 1 * SubResult(i + 1) - 1), 0.5)))
                                End If
                            ElseIf Calculator.DefInstance.ldeg.Visible = True And Calculator.DefInstance.hyp.Visible = True Then
                                If Calculator.DefInstance.inv.Visible = False Then
                                    Dim x As Double = SubResult(i + 1)
                                    ans = (Math.Exp(x) + Math.Exp(-x)) / 2
                                Else
                                    Dim x As Double = SubResult(i + 1)
                                    ans = Math.Log(x + (Math.Pow(x * x - 1, 0.5)))
                                End If
                            End If
                    End Select
                    Select Case i - 1
                        Case Is <= 0
                            SubResult(i + 1) = ans
                        Case Is >= 1
                            Select Case SubOp(i - 1)
                                Case "*"
                                    SubResult(i + 1) = SubResult(i - 1) * ans
                                Case "/"
                                    SubResult(i + 1) = SubResult(i - 1) / ans
                                Case "+", "-"
                                    SubResult(i + 1) = ans
                            End Select
                    End Select

                ' Tangent follows the same layout; its inverse needs no square root.
                Case "T"
                    Select Case trig
                        Case "normal"
                            If Calculator.DefInstance.lrad.Visible = True And Calculator.DefInstance.cccos.Text = "cosx" Then
                                If Calculator.DefInstance.inv.Visible = False Then
                                    ans = Math.Tan(SubResult(i + 1))
                                Else
                                    ans = Math.Atan(SubResult(i + 1))
                                End If
                            ElseIf Calculator.DefInstance.ldeg.Visible = True And Calculator.DefInstance.cccos.Text = "cosx" Then
                                If Calculator.DefInstance.inv.Visible = False Then
                                    Dim x As Double = SubResult(i + 1) * pi / 180
                                    ans = Math.Tan(x)
                                Else
                                    Dim x As Double = Math.Atan(SubResult(i + 1))
                                    ans = x * 180 / pi
                                End If
                            End If
                        Case "hype"
                            If Calculator.DefInstance.lrad.Visible = True And Calculator.DefInstance.hyp.Visible = True Then
                                If Calculator.DefInstance.inv.Visible = False Then
                                    ' The denominator e^x - -e^-x is e^x + e^-x, giving tanh x.
                                    ans = ((Math.Exp(SubResult(i + 1)) - Math.Exp(-1 * SubResult(i + 1))) / (Math.Exp(SubResult(i + 1)) - -Math.Exp(-SubResult(i + 1))))
                                Else
                                    ' atanh(x) = ln((1 + x) / (1 - x)) / 2, defined for |x| < 1.
                                    ans = (Math.Log((1 + SubResult(i + 1)) / (1 - SubResult(i + 1)))) / 2
                                End If
                            ElseIf Calculator.DefInstance.ldeg.Visible = True And Calculator.DefInstance.hyp.Visible = True Then
                                If Calculator.DefInstance.inv.Visible = False Then
                                    Dim x As Double = SubResult(i + 1)
                                    ans = ((Math.Exp(x) - Math.Exp(-1 * x)) / (Math.Exp(x) - -Math.Exp(-x)))
                                Else
                                    Dim x As Double = SubResult(i + 1)
                                    ans = (Math.Log((1 + x) / (1 - x))) / 2
                                End If
                            End If
                    End Select
                    ' Combines with the product before the function, as for sine.
                    Select Case i - 1
                        Case Is <= 0
                            SubResult(i + 1) = ans
                        Case Is >= 1
                            Select Case SubOp(i - 1)
                                Case "*"
                                    SubResult(i + 1) = SubResult(i - 1) * ans
                                Case "/"
                                    SubResult(i + 1) = SubResult(i - 1) / ans
                                Case "+", "-"
                                    SubResult(i + 1) = ans
                            End Select
                    End Select
            End Select
        Next
        ' Working right to left, every operator except + and - copies its right operand into its
        ' left slot. Each term's value thus reaches the slot after the preceding + or -, or slot
        ' 1: for "1+2*3" the operands 1, 2, 6 become 1, 6, 6.
        For i = j To 1 Step -1
            If SubOp(i) = "^" Then
                SubResult(i) = SubResult(i + 1)
            ElseIf SubOp(i) = "*" Then
                SubResult(i) = SubResult(i + 1)
            ElseIf SubOp(i) = "/" Then
                SubResult(i) = SubResult(i + 1)
            ElseIf SubOp(i) = "S" Then
                SubResult(i) = SubResult(i + 1)
            ElseIf SubOp(i) = "C" Then
                SubResult(i) = SubResult(i + 1)
            ElseIf SubOp(i) = "T" Then
                SubResult(i) = SubResult(i + 1)
            End If
        Next
        ' Sums the terms: 1 + 6 = 7 for "1+2*3".
        Result = SubResult(1)
        For i = 1 To j
            Select Case SubOp(i)
                Case "+"
                    Result += (SubResult(i + 1))
                Case "-"
                    Result -= (SubResult(i + 1))
            End Select
        Next
        Return True
' Pads the description with 20 spaces in the message box, then returns False.
Err:
        MsgBox(Err.Description & New String(" "c, 20), MsgBoxStyle.Critical, "Error!")
        Return err_flag
    End Function

    ''' <summary>
    ''' True when a single character is one of the eight operator characters, compared
    ''' case-sensitively. Index 0 is unused. Digits and ')' are not in the list, so "2(3)" and
    ''' "(1)(2)" multiply.
    ''' </summary>
    Private Function IsOperation(ByVal Exp As String) As Boolean
        Dim OpArray(8) As String
        OpArray(1) = "*"
        OpArray(2) = "/"
        OpArray(3) = "+"
        OpArray(4) = "-"
        OpArray(5) = "^"
        OpArray(6) = "S"
        OpArray(7) = "C"
        OpArray(8) = "T"
        Dim ExistBool As Boolean = False
        For i As Byte = 1 To 8
            If Exp = OpArray(i) Then
                ExistBool = True
                Exit For
            End If
        Next
        Return ExistBool
    End Function
    Private Sub TraceError(ByVal Obj As Object, ByVal Position As Short, Optional ByVal Sel As Boolean = False)
    End Sub

    ''' <summary>
    ''' Colours the character at Position (1-based) of the rich text box Obj with Color, a value made
    ''' by RGB, in bold when Bold is set.
    ''' </summary>
    Private Sub SetColor(ByVal Obj As Object, ByVal Position As Short, ByVal Color As Integer, Optional ByVal Bold As Boolean = False)
        ' Obj is Object, so these members are resolved at run time; SelectionStart counts from 0,
        ' hence Position - 1.
        Obj.SelectionStart = Position - 1
        Obj.SelectionLength = 1
        ' FromOle turns an RGB integer, red in the low byte, into a Color.
        Obj.SelectionColor = System.Drawing.ColorTranslator.FromOle(Color)
        ' The bold font is built from the box's own Font, so the character takes that base font
        ' with bold style.
        If Bold Then Obj.SelectionFont = New System.Drawing.Font(CType(Obj.Font, System.Drawing.Font), System.Drawing.FontStyle.Bold)
    End Sub
End Module
