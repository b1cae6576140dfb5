
''' <summary>
''' Servidor del pipe de progrés "pltserver_progress": llegeix els registres de 2 bytes que
''' escriu pltserver i actualitza el formulari formPhases.
''' (103,n) fases; (p,percent) fase p; (101,len)+len ASCII missatge; (0,codi) final.
''' </summary>
Public Class threadControl
    Public Const PIPE_NAME As String = "pltserver_progress"
    Private Const TIMEOUT_CONN As Integer = 30000

    Private f As formPhases
    Private numPhases As Integer = 0

    Public Sub New(ByVal frm As formPhases)
        f = frm
    End Sub

    ''' <summary>
    ''' Espera el client del pipe i en llegeix els registres fins al final
    ''' </summary>
    ''' <returns>codi final de pltserver, 62 si el pipe falla</returns>
    Public Function Run() As Integer
        Dim retCode As Integer = 62
        Dim pipeServer As NamedPipeServerStream = Nothing
        Try
            pipeServer = New NamedPipeServerStream(PIPE_NAME, PipeDirection.In, 1, PipeTransmissionMode.Byte, PipeOptions.Asynchronous)
            Dim ar As IAsyncResult = pipeServer.BeginWaitForConnection(Nothing, Nothing)
            If Not ar.AsyncWaitHandle.WaitOne(TIMEOUT_CONN) Then
                mostra(f.myAddListItem, "No connection with server")
                Return retCode
            End If
            pipeServer.EndWaitForConnection(ar)

            Dim reader As New System.IO.BinaryReader(pipeServer)
            Do
                Dim brd As Byte() = reader.ReadBytes(2)
                If brd.Length < 2 Then Exit Do
                If brd(0) = 103 Then
                    numPhases = brd(1)
                    mostra(f.myUpdateLabel, "1 / " & numPhases)
                ElseIf brd(0) > 0 And brd(0) <= 100 Then
                    mostra(f.myUpdateLabel, brd(0) & " / " & numPhases)
                    If brd(1) <= 100 Then mostra(f.myUpdateProgressBar, CInt(brd(1)))
                ElseIf brd(0) = 101 Then
                    Dim dataBuffer As Byte() = reader.ReadBytes(brd(1))
                    mostra(f.myAddListItem, System.Text.Encoding.ASCII.GetString(dataBuffer))
                ElseIf brd(0) = 0 Then
                    retCode = brd(1)
                    f.Invoke(f.myShowEndListItem)
                    Exit Do
                End If
            Loop
        Catch ex As Exception
        Finally
            If pipeServer IsNot Nothing Then pipeServer.Dispose()
        End Try
        Return retCode
    End Function

    Private Sub mostra(ByVal d As [Delegate], ByVal v As Object)
        Try
            f.Invoke(d, v)
        Catch ex As Exception
        End Try
    End Sub
End Class
