''' <summary>
''' Implements a Windows Forms window for maintaining two lists of expressions: work expressions and
''' user functions. It inserts built-in and user items into an input box, starts and stops
''' evaluation of a work expression, and holds the settings for numerical derivatives and integrals.
''' The _bWorkOnExpressions flag, set by the two selector radio buttons or by Ctrl+E and Ctrl+F,
''' decides which list the add, edit, delete and save actions use. The _isCalculating flag is set
''' when an evaluation starts and cleared by a Stop click or by procEvaluatorCallback, which reads
''' the finished value back. Most of the real work is passed to shared objects reached through
''' evalumain.
''' </summary>
Public Class DisplayEvaluDump

	''' <summary>
	''' True makes the list actions use ListBoxWorkPack, False makes them use ListBoxUserFuncs. Load
	''' also checks RBSelectExpression, so the form opens in work-expression mode.
	''' </summary>
	Private _bWorkOnExpressions As Boolean = True
	''' <summary>
	''' Holds the last value read back from the evaluator, or -1 after an abort. Load shows its
	''' starting 0 in TextBoxResult.
	''' </summary>
	Private _resultEval As Double = 0.0#
	''' <summary>
	''' True from a successful start in evaluateExpression until a Stop click or the callback.
	''' updatePictureCalculating turns it into the indicator colour, the button label and the
	''' enabled state of the file and language buttons.
	''' </summary>
	Private _isCalculating As Boolean = False

	Public Sub New()
		'
		' Required for Windows Form Designer support
		'
		InitializeComponent()
	End Sub

	''' <summary>
	''' Returns the list that the flag currently selects, so that edit and check-edit work on the
	''' same list that delete and save would use.
	''' </summary>
	Function getListBox() As System.Windows.Forms.ListBox
		If _bWorkOnExpressions Then
			Return ListBoxWorkPack
		Else
			Return ListBoxUserFuncs
		End If
	End Function

	''' <summary>
	''' Adds one entry for each group index from 0 to NUM_BUILTIN_TYPES - 1, so a position in
	''' ListBoxBuiltInTypes equals the group index that later handlers pass back to getBuiltInGroup.
	''' Setting SelectedIndex to 0 raises SelectedIndexChanged, which fills the function list.
	''' </summary>
	Private Sub fillListBoxBuiltInTypes()
		Dim bg As BuiltInGroup

		ListBoxBuiltInTypes.Items.Clear()
		Dim i As Integer
		For i = 0 To evalumain.NUM_BUILTIN_TYPES - 1
			bg = evalumain._builtInMng.getBuiltInGroup(i)
			ListBoxBuiltInTypes.Items.Add(bg.Id)
		Next i
		ListBoxBuiltInTypes.SelectedIndex = 0

	End Sub

	''' <summary>
	''' The order matters: the controls are relabelled, the built-in groups are rebuilt, and only
	''' then are the group lists refilled, so the refill reads the rebuilt groups.
	''' </summary>
	Private Sub changeLanguage()

		Text = evalumain.MSG_TITLE & " " & evalumain.getLanguageString()
		ZenvodorLang.fillGUI(Me)
		evalumain._builtInMng.build()
		fillListBoxBuiltInTypes()

	End Sub

	Private Sub ButtonLanguage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLanguage.Click

		' The language is captured before the modal dialog, so the relabel and rebuild run only if
		' the selection actually changed.
		Dim xLang As String = evalumain.getLanguage()
		Dim frmSelLang As New FormSelLang()

		frmSelLang.ShowDialog()
		If (evalumain.getLanguage() <> xLang) Then
			changeLanguage()
		End If

	End Sub

	''' <summary>
	''' changeLanguage runs first so the built-in lists exist before anything else. The angle mode
	''' is sent here from whichever radio is checked, because its handlers run only when a radio
	''' changes.
	''' </summary>
	Private Sub DisplayEvaluDump_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

		Try

			changeLanguage()
			RBSelectExpression.Checked = True

			If RBAngleRad.Checked = True Then
				rdxapi.rxSetAngleMode(rdxapi.enumAngleMode.ANGLE_RADIANS)
			Else
				rdxapi.rxSetAngleMode(rdxapi.enumAngleMode.ANGLE_DEGREES)
			End If

			' Each settings pane gets a default method, its stored data written to its boxes, and
			' then a full apply, which ends by resetting the box colours to black.
			RBCentralDifference.Checked = True
			evalumain._deriData.dataToBoxes()
			actionApplyDerivative()

			RBSimpson.Checked = True
			evalumain._inteData.dataToBoxes()
			actionApplyIntegration()

			TextBoxResult.Text = formatNumber(_resultEval)
			TextBoxInputExpression.Focus()
			_isCalculating = False
			updatePictureCalculating()

		Catch ex As Exception
			Throw ex
		End Try

	End Sub

	''' <summary>
	''' Rebuilds the function list for the chosen group. Item i shows getExpression(i), so later
	''' positions in ListBoxBuiltInFunc map straight to getDescription(i) and to the group item.
	''' </summary>
	Private Sub ListBoxBuiltInTypes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxBuiltInTypes.SelectedIndexChanged

		Dim bg As BuiltInGroup
		Dim i As Integer

		Try

			bg = evalumain._builtInMng.getBuiltInGroup(ListBoxBuiltInTypes.SelectedIndex)
			With ListBoxBuiltInFunc
				.Items.Clear()
				For i = 0 To bg.getNumItems() - 1
					.Items.Add(bg.getExpression(i))
				Next i
				' Sorting is kept off because a sorted list would no longer line up with the
				' group's item indices.
				.Sorted = False
				' Selecting the first item raises SelectedIndexChanged on ListBoxBuiltInFunc,
				' which shows that item's description.
				.SelectedIndex = 0
				.Refresh()
			End With

		Catch ex As Exception
			Throw ex
		End Try

	End Sub

	''' <summary>
	''' Ctrl+F reaches this handler by checking the radio; the flag then sends list actions to
	''' ListBoxUserFuncs.
	''' </summary>
	Private Sub RBSelectUserFunction_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBSelectUserFunction.CheckedChanged
		_bWorkOnExpressions = False
	End Sub

	''' <summary>
	''' Ctrl+E and Load reach this handler by checking the radio, sending list actions to
	''' ListBoxWorkPack.
	''' </summary>
	Private Sub RBSelectExpression_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBSelectExpression.CheckedChanged
		_bWorkOnExpressions = True
	End Sub

	''' <summary>
	''' Passes the input text, the mode flag and both lists; addNewExpression chooses the target
	''' list. Any exception goes to the caller, which shows it.
	''' </summary>
	Private Sub addNewExpression()

		With TextBoxInputExpression

			evalumain._operExpressions.addNewExpression(.Text, _bWorkOnExpressions, ListBoxWorkPack, ListBoxUserFuncs)

		End With

	End Sub

	''' <summary>
	''' After a successful add, checkUsability moves focus. On failure the message is shown and
	''' focus goes back to the input box so the text can be corrected.
	''' </summary>
	Private Sub ButtonAddWorkFunc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAddWorkFunc.Click

		Try

			addNewExpression()
			checkUsability()

		Catch ex As Exception
			MsgBox(ex.Message, vbInformation Or vbOKOnly, evalumain.MSG_TITLE)
			TextBoxInputExpression.Focus()
		End Try

	End Sub

	''' <summary>
	''' The selected text is read first but copied into the input box only after checkItemIsSelected
	''' passes, so a missing selection leaves the input untouched. Focus returns to the input box
	''' whether or not the call failed.
	''' </summary>
	Private Sub ButtonEditWorkFunc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEditWorkFunc.Click

		Try

			Dim lb As ListBox = getListBox()
			Dim expressCopy As String = CStr(lb.SelectedItem)

			evalumain._operExpressions.checkItemIsSelected(lb)
			TextBoxInputExpression.Text = expressCopy

		Catch ex As Exception
			MsgBox(ex.Message, vbInformation Or vbOKOnly, evalumain.MSG_TITLE)
		End Try
		TextBoxInputExpression.Focus()

	End Sub

	''' <summary>
	''' Checks in order: a selected item, then invalid characters in the input, then the collection
	''' matching the flag's own checkEdit with the list and the new text. The first failure stops
	''' the rest and is shown as a message.
	''' </summary>
	Private Sub ButtonCheckEditWorkFunc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCheckEditWorkFunc.Click

		Try

			Dim lb As ListBox = getListBox()

			evalumain._operExpressions.checkItemIsSelected(lb)

			With TextBoxInputExpression
				If evalumain._operExpressions.checkInvalidChars(.Text) Then
					Throw New Exception(EvalError.getStrError(EvalError.enumEvalError.EVAL_ERROR_INVALID_CHARS))
				End If
				If _bWorkOnExpressions Then
					evalumain._workExpressions.checkEdit(lb, .Text)
				Else
					evalumain._userExpressions.checkEdit(lb, .Text)
				End If
			End With

			checkUsability()

		Catch ex As Exception
			MsgBox(ex.Message, vbInformation Or vbOKOnly, evalumain.MSG_TITLE)
			TextBoxInputExpression.Focus()
		End Try

	End Sub

	''' <summary>
	''' A selection is checked before delete runs on the list that matches the flag. Focus returns
	''' to the input box afterwards in every case.
	''' </summary>
	Private Sub ButtonDeleteWorkFunc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDeleteWorkFunc.Click

		Try

			If _bWorkOnExpressions Then
				evalumain._operExpressions.checkItemIsSelected(ListBoxWorkPack)
				evalumain._workExpressions.delete(ListBoxWorkPack)
			Else
				evalumain._operExpressions.checkItemIsSelected(ListBoxUserFuncs)
				evalumain._userExpressions.delete(ListBoxUserFuncs)
			End If

		Catch ex As Exception
			MsgBox(ex.Message, vbInformation Or vbOKOnly, evalumain.MSG_TITLE)
		End Try
		TextBoxInputExpression.Focus()

	End Sub

	''' <summary>
	''' Inserts the double-clicked built-in text. The second argument is Not constantsGroup(), so it
	''' is True for non-constant groups and False for constants, the same meaning that bFunc has for
	''' user items.
	''' </summary>
	Private Sub ListBoxBuiltInFunc_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxBuiltInFunc.DoubleClick

		Dim sExpression As String
		Dim bg As BuiltInGroup

		Try

			sExpression = CStr(ListBoxBuiltInFunc.SelectedItem)
			' The group is taken from the type list's position, which matches the group index set
			' up by fillListBoxBuiltInTypes.
			bg = evalumain._builtInMng.getBuiltInGroup(ListBoxBuiltInTypes.SelectedIndex)

			evalumain._operExpressions.editorInsertString(sExpression, Not bg.constantsGroup(), TextBoxInputExpression)
		Catch ex As Exception
			Dim sz As String = ex.Message & vbCrLf & EvalError.getInternalError(100)
			MsgBox(sz, vbOKOnly Or vbExclamation, evalumain.MSG_TITLE)
		End Try

	End Sub

	''' <summary>
	''' Shows the description at the same position as the selected function in the current group. It
	''' is passed through convertUnicodeVars before display.
	''' </summary>
	Private Sub ListBoxBuiltInFunc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxBuiltInFunc.SelectedIndexChanged

		Dim sDesc As String
		Dim bg As BuiltInGroup
		bg = evalumain._builtInMng.getBuiltInGroup(ListBoxBuiltInTypes.SelectedIndex)

		sDesc = bg.getDescription(ListBoxBuiltInFunc.SelectedIndex)
		LabelDescFunctions.Text = evalumain.convertUnicodeVars(sDesc)
		LabelDescFunctions.Refresh()

	End Sub

	''' <summary>
	''' The id is the text before the first "=" for TYPE_CONSTANT, or before the first "(" for
	''' TYPE_FUNCTION, where is_a_func is also set. InStr is 1-based. For example, in "k=2.5" InStr
	''' gives 2 and Substring(0, 1) gives "k". In "f(x)=x^2" the id is "f". TYPE_NULL throws.
	''' </summary>
	Private Function getUserFunctionId(ByVal expression As String, ByRef is_a_func As Boolean) As String
		Dim parenthesisPos As Integer
		Dim equalPos As Integer
		Dim type_exp As Integer

		type_exp = evalumain._userExpressions.getExpressionType(expression)
		' Reset first so that constants, and types with no matching case, leave it False even when
		' the caller passed True.
		is_a_func = False
		Select Case type_exp
			Case enumUserExpType.TYPE_NULL
				Throw New Exception(EvalError.getInternalError(101))
			Case enumUserExpType.TYPE_CONSTANT
				equalPos = InStr(expression, "=")
				If equalPos = 0 Then
					Throw New Exception(EvalError.getInternalError(102))
				End If
				Return expression.Substring(0, equalPos - 1)
			Case enumUserExpType.TYPE_FUNCTION
				parenthesisPos = InStr(expression, "(")
				If parenthesisPos = 0 Then
					Throw New Exception(EvalError.getInternalError(103))
				End If
				is_a_func = True
				Return expression.Substring(0, parenthesisPos - 1)
			Case Else
				' A type with no matching case gives Nothing and leaves is_a_func False.
				Return Nothing
		End Select

	End Function

	''' <summary>
	''' Inserts the identifier of the double-clicked user item into the input box. With no
	''' selection, a warning is shown and nothing is inserted.
	''' </summary>
	Private Sub ListBoxUserFuncs_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxUserFuncs.DoubleClick

		Dim eConst As String
		Dim bFunc As Boolean
		Dim idFunc As String

		Try

			If ListBoxUserFuncs.SelectedIndex < 0 Then
				MsgBox(EvalError.getStrError(EvalError.enumEvalError.EVAL_WARNING_EMPTY_LISTBOX), vbExclamation Or vbOKOnly, evalumain.MSG_TITLE)
				Exit Sub
			End If

			eConst = CStr(ListBoxUserFuncs.SelectedItem)
			bFunc = False
			' For example, "f(x)=x^2" gives "f" with bFunc True, and "k=2.5" gives "k" with bFunc
			' False. Errors from the lookup arrive at the Catch block with internal error 104
			' added.
			idFunc = getUserFunctionId(eConst, bFunc)

			evalumain._operExpressions.editorInsertString(idFunc, bFunc, TextBoxInputExpression)

		Catch ex As Exception
			Dim sz As String = ex.Message & vbCrLf & EvalError.getInternalError(104)
			MsgBox(sz, vbOKOnly Or vbExclamation, evalumain.MSG_TITLE)
		End Try

	End Sub

	''' <summary>
	''' "G" formats with the current culture, so a comma used as the decimal separator is replaced
	''' with a dot. For example, 2.5 shown as "2,5" becomes "2.5", and the abort value shows as
	''' "-1".
	''' </summary>
	Private Function formatNumber(ByVal num As Double) As String
		Return Replace(num.ToString("G"), ",", ".")
	End Function

	''' <summary>
	''' Green with the Calculate label when idle, red with the Stop label while running. For a
	''' language code other than ES or EN the label is left as it is.
	''' </summary>
	Private Sub updatePictureCalculating()

		If _isCalculating = False Then
			PictureCalculating.BackColor = Color.Green
			Select Case evalumain.getLanguage()
				Case "ES"
					ButtonEvaluate.Text = "Calcular"
				Case "EN"
					ButtonEvaluate.Text = "Calculate"
			End Select
		Else
			PictureCalculating.BackColor = Color.Red
			Select Case evalumain.getLanguage()
				Case "ES"
					ButtonEvaluate.Text = "Stop"
				Case "EN"
					ButtonEvaluate.Text = "Stop"
			End Select
		End If
		' Load, Save, Save As and Language stay disabled while an evaluation runs. Refresh
		' repaints them at once instead of waiting for the message loop.
		ButtonLoad.Enabled = Not _isCalculating
		ButtonSave.Enabled = Not _isCalculating
		ButtonSaveAs.Enabled = Not _isCalculating
		ButtonLanguage.Enabled = Not _isCalculating

		ButtonLoad.Refresh()
		ButtonSave.Refresh()
		ButtonSaveAs.Refresh()
		ButtonLanguage.Refresh()

	End Sub

	''' <summary>
	''' The same action starts or stops. Starting always uses the selected item in ListBoxWorkPack,
	''' whatever the list flag says, and sets _isCalculating only after evaluate returns without an
	''' exception, so a failed start leaves the form idle.
	''' </summary>
	Private Sub evaluateExpression()

		Try
			If _isCalculating = False Then
				evalumain._operExpressions.checkItemIsSelected(ListBoxWorkPack)
				evalumain._workExpressions.evaluate(ListBoxWorkPack)
				_isCalculating = True
				updatePictureCalculating()
			Else
				' The flag is cleared before rxStopEvaluation. The result, or the abort, arrives
				' later through procEvaluatorCallback, which clears it again.
				_isCalculating = False
				rdxapi.rxStopEvaluation()
				updatePictureCalculating()
			End If
		Catch ex As Exception
			MsgBox(ex.Message, vbInformation Or vbOKOnly, evalumain.MSG_TITLE)
		End Try

	End Sub

	''' <summary>
	''' The Evaluate button and Enter in the work list both go through evaluateExpression.
	''' </summary>
	Private Sub ButtonEvaluate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEvaluate.Click
		evaluateExpression()
	End Sub

	''' <summary>
	''' Save As receives the flag together with the list it selects.
	''' </summary>
	Private Sub ButtonSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSaveAs.Click

		Try
			If _bWorkOnExpressions Then
				evalumain._diskOper.saveAsDialog(_bWorkOnExpressions, ListBoxWorkPack)
			Else
				evalumain._diskOper.saveAsDialog(_bWorkOnExpressions, ListBoxUserFuncs)
			End If
		Catch ex As Exception
			MessageBox.Show(ex.Message, evalumain.MSG_TITLE)
		End Try

	End Sub

	''' <summary>
	''' Saves the list chosen by the flag under the FileName kept by its matching collection.
	''' </summary>
	Private Sub ButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click

		Try
			If _bWorkOnExpressions Then
				evalumain._diskOper.save(ListBoxWorkPack, evalumain._workExpressions.FileName, _bWorkOnExpressions)
			Else
				evalumain._diskOper.save(ListBoxUserFuncs, evalumain._userExpressions.FileName, _bWorkOnExpressions)
			End If
		Catch ex As Exception
			MessageBox.Show(ex.Message, evalumain.MSG_TITLE)
		End Try

	End Sub

	''' <summary>
	''' Both lists are passed, and loadDialog decides which one to fill from the flag. Focus returns
	''' to the input box on success.
	''' </summary>
	Private Sub ButtonLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLoad.Click

		Try
			evalumain._diskOper.loadDialog(_bWorkOnExpressions, ListBoxWorkPack, ListBoxUserFuncs)
			TextBoxInputExpression.Focus()
		Catch ex As Exception
			MessageBox.Show(ex.Message, evalumain.MSG_TITLE)
		End Try

	End Sub

	Private Sub ButtonExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExit.Click

		Dim Respuesta As MsgBoxResult

		Try

			' User functions are checked before work expressions, which are not asked about once
			' Cancel is returned. If a check throws, the message is shown and the program keeps
			' running, as after Cancel, so the unsaved list is not lost.
			evalumain._diskOper.checkMustSave(enumExpression.IS_USER_FUNCTION, _bWorkOnExpressions, ListBoxWorkPack, ListBoxUserFuncs, Respuesta, True)
			If Respuesta <> MsgBoxResult.Cancel Then evalumain._diskOper.checkMustSave(enumExpression.IS_WORK_EXPRESSION, _bWorkOnExpressions, ListBoxWorkPack, ListBoxUserFuncs, Respuesta, True)

		Catch ex As Exception
			MessageBox.Show(ex.Message, evalumain.MSG_TITLE)
			Respuesta = MsgBoxResult.Cancel
		End Try
		' Exit happens only when neither prompt was cancelled and no check threw. Any running
		' evaluation is stopped first, because End terminates the process at once without the
		' usual form closing events.
		If Respuesta <> MsgBoxResult.Cancel Then
			rdxapi.rxStopEvaluation()
			End
		End If

	End Sub

	''' <summary>
	''' Copies the checkbox state into the shared evalumain._bTrackSaved setting.
	''' </summary>
	Private Sub CheckBoxTrackChanges_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxTrackChanges.CheckedChanged
		evalumain._bTrackSaved = CheckBoxTrackChanges.Checked
	End Sub

	''' <summary>
	''' In work-expression mode, focus moves to the work list so that Enter evaluates at once. In
	''' user-function mode it goes back to the input box for the next entry.
	''' </summary>
	Private Sub checkUsability()
		If _bWorkOnExpressions Then
			ListBoxWorkPack.Focus()
		Else
			TextBoxInputExpression.Focus()
		End If
	End Sub

	''' <summary>
	''' Enter in the input box behaves exactly like the Add button.
	''' </summary>
	Private Sub TextBoxInputExpression_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxInputExpression.KeyDown
		If e.KeyCode = Keys.Enter Then
			Try
				addNewExpression()
				checkUsability()
			Catch ex As Exception
				MsgBox(ex.Message, vbInformation Or vbOKOnly, evalumain.MSG_TITLE)
				TextBoxInputExpression.Focus()
			End Try
		End If
	End Sub

	''' <summary>
	''' Enter in the work list starts an evaluation, or stops one that is running, and then returns
	''' focus to the input box.
	''' </summary>
	Private Sub ListBoxWorkPack_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListBoxWorkPack.KeyDown
		If e.KeyCode = Keys.Enter Then
			evaluateExpression()
			TextBoxInputExpression.Focus()
		End If
	End Sub

	''' <summary>
	''' Sends the degree mode to the evaluator when this radio's checked state changes.
	''' </summary>
	Private Sub RBAngleDeg_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBAngleDeg.CheckedChanged
		rdxapi.rxSetAngleMode(rdxapi.enumAngleMode.ANGLE_DEGREES)
	End Sub

	''' <summary>
	''' Sends the radian mode to the evaluator when this radio's checked state changes.
	''' </summary>
	Private Sub RBAngleRad_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBAngleRad.CheckedChanged
		rdxapi.rxSetAngleMode(rdxapi.enumAngleMode.ANGLE_RADIANS)
	End Sub

	''' <summary>
	''' The TextChanged handlers mark edited derivative boxes red. Resetting them to black after an
	''' apply means red shows edits made since the last apply.
	''' </summary>
	Private Sub restoreDerivativeColors()
		TBCentralDiffH.ForeColor = Color.Black
		TBRiddersH.ForeColor = Color.Black
		TBLagrangeH.ForeColor = Color.Black
		TBLagrangeN.ForeColor = Color.Black
	End Sub

	''' <summary>
	''' The same colour reset for the seven integration boxes.
	''' </summary>
	Private Sub restoreIntegrationColors()
		TBTrapeE.ForeColor = Color.Black
		TBSimpsonE.ForeColor = Color.Black
		TBRombergE.ForeColor = Color.Black
		TBTrapeM.ForeColor = Color.Black
		TBSimpsonM.ForeColor = Color.Black
		TBRombergM.ForeColor = Color.Black
		TBRombergN.ForeColor = Color.Black
	End Sub

	''' <summary>
	''' process() runs on a clone, and the clone is copied back into evalumain._deriData only when
	''' it returns True. A False result leaves the stored settings as they were, and dataToBoxes
	''' runs on the stored object in both cases.
	''' </summary>
	Private Sub actionApplyDerivative()
		Dim cacheDeriData As DerivativeData
		cacheDeriData = CType(evalumain._deriData.Clone(), DerivativeData)
		If cacheDeriData.process() Then
			evalumain._deriData = CType(cacheDeriData.Clone(), DerivativeData)
		End If
		evalumain._deriData.dataToBoxes()
		restoreDerivativeColors()
	End Sub

	''' <summary>
	''' Follows the same clone, process and copy-back steps as actionApplyDerivative, applied to
	''' evalumain._inteData.
	''' </summary>
	Private Sub actionApplyIntegration()
		Dim cacheInteData As IntegrationData
		cacheInteData = CType(evalumain._inteData.Clone(), IntegrationData)
		If cacheInteData.process() Then
			evalumain._inteData = CType(cacheInteData.Clone(), IntegrationData)
		End If
		evalumain._inteData.dataToBoxes()
		restoreIntegrationColors()
	End Sub

	''' <summary>
	''' The button, Enter in any derivative box, and a click on any method radio all lead to
	''' actionApplyDerivative.
	''' </summary>
	Private Sub ButtonApplyDerivative_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonApplyDerivative.Click
		actionApplyDerivative()
	End Sub

	''' <summary>
	''' Each derivative box hands its Text to evalumain.fixDecimalPoint when focus leaves it.
	''' </summary>
	Private Sub TBCentralDiffH_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBCentralDiffH.LostFocus
		With TBCentralDiffH
			evalumain.fixDecimalPoint(.Text)
		End With
	End Sub

	Private Sub TBRiddersH_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBRiddersH.LostFocus
		With TBRiddersH
			evalumain.fixDecimalPoint(.Text)
		End With
	End Sub

	Private Sub TBLagrangeH_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBLagrangeH.LostFocus
		With TBLagrangeH
			evalumain.fixDecimalPoint(.Text)
		End With
	End Sub

	Private Sub TBLagrangeN_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBLagrangeN.LostFocus
		With TBLagrangeN
			evalumain.fixDecimalPoint(.Text)
		End With
	End Sub

	''' <summary>
	''' Focus moves to the Apply button first, so the box's LostFocus handler runs fixDecimalPoint
	''' before the apply. Focus then returns to the box.
	''' </summary>
	Private Sub TBCentralDiffH_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBCentralDiffH.KeyDown
		If e.KeyCode = Keys.Return Then
			ButtonApplyDerivative.Focus()
			actionApplyDerivative()
			TBCentralDiffH.Focus()
		End If
	End Sub

	Private Sub TBRiddersH_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBRiddersH.KeyDown
		If e.KeyCode = Keys.Return Then
			ButtonApplyDerivative.Focus()
			actionApplyDerivative()
			TBRiddersH.Focus()
		End If
	End Sub

	Private Sub TBLagrangeH_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBLagrangeH.KeyDown
		If e.KeyCode = Keys.Return Then
			ButtonApplyDerivative.Focus()
			actionApplyDerivative()
			TBLagrangeH.Focus()
		End If
	End Sub

	Private Sub TBLagrangeN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBLagrangeN.KeyDown
		If e.KeyCode = Keys.Return Then
			ButtonApplyDerivative.Focus()
			actionApplyDerivative()
			TBLagrangeN.Focus()
		End If
	End Sub

	''' <summary>
	''' Red marks a pending edit until the next apply sets the colour back to black.
	''' </summary>
	Private Sub TBCentralDiffH_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBCentralDiffH.TextChanged
		TBCentralDiffH.ForeColor = Color.Red
	End Sub

	Private Sub TBRiddersH_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBRiddersH.TextChanged
		TBRiddersH.ForeColor = Color.Red
	End Sub

	Private Sub TBLagrangeH_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBLagrangeH.TextChanged
		TBLagrangeH.ForeColor = Color.Red
	End Sub

	Private Sub TBLagrangeN_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBLagrangeN.TextChanged
		TBLagrangeN.ForeColor = Color.Red
	End Sub

	''' <summary>
	''' Choosing a derivative method applies it at once, with no need to press Apply.
	''' </summary>
	Private Sub RBCentralDifference_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBCentralDifference.Click
		actionApplyDerivative()
	End Sub

	Private Sub RBRidders_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBRidders.Click
		actionApplyDerivative()
	End Sub

	Private Sub RBLagrange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBLagrange.Click
		actionApplyDerivative()
	End Sub

	''' <summary>
	''' The integration pane repeats the derivative pattern with its own seven boxes and three
	''' method radios.
	''' </summary>
	Private Sub ButtonApplyIntegration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonApplyIntegration.Click
		actionApplyIntegration()
	End Sub

	''' <summary>
	''' Each integration box hands its Text to evalumain.fixDecimalPoint when focus leaves it.
	''' </summary>
	Private Sub TBTrapeE_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBTrapeE.LostFocus
		With TBTrapeE
			evalumain.fixDecimalPoint(.Text)
		End With
	End Sub

	Private Sub TBSimpsonE_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBSimpsonE.LostFocus
		With TBSimpsonE
			evalumain.fixDecimalPoint(.Text)
		End With
	End Sub

	Private Sub TBRombergE_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBRombergE.LostFocus
		With TBRombergE
			evalumain.fixDecimalPoint(.Text)
		End With
	End Sub

	Private Sub TBTrapeM_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBTrapeM.LostFocus
		With TBTrapeM
			evalumain.fixDecimalPoint(.Text)
		End With
	End Sub

	Private Sub TBSimpsonM_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBSimpsonM.LostFocus
		With TBSimpsonM
			evalumain.fixDecimalPoint(.Text)
		End With
	End Sub

	Private Sub TBRombergM_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBRombergM.LostFocus
		With TBRombergM
			evalumain.fixDecimalPoint(.Text)
		End With
	End Sub

	Private Sub TBRombergN_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBRombergN.LostFocus
		With TBRombergN
			evalumain.fixDecimalPoint(.Text)
		End With
	End Sub

	''' <summary>
	''' Focus moves to the Apply button first so that LostFocus runs fixDecimalPoint on this box
	''' before the apply, and then returns here.
	''' </summary>
	Private Sub TBTrapeE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBTrapeE.KeyDown
		If e.KeyCode = Keys.Return Then
			ButtonApplyIntegration.Focus()
			actionApplyIntegration()
			TBTrapeE.Focus()
		End If
	End Sub

	Private Sub TBSimpsonE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBSimpsonE.KeyDown
		If e.KeyCode = Keys.Return Then
			ButtonApplyIntegration.Focus()
			actionApplyIntegration()
			TBSimpsonE.Focus()
		End If
	End Sub

	Private Sub TBRombergE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBRombergE.KeyDown
		If e.KeyCode = Keys.Return Then
			ButtonApplyIntegration.Focus()
			actionApplyIntegration()
			TBRombergE.Focus()
		End If
	End Sub

	Private Sub TBTrapeM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBTrapeM.KeyDown
		If e.KeyCode = Keys.Return Then
			ButtonApplyIntegration.Focus()
			actionApplyIntegration()
			TBTrapeM.Focus()
		End If
	End Sub

	Private Sub TBSimpsonM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBSimpsonM.KeyDown
		If e.KeyCode = Keys.Return Then
			ButtonApplyIntegration.Focus()
			actionApplyIntegration()
			TBSimpsonM.Focus()
		End If
	End Sub

	Private Sub TBRombergM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBRombergM.KeyDown
		If e.KeyCode = Keys.Return Then
			ButtonApplyIntegration.Focus()
			actionApplyIntegration()
			TBRombergM.Focus()
		End If
	End Sub

	Private Sub TBRombergN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBRombergN.KeyDown
		If e.KeyCode = Keys.Return Then
			ButtonApplyIntegration.Focus()
			actionApplyIntegration()
			TBRombergN.Focus()
		End If
	End Sub

	''' <summary>
	''' Red stays until the next integration apply resets the colour.
	''' </summary>
	Private Sub TBTrapeE_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBTrapeE.TextChanged
		TBTrapeE.ForeColor = Color.Red
	End Sub

	Private Sub TBSimpsonE_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBSimpsonE.TextChanged
		TBSimpsonE.ForeColor = Color.Red
	End Sub

	Private Sub TBRombergE_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBRombergE.TextChanged
		TBRombergE.ForeColor = Color.Red
	End Sub

	Private Sub TBTrapeM_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBTrapeM.TextChanged
		TBTrapeM.ForeColor = Color.Red
	End Sub

	Private Sub TBSimpsonM_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBSimpsonM.TextChanged
		TBSimpsonM.ForeColor = Color.Red
	End Sub

	Private Sub TBRombergM_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBRombergM.TextChanged
		TBRombergM.ForeColor = Color.Red
	End Sub

	Private Sub TBRombergN_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBRombergN.TextChanged
		TBRombergN.ForeColor = Color.Red
	End Sub

	''' <summary>
	''' Choosing an integration method applies it at once.
	''' </summary>
	Private Sub RBTrapezoid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBTrapezoid.Click
		actionApplyIntegration()
	End Sub

	Private Sub RBSimpson_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBSimpson.Click
		actionApplyIntegration()
	End Sub

	Private Sub RBRomberg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBRomberg.Click
		actionApplyIntegration()
	End Sub

	''' <summary>
	''' Called when the evaluator finishes. ERR_EVALUATOR_ABORTED is handled apart: the
	''' result is set to -1 and no value is read back. Any other code that is not ERR_NO_ERROR
	''' becomes an exception with the parser's message.
	''' </summary>
	Public Sub procEvaluatorCallback(ByVal err_code As Long)

		Dim sVarName As String

		Try
			If err_code = rdxapi.enumCodeError.ERR_EVALUATOR_ABORTED Then
				_resultEval = -1.0#
			Else
				' The Long code is converted to the enum before it is compared with ERR_NO_ERROR.
				Dim codeError As rdxapi.enumCodeError = CType(err_code, rdxapi.enumCodeError)
				If codeError <> rdxapi.enumCodeError.ERR_NO_ERROR Then
					Throw New Exception(EvalError.getStrParserError(codeError))
				End If
				' The id of the work expression being evaluated is used to read its value back
				' into _resultEval.
				sVarName = evalumain._workExpressions.getIdExpBeingEvaluated()
				codeError = rdxapi.rxGetValue(0, sVarName, sVarName, _resultEval)
				If codeError <> rdxapi.enumCodeError.ERR_NO_ERROR Then
					Throw New Exception(EvalError.getStrParserError(codeError))
				End If
			End If

			' Runs after an abort too, so the box then shows "-1".
			TextBoxResult.Text = formatNumber(_resultEval)
		Catch ex As Exception
			' The form is disabled while the message box is open, then re-enabled and brought back
			' to the front.
			Enabled = False
			MsgBox(ex.Message, MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, evalumain.MSG_TITLE)
			Enabled = True
			Me.Activate()
		End Try

		' Runs after success, abort or error alike, so the indicator always goes back to its idle
		' state.
		_isCalculating = False
		updatePictureCalculating()

	End Sub

	''' <summary>
	''' Opens the help file for the current language from the application's startup folder. Other
	''' language codes open nothing.
	''' </summary>
	Private Sub ButtonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonHelp.Click

		Try
			Select Case evalumain.getLanguage()
				Case "ES"
					Help.ShowHelp(Me, Application.StartupPath & "\" & ZenvodorLang.HELP_FILE_SP)
				Case "EN"
					Help.ShowHelp(Me, Application.StartupPath & "\" & ZenvodorLang.HELP_FILE_EN)
			End Select
		Catch ex As Exception
			MsgBox(ex.Message, MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, evalumain.MSG_TITLE)
		End Try

	End Sub

	''' <summary>
	''' Ctrl+E and Ctrl+F check the selector radios, and their handlers then set
	''' _bWorkOnExpressions.
	''' </summary>
	Private Sub DisplayEvaluDump_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

		If (e.Control AndAlso e.KeyCode = Keys.E) Then
			RBSelectExpression.Checked = True
		End If

		If (e.Control AndAlso e.KeyCode = Keys.F) Then
			RBSelectUserFunction.Checked = True
		End If

	End Sub

	''' <summary>
	''' Shows the About dialog modally, owned by this form.
	''' </summary>
	Private Sub ButtonAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAbout.Click
		Dim mForm As New FormAbout()
		mForm.ShowDialog(Me)
	End Sub
End Class
