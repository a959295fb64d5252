''' <summary>
''' Tests the language, About, derivative and integration settings. The language and About dialogs
''' are modal, so Boxes' OnDialog handles them from its timer: it sets the language choice and
''' raises a click on the OK or Cancel picture, or reads the About texts and clicks its links.
''' Invalid numeric settings are refused with a message and the box is reset to the stored value,
''' while a comma decimal is accepted and shown with a dot once the box loses focus.
''' </summary>
Public Class OptionsTests

    <Fact>
    Sub LanguageDialogSwitchesCaptionsListsAndMessages()
        Dim form As DisplayEvaluDump = StartBehindCheck()
        Using boxes As New Boxes()
            boxes.OnDialog = Sub(f)
                                 ' Choosing Spanish and raising the OK picture's click applies the
                                 ' language to captions, category names, function descriptions and
                                 ' messages.
                                 Dim dialog As FormSelLang = CType(f, FormSelLang)
                                 dialog.RBSpanish.Checked = True
                                 Raise(dialog.PictureOK, "OnClick", EventArgs.Empty)
                             End Sub
            form.ButtonLanguage.PerformClick()
            Assert.Equal("ZenvodorFunc 1.0 Español", form.Text)
            Assert.Equal("Calcular", form.ButtonEvaluate.Text)
            Assert.Equal("Nueva", form.ButtonAddWorkFunc.Text)
            Assert.Equal("Trigonométrica", form.ListBoxBuiltInTypes.Items(0))
            SelectNative(form, 0, "sin")
            Assert.Equal("sin(x): Seno", form.LabelDescFunctions.Text)

            ' Cancel leaves the language as it is.
            boxes.OnDialog = Sub(f)
                                 Dim dialog As FormSelLang = CType(f, FormSelLang)
                                 dialog.RBEnglish.Checked = True
                                 Raise(dialog.PictureCancel, "OnClick", EventArgs.Empty)
                             End Sub
            form.ButtonLanguage.PerformClick()
            ' Cancel keeps ES even though English was checked.
            Assert.Equal("ES", evalumain.getLanguage())

            AddItem(form, "")
            ' The empty-expression refusal now comes in Spanish.
            Assert.Equal({"La expresión no puede estar vacía"}, boxes.Texts.ToArray())
        End Using
    End Sub

    <Fact>
    Sub AboutShowsItsTextsInTheCurrentLanguageAndOpensItsLinks()
        ' A stand-in xdg-open, first on PATH, writes down the URL that it is handed.
        Dim opener As String = RecordingScript("xdg-open"), log As String = opener & ".log"
        Dim path As String = Environment.GetEnvironmentVariable("PATH")
        ' The script's folder goes first on PATH so it is found before any system xdg-open; the
        ' old value is restored in Finally.
        Environment.SetEnvironmentVariable("PATH", IO.Path.GetDirectoryName(opener) & ":" & path)
        Dim form As DisplayEvaluDump = StartBehindCheck()
        Dim seen As New List(Of String)
        Try
            Using boxes As New Boxes()
                boxes.OnDialog = Sub(f)
                                     Dim about As FormAbout = CType(f, FormAbout)
                                     ' One entry per opening: the dialog's texts joined with '|'.
                                     seen.Add(String.Join("|", about.Text, about.ButtonOK.Text, about.LabelFinancedBy.Text, about.LabelContact.Text))
                                     Try
                                         For Each link As LinkLabel In {about.LinkLabel1, about.LinkLabel2}
                                             ' Counting the lines before the click lets the wait
                                             ' detect the line this link adds.
                                             Dim opened As Integer = If(IO.File.Exists(log), IO.File.ReadAllLines(log).Length, 0)
                                             Raise(link, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(link.Links(0)))
                                             ' Waits without pumping events, which would run this handler again.
                                             Dim limit As Date = Date.Now.AddSeconds(20)
                                             While Date.Now < limit AndAlso Not (IO.File.Exists(log) AndAlso IO.File.ReadAllLines(log).Length > opened)
                                                 Threading.Thread.Sleep(10)
                                             End While
                                         Next
                                     Finally
                                         ' Closing in Finally ends the modal loop even if the wait
                                         ' or a click throws.
                                         about.ButtonOK.PerformClick()
                                     End Try
                                 End Sub
                form.ButtonAbout.PerformClick()
                evalumain.setLanguage("ES")
                form.ButtonAbout.PerformClick()
            End Using
        Finally
            Environment.SetEnvironmentVariable("PATH", path)
        End Try
        Assert.Equal({"About|Close|Software financed by|Contact and Support",
                      "Acerca de|Cerrar|Software financiado por|Contacto y Soporte"}, seen.ToArray())
        ' The mail link's subject follows the language, while the web link stays the same.
        Assert.Equal({"mailto:nexfunc@soporte.example?subject=Contact ZenvodorFunc Author", "http://www.functools.example",
                      "mailto:nexfunc@soporte.example?subject=Contactar con el autor de ZenvodorFunc", "http://www.functools.example"},
                     IO.File.ReadAllLines(log))
    End Sub

    <Fact>
    Sub DerivativeBoxesRefuseInvalidSettingsAndKeepTheStoredOnes()
        Dim form As DisplayEvaluDump = StartBehindCheck()
        Using boxes As New Boxes()
            form.TBCentralDiffH.Text = "0"
            form.ButtonApplyDerivative.PerformClick()
            ' Zero is refused and the box is reset to the stored step, 1E-06.
            Assert.Equal("1E-06", form.TBCentralDiffH.Text)
            form.TBLagrangeN.Text = "0"
            ' Enter in the Lagrange box applies it just as the button does.
            PressEnter(form.TBLagrangeN)
            Assert.Equal("10", form.TBLagrangeN.Text)
            Assert.Equal({"Parameter must be greater than 0", "Parameter 'N' must be greater than 0"}, boxes.Texts.ToArray())
        End Using
        form.TBRiddersH.Text = "0,25"
        ' Losing focus applies the value; the comma is read as a decimal point and shown as a dot.
        Raise(form.TBRiddersH, "OnLostFocus", EventArgs.Empty)
        Assert.Equal("0.25", form.TBRiddersH.Text)
    End Sub

    <Fact>
    Sub IntegrationBoxesRefuseInvalidSettingsAndKeepTheStoredOnes()
        Dim form As DisplayEvaluDump = StartBehindCheck()
        Using boxes As New Boxes()
            For Each box As TextBox In {form.TBTrapeE, form.TBSimpsonM, form.TBRombergN, form.TBRombergM}
                ' Zero goes into each box in turn, except M = 5: with N reset to 5, M must exceed
                ' it, so 5 is refused too.
                box.Text = If(box Is form.TBRombergM, "5", "0")
                form.ButtonApplyIntegration.PerformClick()
            Next
            Assert.Equal({"Parameter 'E' must be greater than 0",
                          "The number of steps 'M' must be greater than or equal to 1",
                          "The number of extrapolations must be greater than or equal to 1",
                          "The number of iterations must be greater than the number of extrapolations"}, boxes.Texts.ToArray())
        End Using
        ' Every refused box is back at its stored value.
        Assert.Equal({"0.0001", "20", "5", "20"}, {form.TBTrapeE.Text, form.TBSimpsonM.Text, form.TBRombergN.Text, form.TBRombergM.Text})
        form.TBSimpsonE.Text = "0,001"
        Raise(form.TBSimpsonE, "OnLostFocus", EventArgs.Empty)
        Assert.Equal("0.001", form.TBSimpsonE.Text)
    End Sub

End Class
