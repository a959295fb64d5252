Partial Class FormSelLang
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents RBEnglish As System.Windows.Forms.RadioButton
    Friend WithEvents RBSpanish As System.Windows.Forms.RadioButton
    Friend WithEvents PictureOK As System.Windows.Forms.PictureBox
    Friend WithEvents PictureCancel As System.Windows.Forms.PictureBox

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms. 
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormSelLang))
        Me.RBEnglish = New System.Windows.Forms.RadioButton
        Me.RBSpanish = New System.Windows.Forms.RadioButton
        Me.PictureOK = New System.Windows.Forms.PictureBox
        Me.PictureCancel = New System.Windows.Forms.PictureBox
        Me.SuspendLayout()
        '
        'RBEnglish
        '
        Me.RBEnglish.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBEnglish.Location = New System.Drawing.Point(40, 24)
        Me.RBEnglish.Name = "RBEnglish"
        Me.RBEnglish.Size = New System.Drawing.Size(96, 32)
        Me.RBEnglish.TabIndex = 0
        Me.RBEnglish.Text = "ENGLISH"
        '
        'RBSpanish
        '
        Me.RBSpanish.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBSpanish.Location = New System.Drawing.Point(152, 24)
        Me.RBSpanish.Name = "RBSpanish"
        Me.RBSpanish.Size = New System.Drawing.Size(95, 32)
        Me.RBSpanish.TabIndex = 1
        Me.RBSpanish.Text = "ESPAÑOL"
        '
        'PictureOK
        '
        Me.PictureOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureOK.Image = CType(resources.GetObject("PictureOK.Image"), System.Drawing.Image)
        Me.PictureOK.Location = New System.Drawing.Point(97, 72)
        Me.PictureOK.Name = "PictureOK"
        Me.PictureOK.Size = New System.Drawing.Size(32, 32)
        Me.PictureOK.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureOK.TabIndex = 2
        Me.PictureOK.TabStop = False
        '
        'PictureCancel
        '
        Me.PictureCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureCancel.Image = CType(resources.GetObject("PictureCancel.Image"), System.Drawing.Image)
        Me.PictureCancel.Location = New System.Drawing.Point(145, 72)
        Me.PictureCancel.Name = "PictureCancel"
        Me.PictureCancel.Size = New System.Drawing.Size(32, 32)
        Me.PictureCancel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureCancel.TabIndex = 3
        Me.PictureCancel.TabStop = False
        '
        'FormSelLang
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(224, Byte), CType(224, Byte))
        Me.ClientSize = New System.Drawing.Size(274, 112)
        Me.Controls.Add(Me.PictureCancel)
        Me.Controls.Add(Me.PictureOK)
        Me.Controls.Add(Me.RBSpanish)
        Me.Controls.Add(Me.RBEnglish)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FormSelLang"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ZenvodorFunc 1.0. Interface"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
