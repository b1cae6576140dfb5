''' <summary>
''' Usuari del FileZilla Server (usuaris PLT-USER) i els servidors (ids de plotter) on pot escriure
''' </summary>
Public Class oFZUser
    Private sUser As String = ""
    Private sPass As String = ""
    Private sPassEncrypt As String = ""
    Private sHomeDir As String = ""
    Private lServers As New List(Of String)
    ''' <summary>
    ''' Raw XML text of the user entry. Only the string constructor sets it, and getNodeAsText
    ''' returns it unchanged; nothing in this class parses it.
    ''' </summary>
    Private sNode As String = ""

    Public Sub New()
    End Sub

    Public Sub New(ByVal nodeXml As String)
        sNode = nodeXml
    End Sub

    Public Function getNodeAsText() As String
        Return sNode
    End Function

    Public Function getUser() As String
        Return sUser
    End Function
    Public Sub setUser(ByVal s As String)
        sUser = s
    End Sub
    Public Function getPass() As String
        Return sPass
    End Function
    Public Sub setPass(ByVal s As String)
        sPass = s
    End Sub
    Public Function getPassEncrypt() As String
        Return sPassEncrypt
    End Function
    Public Sub setPassEncrypt(ByVal s As String)
        sPassEncrypt = s
    End Sub
    Public Sub setHomeDir(ByVal s As String)
        sHomeDir = s
    End Sub

    Public Sub addServerId(ByVal s As String)
        lServers.Add(s)
    End Sub
    Public Sub ClearServer()
        lServers.Clear()
    End Sub
    Public Function getNumServers() As Integer
        Return lServers.Count
    End Function
    ''' <returns>0: ok, 28: no hi ha servidor i</returns>
    Public Function getServerId(ByVal i As Integer, ByRef id As String) As Integer
        ' An out-of-range index clears id and returns ERR_FZ_INVALID_SRV. Valid indexes run from 0
        ' to getNumServers - 1.
        If i < 0 Or i >= lServers.Count Then
            id = ""
            Return ERR_FZ_INVALID_SRV
        End If
        id = lServers(i)
        Return NOERROR
    End Function

#Region "FileZilla Server.xml"
    ''' <summary>
    ''' Scans every user from FZCom.Users with an exact, case-sensitive name match; if several
    ''' match, the last one wins. o is Nothing when no name matches. The user count is returned as
    ''' given, and callers treat a negative count as failure.
    ''' </summary>
    Private Function buscaUsuari(ByVal sName As String, ByRef o As oFZUser) As Integer
        Dim v() As oFZUser = Nothing
        Dim n As Integer = FZCom.Users(v)
        o = Nothing
        For i As Integer = 0 To n - 1
            If String.Compare(v(i).getUser, sName) = 0 Then o = v(i)
        Next
        Return n
    End Function

    ''' <summary>
    ''' Dóna permís d'escriptura a INCOMING\id a l'usuari sUser; el crea si no existeix
    ''' </summary>
    Public Function addServerIdtoFZxml(ByVal user As String, ByVal pass As String, ByVal id As String) As Integer
        Dim o As oFZUser = Nothing
        ' A negative count from buscaUsuari is reported as ERR_MNG_FZ before anything is added or
        ' modified.
        If buscaUsuari(user, o) < 0 Then Return ERR_MNG_FZ
        ' For an unknown user, a new entry is built with the plain and encrypted password, the
        ' incoming directory as home, and id as its only server. It is then added through
        ' FZCom.Afegir.
        If o Is Nothing Then
            o = New oFZUser
            o.setUser(user)
            o.setPass(pass)
            o.setPassEncrypt(FZCom.Encrypt(pass))
            o.setHomeDir(__PATH_DIR_INCOMING)
            o.addServerId(id)
            Return FZCom.Afegir(o)
        End If
        ' An id the user already has returns NOERROR without calling Modificar, so repeated calls
        ' never add a duplicate.
        If o.lServers.Contains(id) Then Return NOERROR
        o.addServerId(id)
        Return FZCom.Modificar(user, o)
    End Function

    ''' <summary>
    ''' Canvia l'id oldId per newId a tots els usuaris PLT-USER
    ''' </summary>
    Public Function changeServerIdinFZxml(ByVal oldId As String, ByVal newId As String) As Integer
        Dim v() As oFZUser = Nothing
        Dim iRes As Integer = NOERROR
        Dim n As Integer = FZCom.Users(v)
        If n < 0 Then Return ERR_MNG_FZ
        For i As Integer = 0 To n - 1
            If v(i).lServers.Contains(oldId) Then
                ' Replaces the first occurrence of oldId in place, so the id keeps its position in
                ' the list.
                v(i).lServers(v(i).lServers.IndexOf(oldId)) = newId
                ' A failed save does not stop the loop. The remaining users are still processed,
                ' and ERR_MNG_FZ is returned at the end if any save failed.
                If FZCom.Modificar(v(i).getUser, v(i)) <> NOERROR Then iRes = ERR_MNG_FZ
            End If
        Next
        Return iRes
    End Function

    ''' <summary>
    ''' Treu el permís sobre INCOMING\id a tots els usuaris PLT-USER
    ''' </summary>
    Public Function deleteServerIdtoFZxml(ByVal id As String) As Integer
        Dim v() As oFZUser = Nothing
        Dim iRes As Integer = NOERROR
        Dim n As Integer = FZCom.Users(v)
        If n < 0 Then Return ERR_MNG_FZ
        For i As Integer = 0 To n - 1
            If v(i).lServers.Contains(id) Then
                ' List.Remove drops only the first match, so an id listed twice leaves one entry
                ' behind.
                v(i).lServers.Remove(id)
                If FZCom.Modificar(v(i).getUser, v(i)) <> NOERROR Then iRes = ERR_MNG_FZ
            End If
        Next
        Return iRes
    End Function
#End Region
End Class
