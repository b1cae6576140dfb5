''' <summary>
''' Paràmetres d'un servei (RENNEREN/CONFIG i RESTRICTIONS del fitxer de paràmetres)
''' </summary>
Public Class oPars
    ''' <summary>
    ''' Fields keep these initial values unless recoveryConfig or a setter changes them.
    ''' </summary>
    Private sName As String = ""
    Private iPort As Integer = 9999
    Private sIdPlot As String = "11111"
    Private bMultiPlotter As Boolean = False
    Private iWidth As Integer = 2000
    Private sUserAdmin As String = "admin"
    Private sPassAdmin As String = "admin"
    Private bReuse As Boolean = True
    Private sConnectionType As String = "USB"
    Private sIpAddress As String = "192.168.0.105"
    Private sIpMask As String = "255.255.255.0"
    Private sUdpPort As String = "8095"
    ''' <summary>
    ''' Allow and deny ranges are filled by loadFilters and emptied at the start of each filter load
    ''' in init.
    ''' </summary>
    Private lAllow As New List(Of oRange)
    Private lDeny As New List(Of oRange)

    ''' <summary>
    ''' Carrega els paràmetres del directori del servei (el nom és l'últim directori)
    ''' </summary>
    Public Function init(ByVal sServerFolder As String) As Integer
        Dim iErr As Integer
        ' Trailing slashes are stripped first so that GetFileName yields the last folder name. For
        ' example, "C:\Srv\P1\" gives "P1"; without the trim it would give "".
        sName = System.IO.Path.GetFileName(sServerFolder.TrimEnd("\"c, "/"c))
        ' The config result is kept and returned, but the filters are loaded even when this call
        ' reports an error.
        iErr = XMLDataFiles.recoveryConfig(Me, sServerFolder & ctePath.__SUFIX_FILENAME_PARS)
        ' Any exception while clearing or loading filters is swallowed, so init returns only the
        ' config result. The lists may then be empty or only partly filled.
        Try
            ' Clearing first stops a second init from appending to the ranges loaded by an earlier
            ' call.
            lAllow.Clear()
            lDeny.Clear()
            XMLDataFiles.loadFilters(lAllow, lDeny, sServerFolder)
        Catch ex As Exception
        End Try
        Return iErr
    End Function

    Public Function getName() As String
        Return sName
    End Function
    Public Sub setName(ByVal s As String)
        sName = s
    End Sub
    Public Function getPort() As Integer
        Return iPort
    End Function
    Public Sub setPort(ByVal i As Integer)
        iPort = i
    End Sub
    Public Function getIdPlot() As String
        Return sIdPlot
    End Function
    Public Sub setIdPlot(ByVal s As String)
        sIdPlot = s
    End Sub
    Public Function getMultiPlotter() As Boolean
        Return bMultiPlotter
    End Function
    Public Sub setMultiplotter(ByVal b As Boolean)
        bMultiPlotter = b
    End Sub
    Public Function getWidth() As Integer
        Return iWidth
    End Function
    Public Sub setWidth(ByVal i As Integer)
        iWidth = i
    End Sub
    Public Function getUserAdmin() As String
        Return sUserAdmin
    End Function
    Public Sub setUserAdmin(ByVal s As String)
        sUserAdmin = s
    End Sub
    Public Function getPassAdmin() As String
        Return sPassAdmin
    End Function
    Public Sub setPassAdmin(ByVal s As String)
        sPassAdmin = s
    End Sub
    Public Function getReuse() As Boolean
        Return bReuse
    End Function
    Public Sub setReuse(ByVal b As Boolean)
        bReuse = b
    End Sub
    Public Function getConnectionType() As String
        Return sConnectionType
    End Function
    Public Sub setConnectionType(ByVal s As String)
        sConnectionType = s
    End Sub
    Public Function getIpAddress() As String
        Return sIpAddress
    End Function
    Public Sub setIpAddress(ByVal s As String)
        sIpAddress = s
    End Sub
    Public Function getIpMask() As String
        Return sIpMask
    End Function
    Public Sub setIpMask(ByVal s As String)
        sIpMask = s
    End Sub
    Public Function getUdpPort() As String
        Return sUdpPort
    End Function
    Public Sub setUdpPort(ByVal s As String)
        sUdpPort = s
    End Sub
    ''' <summary>
    ''' Returns the list object itself, not a copy, so any change made by the caller alters this
    ''' object's filters.
    ''' </summary>
    Public Function getAllowList() As List(Of oRange)
        Return lAllow
    End Function
    Public Function getDenyList() As List(Of oRange)
        Return lDeny
    End Function
End Class
