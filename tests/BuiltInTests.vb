''' <summary>
''' A few native functions of each category against known values, and their error codes, through
''' the main window.
''' </summary>
Public Class BuiltInTests

    Private Sub Check(ByVal cases As Dictionary(Of String, Double), ByVal errors As Dictionary(Of String, String))
        Dim form As DisplayEvaluDump = StartBehindCheck()
        For Each text As String In cases.Keys.Concat(errors.Keys)
            AddItem(form, text)
        Next
        For Each pair As KeyValuePair(Of String, Double) In cases
            Assert.True(Math.Abs(CDbl(Calculate(form, pair.Key)) - pair.Value) <= 0.000001 * Math.Max(1, Math.Abs(pair.Value)), pair.Key)
        Next
        Using boxes As New Boxes()
            For Each pair As KeyValuePair(Of String, String) In errors
                Calculate(form, pair.Key)
                Assert.True(WaitFor(Function() boxes.Texts.Count > 0))
                Assert.StartsWith("Error code 0x" & pair.Value, boxes.Texts(0))
                boxes.Texts.Clear()
            Next
        End Using
    End Sub

    <Fact>
    Sub TrigonometricAndHyperbolic()
        Check(New Dictionary(Of String, Double) From {
                {"cos(PI)", -1}, {"atan2(1,1)", Math.PI / 4}, {"sec(0)", 1}, {"havers(PI)", 1},
                {"gd(1)", 0.86576948323965862}, {"invgd(gd(1))", 1}, {"rtod(PI)", 180}, {"sinc(0)", 1},
                {"cosh(0)", 1}, {"acosh(1)", 0}, {"acotanh(2)", 0.54930614433405489}},
              New Dictionary(Of String, String) From {{"cosec(0)", "00000403"}, {"acosh(0)", "00000402"}})
    End Sub

    <Fact>
    Sub ExponentialAndGamma()
        Check(New Dictionary(Of String, Double) From {
                {"ln(EXP1)", 1}, {"log(2,8)", 3}, {"antilog(10,2)", 100}, {"nthroot(-8,3)", -2},
                {"gamma(5)", 24}, {"gammaln(10)", Math.Log(362880)}, {"beta(2,3)", 1 / 12},
                {"betareg(2,3,1)", 1}, {"gammaP(1,1)", 1 - Math.Exp(-1)}, {"digamma(1)", -0.57721566490153287}},
              New Dictionary(Of String, String) From {
                {"ln(0)", "00000401"}, {"sqrt(-1)", "00000402"}, {"gamma(-2)", "00000500"},
                {"gammaln(0)", "00000502"}, {"gammaP(-1,1)", "00000506"}, {"betareg(1,1,2)", "00000509"},
                {"(-1)!", "00000641"}, {"200!", "00000640"}})
    End Sub

    <Fact>
    Sub IntegralFunctions()
        Check(New Dictionary(Of String, Double) From {
                {"Si(1)", 0.94608307036718301}, {"Ci(1)", 0.33740392290096813}, {"Ei(1)", 1.8951178163559368},
                {"En(1,1)", 0.21938393439552029}, {"Shi(1)", 1.0572508753757286}, {"Chi(1)", 0.83786694098020824},
                {"CFres(1)", 0.77989340037682282}, {"SFres(1)", 0.43825914739035476}, {"CFres(10)", 0.49989869420551575},
                {"SFres1(sqrt(PI/2))", 0.43825914739035476}, {"CFres2(PI/2)", 0.77989340037682282}},
              New Dictionary(Of String, String) From {
                {"Ci(0)", "00000655"}, {"Chi(-1)", "00000657"}, {"En(1,0.5)", "00000652"}, {"Ei(0)", "00000650"}})
    End Sub

    <Fact>
    Sub OtherFunctions()
        Check(New Dictionary(Of String, Double) From {
                {"besselj(1,0)", 0.76519768655796661}, {"bessely(1,1)", -0.78121282130028868},
                {"round(2.5678,2)", 2.57}, {"mod(7,3)", 1}, {"frac(-2.5)", -0.5}, {"int(-2.5)", -2},
                {"ceil(1.2)", 2}, {"floor(1.8)", 1}, {"max(1,2)", 2}, {"sgn(-3)", -1}, {"abs(-3)", 3},
                {"rand(5,5)", 5}},
              New Dictionary(Of String, String) From {
                {"mod(7.5,2)", "00000405"}, {"round(1,16)", "00000404"}, {"rand(2,1)", "0000040F"}})
    End Sub

End Class
