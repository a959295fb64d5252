Partial Class FormAbout
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents LogoZenvodorFunc As System.Windows.Forms.PictureBox

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TitleZenvodorFunc As System.Windows.Forms.Label
    Friend WithEvents CopyRZenvodorFunc As System.Windows.Forms.Label
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelFinancedBy As System.Windows.Forms.Label
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents LabelContact As System.Windows.Forms.Label
    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormAbout))
        Me.LogoZenvodorFunc = New System.Windows.Forms.PictureBox
        Me.TitleZenvodorFunc = New System.Windows.Forms.Label
        Me.CopyRZenvodorFunc = New System.Windows.Forms.Label
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.LabelFinancedBy = New System.Windows.Forms.Label
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel
        Me.LabelContact = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'LogoZenvodorFunc
        '
        Me.LogoZenvodorFunc.Image = CType(resources.GetObject("LogoZenvodorFunc.Image"), System.Drawing.Image)
        Me.LogoZenvodorFunc.Location = New System.Drawing.Point(130, 8)
        Me.LogoZenvodorFunc.Name = "LogoZenvodorFunc"
        Me.LogoZenvodorFunc.Size = New System.Drawing.Size(32, 32)
        Me.LogoZenvodorFunc.TabIndex = 0
        Me.LogoZenvodorFunc.TabStop = False
        '
        'TitleZenvodorFunc
        '
        Me.TitleZenvodorFunc.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleZenvodorFunc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TitleZenvodorFunc.Location = New System.Drawing.Point(82, 48)
        Me.TitleZenvodorFunc.Name = "TitleZenvodorFunc"
        Me.TitleZenvodorFunc.Size = New System.Drawing.Size(128, 24)
        Me.TitleZenvodorFunc.TabIndex = 1
        Me.TitleZenvodorFunc.Text = "ZenvodorFunc 1.0"
        Me.TitleZenvodorFunc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CopyRZenvodorFunc
        '
        Me.CopyRZenvodorFunc.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CopyRZenvodorFunc.Location = New System.Drawing.Point(34, 72)
        Me.CopyRZenvodorFunc.Name = "CopyRZenvodorFunc"
        Me.CopyRZenvodorFunc.Size = New System.Drawing.Size(224, 16)
        Me.CopyRZenvodorFunc.TabIndex = 2
        Me.CopyRZenvodorFunc.Text = "Copyright © 2006 Marta Ibáñez"
        Me.CopyRZenvodorFunc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonOK
        '
        Me.ButtonOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ButtonOK.Location = New System.Drawing.Point(208, 296)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(72, 24)
        Me.ButtonOK.TabIndex = 3
        Me.ButtonOK.Text = "Cerrar"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.Location = New System.Drawing.Point(40, 144)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(187, 16)
        Me.LinkLabel1.TabIndex = 4
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "nexfunc@soporte.example"
        Me.LinkLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(40, 200)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(206, 72)
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'LabelFinancedBy
        '
        Me.LabelFinancedBy.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelFinancedBy.ForeColor = System.Drawing.Color.Purple
        Me.LabelFinancedBy.Location = New System.Drawing.Point(40, 184)
        Me.LabelFinancedBy.Name = "LabelFinancedBy"
        Me.LabelFinancedBy.Size = New System.Drawing.Size(190, 16)
        Me.LabelFinancedBy.TabIndex = 6
        Me.LabelFinancedBy.Text = "Software financiado por"
        Me.LabelFinancedBy.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LinkLabel2
        '
        Me.LinkLabel2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel2.Location = New System.Drawing.Point(40, 264)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(144, 16)
        Me.LinkLabel2.TabIndex = 7
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "www.soporte.example"
        '
        'LabelContact
        '
        Me.LabelContact.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelContact.ForeColor = System.Drawing.Color.Purple
        Me.LabelContact.Location = New System.Drawing.Point(40, 128)
        Me.LabelContact.Name = "LabelContact"
        Me.LabelContact.Size = New System.Drawing.Size(216, 16)
        Me.LabelContact.TabIndex = 8
        Me.LabelContact.Text = "Contacto y soporte"
        Me.LabelContact.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FormAbout
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(292, 328)
        Me.Controls.Add(Me.LabelContact)
        Me.Controls.Add(Me.LinkLabel2)
        Me.Controls.Add(Me.LabelFinancedBy)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.CopyRZenvodorFunc)
        Me.Controls.Add(Me.TitleZenvodorFunc)
        Me.Controls.Add(Me.LogoZenvodorFunc)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormAbout"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Acerca de"
        Me.ResumeLayout(False)

    End Sub

End Class
