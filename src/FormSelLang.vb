' Shows a language picker with the radio button for the current language code checked and the
' caption in that language. OK stores the checked choice and closes, and Cancel closes without
' changing anything.
Option Explicit On 

Public Class FormSelLang

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    Private Sub FormSelLang_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lang_code As String

        lang_code = getLanguage()

        ' A code other than "ES" or "EN" leaves both buttons unchecked and keeps the designer
        ' caption.
        If lang_code = "ES" Then
            RBSpanish.Checked = True
            Text = "Idioma"
        ElseIf lang_code = "EN" Then
            RBEnglish.Checked = True
            Text = "Language"
        End If

    End Sub

    Private Sub PictureOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureOK.Click

        ' With neither button checked, the stored language stays as it was.
        If RBSpanish.Checked() Then setLanguage("ES")
        If RBEnglish.Checked() Then setLanguage("EN")

        Me.Close()

    End Sub


    Private Sub PictureCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureCancel.Click
        Me.Close()
    End Sub
End Class
