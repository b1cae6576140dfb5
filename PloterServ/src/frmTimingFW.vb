Imports System.IO.Pipes
Imports System.IO

''' <summary>
''' Server end of the same two-byte protocol. It creates the pipe, waits for a client and reads all
''' records on the background worker.
''' </summary>
Public Class frmTimingFW
    Private pipeClient As System.IO.Pipes.NamedPipeServerStream
    Private sr As BinaryReader
    Private num_fases = 0
    Private sPipeName As String
    ''' <summary>
    ''' Funció per inicialitzar les dades
    ''' </summary>
    ''' <remarks></remarks>
    Public Function Init(s As String) As Boolean
        ' The form is shown before the worker starts, so the list and bar are visible while
        ' waiting for a client.
        Me.Show()

        sPipeName = s
        BackgroundWorker.RunWorkerAsync("")
        LST5000.Items.Clear()
        LST5000.Items.Add("Start")
        Button_OK.Enabled = False
        Button_OK.Visible = False
        Return True
    End Function
    ''' <summary>
    ''' Creates and connect the pipe
    ''' </summary>
    ''' <returns>Integer 0 =ok, -1 wrong</returns>
    ''' <remarks></remarks>
    Private Function CreateAndInitPipe(e As System.ComponentModel.DoWorkEventArgs) As Integer
        Try
            ' If creating the pipe or waiting for the connection throws, the function returns -1.
            pipeClient = New System.IO.Pipes.NamedPipeServerStream(sPipeName, PipeDirection.In)

            ' DoWork adds this text to the list after the call returns.
            e.Result = "Waiting..."

            Application.DoEvents()

            ' Connect to the pipe or wait until the pipe is available.
            pipeClient.WaitForConnection()

            ' The reader exists only once a client has connected.
            sr = New BinaryReader(pipeClient)

        Catch ex As Exception
            Return -1
        End Try
        Return 0 ' All ok 
    End Function
    ''' <summary>
    ''' Funció que mentre processi el pipe llegeix la informació i la visualitza.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ReadPipeProcess()
        Dim val As Integer
        val = readDataFromPipe()
        ' The loop stops on 0, when the sender has finished, or on -1, when a read threw.
        While (val <> 0 And val <> -1)
            val = readDataFromPipe()
        End While

    End Sub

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

            Dim brd As Byte() = sr.ReadBytes(2)
            If (brd Is Nothing OrElse brd.Length < 2) Then
                ClosePipe()
                Exit Function
            End If
            ' Records are handled as in FRM5000: 103 sets the phase count, 1..100 sets the phase
            ' and bar value, and 101 carries a message of length brd(1).
            If (brd(0) = 103) Then ' G inici indicant numero de fase a zero
                num_fases = brd(1)
                Me.Invoke(New MethodInvoker(Sub()
                                                LBL5000.Text = "1 / " & brd(1)
                                                LBL5000.Visible = True
                                            End Sub))
            ElseIf (brd(0) > 0 And brd(0) <= 100) Then ' Percentatge un y el pas actual
                Me.Invoke(New MethodInvoker(Sub()
                                                LBL5000.Text = (brd(0) & " / ") & num_fases
                                                PGB5000.Value = brd(1)
                                            End Sub))
            ElseIf (brd(0) = 101) Then ' message a mostrar

                Dim dataBuffer As Byte() = sr.ReadBytes(brd(1))
                Dim Com_Str_Thread As New System.Text.ASCIIEncoding
                Dim sMessageDataReceived As String
                ' --- Posa en marxa el ascii switch
                sMessageDataReceived = Com_Str_Thread.GetString(dataBuffer, 0, brd(1))

                Me.Invoke(New MethodInvoker(Sub() LST5000.Items.Add(sMessageDataReceived)))
            ElseIf (brd(0) <= 0) Then
                ClosePipe()
                ' ha acabat. mostrem el butto
                Me.Invoke(New MethodInvoker(Sub()
                                                Button_OK.Visible = True
                                                Button_OK.Enabled = True
                                            End Sub))
                Return 0
            End If
            Return brd(0)

        Catch ex As Exception
            ClosePipe()
            Return -1
        End Try
    End Function
    ''' <summary>
    ''' Close pipe.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClosePipe()

        ' The reader is closed before the server stream it wraps.
        sr.Close()

        pipeClient.Close()
        pipeClient.Dispose()
    End Sub


    Private Sub BackgroundWorker_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker.DoWork
        Dim sName As String
        Dim iRes = 0
        sName = CStr(e.Argument)


        ' The pipe is read only after creation and connection both succeeded.
        iRes = CreateAndInitPipe(e)
        If (e.Result IsNot Nothing) Then
            Me.Invoke(New MethodInvoker(Sub() LST5000.Items.Add(e.Result.ToString)))
        End If

        If (iRes = 0) Then
            ReadPipeProcess()

        End If
    End Sub

End Class
