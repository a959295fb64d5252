Partial Public Class DisplayEvaluDump
	Inherits System.Windows.Forms.Form

	'Clean up any resources being used.
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

#Region " Windows Form Designer generated code "

	Private components As System.ComponentModel.IContainer

	Friend WithEvents ListBoxBuiltInFunc As System.Windows.Forms.ListBox
	Friend WithEvents ListBoxBuiltInTypes As System.Windows.Forms.ListBox
	Friend WithEvents ListBoxUserFuncs As System.Windows.Forms.ListBox
	Friend WithEvents ListBoxWorkPack As System.Windows.Forms.ListBox
	Friend WithEvents TextBoxInputExpression As System.Windows.Forms.TextBox
	Friend WithEvents GroupBoxWork As System.Windows.Forms.GroupBox
	Friend WithEvents RBSelectExpression As System.Windows.Forms.RadioButton
	Friend WithEvents ButtonDeleteWorkFunc As System.Windows.Forms.Button
	Friend WithEvents RBSelectUserFunction As System.Windows.Forms.RadioButton
	Friend WithEvents ButtonCheckEditWorkFunc As System.Windows.Forms.Button
	Friend WithEvents ButtonAddWorkFunc As System.Windows.Forms.Button
	Friend WithEvents ButtonEditWorkFunc As System.Windows.Forms.Button
	Friend WithEvents ButtonEvaluate As System.Windows.Forms.Button
	Friend WithEvents TextBoxResult As System.Windows.Forms.TextBox
	Friend WithEvents ButtonExit As System.Windows.Forms.Button
	Friend WithEvents ButtonAbout As System.Windows.Forms.Button
	Friend WithEvents ButtonHelp As System.Windows.Forms.Button
	Friend WithEvents ButtonSaveAs As System.Windows.Forms.Button
	Friend WithEvents ButtonLoad As System.Windows.Forms.Button
	Friend WithEvents ButtonSave As System.Windows.Forms.Button
	Friend WithEvents CheckBoxTrackChanges As System.Windows.Forms.CheckBox
	Friend WithEvents LabelDescFunctions As System.Windows.Forms.Label
	Friend WithEvents GroupOptions As System.Windows.Forms.GroupBox
	Friend WithEvents GroupAngles As System.Windows.Forms.GroupBox
	Friend WithEvents RBAngleRad As System.Windows.Forms.RadioButton
	Friend WithEvents RBAngleDeg As System.Windows.Forms.RadioButton
	Friend WithEvents GroupIntegration As System.Windows.Forms.GroupBox
	Friend WithEvents RBTrapezoid As System.Windows.Forms.RadioButton
	Friend WithEvents GroupDifferentiation As System.Windows.Forms.GroupBox
	Friend WithEvents RBLagrange As System.Windows.Forms.RadioButton
	Friend WithEvents RBRidders As System.Windows.Forms.RadioButton
	Friend WithEvents RBCentralDifference As System.Windows.Forms.RadioButton
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents Label8 As System.Windows.Forms.Label
	Friend WithEvents TBCentralDiffH As System.Windows.Forms.TextBox
	Friend WithEvents TBRiddersH As System.Windows.Forms.TextBox
	Friend WithEvents TBLagrangeH As System.Windows.Forms.TextBox
	Friend WithEvents TBLagrangeN As System.Windows.Forms.TextBox
	Friend WithEvents ButtonApplyDerivative As System.Windows.Forms.Button
	Friend WithEvents Label9 As System.Windows.Forms.Label
	Friend WithEvents Label10 As System.Windows.Forms.Label
	Friend WithEvents Label11 As System.Windows.Forms.Label
	Friend WithEvents TBSimpsonE As System.Windows.Forms.TextBox
	Friend WithEvents TBRombergE As System.Windows.Forms.TextBox
	Friend WithEvents TBTrapeE As System.Windows.Forms.TextBox
	Friend WithEvents Label12 As System.Windows.Forms.Label
	Friend WithEvents Label13 As System.Windows.Forms.Label
	Friend WithEvents Label14 As System.Windows.Forms.Label
	Friend WithEvents TBSimpsonM As System.Windows.Forms.TextBox
	Friend WithEvents TBRombergM As System.Windows.Forms.TextBox
	Friend WithEvents TBTrapeM As System.Windows.Forms.TextBox
	Friend WithEvents Label15 As System.Windows.Forms.Label
	Friend WithEvents TBRombergN As System.Windows.Forms.TextBox
	Friend WithEvents RBSimpson As System.Windows.Forms.RadioButton
	Friend WithEvents RBRomberg As System.Windows.Forms.RadioButton
	Friend WithEvents ButtonApplyIntegration As System.Windows.Forms.Button
	Friend WithEvents PictureCalculating As System.Windows.Forms.PictureBox
	Friend WithEvents LabelCategory As System.Windows.Forms.Label
	Friend WithEvents LabelSysFuncs As System.Windows.Forms.Label
	Friend WithEvents LabelUserFuncs As System.Windows.Forms.Label
	Friend WithEvents GroupBoxEditor As System.Windows.Forms.GroupBox
	Friend WithEvents GroupBoxDisk As System.Windows.Forms.GroupBox
	Friend WithEvents LabelExpressions As System.Windows.Forms.Label
	Friend WithEvents GroupBoxCalculate As System.Windows.Forms.GroupBox
	Friend WithEvents ButtonLanguage As System.Windows.Forms.Button

	<DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(DisplayEvaluDump))
		Me.ListBoxBuiltInFunc = New System.Windows.Forms.ListBox()
		Me.ListBoxBuiltInTypes = New System.Windows.Forms.ListBox()
		Me.ListBoxUserFuncs = New System.Windows.Forms.ListBox()
		Me.ListBoxWorkPack = New System.Windows.Forms.ListBox()
		Me.TextBoxInputExpression = New System.Windows.Forms.TextBox()
		Me.GroupBoxWork = New System.Windows.Forms.GroupBox()
		Me.GroupBoxDisk = New System.Windows.Forms.GroupBox()
		Me.CheckBoxTrackChanges = New System.Windows.Forms.CheckBox()
		Me.ButtonSaveAs = New System.Windows.Forms.Button()
		Me.ButtonLoad = New System.Windows.Forms.Button()
		Me.ButtonSave = New System.Windows.Forms.Button()
		Me.GroupBoxEditor = New System.Windows.Forms.GroupBox()
		Me.ButtonDeleteWorkFunc = New System.Windows.Forms.Button()
		Me.ButtonCheckEditWorkFunc = New System.Windows.Forms.Button()
		Me.ButtonAddWorkFunc = New System.Windows.Forms.Button()
		Me.ButtonEditWorkFunc = New System.Windows.Forms.Button()
		Me.RBSelectExpression = New System.Windows.Forms.RadioButton()
		Me.RBSelectUserFunction = New System.Windows.Forms.RadioButton()
		Me.LabelExpressions = New System.Windows.Forms.Label()
		Me.LabelCategory = New System.Windows.Forms.Label()
		Me.LabelSysFuncs = New System.Windows.Forms.Label()
		Me.LabelUserFuncs = New System.Windows.Forms.Label()
		Me.GroupBoxCalculate = New System.Windows.Forms.GroupBox()
		Me.PictureCalculating = New System.Windows.Forms.PictureBox()
		Me.ButtonEvaluate = New System.Windows.Forms.Button()
		Me.TextBoxResult = New System.Windows.Forms.TextBox()
		Me.ButtonExit = New System.Windows.Forms.Button()
		Me.ButtonAbout = New System.Windows.Forms.Button()
		Me.ButtonHelp = New System.Windows.Forms.Button()
		Me.LabelDescFunctions = New System.Windows.Forms.Label()
		Me.GroupOptions = New System.Windows.Forms.GroupBox()
		Me.GroupDifferentiation = New System.Windows.Forms.GroupBox()
		Me.ButtonApplyDerivative = New System.Windows.Forms.Button()
		Me.TBLagrangeN = New System.Windows.Forms.TextBox()
		Me.Label8 = New System.Windows.Forms.Label()
		Me.Label7 = New System.Windows.Forms.Label()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.TBLagrangeH = New System.Windows.Forms.TextBox()
		Me.TBRiddersH = New System.Windows.Forms.TextBox()
		Me.TBCentralDiffH = New System.Windows.Forms.TextBox()
		Me.RBLagrange = New System.Windows.Forms.RadioButton()
		Me.RBRidders = New System.Windows.Forms.RadioButton()
		Me.RBCentralDifference = New System.Windows.Forms.RadioButton()
		Me.GroupIntegration = New System.Windows.Forms.GroupBox()
		Me.ButtonApplyIntegration = New System.Windows.Forms.Button()
		Me.Label15 = New System.Windows.Forms.Label()
		Me.TBRombergN = New System.Windows.Forms.TextBox()
		Me.Label12 = New System.Windows.Forms.Label()
		Me.Label13 = New System.Windows.Forms.Label()
		Me.Label14 = New System.Windows.Forms.Label()
		Me.TBSimpsonM = New System.Windows.Forms.TextBox()
		Me.TBRombergM = New System.Windows.Forms.TextBox()
		Me.TBTrapeM = New System.Windows.Forms.TextBox()
		Me.Label9 = New System.Windows.Forms.Label()
		Me.Label10 = New System.Windows.Forms.Label()
		Me.Label11 = New System.Windows.Forms.Label()
		Me.TBSimpsonE = New System.Windows.Forms.TextBox()
		Me.TBRombergE = New System.Windows.Forms.TextBox()
		Me.TBTrapeE = New System.Windows.Forms.TextBox()
		Me.RBSimpson = New System.Windows.Forms.RadioButton()
		Me.RBRomberg = New System.Windows.Forms.RadioButton()
		Me.RBTrapezoid = New System.Windows.Forms.RadioButton()
		Me.GroupAngles = New System.Windows.Forms.GroupBox()
		Me.RBAngleRad = New System.Windows.Forms.RadioButton()
		Me.RBAngleDeg = New System.Windows.Forms.RadioButton()
		Me.ButtonLanguage = New System.Windows.Forms.Button()
		Me.GroupBoxWork.SuspendLayout()
		Me.GroupBoxDisk.SuspendLayout()
		Me.GroupBoxEditor.SuspendLayout()
		Me.GroupBoxCalculate.SuspendLayout()
		Me.GroupOptions.SuspendLayout()
		Me.GroupDifferentiation.SuspendLayout()
		Me.GroupIntegration.SuspendLayout()
		Me.GroupAngles.SuspendLayout()
		Me.SuspendLayout()
		'
		'ListBoxBuiltInFunc
		'
		Me.ListBoxBuiltInFunc.BackColor = System.Drawing.Color.PapayaWhip
		Me.ListBoxBuiltInFunc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.ListBoxBuiltInFunc.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ListBoxBuiltInFunc.ItemHeight = 14
		Me.ListBoxBuiltInFunc.Location = New System.Drawing.Point(136, 24)
		Me.ListBoxBuiltInFunc.Name = "ListBoxBuiltInFunc"
		Me.ListBoxBuiltInFunc.Size = New System.Drawing.Size(136, 170)
		Me.ListBoxBuiltInFunc.TabIndex = 0
		'
		'ListBoxBuiltInTypes
		'
		Me.ListBoxBuiltInTypes.BackColor = System.Drawing.Color.PapayaWhip
		Me.ListBoxBuiltInTypes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.ListBoxBuiltInTypes.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ListBoxBuiltInTypes.ItemHeight = 14
		Me.ListBoxBuiltInTypes.Location = New System.Drawing.Point(8, 24)
		Me.ListBoxBuiltInTypes.Name = "ListBoxBuiltInTypes"
		Me.ListBoxBuiltInTypes.Size = New System.Drawing.Size(120, 170)
		Me.ListBoxBuiltInTypes.TabIndex = 1
		'
		'ListBoxUserFuncs
		'
		Me.ListBoxUserFuncs.BackColor = System.Drawing.SystemColors.Info
		Me.ListBoxUserFuncs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.ListBoxUserFuncs.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ListBoxUserFuncs.ForeColor = System.Drawing.Color.Black
		Me.ListBoxUserFuncs.HorizontalScrollbar = True
		Me.ListBoxUserFuncs.ItemHeight = 14
		Me.ListBoxUserFuncs.Location = New System.Drawing.Point(280, 24)
		Me.ListBoxUserFuncs.Name = "ListBoxUserFuncs"
		Me.ListBoxUserFuncs.Size = New System.Drawing.Size(288, 170)
		Me.ListBoxUserFuncs.TabIndex = 2
		'
		'ListBoxWorkPack
		'
		Me.ListBoxWorkPack.BackColor = System.Drawing.SystemColors.Info
		Me.ListBoxWorkPack.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.ListBoxWorkPack.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ListBoxWorkPack.HorizontalScrollbar = True
		Me.ListBoxWorkPack.ItemHeight = 14
		Me.ListBoxWorkPack.Location = New System.Drawing.Point(320, 296)
		Me.ListBoxWorkPack.Name = "ListBoxWorkPack"
		Me.ListBoxWorkPack.Size = New System.Drawing.Size(488, 240)
		Me.ListBoxWorkPack.TabIndex = 3
		'
		'TextBoxInputExpression
		'
		Me.TextBoxInputExpression.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TextBoxInputExpression.HideSelection = False
		Me.TextBoxInputExpression.Location = New System.Drawing.Point(8, 248)
		Me.TextBoxInputExpression.Name = "TextBoxInputExpression"
		Me.TextBoxInputExpression.Size = New System.Drawing.Size(560, 22)
		Me.TextBoxInputExpression.TabIndex = 0
		Me.TextBoxInputExpression.Text = ""
		'
		'GroupBoxWork
		'
		Me.GroupBoxWork.Controls.Add(Me.GroupBoxDisk)
		Me.GroupBoxWork.Controls.Add(Me.GroupBoxEditor)
		Me.GroupBoxWork.Controls.Add(Me.RBSelectExpression)
		Me.GroupBoxWork.Controls.Add(Me.RBSelectUserFunction)
		Me.GroupBoxWork.Font = New System.Drawing.Font("Verdana", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBoxWork.Location = New System.Drawing.Point(578, 16)
		Me.GroupBoxWork.Name = "GroupBoxWork"
		Me.GroupBoxWork.Size = New System.Drawing.Size(232, 256)
		Me.GroupBoxWork.TabIndex = 14
		Me.GroupBoxWork.TabStop = False
		Me.GroupBoxWork.Text = "Operations"
		'
		'GroupBoxDisk
		'
		Me.GroupBoxDisk.Controls.Add(Me.CheckBoxTrackChanges)
		Me.GroupBoxDisk.Controls.Add(Me.ButtonSaveAs)
		Me.GroupBoxDisk.Controls.Add(Me.ButtonLoad)
		Me.GroupBoxDisk.Controls.Add(Me.ButtonSave)
		Me.GroupBoxDisk.Font = New System.Drawing.Font("Verdana", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBoxDisk.Location = New System.Drawing.Point(120, 72)
		Me.GroupBoxDisk.Name = "GroupBoxDisk"
		Me.GroupBoxDisk.Size = New System.Drawing.Size(104, 168)
		Me.GroupBoxDisk.TabIndex = 21
		Me.GroupBoxDisk.TabStop = False
		Me.GroupBoxDisk.Text = "Disk"
		'
		'CheckBoxTrackChanges
		'
		Me.CheckBoxTrackChanges.Checked = True
		Me.CheckBoxTrackChanges.CheckState = System.Windows.Forms.CheckState.Checked
		Me.CheckBoxTrackChanges.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CheckBoxTrackChanges.Location = New System.Drawing.Point(16, 122)
		Me.CheckBoxTrackChanges.Name = "CheckBoxTrackChanges"
		Me.CheckBoxTrackChanges.Size = New System.Drawing.Size(80, 32)
		Me.CheckBoxTrackChanges.TabIndex = 9
		Me.CheckBoxTrackChanges.Text = "Track changes"
		'
		'ButtonSaveAs
		'
		Me.ButtonSaveAs.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.ButtonSaveAs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ButtonSaveAs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ButtonSaveAs.Location = New System.Drawing.Point(12, 92)
		Me.ButtonSaveAs.Name = "ButtonSaveAs"
		Me.ButtonSaveAs.Size = New System.Drawing.Size(78, 24)
		Me.ButtonSaveAs.TabIndex = 8
		Me.ButtonSaveAs.Text = "Save As"
		'
		'ButtonLoad
		'
		Me.ButtonLoad.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.ButtonLoad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ButtonLoad.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ButtonLoad.Location = New System.Drawing.Point(12, 24)
		Me.ButtonLoad.Name = "ButtonLoad"
		Me.ButtonLoad.Size = New System.Drawing.Size(78, 24)
		Me.ButtonLoad.TabIndex = 6
		Me.ButtonLoad.Text = "Load"
		'
		'ButtonSave
		'
		Me.ButtonSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.ButtonSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ButtonSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ButtonSave.Location = New System.Drawing.Point(12, 58)
		Me.ButtonSave.Name = "ButtonSave"
		Me.ButtonSave.Size = New System.Drawing.Size(78, 24)
		Me.ButtonSave.TabIndex = 7
		Me.ButtonSave.Text = "Save"
		'
		'GroupBoxEditor
		'
		Me.GroupBoxEditor.Controls.Add(Me.ButtonDeleteWorkFunc)
		Me.GroupBoxEditor.Controls.Add(Me.ButtonCheckEditWorkFunc)
		Me.GroupBoxEditor.Controls.Add(Me.ButtonAddWorkFunc)
		Me.GroupBoxEditor.Controls.Add(Me.ButtonEditWorkFunc)
		Me.GroupBoxEditor.Font = New System.Drawing.Font("Verdana", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBoxEditor.Location = New System.Drawing.Point(8, 72)
		Me.GroupBoxEditor.Name = "GroupBoxEditor"
		Me.GroupBoxEditor.Size = New System.Drawing.Size(104, 168)
		Me.GroupBoxEditor.TabIndex = 20
		Me.GroupBoxEditor.TabStop = False
		Me.GroupBoxEditor.Text = "Editor"
		'
		'ButtonDeleteWorkFunc
		'
		Me.ButtonDeleteWorkFunc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.ButtonDeleteWorkFunc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ButtonDeleteWorkFunc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ButtonDeleteWorkFunc.Location = New System.Drawing.Point(13, 126)
		Me.ButtonDeleteWorkFunc.Name = "ButtonDeleteWorkFunc"
		Me.ButtonDeleteWorkFunc.Size = New System.Drawing.Size(78, 24)
		Me.ButtonDeleteWorkFunc.TabIndex = 5
		Me.ButtonDeleteWorkFunc.Text = "Delete"
		'
		'ButtonCheckEditWorkFunc
		'
		Me.ButtonCheckEditWorkFunc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.ButtonCheckEditWorkFunc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ButtonCheckEditWorkFunc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ButtonCheckEditWorkFunc.Location = New System.Drawing.Point(13, 92)
		Me.ButtonCheckEditWorkFunc.Name = "ButtonCheckEditWorkFunc"
		Me.ButtonCheckEditWorkFunc.Size = New System.Drawing.Size(78, 24)
		Me.ButtonCheckEditWorkFunc.TabIndex = 4
		Me.ButtonCheckEditWorkFunc.Text = "Check Edit"
		'
		'ButtonAddWorkFunc
		'
		Me.ButtonAddWorkFunc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.ButtonAddWorkFunc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ButtonAddWorkFunc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ButtonAddWorkFunc.Location = New System.Drawing.Point(13, 24)
		Me.ButtonAddWorkFunc.Name = "ButtonAddWorkFunc"
		Me.ButtonAddWorkFunc.Size = New System.Drawing.Size(78, 24)
		Me.ButtonAddWorkFunc.TabIndex = 2
		Me.ButtonAddWorkFunc.Text = "Add New"
		'
		'ButtonEditWorkFunc
		'
		Me.ButtonEditWorkFunc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.ButtonEditWorkFunc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ButtonEditWorkFunc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ButtonEditWorkFunc.Location = New System.Drawing.Point(13, 58)
		Me.ButtonEditWorkFunc.Name = "ButtonEditWorkFunc"
		Me.ButtonEditWorkFunc.Size = New System.Drawing.Size(78, 24)
		Me.ButtonEditWorkFunc.TabIndex = 3
		Me.ButtonEditWorkFunc.Text = "Edit"
		'
		'RBSelectExpression
		'
		Me.RBSelectExpression.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.RBSelectExpression.Location = New System.Drawing.Point(129, 32)
		Me.RBSelectExpression.Name = "RBSelectExpression"
		Me.RBSelectExpression.Size = New System.Drawing.Size(95, 24)
		Me.RBSelectExpression.TabIndex = 1
		Me.RBSelectExpression.Text = "Expression"
		'
		'RBSelectUserFunction
		'
		Me.RBSelectUserFunction.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.RBSelectUserFunction.Location = New System.Drawing.Point(25, 32)
		Me.RBSelectUserFunction.Name = "RBSelectUserFunction"
		Me.RBSelectUserFunction.Size = New System.Drawing.Size(94, 24)
		Me.RBSelectUserFunction.TabIndex = 0
		Me.RBSelectUserFunction.Text = "User Function"
		'
		'LabelExpressions
		'
		Me.LabelExpressions.Font = New System.Drawing.Font("Verdana", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelExpressions.Location = New System.Drawing.Point(320, 280)
		Me.LabelExpressions.Name = "LabelExpressions"
		Me.LabelExpressions.Size = New System.Drawing.Size(88, 16)
		Me.LabelExpressions.TabIndex = 15
		Me.LabelExpressions.Text = "Expressions"
		'
		'LabelCategory
		'
		Me.LabelCategory.Font = New System.Drawing.Font("Verdana", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelCategory.Location = New System.Drawing.Point(8, 8)
		Me.LabelCategory.Name = "LabelCategory"
		Me.LabelCategory.Size = New System.Drawing.Size(88, 16)
		Me.LabelCategory.TabIndex = 16
		Me.LabelCategory.Text = "Category"
		'
		'LabelSysFuncs
		'
		Me.LabelSysFuncs.Font = New System.Drawing.Font("Verdana", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelSysFuncs.Location = New System.Drawing.Point(136, 8)
		Me.LabelSysFuncs.Name = "LabelSysFuncs"
		Me.LabelSysFuncs.Size = New System.Drawing.Size(128, 16)
		Me.LabelSysFuncs.TabIndex = 17
		Me.LabelSysFuncs.Text = "System functions"
		'
		'LabelUserFuncs
		'
		Me.LabelUserFuncs.Font = New System.Drawing.Font("Verdana", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelUserFuncs.Location = New System.Drawing.Point(280, 8)
		Me.LabelUserFuncs.Name = "LabelUserFuncs"
		Me.LabelUserFuncs.Size = New System.Drawing.Size(160, 16)
		Me.LabelUserFuncs.TabIndex = 18
		Me.LabelUserFuncs.Text = "User functions"
		'
		'GroupBoxCalculate
		'
		Me.GroupBoxCalculate.Controls.Add(Me.PictureCalculating)
		Me.GroupBoxCalculate.Controls.Add(Me.ButtonEvaluate)
		Me.GroupBoxCalculate.Controls.Add(Me.TextBoxResult)
		Me.GroupBoxCalculate.Font = New System.Drawing.Font("Verdana", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBoxCalculate.Location = New System.Drawing.Point(320, 544)
		Me.GroupBoxCalculate.Name = "GroupBoxCalculate"
		Me.GroupBoxCalculate.Size = New System.Drawing.Size(344, 64)
		Me.GroupBoxCalculate.TabIndex = 25
		Me.GroupBoxCalculate.TabStop = False
		Me.GroupBoxCalculate.Text = "Evaluation"
		'
		'PictureCalculating
		'
		Me.PictureCalculating.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.PictureCalculating.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.PictureCalculating.Location = New System.Drawing.Point(16, 27)
		Me.PictureCalculating.Name = "PictureCalculating"
		Me.PictureCalculating.Size = New System.Drawing.Size(16, 24)
		Me.PictureCalculating.TabIndex = 27
		Me.PictureCalculating.TabStop = False
		'
		'ButtonEvaluate
		'
		Me.ButtonEvaluate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.ButtonEvaluate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ButtonEvaluate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ButtonEvaluate.Location = New System.Drawing.Point(40, 27)
		Me.ButtonEvaluate.Name = "ButtonEvaluate"
		Me.ButtonEvaluate.Size = New System.Drawing.Size(64, 24)
		Me.ButtonEvaluate.TabIndex = 26
		Me.ButtonEvaluate.Text = "Calculate"
		'
		'TextBoxResult
		'
		Me.TextBoxResult.BackColor = System.Drawing.Color.SeaShell
		Me.TextBoxResult.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TextBoxResult.HideSelection = False
		Me.TextBoxResult.Location = New System.Drawing.Point(112, 28)
		Me.TextBoxResult.Name = "TextBoxResult"
		Me.TextBoxResult.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.TextBoxResult.Size = New System.Drawing.Size(216, 22)
		Me.TextBoxResult.TabIndex = 25
		Me.TextBoxResult.Text = "0"
		'
		'ButtonExit
		'
		Me.ButtonExit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.ButtonExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ButtonExit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ButtonExit.Location = New System.Drawing.Point(744, 584)
		Me.ButtonExit.Name = "ButtonExit"
		Me.ButtonExit.Size = New System.Drawing.Size(64, 24)
		Me.ButtonExit.TabIndex = 31
		Me.ButtonExit.Text = "Exit"
		'
		'ButtonAbout
		'
		Me.ButtonAbout.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.ButtonAbout.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ButtonAbout.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ButtonAbout.Location = New System.Drawing.Point(672, 552)
		Me.ButtonAbout.Name = "ButtonAbout"
		Me.ButtonAbout.Size = New System.Drawing.Size(64, 24)
		Me.ButtonAbout.TabIndex = 28
		Me.ButtonAbout.Text = "About"
		'
		'ButtonHelp
		'
		Me.ButtonHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.ButtonHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ButtonHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ButtonHelp.Location = New System.Drawing.Point(672, 584)
		Me.ButtonHelp.Name = "ButtonHelp"
		Me.ButtonHelp.Size = New System.Drawing.Size(64, 24)
		Me.ButtonHelp.TabIndex = 30
		Me.ButtonHelp.Text = "Help"
		'
		'LabelDescFunctions
		'
		Me.LabelDescFunctions.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.LabelDescFunctions.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LabelDescFunctions.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelDescFunctions.ForeColor = System.Drawing.Color.Indigo
		Me.LabelDescFunctions.Location = New System.Drawing.Point(8, 204)
		Me.LabelDescFunctions.Name = "LabelDescFunctions"
		Me.LabelDescFunctions.Size = New System.Drawing.Size(560, 34)
		Me.LabelDescFunctions.TabIndex = 30
		Me.LabelDescFunctions.Text = "Function"
		Me.LabelDescFunctions.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'GroupOptions
		'
		Me.GroupOptions.Controls.Add(Me.GroupDifferentiation)
		Me.GroupOptions.Controls.Add(Me.GroupIntegration)
		Me.GroupOptions.Controls.Add(Me.GroupAngles)
		Me.GroupOptions.Font = New System.Drawing.Font("Verdana", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupOptions.Location = New System.Drawing.Point(8, 280)
		Me.GroupOptions.Name = "GroupOptions"
		Me.GroupOptions.Size = New System.Drawing.Size(304, 328)
		Me.GroupOptions.TabIndex = 33
		Me.GroupOptions.TabStop = False
		Me.GroupOptions.Text = "Options"
		'
		'GroupDifferentiation
		'
		Me.GroupDifferentiation.Controls.Add(Me.ButtonApplyDerivative)
		Me.GroupDifferentiation.Controls.Add(Me.TBLagrangeN)
		Me.GroupDifferentiation.Controls.Add(Me.Label8)
		Me.GroupDifferentiation.Controls.Add(Me.Label7)
		Me.GroupDifferentiation.Controls.Add(Me.Label6)
		Me.GroupDifferentiation.Controls.Add(Me.Label5)
		Me.GroupDifferentiation.Controls.Add(Me.TBLagrangeH)
		Me.GroupDifferentiation.Controls.Add(Me.TBRiddersH)
		Me.GroupDifferentiation.Controls.Add(Me.TBCentralDiffH)
		Me.GroupDifferentiation.Controls.Add(Me.RBLagrange)
		Me.GroupDifferentiation.Controls.Add(Me.RBRidders)
		Me.GroupDifferentiation.Controls.Add(Me.RBCentralDifference)
		Me.GroupDifferentiation.Location = New System.Drawing.Point(8, 200)
		Me.GroupDifferentiation.Name = "GroupDifferentiation"
		Me.GroupDifferentiation.Size = New System.Drawing.Size(288, 120)
		Me.GroupDifferentiation.TabIndex = 37
		Me.GroupDifferentiation.TabStop = False
		Me.GroupDifferentiation.Text = "Differentiation"
		'
		'ButtonApplyDerivative
		'
		Me.ButtonApplyDerivative.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.ButtonApplyDerivative.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ButtonApplyDerivative.Location = New System.Drawing.Point(232, 22)
		Me.ButtonApplyDerivative.Name = "ButtonApplyDerivative"
		Me.ButtonApplyDerivative.Size = New System.Drawing.Size(48, 24)
		Me.ButtonApplyDerivative.TabIndex = 7
		Me.ButtonApplyDerivative.Text = "Apply"
		'
		'TBLagrangeN
		'
		Me.TBLagrangeN.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TBLagrangeN.Location = New System.Drawing.Point(184, 88)
		Me.TBLagrangeN.Name = "TBLagrangeN"
		Me.TBLagrangeN.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.TBLagrangeN.Size = New System.Drawing.Size(40, 21)
		Me.TBLagrangeN.TabIndex = 6
		Me.TBLagrangeN.Text = "9"
		'
		'Label8
		'
		Me.Label8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label8.Location = New System.Drawing.Point(160, 88)
		Me.Label8.Name = "Label8"
		Me.Label8.Size = New System.Drawing.Size(24, 21)
		Me.Label8.TabIndex = 9
		Me.Label8.Text = "N="
		Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label7
		'
		Me.Label7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label7.Location = New System.Drawing.Point(88, 88)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(24, 21)
		Me.Label7.TabIndex = 8
		Me.Label7.Text = "d="
		Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label6
		'
		Me.Label6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label6.Location = New System.Drawing.Point(80, 56)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(32, 21)
		Me.Label6.TabIndex = 7
		Me.Label6.Text = "H0="
		Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label5
		'
		Me.Label5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.Location = New System.Drawing.Point(88, 24)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(24, 21)
		Me.Label5.TabIndex = 6
		Me.Label5.Text = "H="
		Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'TBLagrangeH
		'
		Me.TBLagrangeH.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TBLagrangeH.Location = New System.Drawing.Point(112, 88)
		Me.TBLagrangeH.Name = "TBLagrangeH"
		Me.TBLagrangeH.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.TBLagrangeH.Size = New System.Drawing.Size(48, 21)
		Me.TBLagrangeH.TabIndex = 5
		Me.TBLagrangeH.Text = "0.1"
		'
		'TBRiddersH
		'
		Me.TBRiddersH.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TBRiddersH.Location = New System.Drawing.Point(112, 56)
		Me.TBRiddersH.Name = "TBRiddersH"
		Me.TBRiddersH.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.TBRiddersH.Size = New System.Drawing.Size(48, 21)
		Me.TBRiddersH.TabIndex = 3
		Me.TBRiddersH.Text = "0.1"
		'
		'TBCentralDiffH
		'
		Me.TBCentralDiffH.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TBCentralDiffH.Location = New System.Drawing.Point(112, 24)
		Me.TBCentralDiffH.Name = "TBCentralDiffH"
		Me.TBCentralDiffH.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.TBCentralDiffH.Size = New System.Drawing.Size(48, 21)
		Me.TBCentralDiffH.TabIndex = 1
		Me.TBCentralDiffH.Text = "0.1"
		'
		'RBLagrange
		'
		Me.RBLagrange.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.RBLagrange.Location = New System.Drawing.Point(8, 90)
		Me.RBLagrange.Name = "RBLagrange"
		Me.RBLagrange.Size = New System.Drawing.Size(80, 16)
		Me.RBLagrange.TabIndex = 4
		Me.RBLagrange.Text = "Lagrange"
		'
		'RBRidders
		'
		Me.RBRidders.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.RBRidders.Location = New System.Drawing.Point(8, 58)
		Me.RBRidders.Name = "RBRidders"
		Me.RBRidders.Size = New System.Drawing.Size(80, 16)
		Me.RBRidders.TabIndex = 2
		Me.RBRidders.Text = "Ridders"
		'
		'RBCentralDifference
		'
		Me.RBCentralDifference.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.RBCentralDifference.Location = New System.Drawing.Point(8, 18)
		Me.RBCentralDifference.Name = "RBCentralDifference"
		Me.RBCentralDifference.Size = New System.Drawing.Size(88, 32)
		Me.RBCentralDifference.TabIndex = 0
		Me.RBCentralDifference.Text = "Central Difference"
		'
		'GroupIntegration
		'
		Me.GroupIntegration.Controls.Add(Me.ButtonApplyIntegration)
		Me.GroupIntegration.Controls.Add(Me.Label15)
		Me.GroupIntegration.Controls.Add(Me.TBRombergN)
		Me.GroupIntegration.Controls.Add(Me.Label12)
		Me.GroupIntegration.Controls.Add(Me.Label13)
		Me.GroupIntegration.Controls.Add(Me.Label14)
		Me.GroupIntegration.Controls.Add(Me.TBSimpsonM)
		Me.GroupIntegration.Controls.Add(Me.TBRombergM)
		Me.GroupIntegration.Controls.Add(Me.TBTrapeM)
		Me.GroupIntegration.Controls.Add(Me.Label9)
		Me.GroupIntegration.Controls.Add(Me.Label10)
		Me.GroupIntegration.Controls.Add(Me.Label11)
		Me.GroupIntegration.Controls.Add(Me.TBSimpsonE)
		Me.GroupIntegration.Controls.Add(Me.TBRombergE)
		Me.GroupIntegration.Controls.Add(Me.TBTrapeE)
		Me.GroupIntegration.Controls.Add(Me.RBSimpson)
		Me.GroupIntegration.Controls.Add(Me.RBRomberg)
		Me.GroupIntegration.Controls.Add(Me.RBTrapezoid)
		Me.GroupIntegration.Location = New System.Drawing.Point(8, 72)
		Me.GroupIntegration.Name = "GroupIntegration"
		Me.GroupIntegration.Size = New System.Drawing.Size(288, 116)
		Me.GroupIntegration.TabIndex = 36
		Me.GroupIntegration.TabStop = False
		Me.GroupIntegration.Text = "Integration"
		'
		'ButtonApplyIntegration
		'
		Me.ButtonApplyIntegration.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.ButtonApplyIntegration.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ButtonApplyIntegration.Location = New System.Drawing.Point(232, 20)
		Me.ButtonApplyIntegration.Name = "ButtonApplyIntegration"
		Me.ButtonApplyIntegration.Size = New System.Drawing.Size(48, 24)
		Me.ButtonApplyIntegration.TabIndex = 10
		Me.ButtonApplyIntegration.Text = "Apply"
		'
		'Label15
		'
		Me.Label15.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label15.Location = New System.Drawing.Point(224, 86)
		Me.Label15.Name = "Label15"
		Me.Label15.Size = New System.Drawing.Size(24, 21)
		Me.Label15.TabIndex = 22
		Me.Label15.Text = "N="
		Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'TBRombergN
		'
		Me.TBRombergN.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TBRombergN.Location = New System.Drawing.Point(248, 86)
		Me.TBRombergN.Name = "TBRombergN"
		Me.TBRombergN.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.TBRombergN.Size = New System.Drawing.Size(32, 21)
		Me.TBRombergN.TabIndex = 9
		Me.TBRombergN.Text = "0.1"
		'
		'Label12
		'
		Me.Label12.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label12.Location = New System.Drawing.Point(160, 54)
		Me.Label12.Name = "Label12"
		Me.Label12.Size = New System.Drawing.Size(24, 21)
		Me.Label12.TabIndex = 20
		Me.Label12.Text = "M="
		Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label13
		'
		Me.Label13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label13.Location = New System.Drawing.Point(160, 86)
		Me.Label13.Name = "Label13"
		Me.Label13.Size = New System.Drawing.Size(24, 21)
		Me.Label13.TabIndex = 19
		Me.Label13.Text = "M="
		Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label14
		'
		Me.Label14.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label14.Location = New System.Drawing.Point(160, 22)
		Me.Label14.Name = "Label14"
		Me.Label14.Size = New System.Drawing.Size(24, 21)
		Me.Label14.TabIndex = 18
		Me.Label14.Text = "M="
		Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'TBSimpsonM
		'
		Me.TBSimpsonM.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TBSimpsonM.Location = New System.Drawing.Point(184, 54)
		Me.TBSimpsonM.Name = "TBSimpsonM"
		Me.TBSimpsonM.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.TBSimpsonM.Size = New System.Drawing.Size(40, 21)
		Me.TBSimpsonM.TabIndex = 5
		Me.TBSimpsonM.Text = "0.1"
		'
		'TBRombergM
		'
		Me.TBRombergM.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TBRombergM.Location = New System.Drawing.Point(184, 86)
		Me.TBRombergM.Name = "TBRombergM"
		Me.TBRombergM.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.TBRombergM.Size = New System.Drawing.Size(40, 21)
		Me.TBRombergM.TabIndex = 8
		Me.TBRombergM.Text = "0.1"
		'
		'TBTrapeM
		'
		Me.TBTrapeM.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TBTrapeM.Location = New System.Drawing.Point(184, 22)
		Me.TBTrapeM.Name = "TBTrapeM"
		Me.TBTrapeM.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.TBTrapeM.Size = New System.Drawing.Size(40, 21)
		Me.TBTrapeM.TabIndex = 2
		Me.TBTrapeM.Text = "0.1"
		'
		'Label9
		'
		Me.Label9.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label9.Location = New System.Drawing.Point(88, 54)
		Me.Label9.Name = "Label9"
		Me.Label9.Size = New System.Drawing.Size(24, 21)
		Me.Label9.TabIndex = 14
		Me.Label9.Text = "E="
		Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label10
		'
		Me.Label10.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label10.Location = New System.Drawing.Point(88, 86)
		Me.Label10.Name = "Label10"
		Me.Label10.Size = New System.Drawing.Size(24, 21)
		Me.Label10.TabIndex = 13
		Me.Label10.Text = "E="
		Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label11
		'
		Me.Label11.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label11.Location = New System.Drawing.Point(88, 22)
		Me.Label11.Name = "Label11"
		Me.Label11.Size = New System.Drawing.Size(24, 21)
		Me.Label11.TabIndex = 12
		Me.Label11.Text = "E="
		Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'TBSimpsonE
		'
		Me.TBSimpsonE.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TBSimpsonE.Location = New System.Drawing.Point(112, 54)
		Me.TBSimpsonE.Name = "TBSimpsonE"
		Me.TBSimpsonE.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.TBSimpsonE.Size = New System.Drawing.Size(48, 21)
		Me.TBSimpsonE.TabIndex = 4
		Me.TBSimpsonE.Text = "0.1"
		'
		'TBRombergE
		'
		Me.TBRombergE.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TBRombergE.Location = New System.Drawing.Point(112, 86)
		Me.TBRombergE.Name = "TBRombergE"
		Me.TBRombergE.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.TBRombergE.Size = New System.Drawing.Size(48, 21)
		Me.TBRombergE.TabIndex = 7
		Me.TBRombergE.Text = "0.1"
		'
		'TBTrapeE
		'
		Me.TBTrapeE.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TBTrapeE.Location = New System.Drawing.Point(112, 22)
		Me.TBTrapeE.Name = "TBTrapeE"
		Me.TBTrapeE.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.TBTrapeE.Size = New System.Drawing.Size(48, 21)
		Me.TBTrapeE.TabIndex = 1
		Me.TBTrapeE.Text = "0.1"
		'
		'RBSimpson
		'
		Me.RBSimpson.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.RBSimpson.Location = New System.Drawing.Point(8, 56)
		Me.RBSimpson.Name = "RBSimpson"
		Me.RBSimpson.Size = New System.Drawing.Size(80, 16)
		Me.RBSimpson.TabIndex = 3
		Me.RBSimpson.Text = "Simpson"
		'
		'RBRomberg
		'
		Me.RBRomberg.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.RBRomberg.Location = New System.Drawing.Point(8, 88)
		Me.RBRomberg.Name = "RBRomberg"
		Me.RBRomberg.Size = New System.Drawing.Size(80, 16)
		Me.RBRomberg.TabIndex = 6
		Me.RBRomberg.Text = "Romberg"
		'
		'RBTrapezoid
		'
		Me.RBTrapezoid.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.RBTrapezoid.Location = New System.Drawing.Point(8, 24)
		Me.RBTrapezoid.Name = "RBTrapezoid"
		Me.RBTrapezoid.Size = New System.Drawing.Size(88, 16)
		Me.RBTrapezoid.TabIndex = 0
		Me.RBTrapezoid.Text = "Trapezoid"
		'
		'GroupAngles
		'
		Me.GroupAngles.Controls.Add(Me.RBAngleRad)
		Me.GroupAngles.Controls.Add(Me.RBAngleDeg)
		Me.GroupAngles.Location = New System.Drawing.Point(8, 24)
		Me.GroupAngles.Name = "GroupAngles"
		Me.GroupAngles.Size = New System.Drawing.Size(288, 40)
		Me.GroupAngles.TabIndex = 35
		Me.GroupAngles.TabStop = False
		Me.GroupAngles.Text = "Angles"
		'
		'RBAngleRad
		'
		Me.RBAngleRad.Checked = True
		Me.RBAngleRad.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.RBAngleRad.Location = New System.Drawing.Point(232, 16)
		Me.RBAngleRad.Name = "RBAngleRad"
		Me.RBAngleRad.Size = New System.Drawing.Size(48, 16)
		Me.RBAngleRad.TabIndex = 2
		Me.RBAngleRad.TabStop = True
		Me.RBAngleRad.Text = "Rad"
		'
		'RBAngleDeg
		'
		Me.RBAngleDeg.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.RBAngleDeg.Location = New System.Drawing.Point(176, 16)
		Me.RBAngleDeg.Name = "RBAngleDeg"
		Me.RBAngleDeg.Size = New System.Drawing.Size(48, 16)
		Me.RBAngleDeg.TabIndex = 1
		Me.RBAngleDeg.Text = "Deg"
		'
		'ButtonLanguage
		'
		Me.ButtonLanguage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.ButtonLanguage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ButtonLanguage.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ButtonLanguage.Location = New System.Drawing.Point(744, 552)
		Me.ButtonLanguage.Name = "ButtonLanguage"
		Me.ButtonLanguage.Size = New System.Drawing.Size(64, 24)
		Me.ButtonLanguage.TabIndex = 29
		Me.ButtonLanguage.Text = "Idioma"
		'
		'DisplayEvaluDump
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(818, 616)
		Me.Controls.Add(Me.ButtonLanguage)
		Me.Controls.Add(Me.GroupOptions)
		Me.Controls.Add(Me.TextBoxInputExpression)
		Me.Controls.Add(Me.LabelDescFunctions)
		Me.Controls.Add(Me.ButtonHelp)
		Me.Controls.Add(Me.ButtonAbout)
		Me.Controls.Add(Me.ButtonExit)
		Me.Controls.Add(Me.GroupBoxCalculate)
		Me.Controls.Add(Me.LabelUserFuncs)
		Me.Controls.Add(Me.LabelSysFuncs)
		Me.Controls.Add(Me.LabelCategory)
		Me.Controls.Add(Me.LabelExpressions)
		Me.Controls.Add(Me.GroupBoxWork)
		Me.Controls.Add(Me.ListBoxWorkPack)
		Me.Controls.Add(Me.ListBoxUserFuncs)
		Me.Controls.Add(Me.ListBoxBuiltInTypes)
		Me.Controls.Add(Me.ListBoxBuiltInFunc)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.Name = "DisplayEvaluDump"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "ZenvodorFunc 1.0"
		Me.GroupBoxWork.ResumeLayout(False)
		Me.GroupBoxDisk.ResumeLayout(False)
		Me.GroupBoxEditor.ResumeLayout(False)
		Me.GroupBoxCalculate.ResumeLayout(False)
		Me.GroupOptions.ResumeLayout(False)
		Me.GroupDifferentiation.ResumeLayout(False)
		Me.GroupIntegration.ResumeLayout(False)
		Me.GroupAngles.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

#End Region

End Class
