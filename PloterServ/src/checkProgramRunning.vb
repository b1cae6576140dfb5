''' <summary>
''' Comprova si ja s'està executant una altra instància del programa
''' </summary>
Module checkProgramRunning
    Public Function CheckAlreadyRunning() As Boolean
        Dim pActual As Process = Process.GetCurrentProcess()
        Dim sNom As String = oServer.NomPrograma(pActual)
        For Each p As Process In Process.GetProcesses()
            Try
                If p.Id <> pActual.Id AndAlso String.Compare(oServer.NomPrograma(p), sNom, True) = 0 Then
                    Return True
                End If
            Catch ex As Exception
            End Try
        Next
        Return False
    End Function
End Module
