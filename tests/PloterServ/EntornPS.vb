Imports PloterServ

''' <summary>
''' A fresh PloterServ data folder for one test: the install files in PloterServ's own build output (its
''' Content), a "FileZilla Server" folder with the stand-in's XML and exe, pltserver.exe in SW, and Base.Init
''' run as frmMain's Load runs it (without the auto-start of the first server).
''' </summary>
Public Class EntornPS
    Implements IDisposable

    Public Shared ReadOnly sRepo As String = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(New Uri(GetType(EntornPS).Assembly.CodeBase).LocalPath), "..", "..", "..", ".."))
    Public ReadOnly sData As String = Path.Combine(Path.GetTempPath(), "ps-test-" & Guid.NewGuid.ToString("N"))
    Public ReadOnly sFZ As String = Path.Combine(sData, "FileZilla Server")

    Public Sub New(Optional ByVal sFZPath As String = Nothing)
        Base.sAppPath = Path.Combine(sRepo, "PloterServ/src/bin/Debug/net48")
        Base.sDataPath = sData
        Directory.CreateDirectory(Path.Combine(sData, "SW"))
        Directory.CreateDirectory(sFZ)
        File.Copy(Path.Combine(sRepo, "stubs/filezilla/FileZilla Server/FileZilla Server.xml"), Path.Combine(sFZ, "FileZilla Server.xml"))
        File.Copy(Path.Combine(sRepo, "stubs/filezilla/bin/FileZilla Server/FileZilla Server.exe"), Path.Combine(sFZ, "FileZilla Server.exe"))
        File.Copy(Path.Combine(sRepo, "stubs/pltserver/bin/Debug/net48/pltserver.exe"), Path.Combine(sData, "SW", "pltserver.exe"))
        File.WriteAllText(Path.Combine(sData, "SW", "config.xml"), File.ReadAllText(Path.Combine(Base.sAppPath, "PLOTERS", "config.xml")) _
                          .Replace("<FILEZILLAPATH></FILEZILLAPATH>", "<FILEZILLAPATH>" & If(sFZPath, sFZ) & "</FILEZILLAPATH>"))
        cte.MODE_TEST = False
        Base.setServerState(cte.SERVER_STATE_RUNNING)
        ' the log empties itself at 62 lines: each test starts with an empty one
        Main.LST0100.Items.Clear()
        Base.Init()
    End Sub

    Public ReadOnly Property Main As frmMain
        Get
            Return PloterServ.My.MyProject.Forms.frmMain
        End Get
    End Property

    Public Function SW(ByVal s As String) As String
        Return Path.Combine(sData, "SW", s)
    End Function

    Public Function FZXml() As String
        Return File.ReadAllText(Path.Combine(sFZ, "FileZilla Server.xml"))
    End Function

    ''' Selects row i of the server table, as a click does.
    Public Sub Selecciona(ByVal i As Integer)
        Main.DGV0100.ClearSelection()
        Main.DGV0100.Rows(i).Selected = True
    End Sub

    ''' Gives server i a free port and saves it, so tests never meet another server on 9999.
    Public Function PortLliure(ByVal i As Integer, Optional ByVal bMulti As Boolean = False) As Integer
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim iPort As Integer = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Dim o As oPars = Base.getServer(i).getoPars
        o.setPort(iPort)
        o.setMultiplotter(bMulti)
        XMLDataFiles.completeConfig(o, Base.getServer(i).getPath)
        Return iPort
    End Function

    ''' Adds a server the way FRM0200 does for a new one.
    Public Function NouServidor(ByVal sName As String, ByVal sId As String) As oServer
        mData.AddPlotter(sName, sId)
        Dim o As New oPars
        o.init(Base.sDataPath & "\SW\PLOTERS\" & sName)
        o.setIdPlot(sId)
        XMLDataFiles.completeConfig(o, Base.sDataPath & "\SW\PLOTERS\" & sName)
        Base.AfegirServei(sName, o)
        Return Base.getServer(Base.getNumServers - 1)
    End Function

    ''' Polls isAlive until it gives the state wanted (or the time runs out) and returns the last state.
    Public Shared Function Espera(ByVal s As oServer, ByVal iState As Integer, Optional ByRef iErr As Integer = 0) As Integer
        Dim r As Integer
        For i As Integer = 1 To 50
            r = s.isAlive(iErr)
            If r = iState Then Exit For
            Threading.Thread.Sleep(200)
        Next
        Return r
    End Function

    Public Shared Function Log() As String
        Return String.Join("|", PloterServ.My.MyProject.Forms.frmMain.LST0100.Items.Cast(Of Object))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Base.FinalitzarServeisActius()
        cte.MODE_TEST = False
        Environment.CurrentDirectory = Path.GetTempPath()
        Try
            Directory.Delete(sData, True)
        Catch ex As Exception
        End Try
    End Sub
End Class
