' Shows a list of server errors in a three-column grid and holds two e-mail helpers. The Load
' handler builds the columns, then Load_errors adds one row per error. Each mail helper shows a
' message box with the outcome and returns 0 on success or 1 on failure.
Imports System
Imports System.Net.Mail
Public Class frmErrorLog
    Private Sub frmErrorLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Three columns match the three values that Load_errors puts in each row. The Fill mode
        ' lets the description column take the remaining width.
        Me.DGV_errors.ColumnCount = 3
        Me.DGV_errors.Columns(0).HeaderText = "Code"
        Me.DGV_errors.Columns(0).Name = "C1"
        Me.DGV_errors.Columns(0).Width = 50
        Me.DGV_errors.Columns(1).HeaderText = "Description"
        Me.DGV_errors.Columns(1).Name = "C2"
        Me.DGV_errors.Columns(1).Width = 300
        Me.DGV_errors.Columns(2).HeaderText = "Date"
        Me.DGV_errors.Columns(2).Name = "C3"
        Me.DGV_errors.Columns(2).Width = 100
        Me.DGV_errors.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        CarregaIdioma()
    End Sub
    Public Sub Load_errors(ByVal l As List(Of pltServerError))
        Dim s_msg As String = ""
        ' The same array is refilled on each pass of the loop before it is added.
        Dim row(3) As String
        For Each sError As pltServerError In l
            ' For example, module "Srv", function "Open" and user code "7" give "Srv.Open.7" in
            ' the Code column.
            s_msg = sError.getModule & "." & sError.getFunction & "." & sError.getUserCode
            row(0) = s_msg
            row(1) = "Description"
            row(2) = sError.getData

            Me.DGV_errors.Rows.Add(row)
        Next

    End Sub
    Private Sub CarregaIdioma()
        Try
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button_SendMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_SendMail.Click

    End Sub
    ''' <summary>
    ''' Sends a plain-text message through the given SMTP host.
    ''' </summary>
    Private Function sendmail(ByVal sendfrom As MailAddress, ByVal sendto As String, ByVal subject As String, ByVal text As String, ByVal smtpAdress As String, ByVal smtpPassword As String) As Integer

        ' New Mail Message
        Dim myMail As New MailMessage()

        myMail.IsBodyHtml = False

        myMail.From = sendfrom

        myMail.To.Add(sendto)

        myMail.Subject = subject
        myMail.Body = text
        myMail.Priority = MailPriority.Normal

        Dim SMTP As New SmtpClient
        SMTP.Host = smtpAdress
        ' The sender's address string doubles as the user name for the SMTP login.
        SMTP.Credentials = New System.Net.NetworkCredential(sendfrom.ToString, smtpPassword)
        Try
            SMTP.Send(myMail)
            MsgBox("Message sent OK.", MsgBoxStyle.OkOnly, "Email report")
            Return 0
        Catch ex As Exception
            MsgBox("Error sending email.", MsgBoxStyle.OkOnly, "Email report")

            Return 1
        Finally
            ' These disposals are in Finally, so they run whether Send succeeded or threw.
            SMTP.Dispose()
            myMail.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Drives Outlook through late-bound COM, so errors surface only at run time. Any exception,
    ''' including Outlook being unavailable, returns 1.
    ''' </summary>
    Private Function sendmailOutlook(ByVal sendto As String, ByVal subject As String, ByVal text As String) As Integer
        Try

            Dim Otlk = CreateObject("Outlook.Application")
            Dim MailObj = Otlk.CreateItem(0)
            Dim Mail = MailObj
            Dim Recipient = Mail.Recipients.Add(sendto)
            Recipient.type = 1

            Mail.Subject = subject
            Mail.Body = text
            Mail.Importance = 2
            ' Display opens the compose window before send is called.
            Mail.Display()
            Mail.send()
            Mail = Nothing
            MailObj = Nothing
            Otlk = Nothing

            MsgBox("Message sent OK.", MsgBoxStyle.OkOnly, "Email report")

            Return 0
        Catch ex As Exception
            MsgBox("Error sending email.", MsgBoxStyle.OkOnly, "Email report")

            Return 1
        End Try
    End Function

End Class
