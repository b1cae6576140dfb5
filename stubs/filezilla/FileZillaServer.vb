' Stand-in for the FileZilla Server program that PloterServ (002 FZCom.vb, FilezillaManager.vb) administers and
' UserIface (003 trans.vb upFileZillaFTP) uploads to. It reads "FileZilla Server.xml" beside the exe:
'   FileZillaServer/Settings/Item[@name='Serverports']           FTP port (default 21; env FZ_STANDIN_PORT wins)
'   FileZillaServer/Users/User[@Name]/Option[@Name='Pass']       MD5 of the password, hex (as FZCom.Encrypt writes it)
'   .../Option[@Name='Enabled']                                   0 refuses the login
'   .../Permissions/Permission[@Dir]/Option[@Name=FileWrite|DirSubdirs|IsHome]
'   "FileZilla Server.exe" /reload-config   re-reads the XML, reports the users, exit 0 (1 when it cannot be read)
'   "FileZilla Server.exe" [/start]         FTP server on 127.0.0.1: the IsHome folder is "/", a folder is usable when
'                                           a Permission names it (or an ancestor with DirSubdirs=1). Users are re-read
'                                           at every login. Messages go to stdout and "FileZilla Server.log". Only the
'                                           commands of an upload (FtpWebRequest UploadFile) are answered.

