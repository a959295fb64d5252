''' <summary>
''' Drives editing and evaluation of expressions and user functions through the main window,
''' checking the result box and the parser's error texts. Expressions are added by typing into the
''' input box and pressing New; Calculate selects one, presses the evaluate button and waits until
''' the button reads Calculate again, since evaluation ends asynchronously. Errors raised while
''' adding appear at once, but those from evaluation can arrive later, so tests pump events with
''' WaitFor until the expected number of boxes is recorded. Derivative and integration settings are
''' chosen by checking a method's radio button and raising its click handler, or by pressing Apply.
''' </summary>
Public Class EvaluationTests

    <Fact>
    Sub DoubleClickInsertsANativeNameAtTheCaret()
        Dim form As DisplayEvaluDump = StartBehindCheck()
        form.TextBoxInputExpression.Text = "2*"
        form.TextBoxInputExpression.SelectionStart = 2
        ' Double-clicking a native name inserts it at the caret; a function gets its opening
        ' parenthesis, while a constant from category 6 is inserted bare, as the second case
        ' shows.
        SelectNative(form, 0, "sin")
        Raise(form.ListBoxBuiltInFunc, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal("2*sin(", form.TextBoxInputExpression.Text)
        form.TextBoxInputExpression.Text = "1+"
        form.TextBoxInputExpression.SelectionStart = 2
        SelectNative(form, 6, "PI")
        Raise(form.ListBoxBuiltInFunc, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal("1+PI", form.TextBoxInputExpression.Text)
    End Sub

    <Fact>
    Sub NewAddsAnExpressionAndRefusesInvalidOnes()
        Dim form As DisplayEvaluDump = StartBehindCheck()
        Using boxes As New Boxes()
            AddItem(form, "2+3*4")
            ' Each bad input yields one box, in this order: a disallowed character, an equals sign
            ' in an expression, an empty text, a text of MAX_WORK_EXPRESSION_SIZE characters, a
            ' duplicate and an unbalanced parenthesis.
            For Each text As String In {"a;b", "x=1", "", New String("1"c, evalumain.MAX_WORK_EXPRESSION_SIZE), "2+3*4", "sin("}
                AddItem(form, text)
            Next
            Assert.Equal({"Invalid characters found in the expression",
                          "Syntax error in expression. Invalid use of symbol '='",
                          "The expression cannot be empty",
                          "Expression too long",
                          "The expression already exists",
                          "Error code 0x00000303. Unbalanced parenthesis"}, boxes.Texts.ToArray())
        End Using
        Assert.Equal({"2+3*4"}, form.ListBoxWorkPack.Items.Cast(Of String)().ToArray())
        form.TextBoxInputExpression.Text = "7-1"
        ' Enter in the input box adds the text just as New does.
        PressEnter(form.TextBoxInputExpression)
        Assert.Equal(2, form.ListBoxWorkPack.Items.Count)
    End Sub

    <Fact>
    Sub EditValidateAndDeleteChangeTheSelectedExpression()
        Dim form As DisplayEvaluDump = StartBehindCheck()
        AddItem(form, "1+1")
        AddItem(form, "2+2")
        form.ListBoxWorkPack.SelectedIndex = 0
        ' Edit copies the selected expression into the input box; Validate then replaces it at the
        ' same index, and the parser evaluates the new text.
        form.ButtonEditWorkFunc.PerformClick()
        Assert.Equal("1+1", form.TextBoxInputExpression.Text)
        form.TextBoxInputExpression.Text = "5*5"
        form.ButtonCheckEditWorkFunc.PerformClick()
        Assert.Equal({"5*5", "2+2"}, form.ListBoxWorkPack.Items.Cast(Of String)().ToArray())
        Assert.Equal("25", Calculate(form, "5*5"))
        form.ListBoxWorkPack.SelectedIndex = 1
        form.ButtonDeleteWorkFunc.PerformClick()
        Assert.Equal({"5*5"}, form.ListBoxWorkPack.Items.Cast(Of String)().ToArray())
        ' Deleting the last item moves the selection to the one before it.
        Assert.Equal(0, form.ListBoxWorkPack.SelectedIndex)
    End Sub

    <Fact>
    Sub CalculateShowsTheResultOrTheParserError()
        Dim form As DisplayEvaluDump = StartBehindCheck()
        For Each text As String In {"2+3*4", "1/0", "nothere+1", "-2^2+3!"}
            AddItem(form, text)
        Next
        Assert.Equal("14", Calculate(form, "2+3*4"))
        ' The result 2 shows that power binds tighter than unary minus: -(2^2) + 3! = -4 + 6 = 2,
        ' not 4 + 6 = 10.
        Assert.Equal("2", Calculate(form, "-2^2+3!"))
        Using boxes As New Boxes()
            ' Calculate returns once idle, but its error boxes may be recorded later, hence the
            ' wait for both.
            Calculate(form, "1/0")
            Calculate(form, "nothere+1")
            Assert.True(WaitFor(Function() boxes.Texts.Count = 2))
            Assert.Equal({"Error code 0x00000403. Division by zero",
                          "Error code 0x0000040B. Undefined function or constant identifier"}, boxes.Texts.ToArray())
        End Using
        form.ListBoxWorkPack.SelectedIndex = 0
        ' Enter on the work list starts an evaluation of the selected item.
        PressEnter(form.ListBoxWorkPack)
        Assert.True(WaitFor(Function() form.ButtonEvaluate.Text = "Calculate"))
        Assert.Equal("14", form.TextBoxResult.Text)
    End Sub

    <Fact>
    Sub StopEndsALongCalculation()
        Dim form As DisplayEvaluDump = StartBehindCheck()
        form.RBSelectUserFunction.Checked = True
        AddItem(form, "g(x)=sin$(0,x)")
        form.RBSelectExpression.Checked = True
        ' An accuracy of 1E-300 with 40 steps makes each Simpson integral inside g run long, so
        ' the outer integral is still busy when Stop is pressed.
        form.TBSimpsonE.Text = "1E-300"
        form.TBSimpsonM.Text = "40"
        form.ButtonApplyIntegration.PerformClick()
        AddItem(form, "g$(0,1)")
        form.ButtonEvaluate.PerformClick()
        ' While evaluating, the evaluate button turns into Stop and loading is disabled.
        Assert.Equal("Stop", form.ButtonEvaluate.Text)
        Assert.False(form.ButtonLoad.Enabled)
        ' Pumps events for one second with a condition that never holds, letting the evaluation
        ' run.
        WaitFor(Function() False, 1)
        form.ButtonEvaluate.PerformClick()
        ' After Stop the result box shows -1 and the window returns to idle.
        Assert.True(WaitFor(Function() form.TextBoxResult.Text = "-1", 5))
        Assert.Equal("Calculate", form.ButtonEvaluate.Text)
        Assert.True(form.ButtonLoad.Enabled)
    End Sub

    <Fact>
    Sub UserFunctionsAndConstantsServeTheExpressions()
        Dim form As DisplayEvaluDump = StartBehindCheck()
        ' Ctrl+F switches the editor to user functions; Ctrl+E below switches back to expressions.
        Raise(form, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.F))
        Using boxes As New Boxes()
            ' Refused: a native name, a second k, and a text without '='; the self-calling h is
            ' accepted here and only fails when evaluated.
            For Each text As String In {"f(x)=x^2+1", "k=3", "sin(x)=1", "k=4", "nofunction", "h(x)=h(x)+1"}
                AddItem(form, text)
            Next
            Assert.Equal({"Error code 0x00000010. The identifier matches the name of one of the native functions or constants",
                          "Error code 0x00000304. The identifier already exists",
                          "Syntax error in user function. Symbol '=' missing"}, boxes.Texts.ToArray())
        End Using
        Assert.Equal({"f(x)=x^2+1", "k=3", "h(x)=h(x)+1"}, form.ListBoxUserFuncs.Items.Cast(Of String)().ToArray())

        Raise(form, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.E))
        form.TextBoxInputExpression.Text = ""
        form.ListBoxUserFuncs.SelectedIndex = 0
        ' Double-clicking user items inserts f with its parenthesis and the constant k bare,
        ' giving "f(k".
        Raise(form.ListBoxUserFuncs, "OnDoubleClick", EventArgs.Empty)
        form.ListBoxUserFuncs.SelectedIndex = 1
        Raise(form.ListBoxUserFuncs, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal("f(k", form.TextBoxInputExpression.Text)
        AddItem(form, "f(k)")
        AddItem(form, "h(1)")
        ' With k = 3, f(k) = 3^2 + 1 = 10.
        Assert.Equal("10", Calculate(form, "f(k)"))

        Raise(form, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.F))
        form.ListBoxUserFuncs.SelectedIndex = 0
        form.TextBoxInputExpression.Text = "f(x)=2*x"
        ' Validating with f selected redefines it, so f(k) = 2*3 = 6.
        form.ButtonCheckEditWorkFunc.PerformClick()
        Assert.Equal("6", Calculate(form, "f(k)"))

        Using boxes As New Boxes()
            ' h(1) reports the loop; once f is deleted, f(k) no longer resolves.
            Calculate(form, "h(1)")
            form.ListBoxUserFuncs.SelectedIndex = 0
            form.ButtonDeleteWorkFunc.PerformClick()
            Calculate(form, "f(k)")
            Assert.True(WaitFor(Function() boxes.Texts.Count = 2))
            Assert.Equal({"Error code 0x0000030D. Infinite loop found in user functions",
                          "Error code 0x0000040B. Undefined function or constant identifier"}, boxes.Texts.ToArray())
        End Using
    End Sub

    <Fact>
    Sub AngleModeChangesTrigonometricFunctions()
        Dim form As DisplayEvaluDump = StartBehindCheck()
        For Each text As String In {"sin(90)", "sin(PI/2)", "asin(1)"}
            AddItem(form, text)
        Next
        Assert.Equal("1", Calculate(form, "sin(PI/2)"))
        ' In degree mode sin(90) = 1 and asin(1) returns 90; switching back gives asin(1) = PI/2
        ' to 12 places.
        form.RBAngleDeg.Checked = True
        Assert.Equal("1", Calculate(form, "sin(90)"))
        Assert.Equal("90", Calculate(form, "asin(1)"))
        form.RBAngleRad.Checked = True
        Assert.Equal(Math.PI / 2, CDbl(Calculate(form, "asin(1)")), 12)
    End Sub

    <Fact>
    Sub EachDifferentiationMethodGivesTheDerivative()
        Dim form As DisplayEvaluDump = StartBehindCheck()
        AddItem(form, "sin'(0)")
        ' The apostrophe marks a numerical derivative; each method must give sin'(0) = cos(0) = 1
        ' to 8 places.
        For Each method As RadioButton In {form.RBCentralDifference, form.RBRidders, form.RBLagrange}
            method.Checked = True
            Raise(method, "OnClick", EventArgs.Empty)
            Assert.Equal(1.0, CDbl(Calculate(form, "sin'(0)")), 8)
        Next
        Using boxes As New Boxes()
            ' The first two texts are refused on adding; the third only fails at evaluation, which
            ' is why the wait is needed.
            AddItem(form, "sin'0")
            AddItem(form, "sin'(0,1)")
            AddItem(form, "atan2'(1)")
            Calculate(form, "atan2'(1)")
            Assert.True(WaitFor(Function() boxes.Texts.Count = 3))
            Assert.Equal({"Error code 0x00000515. Missing symbol '(' after function derivative symbol ""'""",
                          "Error code 0x0000051A. Syntax error in numerical derivative",
                          "Error code 0x00000516. Derivative method not available for such function"}, boxes.Texts.ToArray())
        End Using
    End Sub

    <Fact>
    Sub EachIntegrationMethodGivesTheIntegralWithinE()
        Dim form As DisplayEvaluDump = StartBehindCheck()
        AddItem(form, "sin$(0,PI)")
        ' The dollar sign marks a numerical integral; the integral of sin over 0..PI is 2, checked
        ' to 3 places for each method.
        For Each method As RadioButton In {form.RBTrapezoid, form.RBSimpson, form.RBRomberg}
            method.Checked = True
            Raise(method, "OnClick", EventArgs.Empty)
            Assert.Equal(2.0, CDbl(Calculate(form, "sin$(0,PI)")), 3)
        Next
        Using boxes As New Boxes()
            ' N = 1 and M = 2 pass Apply's checks, but the evaluation then reports the Romberg
            ' accuracy error, recorded before the two refusals on adding.
            form.TBRombergN.Text = "1"
            form.TBRombergM.Text = "2"
            form.ButtonApplyIntegration.PerformClick()
            Calculate(form, "sin$(0,PI)")
            AddItem(form, "sin$0")
            AddItem(form, "sin$(0)")
            Assert.True(WaitFor(Function() boxes.Texts.Count = 3))
            Assert.Equal({"Error code 0x00000606. Section of numerical integration. Requested accuracy to high in Romberg method",
                          "Error code 0x00000600. Missing symbol '(' after function integration symbol '$'",
                          "Error code 0x00000609. Syntax error in numerical integration"}, boxes.Texts.ToArray())
        End Using
    End Sub

End Class
