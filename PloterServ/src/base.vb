''' <summary>
''' Nom:                Base
''' Descripció:         dades globals del programa: paths, configuració, idioma i taula de serveis
''' </summary>
Public Module Base
    Public sAppPath As String = ""
    Public sDataPath As String = ""

    Private oLang As New lang
    Private oSettings As New oProgSettings
    Private lServeis As New List(Of oServer)
    Private iServerState As Integer = cte.SERVER_STATE_RUNNING

#Region "INICIALITZACIO"
    ''' <summary>
    ''' Inicialitza el programa i engega el timer de refresc de la taula
    ''' </summary>
    Public Function Init() As Integer
        Dim iErr As Integer = Initialize.Init()
        frmMain.NotificarInitComplete(iErr)
        Return iErr
    End Function

    Public Function Init_paths() As Integer
        Dim iErr As Integer = 0
        Try
            sAppPath = Application.StartupPath
            sDataPath = Application.LocalUserAppDataPath
        Catch ex As Exception
            sAppPath = Application.StartupPath
            iErr = 1
        End Try
        Return iErr
    End Function

    Public Function InitProgramSettings() As Integer
        Try
            oSettings = New oProgSettings
            XMLConfigFile.readProgramSettings(oSettings, sDataPath & SW & "\" & CONFIGXML)
        Catch ex As Exception
            Return 9
        End Try
        Return 0
    End Function

    Public Function InitIdioma() As Integer
        Dim iErr As Integer = getLang.InitializeLang()
        If iErr = 0 Then iErr = initMsgs()
        Return iErr
    End Function

    Public Function getLang() As lang
        Return oLang
    End Function

    Public Function getProgSettings() As oProgSettings
        Return oSettings
    End Function

    ''' <summary>
    ''' Icona de la carpeta ico. El nom es dona amb "\" com a Windows; el carregador d'imatges
    ''' obre el camí tal qual, així que els separadors passen als del sistema i es treu l'espai final.
    ''' </summary>
    Public Function getICO(ByVal sName As String) As Bitmap
        Return New Bitmap((sAppPath & "\ico" & sName.TrimEnd()).Replace("\", IO.Path.DirectorySeparatorChar))
    End Function
#End Region

#Region "SERVEIS"
    ''' <summary>
    ''' Carrega un servei per cada directori de PLOTERS
    ''' </summary>
    Public Function LoadPlotterTable() As Integer
        Dim iErr As Integer = 0
        Try
            lServeis.Clear()
            For Each sDir As String In System.IO.Directory.GetDirectories(sDataPath & SW & PLOTERS)
                Dim o As New oPars
                If o.init(sDir) <> 0 Then iErr = 18
                lServeis.Add(New oServer(o))
            Next
            RefrescaTaula()
        Catch ex As Exception
            iErr = 18
        End Try
        Return iErr
    End Function

    Public Function getNumServers() As Integer
        Return lServeis.Count
    End Function

    Public Function getServer(ByVal i As Integer) As oServer
        Return lServeis(i)
    End Function

    Public Function AfegirServei(ByVal s As String) As Integer
        Dim o As New oPars
        mData.initPars(o)
        o.setName(s)
        Return AfegirServei(s, o)
    End Function

    Public Function AfegirServei(ByVal s As String, ByVal o As oPars) As Integer
        Try
            o.setName(s)
            lServeis.Add(New oServer(o))
            RefrescaTaula()
        Catch ex As Exception
            Return 11
        End Try
        Return 0
    End Function

    Public Function EliminaServei(ByVal i As Short) As Integer
        Try
            lServeis.RemoveAt(i)
            RefrescaTaula()
        Catch ex As Exception
            Return 22
        End Try
        Return 0
    End Function

    Public Sub RefrescaTaula()
        frmMain.ActualitzaTaula(lServeis.ToArray, lServeis.Count)
    End Sub

    ''' <summary>
    ''' nRunning: -1 cap servei, 0 cap en marxa, >0 nombre de serveis en marxa
    ''' </summary>
    Public Function ServeisActius(ByRef nRunning As Integer) As Integer
        If lServeis.Count = 0 Then
            nRunning = -1
            Return nRunning
        End If
        nRunning = 0
        For Each o As oServer In lServeis
            If o.isRunning() Then nRunning = nRunning + 1
        Next
        Return nRunning
    End Function

    Public Function FinalitzarServeisActius() As Integer
        Dim iErr As Integer = 0
        For Each o As oServer In lServeis
            If o.isRunning() Then
                If o.StopServer() <> 0 Then iErr = 14
            End If
        Next
        Return iErr
    End Function

    Public Function getServerState() As Integer
        Return iServerState
    End Function

    Public Sub setServerState(ByVal i As Integer)
        iServerState = i
    End Sub

    ''' <summary>
    ''' Cert si tots els serveis en marxa són multiplotter; numMulti = serveis multiplotter en marxa
    ''' </summary>
    Public Function canStartMultiplotter(ByRef numMulti As Integer) As Boolean
        Dim bAll As Boolean = True
        numMulti = 0
        For Each o As oServer In lServeis
            If o.isRunning() Then
                If o.getoPars.getMultiPlotter Then
                    numMulti = numMulti + 1
                Else
                    bAll = False
                End If
            End If
        Next
        Return bAll
    End Function

    ''' <summary>
    ''' Fals si un servei en marxa comparteix el port amb un altre servei de la taula
    ''' </summary>
    Public Function canStartServerDifferentPort() As Boolean
        For Each o As oServer In lServeis
            If o.isRunning() Then
                For Each o2 As oServer In lServeis
                    If o2 IsNot o AndAlso o2.getoPars.getPort = o.getoPars.getPort Then Return False
                Next
            End If
        Next
        Return True
    End Function

    Public Function getAllServers(ByRef names() As String, ByRef n As Integer) As Integer
        n = lServeis.Count
        ReDim names(n - 1)
        For i As Integer = 0 To n - 1
            names(i) = lServeis(i).getoPars.getName
        Next
        Return 0
    End Function

    Public Function getServerParsById(ByVal id As String) As oPars
        For Each o As oServer In lServeis
            If String.Compare(o.getoPars.getIdPlot, id) = 0 Then Return o.getoPars
        Next
        Return Nothing
    End Function

    Public Function getServerParsByName(ByVal name As String) As oPars
        For Each o As oServer In lServeis
            If String.Compare(o.getoPars.getName.Trim, name.Trim) = 0 Then Return o.getoPars
        Next
        Return Nothing
    End Function

    Public Function IsProcessOpen(ByVal name As String, ByVal bKill As Boolean) As Boolean
        Return oServer.IsProcessOpen(name, bKill)
    End Function
#End Region
End Module
