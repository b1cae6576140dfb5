''' <summary>
''' Writes a plain-text diagnostic report to sFileName, creating or overwriting it. The report holds
''' host details and local IP addresses, each server's parameters with its allowed and denied host
''' ranges, and the FileZilla users returned by FZCom.Users. It ends with the server state and
''' return code passed in, then the name/value pairs that ImportDump reads from sDumpFile.
''' Everything runs inside one Try, so any failure (DNS lookup, server access or file I/O) makes the
''' function return False and can leave a partly written file. True means the whole report was
''' written.
''' </summary>
Friend Module serverIface_info
    Function makeInfo(sFileName As String, sDumpFile As String, iState As Integer, iReturnValue As Integer) As Boolean
        Dim i, j, index As Integer

        Try
            index = 0
            'Open file
            Using sw As System.IO.StreamWriter = System.IO.File.CreateText(sFileName)
            'write text
            sw.WriteLine("--- SERVER IFACE ---")
            sw.WriteLine("--------------------")
            sw.WriteLine(" ")
            sw.WriteLine("*** GLOBAL ***")
            sw.WriteLine(Chr(9) + "DATETIME: " + Chr(9) + Date.Now.ToString())
            sw.WriteLine(Chr(9) + "APPLICATION: " + Chr(9) + cte.APP_DIR)
            sw.WriteLine(Chr(9) + "VERSION: " + Chr(9) + cte.VERSION)
            sw.WriteLine(Chr(9) + "IP ADDRESS: ")
            For Each ip As Net.IPAddress In Net.Dns.GetHostEntry(Net.Dns.GetHostName()).AddressList
                sw.WriteLine(Chr(9) + Chr(9) + ip.ToString())
            Next

            sw.WriteLine(" ")
            sw.WriteLine("*** SERVERS ***")
            i = 0
            ' Servers are walked by index from 0 to Base.getNumServers - 1, and each one is
            ' fetched again through Base.getServer for every line written.
            While (i < Base.getNumServers)
                sw.WriteLine(Chr(9) + "SERVER: " + Base.getServer(i).getPath)
                sw.WriteLine(Chr(9) + Chr(9) + "SERVER NAME : " + Chr(9) + Base.getServer(i).getoPars.getName)
                sw.WriteLine(Chr(9) + Chr(9) + "PORT NUM: " + Chr(9) + CStr(Base.getServer(i).getoPars.getPort))

                sw.WriteLine(Chr(9) + Chr(9) + "ID PLOTTER: " + Chr(9) + Base.getServer(i).getoPars.getIdPlot)
                sw.WriteLine(Chr(9) + Chr(9) + "QUEUE REUSE: " + Chr(9) + CStr(Base.getServer(i).getoPars.getReuse))
                sw.WriteLine(Chr(9) + Chr(9) + "ADMIN USER: " + Chr(9) + Base.getServer(i).getoPars.getUserAdmin)

                sw.WriteLine(" ")
                sw.WriteLine(Chr(9) + Chr(9) + "HOSTS ALLOW")
                j = 0
                While (j < Base.getServer(i).getoPars.getAllowList.Count)
                    sw.WriteLine(Chr(9) + Chr(9) + Chr(9) + Base.getServer(i).getoPars.getAllowList.Item(j).getRange)
                    j = j + 1
                End While
                sw.WriteLine(" ")
                sw.WriteLine(Chr(9) + Chr(9) + "HOSTS DENNY")
                j = 0
                While (j < Base.getServer(i).getoPars.getDenyList.Count)
                    sw.WriteLine(Chr(9) + Chr(9) + Chr(9) + Base.getServer(i).getoPars.getDenyList.Item(j).getRange)
                    j = j + 1
                End While

                i = i + 1
            End While
            sw.WriteLine(" ")
            sw.WriteLine("*** FILEZILLA PLOTTER USERS ***")
            ' fz_users must be assigned by FZCom.Users; if it stays Nothing, Count() throws and
            ' the function returns False. Each entry is set to Nothing once it has been written.
            Dim fz_users() As oFZUser = Nothing
            index = FZCom.Users(fz_users)
            i = 0
            While i < fz_users.Count()
                sw.WriteLine(Chr(9) + fz_users(i).getNodeAsText())
                fz_users(i) = Nothing
                sw.WriteLine(" ")
                i = i + 1
            End While


            sw.WriteLine(" ")
            sw.WriteLine(" ")
            sw.WriteLine("*** PLTSERVER ***")
            sw.WriteLine(Chr(9) & "TEST OF SERVER")
            sw.WriteLine(Chr(9) + Chr(9) & "STATE SERVER: " & Chr(9) & iState)
            sw.WriteLine(Chr(9) + Chr(9) & "CODE SERVER: " & Chr(9) & iReturnValue)
            'Cargamos la captura de variables
            sw.WriteLine(Chr(9) + "VALUES OF DUMP")
            ' Each row that ImportDump returns must hold at least two items, the name and then the
            ' value. A shorter row, or an array left Nothing, throws and the function returns
            ' False.
            Dim v_vars()() As String = Nothing
            ImportDump(sDumpFile, v_vars)
            i = 0
            While i < v_vars.Count()
                sw.WriteLine(Chr(9) + Chr(9) + v_vars(i)(0) + ": " + v_vars(i)(1))
                i = i + 1
            End While

            sw.Close()
            End Using

            Return True
        Catch e As Exception
            Return False
        End Try


    End Function
End Module
