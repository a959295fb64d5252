''' <summary>
''' The About dialog shows its captions in Spanish or English according to evalumain.getLanguage(),
''' draws a green separator line and closes on OK. Each link handler builds a target (a mailto
''' address with a subject in the chosen language, or the web page constant), puts it in a new
''' Process and passes that to startUrl. On Unix, startUrl turns the Process into an xdg-open call
''' with the quoted target, then starts it and disposes it.
''' </summary>
Public Class FormAbout

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' LinkLabel2_LinkClicked has no Handles clause, so the web link does nothing without this
        ' line.
        AddHandler LinkLabel2.LinkClicked, AddressOf LinkLabel2_LinkClicked
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Me.Close()
    End Sub

    Private Sub FormAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim lang As String
        lang = evalumain.getLanguage()

        ' For any other language code, the captions set in the designer stay as they are.
        If lang = "ES" Then 'Español
            Me.Text = "Acerca de"
            Me.ButtonOK.Text = "Cerrar"
            Me.LabelFinancedBy.Text = "Software financiado por"
            Me.LabelContact.Text = "Contacto y Soporte"
        ElseIf lang = "EN" Then 'Inglés
            Me.Text = "About"
            Me.ButtonOK.Text = "Close"
            Me.LabelFinancedBy.Text = "Software financed by"
            Me.LabelContact.Text = "Contact and Support"
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

        Dim p As Process

        'Subject del email según el idioma
        Dim asubj As String

        Dim lang As String
        lang = evalumain.getLanguage()

        If lang = "ES" Then 'Español
            asubj = "Contactar con el autor de ZenvodorFunc"
        ElseIf lang = "EN" Then 'Inglés
            asubj = "Contact ZenvodorFunc Author"
        End If

        ' When the language is neither ES nor EN, asubj is Nothing, which joins as empty text, so
        ' the subject is blank.
        Dim aeml As String = "mailto:nexfunc@soporte.example" & "?subject=" & asubj

        p = New Process
        p.StartInfo.FileName = aeml
        startUrl(p)

    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

        Dim p As Process

        p = New Process
        p.StartInfo.FileName = evalumain.MIVOMEX3D_WEB_PAGE
        startUrl(p)

    End Sub

    Private Sub startUrl(ByVal p As Process)
        ' Mono's shell execute does not open URLs; xdg-open hands them to the desktop.
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            ' Quoting keeps a target that contains spaces, such as the English subject, as a
            ' single argument to xdg-open.
            p.StartInfo.Arguments = """" & p.StartInfo.FileName & """"
            p.StartInfo.FileName = "xdg-open"
        End If
        p.Start()
        p.Dispose()
    End Sub

    Private Sub FormAbout_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        Dim g As Graphics = e.Graphics
        ' The handler runs on every repaint, so the line always spans the current client width
        ' minus 16 pixels at each side.
        g.DrawLine(Pens.Green, 16, 110, Me.ClientSize.Width - 16, 110)
    End Sub
End Class
