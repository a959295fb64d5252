Option Explicit

''' <summary>
''' Holds the tolerance and iteration limits for each integration method. The defaults are 0.0001,
''' 20 iterations and 5 extrapolations.
''' </summary>
Public Class IntegrationData
    Implements ICloneable

    Private _et As Double = 0.0001                 'Error pedido por el usuario para el método trapezoidal
    Private _es As Double = 0.0001                 'Error pedido por el usuario para el método de Simpson
    Private _eo As Double = 0.0001                 'Error pedido por el usuario para el método de Romberg
    Private _mt As Integer = 20                    'Número máximo de iteraciones del método trapezoidal
    Private _ms As Integer = 20                  'Número máximo de iteraciones del método de Simpson
    Private _mo As Integer = 20                  'Número máximo de iteraciones del método de Romberg
    Private _no As Integer = 5                   'Número de extrapolaciones de Richardson de Romberg

    'Clone() : Llamada al método protegido MemberwiseClone.
    Public Function Clone() As Object _
        Implements ICloneable.Clone
        ' All fields are value types, so the shallow copy shares nothing with the original.
        Return MemberwiseClone()
    End Function

    'Esta subrutina vuelca los datos de la integración a los TextBoxs apropiados.
    Public Sub dataToBoxes()
        With evalumain._mainForm
            .TBTrapeE.Text = _et.ToString()
            .TBSimpsonE.Text = _es.ToString()
            .TBRombergE.Text = _eo.ToString()
            .TBTrapeM.Text = _mt.ToString()
            .TBSimpsonM.Text = _ms.ToString()
            .TBRombergM.Text = _mo.ToString()
            .TBRombergN.Text = _no.ToString()
        End With
    End Sub

    'Esta función lee los datos de los cuadros de texto y los traslada a la API de la calculadora ZenvodorFunc
    Public Function process() As Boolean

        Try

            ' CDbl and CInt throw on empty or non-numeric text, and the Catch reports that as a
            ' message. CInt rounds, so "20.5" becomes 20, which the N_FLOAT check below refuses.
            ' Fields parsed before a failing box or a failed check keep their new values.
            _et = CDbl(evalumain._mainForm.TBTrapeE.Text)
            _es = CDbl(evalumain._mainForm.TBSimpsonE.Text)
            _eo = CDbl(evalumain._mainForm.TBRombergE.Text)
            _mt = CInt(evalumain._mainForm.TBTrapeM.Text)
            _ms = CInt(evalumain._mainForm.TBSimpsonM.Text)
            _mo = CInt(evalumain._mainForm.TBRombergM.Text)
            _no = CInt(evalumain._mainForm.TBRombergN.Text)

            ' All settings are checked, whatever method is selected, so one invalid Romberg box
            ' also blocks the trapezoidal method.
            If _et <= 0 Or _es <= 0 Or _eo <= 0 Then
                MsgBox(EvalError.getStrError(EvalError.enumEvalError.EVAL_ERROR_E_NEGATIVE), MsgBoxStyle.Information, evalumain.MSG_TITLE)
                Return False
            End If

            If _mt < 1 Or _ms < 1 Or _mo < 1 Then
                MsgBox(EvalError.getStrError(EvalError.enumEvalError.EVAL_ERROR_ITERATIONS_NEGATIVE), MsgBoxStyle.Information, evalumain.MSG_TITLE)
                Return False
            End If

            If _no < 1 Then
                MsgBox(EvalError.getStrError(EvalError.enumEvalError.EVAL_ERROR_EXTRAPOLATIONS_NEGATIVE), MsgBoxStyle.Information, evalumain.MSG_TITLE)
                Return False
            End If

            ' Romberg needs more iterations than extrapolations: 5 and 5 is rejected, 6 and 5
            ' passes.
            If _mo <= _no Then
                MsgBox(EvalError.getStrError(EvalError.enumEvalError.EVAL_ERROR_INVALID_NUMEXTRAPOLS), MsgBoxStyle.Information, evalumain.MSG_TITLE)
                Return False
            End If

            If _mt <> CDbl(evalumain._mainForm.TBTrapeM.Text) Or _ms <> CDbl(evalumain._mainForm.TBSimpsonM.Text) Or _mo <> CDbl(evalumain._mainForm.TBRombergM.Text) Or _no <> CDbl(evalumain._mainForm.TBRombergN.Text) Then
                MsgBox(EvalError.getStrError(EvalError.enumEvalError.EVAL_ERROR_N_FLOAT), MsgBoxStyle.Information, evalumain.MSG_TITLE)
                Return False
            End If

            ' Only the selected method's values reach the engine. Trapezoidal and Simpson get 0
            ' extrapolations.
            If evalumain._mainForm.RBTrapezoid.Checked Then
                rdxapi.rxSetIntegrationMethod(rdxapi.enumIntegrationMethod.INTEGRATION_TRAPEZOIDAL, _et, _mt, 0)
            ElseIf evalumain._mainForm.RBSimpson.Checked Then
                rdxapi.rxSetIntegrationMethod(rdxapi.enumIntegrationMethod.INTEGRATION_SIMPSON, _es, _ms, 0)
            Else
                rdxapi.rxSetIntegrationMethod(rdxapi.enumIntegrationMethod.INTEGRATION_ROMBERG, _eo, _mo, _no)
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, evalumain.MSG_TITLE)
            Return False

        End Try

        Return True
    End Function
End Class
