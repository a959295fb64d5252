''' <summary>
''' Checks start-up: main stops at the licence check with an internal error box and creates no main
''' window, and a window made by StartBehindCheck lists seven native categories with their item
''' counts.
''' </summary>
Public Class StartTests

    <Fact>
    Sub MainStopsAtTheLicenceCheck()
        ' Cleared first so the null check below proves that main created no window.
        evalumain._mainForm = Nothing
        Using boxes As New Boxes()
            evalumain.main()
            Assert.Equal({"Internal Error. Code <ITE-800>"}, boxes.Texts.ToArray())
        End Using
        Assert.Null(evalumain._mainForm)
    End Sub

    <Fact>
    Sub MainWindowListsTheNativeFunctionsByCategory()
        Dim form As DisplayEvaluDump = StartBehindCheck()
        Dim names As New List(Of String)
        Dim counts As New List(Of Integer)
        For i As Integer = 0 To form.ListBoxBuiltInTypes.Items.Count - 1
            form.ListBoxBuiltInTypes.SelectedIndex = i
            names.Add(CStr(form.ListBoxBuiltInTypes.SelectedItem))
            counts.Add(form.ListBoxBuiltInFunc.Items.Count)
        Next
        Assert.Equal({"Trigonometric", "Hyperbolic", "Exponential", "Gamma", "Integral", "Others", "Constants"}, names.ToArray())
        ' Counts follow the category order above, for example 22 trigonometric items and 13
        ' constants, among them PI.
        Assert.Equal({22, 12, 7, 10, 12, 13, 13}, counts.ToArray())

        SelectNative(form, 3, "gamma")
        Assert.Equal("gamma(α): Gamma function Γ(α)", form.LabelDescFunctions.Text)
        form.ListBoxBuiltInTypes.SelectedIndex = 6
        Assert.Contains("PI", form.ListBoxBuiltInFunc.Items.Cast(Of String)())
    End Sub

End Class
