Imports System.Security.Principal
Imports IWshRuntimeLibrary

Public NotInheritable Class StartScreen

    Private Sub StartScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ret As Integer = 0

        ' A nonzero code from Init_paths is also the message number shown, and loading continues
        ' anyway.
        ret = Init_paths()
        If ret <> 0 Then
            MsgBox(mMsgs.getText(ret, True), MsgBoxStyle.Information, mMsgs.getText(99, False))
        End If
      
        ApplicationTitle.Text = APP_DIR
        Version.Text = "V. " + PloterServ.VERSION
        Copyright.Text = My.Application.Info.Copyright
        CompanyName.Visible = False

        Try
            ' Image load failures are ignored so a missing picture does not stop the splash.
            ImageDist.Image = getICO("\distrib\dist.png ")
        Catch ex As Exception
        End Try

        CarregaIdioma()
    End Sub


    Private Sub CarregaIdioma()
        Try
            ' Overwrites the plain version text set in Load; any lookup failure leaves that text
            ' in place.
            Me.Version.Text = getLang().getFormLang(12).getNom(2) + " " + PloterServ.VERSION

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Per si volem crear un link amb opcions d'administrador
    ''' </summary>
    Private Function CreateAdminShortcut() As Integer
        Try
            Dim Wsh As New WshShell
            Dim shellLink As IWshShortcut
            Dim shortCutPath As String
            Dim tTarget As String

            shortCutPath = System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
            tTarget = System.Environment.SystemDirectory + "\runas.exe"

            shellLink = CType(Wsh.CreateShortcut(shortCutPath + "\PloterServ ADMIN.lnk"), IWshShortcut)
            shellLink.TargetPath = tTarget
            ' /savecred lets runas reuse stored Administrator credentials after the first prompt.
            shellLink.Arguments = "/user:Administrator /savecred """ + sAppPath + "\PloterServ.exe"""
            shellLink.IconLocation = sAppPath + "\logo.ico"
            shellLink.Save()

        Catch ex As Exception
            Return -1
        End Try

        Return 0
    End Function
End Class