Module FZServer

    ' Started by a path with backslashes (FZCom.RestartServer under Mono), the base directory is wrong: take the exe's.
    Private ReadOnly sDir As String = Path.GetDirectoryName(Path.GetFullPath( _
        Reflection.Assembly.GetEntryAssembly().Location.Replace("\"c, Path.DirectorySeparatorChar)))
    Private ReadOnly sXml As String = Path.Combine(sDir, "FileZilla Server.xml")
    Private ReadOnly oLogLock As New Object

    Public Class Permis
        Public Dir As String
        Public Opcions As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        Public Function Te(ByVal sNom As String) As Boolean
            Return Opcions.ContainsKey(sNom) AndAlso Opcions(sNom).Trim() = "1"
        End Function
    End Class

    Public Class Usuari
        Public Nom As String
        Public Pass As String = ""
        Public Enabled As Boolean = True
        Public Permisos As New List(Of Permis)

        Public Function Home() As Permis
            For Each p As Permis In Permisos
                If p.Te("IsHome") Then Return p
            Next
            Return Nothing
        End Function
    End Class

    Function Main(ByVal args() As String) As Integer
        Dim sOrdre As String = If(args.Length > 0, args(0).ToLowerInvariant(), "/start")
        Select Case sOrdre
            ' Here the option only reads the XML and logs the users it finds, and no running
            ' server is told to reload. Each session re-reads the users at its own login.
            ' FileZilla Server uses this option to make the running service reload its settings.
            Case "/reload-config"
                Try
                    Dim u As Dictionary(Of String, Usuari) = LlegeixUsuaris()
                    Log("reload-config: " & u.Count & " users loaded from " & sXml & ": " & String.Join(", ", u.Keys))
                    Return 0
                Catch ex As Exception
                    Log("reload-config: cannot read " & sXml & ": " & ex.Message)
                    Return 1
                End Try
            Case "/start"
                Return Servidor()
            Case Else
                Console.Error.WriteLine("usage: ""FileZilla Server.exe"" [/start | /reload-config]")
                Return 2
        End Select
    End Function

    Public Sub Log(ByVal s As String)
        SyncLock oLogLock
            s = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & s
            Console.WriteLine(s)
            Try
                File.AppendAllText(Path.Combine(sDir, "FileZilla Server.log"), s & Environment.NewLine)
            Catch
            End Try
        End SyncLock
    End Sub

    ''' <summary>Windows path from the XML to a local full path without a trailing separator.</summary>
    Public Function RutaLocal(ByVal s As String) As String
        s = s.Replace("\"c, Path.DirectorySeparatorChar).Replace("/"c, Path.DirectorySeparatorChar)
        s = Path.GetFullPath(s)
        If s.Length > 1 Then s = s.TrimEnd(Path.DirectorySeparatorChar)
        Return s
    End Function

    Public Function LlegeixUsuaris() As Dictionary(Of String, Usuari)
        Dim doc As New XmlDocument
        Dim res As New Dictionary(Of String, Usuari)(StringComparer.OrdinalIgnoreCase)
        doc.Load(sXml)
        For Each xUser As XmlNode In doc.SelectNodes("/FileZillaServer/Users/User")
            Dim u As New Usuari
            u.Nom = xUser.Attributes("Name").Value
            Dim n As XmlNode = xUser.SelectSingleNode("Option[@Name='Pass']")
            If n IsNot Nothing Then u.Pass = n.InnerText.Trim()
            n = xUser.SelectSingleNode("Option[@Name='Enabled']")
            If n IsNot Nothing Then u.Enabled = (n.InnerText.Trim() <> "0")
            For Each xPerm As XmlNode In xUser.SelectNodes("Permissions/Permission")
                Dim p As New Permis
                p.Dir = RutaLocal(xPerm.Attributes("Dir").Value)
                For Each xOpt As XmlNode In xPerm.SelectNodes("Option")
                    p.Opcions(xOpt.Attributes("Name").Value) = xOpt.InnerText
                Next
                u.Permisos.Add(p)
            Next
            res(u.Nom) = u
        Next
        Return res
    End Function

    Private Function LlegeixPort() As Integer
        Dim sEnv As String = Environment.GetEnvironmentVariable("FZ_STANDIN_PORT")
        If Not String.IsNullOrEmpty(sEnv) Then Return CInt(sEnv)
        Try
            Dim doc As New XmlDocument
            doc.Load(sXml)
            Dim n As XmlNode = doc.SelectSingleNode("/FileZillaServer/Settings/Item[@name='Serverports']")
            If n IsNot Nothing AndAlso n.InnerText.Trim() <> "" Then Return CInt(Split(n.InnerText.Trim(), " ")(0))
        Catch
        End Try
        Return 21
    End Function

    Private Function Servidor() As Integer
        Dim iPort As Integer = LlegeixPort()
        ' Listens on the loopback address only, so clients on other machines cannot connect;
        ' FileZilla Server by default accepts connections on all interfaces.
        Dim oListener As New TcpListener(IPAddress.Loopback, iPort)
        Try
            oListener.Start()
            Log("FTP server listening on 127.0.0.1:" & iPort & ", users from " & sXml)
        Catch ex As Exception
            Log("cannot listen on port " & iPort & ": " & ex.Message)
            Return 3
        End Try
        Do
            Dim c As TcpClient = oListener.AcceptTcpClient()
            Dim s As New Sessio(c)
            Dim t As New Thread(AddressOf s.Executa)
            t.IsBackground = True
            t.Start()
        Loop
    End Function

End Module

''' <summary>One FTP control connection.</summary>
Public Class Sessio
    Private oClient As TcpClient
    Private oIn As StreamReader
    Private oOut As StreamWriter
    Private sUser As String = ""
    Private oUser As FZServer.Usuari
    Private sCwd As String = "/"
    Private oPasv As TcpListener
    Private sRemot As String

    Public Sub New(ByVal c As TcpClient)
        oClient = c
        sRemot = c.Client.RemoteEndPoint.ToString()
        Dim ns As NetworkStream = c.GetStream()
        oIn = New StreamReader(ns, New Text.UTF8Encoding(False))
        oOut = New StreamWriter(ns, New Text.UTF8Encoding(False))
        oOut.NewLine = vbCrLf
        oOut.AutoFlush = True
    End Sub

    Private Sub Respon(ByVal s As String)
        oOut.WriteLine(s)
    End Sub

    Public Sub Executa()
        Try
            Respon("220 FileZilla Server stand-in ready")
            Do
                Dim sLinia As String = oIn.ReadLine()
                If sLinia Is Nothing Then Exit Do
                Dim i As Integer = sLinia.IndexOf(" "c)
                Dim sCmd As String = If(i < 0, sLinia, sLinia.Substring(0, i)).ToUpperInvariant()
                Dim sArg As String = If(i < 0, "", sLinia.Substring(i + 1))
                If Not Ordre(sCmd, sArg) Then Exit Do
            Loop
        Catch ex As Exception
            FZServer.Log(sRemot & " " & sUser & ": " & ex.Message)
        Finally
            If oPasv IsNot Nothing Then oPasv.Stop()
            oClient.Close()
        End Try
    End Sub

    ''' <summary>Handles one command; False ends the session.</summary>
    Private Function Ordre(ByVal sCmd As String, ByVal sArg As String) As Boolean
        Select Case sCmd
            Case "USER"
                sUser = sArg : oUser = Nothing
                Respon("331 Password required for " & sArg)
                Return True
            Case "PASS"
                Return Login(sArg)
            Case "QUIT"
                Respon("221 Goodbye")
                Return False
            Case "OPTS"
                Respon("200 OK")
                Return True
        End Select
        If oUser Is Nothing Then
            Respon("530 Please log in with USER and PASS first.")
            Return True
        End If
        ' After login only PWD, TYPE, PASV and STOR are handled, and every other command gets 502.
        ' This includes CWD, LIST, RETR, DELE, MKD and active-mode PORT, all of which FileZilla
        ' Server implements. sCwd therefore stays "/" for the whole session.
        Select Case sCmd
            Case "PWD"
                Respon("257 """ & sCwd & """ is current directory.")
            Case "TYPE"
                Respon("200 " & sCmd & " set to " & sArg)
            Case "PASV"
                If oPasv IsNot Nothing Then oPasv.Stop()
                oPasv = New TcpListener(IPAddress.Loopback, 0)
                oPasv.Start()
                Dim p As Integer = CType(oPasv.LocalEndpoint, IPEndPoint).Port
                ' Passive mode always hands out 127,0,0,1 and listens on loopback, whereas
                ' FileZilla Server reports its external or configured address.
                Respon("227 Entering Passive Mode (127,0,0,1," & (p \ 256) & "," & (p Mod 256) & ")")
            Case "STOR"
                Dim f As String = Fisic(Virtual(sArg))
                Dim p As FZServer.Permis = Permis(Path.GetDirectoryName(f))
                If p Is Nothing OrElse Not p.Te("FileWrite") OrElse Not Directory.Exists(Path.GetDirectoryName(f)) Then
                    Respon("550 Permission denied")
                Else
                    Dades(Sub(ns As Stream)
                              Using fs As New FileStream(f, FileMode.Create)
                                  ns.CopyTo(fs)
                              End Using
                          End Sub)
                    FZServer.Log(sRemot & " " & oUser.Nom & ": " & sCmd & " " & f)
                End If
            Case Else
                Respon("502 Command not implemented.")
        End Select
        Return True
    End Function

    Private Function Login(ByVal sPass As String) As Boolean
        Dim u As FZServer.Usuari = Nothing
        Try
            Dim lst As Dictionary(Of String, FZServer.Usuari) = FZServer.LlegeixUsuaris()
            If lst.ContainsKey(sUser) Then u = lst(sUser)
        Catch ex As Exception
            FZServer.Log("cannot read users: " & ex.Message)
        End Try
        If u Is Nothing OrElse Not u.Enabled OrElse String.Compare(u.Pass, Md5(sPass), True) <> 0 Then
            FZServer.Log(sRemot & " " & sUser & ": login refused")
            Respon("530 Login or password incorrect!")
        ElseIf u.Home() Is Nothing OrElse Not Directory.Exists(u.Home().Dir) Then
            FZServer.Log(sRemot & " " & sUser & ": no usable home folder")
            Respon("530 Could not get home dir")
        Else
            oUser = u
            sCwd = "/"
            FZServer.Log(sRemot & " " & u.Nom & ": logged on, home " & u.Home().Dir)
            Respon("230 Logged on")
        End If
        Return True
    End Function

    Private Shared Function Md5(ByVal s As String) As String
        Using h As Security.Cryptography.MD5 = Security.Cryptography.MD5.Create()
            Return BitConverter.ToString(h.ComputeHash(Text.Encoding.ASCII.GetBytes(s))).Replace("-", "").ToLowerInvariant()
        End Using
    End Function

    ''' <summary>Absolute virtual path ("/a/b") of an argument taken from the current directory.</summary>
    Private Function Virtual(ByVal sArg As String) As String
        Dim parts As New List(Of String)
        Dim sTot As String = If(sArg.StartsWith("/"), sArg, sCwd & "/" & sArg)
        For Each s As String In sTot.Replace("\"c, "/"c).Split("/"c)
            If s = "" Or s = "." Then Continue For
            If s = ".." Then
                If parts.Count > 0 Then parts.RemoveAt(parts.Count - 1)
            Else
                parts.Add(s)
            End If
        Next
        Return "/" & String.Join("/", parts)
    End Function

    Private Function Fisic(ByVal sVirtual As String) As String
        Return FZServer.RutaLocal(oUser.Home().Dir & sVirtual)
    End Function

    ''' <summary>The Permission of a folder: its own, else the nearest ancestor's with DirSubdirs=1.</summary>
    Private Function Permis(ByVal sFisic As String) As FZServer.Permis
        Dim sD As String = FZServer.RutaLocal(sFisic)
        Dim bPropi As Boolean = True
        Do While sD IsNot Nothing
            ' Only the Dir and DirSubdirs options count here. Apart from FileWrite in STOR, the
            ' other permission flags FileZilla Server checks, such as FileRead, FileDelete or
            ' DirCreate, are never read.
            For Each p As FZServer.Permis In oUser.Permisos
                If String.Compare(p.Dir, sD, True) = 0 AndAlso (bPropi OrElse p.Te("DirSubdirs")) Then Return p
            Next
            sD = Path.GetDirectoryName(sD)
            bPropi = False
        Loop
        Return Nothing
    End Function

    ''' <summary>Runs an upload over the passive connection the client opened.</summary>
    Private Sub Dades(ByVal fer As Action(Of Stream))
        If oPasv Is Nothing Then
            Respon("425 Use PASV first.")
            Return
        End If
        Try
            Dim t As Threading.Tasks.Task(Of TcpClient) = oPasv.AcceptTcpClientAsync()
            If Not t.Wait(15000) Then Throw New TimeoutException("no data connection")
            Respon("150 Opening data channel")
            Using c As TcpClient = t.Result
                fer(c.GetStream())
            End Using
            Respon("226 Successfully transferred")
        Catch ex As Exception
            FZServer.Log(sRemot & " " & sUser & ": transfer failed: " & ex.Message)
            Respon("425 Can't open data connection / transfer failed")
        Finally
            oPasv.Stop()
            oPasv = Nothing
        End Try
    End Sub
End Class
