Imports System.IO.Pipes
Imports System.IO
''' <summary>
''' Client end of the progress pipe. Each timer tick takes one two-byte record once it has arrived:
''' the first byte is the command and the second its argument.
''' </summary>
Public Class FRM5000
    ' Pipes de comunicació
    Private pipeClient As NamedPipeClientStream
    Private reader As BinaryReader
    Private numberOfPhases = 0
    Private pipeName As String
    Private pendingRead As Task(Of Byte())


    ''' <summary>
    ''' Inicialitza la pantalla
    ''' </summary>
    ''' <param name="s"></param>
    ''' <remarks></remarks>
    Public Function Init(s As String) As Boolean
        ' Load connects with this name, so Init must run before the form is shown.
        pipeName = s
        Button_OK.Enabled = False
        Button_OK.Visible = False
    End Function


    ''' <summary>
    ''' Llegeix la informació del pipe
    ''' </summary>
    ''' <returns> un numero definint el que ha passat
    ''' 0 = tot ok
    ''' -1 = un error
    ''' 1..100 = percentatge
    ''' -2 = ordre desconeguda
    ''' </returns>
    ''' <remarks></remarks>
    Private Function readDataFromPipe() As Integer


        Try
            'https://msdn.microsoft.com/en-us/library/bb546085(v=vs.110).aspx

            ' The record is read off the UI thread, so the window stays live while the server pauses.
            If pendingRead Is Nothing Then pendingRead = Task.Run(Function() reader.ReadBytes(2))
            If Not pendingRead.IsCompleted Then Exit Function
            Dim brd As Byte() = pendingRead.Result
            pendingRead = Nothing
            If (brd Is Nothing OrElse brd.Length < 2) Then
                tancaPipe()
                Button_OK.Visible = True
                Button_OK.Enabled = True
                Exit Function
            End If
            ' Example: 103,5 shows "1 / 5", and a later 2,40 shows "2 / 5" with the bar at 40.
            If (brd(0) = 103) Then ' G inici indicant numero de fase a zero
                numberOfPhases = brd(1)
                LBL5000.Text = "1 / " & brd(1)
                LBL5000.Visible = True
            ElseIf (brd(0) > 0 And brd(0) <= 100) Then ' Percentatge un y el pas actual
                LBL5000.Text = (brd(0) & " / ") & numberOfPhases
                ' The bar keeps its default 0..100 range, so a larger second byte throws and the
                ' record is skipped.
                PGB5000.Value = brd(1)
            ElseIf (brd(0) = 101) Then ' message a mostrar

                ' The second byte is the message length, so a message is at most 255 ASCII bytes
                ' after the header.
                Dim dataBuffer As Byte() = reader.ReadBytes(brd(1))
                Dim Com_Str_Thread As New System.Text.ASCIIEncoding
                Dim sMessageDataReceived As String
                ' --- Posa en marxa el ascii switch
                sMessageDataReceived = Com_Str_Thread.GetString(dataBuffer, 0, brd(1))

                ListProcess.Items.Add(sMessageDataReceived)
            ElseIf (brd(0) = 0) Then
                tancaPipe()
                ' ha acabat. mostrem el butto
                Button_OK.Visible = True
                Button_OK.Enabled = True
                Return 0
            ElseIf (brd(0) < 0) Then
                tancaPipe()
                ' ha acabat. mostrem el butto
                Button_OK.Visible = True
                Button_OK.Enabled = True
                Return 0
            End If

        Catch ex As Exception

        End Try
    End Function


    Private Sub TMR5000_Tick(sender As Object, e As EventArgs) Handles TMR5000.Tick
        readDataFromPipe()
    End Sub

    Private Sub CMD5000_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_OK.Click
        tancaPipe()
        Me.Close()
    End Sub

    Private Sub FRM5000_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        TMR5000.Enabled = False
        If (reader IsNot Nothing) Then reader.Close()
        If (pipeClient IsNot Nothing) Then pipeClient.Dispose()
    End Sub
    Private Sub tancaPipe()
        ' The timer stops first so no later Tick reads from the closed reader.
        TMR5000.Enabled = False
        If (reader IsNot Nothing) Then reader.Close()

        pipeClient.Close()
        pipeClient.Dispose()

    End Sub

    Private Sub FRM5000_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        LBL5000.Visible = False
        Button_OK.Visible = False
        Dim timeout As Integer = 0
        Try
            pipeClient = New NamedPipeClientStream(".", "\" & pipeName, PipeDirection.In, PipeOptions.None)
            Try
                pipeClient.Connect(3000)
            Catch tex As TimeoutException
            End Try
            If (pipeClient.IsConnected = False) Then
                ' second chance
                ListProcess.Items.Add("RETRY CONNECTION")
                Try
                    pipeClient.Connect(8000)
                Catch tex As TimeoutException
                End Try
            End If
            If (pipeClient.IsConnected = True) Then
                ' The reader must be assigned before DoEvents, which can run a queued Tick that
                ' reads from it.
                reader = New BinaryReader(pipeClient)
                TMR5000.Enabled = True
                Application.DoEvents()
            Else
                ' OK is shown so the window can still be closed without a connection.
                ListProcess.Items.Add("CANNOT CONNECT")
                TMR5000.Enabled = False
                Button_OK.Visible = True
                Button_OK.Enabled = True

            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub CarregaIdioma()
        Try
            ' Any failure here leaves the designer texts in place.
            Dim lang As FormLang = base.getLang().getFormLang(7)
            Me.Text = lang.getNom(0)
            Me.Button_OK.Text = lang.getNom(1)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub LBL5000_Click(sender As Object, e As EventArgs) Handles LBL5000.Click

    End Sub
End Class
