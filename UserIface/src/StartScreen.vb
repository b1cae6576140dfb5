' On load, the form initializes program paths, fills the title and version labels, tries to show a
' distributor logo, then swaps in translated version text.
Imports System.Drawing
Public NotInheritable Class StartScreen
    Inherits System.Windows.Forms.Form

    Private Sub StartScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim result As Integer = 0


        result = Init_paths()
        If result <> 0 Then
            ' Loading continues after this message.
            MsgBox("Error initializing program paths", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, mMsgs.getText(52, False))
        End If


        ApplicationTitle.Text = cte.APP_DIR
        ' This "V. " text stays only if CarregaIdioma fails.
        Version.Text = "V. " & cte.VERSION
        CompanyName.Visible = False

        'intento cargar el logo del importador
        Try
            ' Any load error leaves the image as it was.
            ImageDist.Image = getICO("\distrib\dist.png ")
        Catch ex As Exception

        End Try

        CarregaIdioma()

    End Sub

    Public Sub CarregaIdioma()
        Try
            Dim frmLang As FormLang = getLang.getFormLang(12)

            Version.Text = frmLang.getNom(2) & " " & cte.VERSION

        Catch ex As Exception
        End Try
    End Sub

End Class
