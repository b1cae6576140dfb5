''' <summary>
''' Comprova si ja s'està executant una altra instància del programa
''' </summary>
Module checkProgramRunning
    Public Function CheckAlreadyRunning() As Boolean
        Dim pActual As Process = Process.GetCurrentProcess()
        Try
            For Each p As Process In Process.GetProcessesByName(pActual.ProcessName)
                If p.Id <> pActual.Id Then
                    Return True
                End If
            Next
        Catch ex As Exception
        End Try
        Return False
    End Function
End Module
