''' <summary>
''' Manages the FTP server's user accounts by editing the server's XML configuration file directly,
''' then running the server executable so it reloads that file. Init finds the install folder and
''' stores it in sFileZillaPath. It tries the saved setting, then registry and Program Files probes,
''' then a folder dialog. Every other public function reads that field, so Init must run first, and
''' Buscar calls it again on each lookup. Users are written as XML text by CreateNodeText and read
''' back by loadUser. Afegir, Modificar and Eliminar each load the whole file, change one User node
''' and save it. Failures return integer codes, and most also pass OBJECTE plus a per-site offset to
''' setLastCodeError.
''' </summary>
Module FZCom
    ''' <summary>
    ''' Base for the codes passed to setLastCodeError; each failure site adds its own offset from 1
    ''' to 27.
    ''' </summary>
    Private Const OBJECTE As Integer = 8000
    Private Const XML_FILE As String = "FileZilla Server.xml"
    Private Const XML_SERVER As String = "FileZilla Server.exe"
    ''' <summary>
    ''' Written into the Comments option of every user this module creates, and Users counts only
    ''' nodes whose Comments text equals it exactly.
    ''' </summary>
    Private Const COMMENT As String = "PLT-USER"

    Private bValidFileZillaServer As Boolean = False
    ''' <summary>
    ''' Install folder found by Init; every load, save and RestartServer builds its path from it, so
    ''' it must be set before they run.
    ''' </summary>
    Private sFileZillaPath As String = ""

#Region "FileZillaServer XML Stuff"

#Region "Private Functions"

    ''' <summary>
    ''' Inverse of Server2Path: keeps only the text after the last backslash, so "C:\in\srv1" gives
    ''' "srv1". A string with no backslash comes back whole.
    ''' </summary>
    Private Function Path2Server(ByVal s As String) As String

        Dim sRes As String

        Try
            Dim a As String() = Split(s, "\")
            sRes = a(UBound(a))
        Catch ex As Exception
            sRes = ""
            setLastCodeError(OBJECTE + 1)
        End Try

        Return sRes

    End Function

    ''' <summary>
    ''' Quotes a user name for the XPath predicates below, so a name containing a quote cannot break
    ''' the query. Nothing is treated as an empty name.
    ''' </summary>
    Private Function XPathLiteral(ByVal s As String) As String
        If s Is Nothing Then s = ""
        If Not s.Contains("'") Then Return "'" & s & "'"
        If Not s.Contains("""") Then Return """" & s & """"
        ' XPath 1.0 has no escape for quotes inside a literal, so a name with both kinds is split
        ' on apostrophes and rejoined. For example a'b"c becomes concat('a',"'",'b"c').
        Return "concat('" & s.Replace("'", "',""'"",'") & "')"
    End Function

    ''' <summary>
    ''' Maps a server id to its folder under the incoming directory, so "srv1" becomes
    ''' __PATH_DIR_INCOMING &amp; "\srv1". Path2Server turns it back when loading.
    ''' </summary>
    Private Function Server2Path(ByVal s As String) As String

        Dim sRes As String

        Try
            sRes = __PATH_DIR_INCOMING + "\" + s
        Catch ex As Exception
            sRes = ""
            setLastCodeError(OBJECTE + 2)
        End Try

        Return sRes

    End Function

#Region "Create Node Funciton"

    ''' <summary>
    ''' Home permission for the incoming directory: directory listing only, with IsHome=1. loadUser
    ''' relies on that flag to pick the home dir out of the permission list.
    ''' </summary>
    Private Function CreateHomeDirNodeText() As String

        Dim sNL As String = Environment.NewLine
        Dim csRes As String

        ' The attribute is single-quoted, so Escape is needed to turn an apostrophe in the path
        ' into an entity rather than end the attribute.
        csRes = "<Permission Dir='" & System.Security.SecurityElement.Escape(__PATH_DIR_INCOMING) & "'>" & sNL & _
                "<Option Name='FileRead'>0</Option>" & sNL & _
                "<Option Name='FileWrite'>0</Option>" & sNL & _
                "<Option Name='FileDelete'>0</Option>" & sNL & _
                "<Option Name='FileAppend'>0</Option>" & sNL & _
                "<Option Name='DirCreate'>0</Option>" & sNL & _
                "<Option Name='DirDelete'>0</Option>" & sNL & _
                "<Option Name='DirList'>1</Option>" & sNL & _
                "<Option Name='DirSubdirs'>0</Option>" & sNL & _
                "<Option Name='IsHome'>1</Option>" & sNL & _
                "<Option Name='AutoCreate'>0</Option>" & sNL & _
    "</Permission>" & sNL
        Return csRes

    End Function

    ''' <summary>
    ''' Per-server permission that allows only FileWrite and leaves IsHome at 0, so loadUser reads
    ''' the folder back as a server id.
    ''' </summary>
    Private Function CreateDirNodeText(ByVal sServer As String) As String
        Dim sNL As String = Environment.NewLine
        Dim csRes As String

        csRes = "<Permission Dir='" & System.Security.SecurityElement.Escape(Server2Path(sServer)) & "'>" & sNL & _
        "<Option Name='FileRead'>0</Option>" & sNL & _
        "<Option Name='FileWrite'>1</Option>" & sNL & _
        "<Option Name='FileDelete'>0</Option>" & sNL & _
        "<Option Name='FileAppend'>0</Option>" & sNL & _
        "<Option Name='DirCreate'>0</Option>" & sNL & _
        "<Option Name='DirDelete'>0</Option>" & sNL & _
        "<Option Name='DirList'>0</Option>" & sNL & _
        "<Option Name='DirSubdirs'>0</Option>" & sNL & _
        "<Option Name='IsHome'>0</Option>" & sNL & _
        "<Option Name='AutoCreate'>0</Option>" & sNL & _
    "</Permission>" & sNL
        Return csRes

    End Function

    ''' <summary>
    ''' Builds the complete User element as text into nUser and returns 0, or the first nonzero code
    ''' from getServerId. The caller inserts the text as a document fragment, so every value placed
    ''' in it is escaped.
    ''' </summary>
    Private Function CreateNodeText(ByVal oFZ As oFZUser, ByRef nUser As String) As Integer

        Dim sNL As String = Environment.NewLine
        Dim s As String = ""
        Dim i, nRes As Integer

        nRes = 0

        nUser = "<User Name='" & System.Security.SecurityElement.Escape(oFZ.getUser) & "'>" & sNL & _
                    "<Option Name='Pass'>" & System.Security.SecurityElement.Escape(oFZ.getPassEncrypt) & "</Option>" & sNL & _
                    "<Option Name='Group'/>" & sNL & _
                    "<Option Name='Bypass server userlimit'>0</Option>" & sNL & _
                    "<Option Name='User Limit'>0</Option>" & sNL & _
                    "<Option Name='IP Limit'>0</Option>" & sNL & _
                    "<Option Name='Enabled'>1</Option>" & sNL & _
                    "<Option Name='Comments'>" & COMMENT & "</Option>" & sNL & _
                    "<Option Name='ForceSsl'>0</Option>" & sNL & _
                    "<IpFilter>" & sNL & _
                    "<Disallowed/>" & sNL & _
                    "<Allowed/>" & sNL & _
                    "</IpFilter>" & sNL & _
                    "<Permissions>" & sNL

        nUser = nUser & CreateHomeDirNodeText()


        i = 0
        ' Stops at the first failing server id. The text still gets its closing tags, so it stays
        ' well-formed XML with only the servers read before the failure.
        While i < oFZ.getNumServers() And nRes = 0
            nRes = oFZ.getServerId(i, s)
            If nRes = 0 Then nUser = nUser & CreateDirNodeText(s)
            i += 1
        End While

        nUser = nUser & "</Permissions>" & sNL
        nUser = nUser & "</User>" & sNL

        ' Callers save the file only when this is 0, so a partial user is never written to disk.
        Return nRes

    End Function

    ''' <summary>
    ''' Empty Users element that Afegir appends under the root when the file has none yet.
    ''' </summary>
    Private Function CreateNodeUsers() As String
        Dim sHeader As String = "<Users></Users>"

        Return sHeader
    End Function

#End Region

#Region "Load Function"

    ''' <summary>
    ''' Fills vFZUser from one User node. It returns 0, or 1 for a missing Name, 2 for a missing
    ''' Pass option, or 26 for a bad permission entry. A later failure overwrites an earlier code,
    ''' and each section still runs after an earlier one fails.
    ''' </summary>
    Private Function loadUser(ByVal node As System.Xml.XmlNode, ByRef vFZUser As oFZUser) As Integer
        Dim nRes As Integer = 0
        Dim n As Xml.XmlNode
        Dim attNode As Xml.XmlNodeList

#Region "User Name"
        ' Outside any Try: a Nothing node throws here to the caller, which is how Recuperar ends
        ' up with 26 for an unknown user.
        Dim attributes As Xml.XmlAttributeCollection = node.Attributes

        Try
            vFZUser.setUser(attributes.GetNamedItem("Name").Value)
        Catch ex As Exception
            vFZUser.setUser("")
            setLastCodeError(OBJECTE + 5)
            nRes = 1
        End Try
#End Region

#Region "User Password"
        Try
            vFZUser.setPassEncrypt(node.SelectSingleNode("Option[@Name='Pass']").InnerText)
        Catch ex As Exception
            vFZUser.setPassEncrypt("")
            nRes = 2
        End Try
#End Region

#Region "Recupera Permissions"
        Try
            attNode = node.SelectNodes("Permissions/Permission")

            ' A permission without an IsHome option, or with non-numeric text in it, throws, and
            ' the remaining permissions are skipped.
            For Each n In attNode
                If CInt(n.SelectSingleNode("Option[@Name='IsHome']").InnerText) = 1 Then
                    vFZUser.setHomeDir(n.Attributes.GetNamedItem("Dir").Value)
                Else
                    ' Only the last path segment is kept, matching how CreateDirNodeText built the
                    ' folder from the id.
                    vFZUser.addServerId(Path2Server(n.Attributes.GetNamedItem("Dir").Value))
                End If
            Next

        Catch ex As Exception
            nRes = 26
            setLastCodeError(OBJECTE + 6)
        End Try

#End Region

        attributes = Nothing
        loadUser = nRes
    End Function

#End Region

#Region "GetFilezilla Path"
    ''' <summary>
    ''' Probes for the install folder in a fixed order and stops at the first that yields an
    ''' existing directory. The error result is left by whichever probe ran last.
    ''' </summary>
    Public Sub GetFilezillaPath(ByRef _sFilezillaPath As String, ByRef _err As Integer)
        Dim windowsVersion As String = GetOSVersion()

        Try
            ' http://stackoverflow.com/questions/4803829/regkey-is-not-working-in-windows-7-x64
            Select Case windowsVersion
                Case "Windows 7", "Windows Vista", "Windows 8"
                    GetFilezillaPath_WayW7(_sFilezillaPath, _err)
                Case "Windows XP"
                    GetFilezillaPath_WayXP(_sFilezillaPath, _err)
            End Select

            ' Each fallback runs only while the path is still empty or not an existing directory.
            ' A registry miss can leave Nothing, and Directory.Exists treats that as missing.
            If string.Compare(_sFilezillaPath, "") = 0 Or ( Not IO.Directory.Exists(_sFilezillaPath) ) Then
                GetFilezillaPath_Way1(_sFilezillaPath, _err)
            End If

            If Not IO.Directory.Exists(_sFilezillaPath) Then
                GetFilezillaPath_Way2(_sFilezillaPath, _err)
            End If

            If string.Compare(_sFilezillaPath, "") = 0 Or ( Not IO.Directory.Exists(_sFilezillaPath) ) Then
                GetFilezillaPath_Way3(_sFilezillaPath, _err)
            End If

            If string.Compare(_sFilezillaPath, "") = 0 Or ( Not IO.Directory.Exists(_sFilezillaPath) ) Then
                GetFilezillaPath_Way4(_sFilezillaPath, _err)
            End If


        Catch ex As Exception
            ' On an exception the result is first set to 28, then a shorter fallback chain runs,
            ' and a probe that succeeds replaces 28 with its own code.
            If MODE_TEST Then
                MsgBox("Exception while getting Filezilla Path")
            End If
            _err = 28

            If string.Compare(_sFilezillaPath, "") = 0 Or ( Not IO.Directory.Exists(_sFilezillaPath) ) Then
                GetFilezillaPath_Way1(_sFilezillaPath, _err)
            End If

            If Not IO.Directory.Exists(_sFilezillaPath) Then
                GetFilezillaPath_Way3(_sFilezillaPath, _err)
            End If

            If (_sFilezillaPath.Length < 10) Or ( string.Compare(_sFilezillaPath, "") = 0 ) Or ( Not IO.Directory.Exists(_sFilezillaPath) ) Then
                GetFilezillaPath_Way4(_sFilezillaPath, _err)
            End If

        End Try
    End Sub

    ''' <summary>
    ''' Reads Install_Dir from the machine-wide key. A missing key leaves key as Nothing, so the
    ''' GetValue call throws and the result becomes 2.
    ''' </summary>
    Private Sub GetFilezillaPath_WayXP(ByRef _sFilezillaPath As String, ByRef _err As Integer)
        Try
            Dim key As Microsoft.Win32.RegistryKey
            Dim keyvalue As Object

            key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Filezilla Server", False)
            keyvalue = key.GetValue("Install_Dir")

            _sFilezillaPath = keyvalue

            key.Close()
            _err = 0

        Catch ex As Exception
            _err = 2
        End Try

    End Sub

    ''' <summary>
    ''' Walks every profile loaded under HKEY_USERS and takes the first Install_Dir that names an
    ''' existing folder, returning 0. Without a match the path keeps the last value read, which may
    ''' be Nothing, and the result code is unchanged.
    ''' </summary>
    Private Sub GetFilezillaPath_WayW7(ByRef _sFilezillaPath As String, ByRef _err As Integer)
        Dim path As String = My.User.Name

        Try
            For Each suruario_yegistro As String In Microsoft.Win32.Registry.Users.GetSubKeyNames
                path = "HKEY_USERS\" + suruario_yegistro + "\Software\Filezilla Server"
                _sFilezillaPath = Microsoft.Win32.Registry.GetValue(path, "Install_Dir", "")
                If ( string.Compare(_sFilezillaPath, "") <> 0 ) And System.IO.Directory.Exists(_sFilezillaPath) Then
                    _err = 0
                    Exit Sub
                End If

            Next

        Catch ex As Exception
            _err = 2
        End Try

    End Sub

    ''' <summary>
    ''' Registry.GetValue returns Nothing when the key is absent and "" when only the value is, so
    ''' the path can come back as either one.
    ''' </summary>
    Private Sub GetFilezillaPath_Way1(ByRef _sFilezillaPath As String, ByRef _err As Integer)
        Dim path As String = ""

        Try
            path = "HKEY_USERS\.DEFAULT\Software\Filezilla Server"
            _sFilezillaPath = Microsoft.Win32.Registry.GetValue(path, "Install_Dir", "")
            _err = 1
        Catch ex As Exception
            _err = 2
        End Try
    End Sub

    Private Sub GetFilezillaPath_Way2(ByRef _sFilezillaPath As String, ByRef _err As Integer)
        Dim path As String = ""

        Try
            path = "HKEY_CURRENT_USER\Software\Filezilla Server"
            _sFilezillaPath = Microsoft.Win32.Registry.GetValue(path, "Install_Dir", "")
            _err = 1
        Catch ex As Exception
            _err = 2
        End Try

    End Sub

    ''' <summary>
    ''' Only the GetValue result is used; the opened key is neither read nor closed.
    ''' </summary>
    Private Sub GetFilezillaPath_Way3(ByRef _sFilezillaPath As String, ByRef _err As Integer)
        Dim path As String = ""

        Try
            path = "HKEY_USERS\.DEFAULT\Software\Filezilla Server"
            Dim rkHive As Microsoft.Win32.RegistryKey
            rkHive = Microsoft.Win32.Registry.Users.OpenSubKey(path, False)
            _sFilezillaPath = Microsoft.Win32.Registry.GetValue(path, "Install_Dir", "")
            _err = 1
        Catch ex As Exception
            _err = 2
        End Try

    End Sub

    ''' <summary>
    ''' Last resort: the default install folder under Program Files. The path is cleared to an empty
    ''' string when that folder does not exist.
    ''' </summary>
    Private Sub GetFilezillaPath_Way4(ByRef sFilezillaPath As String, ByRef err As Integer)
        Try
            Dim PathX86 As String = ProgramFilesX86()
            sFilezillaPath = PathX86 + "\Filezilla Server\"
            If ( Not IO.Directory.Exists(sFilezillaPath) ) Then
                sFilezillaPath = String.Empty
                err = 2
            End If
            err = 1
        Catch ex As Exception
            err = 2
        End Try
    End Sub
#End Region

#Region "NEW GetFilezillaPath"
    ' http://stackoverflow.com/questions/907560/getting-the-program-files-x86-value-for-a-windows-32-bit-app-running-in-64-bit
    Private Function GetOSVersion() As String
        ' Maps the reported platform and major/minor version to a display name, with "Unknown"
        ' when nothing matches. Only GetFilezillaPath uses it, and only four names change what
        ' that method does.
        Dim ReturnValue As String = "Unknown"

        Select Case Environment.OSVersion.Platform
            Case PlatformID.Win32S
                ReturnValue = "Windows 3.1"

            Case PlatformID.Win32Windows
                Select Case Environment.OSVersion.Version.Minor
                    Case 0
                        ReturnValue = "Windows 95"
                    Case 10
                        If Environment.OSVersion.Version.Revision.ToString() = "2222A" Then
                            ReturnValue = "Windows 98 Second Edition"
                        Else
                            ReturnValue = "Windows 98"
                        End If
                    Case 90
                        ReturnValue = "Windows ME"
                End Select

            Case PlatformID.Win32NT
                Select Case Environment.OSVersion.Version.Major
                    Case 3
                        ReturnValue = "Windows NT 3.51"
                    Case 4
                        ReturnValue = "Windows NT 4.0"
                    Case 5
                        Select Case Environment.OSVersion.Version.Minor
                            Case 0
                                ReturnValue = "Windows 2000"
                            Case 1
                                ReturnValue = "Windows XP"
                            Case 2
                                ReturnValue = "Windows 2003"
                        End Select
                    Case 6
                        Select Case Environment.OSVersion.Version.Minor
                            Case 0
                                ReturnValue = "Windows Vista"
                            Case 1
                                ReturnValue = "Windows 7"
                            Case 2
                                ReturnValue = "Windows 8"
                        End Select
                End Select

            Case PlatformID.WinCE
                ReturnValue = "Windows CE"

            Case PlatformID.Unix
                ReturnValue = "Unix"
        End Select

        Return ReturnValue

    End Function

    ''' <summary>
    ''' Returns the 32-bit Program Files folder. A 64-bit process or a WOW64 process must use
    ''' ProgramFiles(x86), otherwise ProgramFiles already points there. The result is "" on an
    ''' exception and may be Nothing if the variable is unset.
    ''' </summary>
    Public Function ProgramFilesX86() As String
        Try
            ' IntPtr.Size is 8 in a 64-bit process. PROCESSOR_ARCHITEW6432 is set only for a
            ' 32-bit process on 64-bit Windows.
            If 8 = IntPtr.Size _
                            Or (Not String.IsNullOrEmpty(Environment.GetEnvironmentVariable("PROCESSOR_ARCHITEW6432"))) Then
                Return Environment.GetEnvironmentVariable("ProgramFiles(x86)")
            End If

            Return Environment.GetEnvironmentVariable("ProgramFiles")

        Catch ex As Exception
            Return ""
        End Try
    End Function
#End Region

#End Region

#Region "Public Functions"
    ''' <summary>
    ''' Sets sFileZillaPath and returns 0 or 1 when a probe found it, 2 when the user had to be
    ''' asked, or 4 when the user rejected the path. Codes 0, 1 and 2 also save the path to the
    ''' program settings. A probe code outside those skips the save.
    ''' </summary>
    Public Function Init() As Integer
        Dim nRes As Integer = 0
        Dim sFZPath As String = ""

        ' A saved path that still exists skips all registry probing.
        sFZPath = getProgSettings().getFilezillaPath

        If IO.Directory.Exists(sFZPath) Then
            sFileZillaPath = sFZPath
        Else
            Call GetFilezillaPath(sFileZillaPath, nRes)
        End If

        ' The saved value "False" records that an earlier run found nothing, and it stops the
        ' folder dialog from appearing again.
        If Not IO.Directory.Exists(sFileZillaPath) Then
            Try
                If ( string.Compare(getProgSettings().getFilezillaPath, "False") <> 0 ) Then
                    Dim sDefaultPath As String = ProgramFilesX86() + "\FileZilla Server"
                    Dim frm As New frmFilezillaPath
                    frm.init(sDefaultPath)
                    frm.ShowDialog()
                    sFileZillaPath = frm.getPath()
                End If

            Catch ex As Exception
                nRes = 3
            End Try

            ' Set after the Try, so it replaces a 3 from a dialog failure.
            nRes = 2

        End If

        If ( nRes = 0 ) Or ( nRes = 1 ) Or ( nRes = 2 ) Then
            ' Case-insensitive check that the folder name mentions the server. If not, the user
            ' confirms, and answering No returns 4 before anything is saved.
            If ( Not sFileZillaPath.ToUpper().Contains("FileZilla Server".ToUpper()) ) And ( Not string.Compare(sFileZillaPath, "") = 0 ) Then
                If MsgBox("FileZilla Server location is correct?" & vbNewLine & vbNewLine & sFileZillaPath & vbNewLine, MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    Return 4
                End If

            ElseIf ( string.Compare(sFileZillaPath, "") = 0 ) Then
                ' Stores the "False" marker checked at the top of this method on later runs.
                sFileZillaPath = "False"
            End If

            getProgSettings.setFilezillaPath(sFileZillaPath)
            getProgSettings.Guardar()

        End If

        Init = nRes
    End Function

    ''' <summary>
    ''' Makes sure at least one tagged user exists, creating one from the given values if none does.
    ''' It returns the tagged-user count, -1 if creation fails or nothing can be counted, or -2 on
    ''' an exception.
    ''' </summary>
    Public Function CheckAndCreateDefUser(ByVal FTPuser As String, ByVal FTPpw As String, ByVal UWPid As String) As Integer
        Dim nRes As Integer

        Dim vFZUsrs() As oFZUser = Nothing
        Dim nErr As Integer = 0

        Try
            nRes = Users(vFZUsrs)
            If ( nRes = 0 ) Then
                Dim aFTP As New oFZUser

                ' Runs only when no tagged users exist, and the users are counted again afterwards
                ' to confirm the new one is tagged.
                nErr = aFTP.addServerIdtoFZxml(FTPuser, FTPpw, UWPid)

                nRes = Users(vFZUsrs)
            End If

            ' An error -1 from the first Users call with nErr still 0 falls to the Else and is
            ' returned as is.
            If ( nRes = 0 ) Or ( Not nErr = 0 ) Then
                If MODE_TEST Then
                    MsgBox("Error setting default user pressing play")
                End If

                CheckAndCreateDefUser = -1
            Else
                CheckAndCreateDefUser = nRes
            End If

        Catch ex As Exception
            CheckAndCreateDefUser = -2
        End Try

    End Function

    ''' <summary>
    ''' Returns how many users carry the COMMENT tag and fills vFZUsers with them, or -1 on any
    ''' exception. With no matches the array is left as passed in.
    ''' </summary>
    Public Function Users(ByRef vFZUsers As oFZUser()) As Integer
        Dim xNode As Xml.XmlNode
        Dim xFZServerDoc As New Xml.XmlDocument
        Dim xElmList As Xml.XmlNodeList
        Dim nRes, i As Integer

        Try
            xFZServerDoc.Load(sFileZillaPath & "\" & XML_FILE)


            xElmList = xFZServerDoc.SelectNodes("/FileZillaServer/Users/User")
            i = 0

            For Each xNode In xElmList
                ' A User node without a Comments option makes SelectSingleNode return Nothing, so
                ' this throws and the whole call returns -1.
                If ( string.Compare(xNode.SelectSingleNode("Option[@Name='Comments']").InnerText, COMMENT) = 0 ) Then

                    ' The array grows by one slot per match, keeping the users already loaded.
                    ReDim Preserve vFZUsers(i)
                    vFZUsers(i) = New oFZUser(xNode.OuterXml)

                    nRes = FZCom.loadUser(xNode, vFZUsers(i))

                    i += 1
                End If

            Next

            Users = i

        Catch ex As Exception
            Users = -1
            setLastCodeError(OBJECTE + 7)
        End Try
    End Function

    ''' <summary>
    ''' Returns 0 when the user exists, 25 when absent, or 26 on a load or query exception. Any Init
    ''' result other than 0 or 1 is returned unchanged. Init runs on every call, so it can prompt
    ''' and save settings.
    ''' </summary>
    Public Function Buscar(ByVal sUser As String) As Integer
        Dim xFZServerDoc As New Xml.XmlDocument
        Dim nRes As Integer = 0
        Dim xNode As Xml.XmlNode

        Try
            nRes = Init()
            ' Not binds only to the first comparison, so this is true when nRes is neither 0 nor
            ' 1.
            If Not ( nRes = 0 ) And ( Not nRes = 1 ) Then
                If MODE_TEST Then
                    MsgBox("Error getting Filezilla Path")
                End If
                Buscar = nRes
                Exit Function
            End If

            ' Must come after Init, because Init may have just changed the folder this path is
            ' built from.
            xFZServerDoc.Load(sFileZillaPath & "\" & XML_FILE)

            'Recupera el User
            xNode = xFZServerDoc.SelectSingleNode("/FileZillaServer/Users/User[@Name=" & XPathLiteral(sUser) & "]")

            ' Afegir and Modificar branch on 25 versus 0, so a missing user is not treated as an
            ' exception.
            If xNode Is Nothing Then
                nRes = 25
                setLastCodeError(OBJECTE + 8)
                Buscar = nRes
                Exit Function
            End If
        Catch ex As Exception
            nRes = 26
            setLastCodeError(OBJECTE + 9)
            Buscar = nRes
            Exit Function
        End Try

        Buscar = nRes
    End Function

    ''' <summary>
    ''' Fills o with the named user and returns loadUser's code. An unknown user makes loadUser
    ''' throw on the Nothing node, so it returns 26.
    ''' </summary>
    Public Function Recuperar(ByVal sUser As String, ByRef o As oFZUser) As Integer
        Dim xFZServerDoc As New Xml.XmlDocument
        Dim nRes As Integer = 0
        Dim xNode As Xml.XmlNode

        Try
            xFZServerDoc.Load(sFileZillaPath & "\" & XML_FILE)
            'Recupera el User
            xNode = xFZServerDoc.SelectSingleNode("/FileZillaServer/Users/User[@Name=" & XPathLiteral(sUser) & "]")
            nRes = FZCom.loadUser(xNode, o)
        Catch ex As Exception
            nRes = 26
            setLastCodeError(OBJECTE + 10)
        End Try

        Recuperar = nRes
    End Function

    ''' <summary>
    ''' Removes the first user with this exact name and saves the file. It returns 0, 25 if the user
    ''' is not found, 37 if the save fails, or 38 if loading fails.
    ''' </summary>
    Public Function Eliminar(ByVal sUser As String) As Integer
        Dim xFZServerDoc As New Xml.XmlDocument
        Dim nRes As Integer = 0
        Dim xNode As Xml.XmlNode

        Try
            xFZServerDoc.Load(sFileZillaPath & "\" & XML_FILE)
            'Recupera el User
            xNode = xFZServerDoc.SelectSingleNode("/FileZillaServer/Users/User[@Name=" & XPathLiteral(sUser) & "]")

            If xNode IsNot Nothing Then
                xNode.ParentNode.RemoveChild(xNode)
            Else
                nRes = 25
                setLastCodeError(OBJECTE + 11)
            End If
            ' The file is written only when a node was actually removed.
            If nRes = 0 Then
                Try
                    xFZServerDoc.Save(sFileZillaPath & "\" & XML_FILE)
                Catch ex As Exception
                    nRes = 37
                    setLastCodeError(OBJECTE + 12)
                End Try
            End If
        Catch ex As Exception
            nRes = 38
            setLastCodeError(OBJECTE + 13)
        End Try

        Eliminar = nRes
    End Function

    ''' <summary>
    ''' Adds a new user and saves the file. It returns 0, 27 for an empty name, 24 if the name
    ''' exists, 26 on failure, 37 if the save fails, or a nonzero code from getServerId.
    ''' </summary>
    Public Function Afegir(ByVal oFZ As oFZUser) As Integer
        Dim oNode As Xml.XmlNode
        Dim xFZServerDoc As New Xml.XmlDocument
        Dim nRes As Integer = 0
        Dim sNode As String = ""

        Try
            Dim sEncrypPass As String = ""

            ' The password is replaced by its lowercase MD5 hex via setPass before the node text
            ' is built.
            sEncrypPass = oFZ.getPass

            sEncrypPass = FZCom.Encrypt(sEncrypPass)

            oFZ.setPass(sEncrypPass)

            nRes = CreateNodeText(oFZ, sNode)

            ' The node text is built before this check, but an empty name returns 27 without
            ' touching the file.
            If oFZ.getUser = "" Then
                nRes = 27
            Else
                ' Buscar runs Init, so this also refreshes sFileZillaPath before the Load below
                ' uses it. A result other than 0 or 26, such as 25, means the name is free.
                Dim nOld As Integer = Buscar(oFZ.getUser)
                If nOld = 0 Then
                    nRes = 24
                    setLastCodeError(OBJECTE + 14)
                ElseIf (nOld = 26) Then
                    nRes = 26
                    setLastCodeError(OBJECTE + 15)
                Else
                    xFZServerDoc.Load(sFileZillaPath & "\" & XML_FILE)
                    oNode = xFZServerDoc.SelectSingleNode("/FileZillaServer/Users")
                    ' A file without a Users element gets an empty one under the root first, so
                    ' the append below always has a parent.
                    If oNode Is Nothing Then

                        Dim oNodeRoot As Xml.XmlNode = xFZServerDoc.SelectSingleNode("/FileZillaServer")
                        Dim xDocF As Xml.XmlDocumentFragment = xFZServerDoc.CreateDocumentFragment

                        xDocF.InnerXml = CreateNodeUsers()
                        oNodeRoot.AppendChild(xDocF)

                    End If

                    oNode = xFZServerDoc.SelectSingleNode("/FileZillaServer/Users")
                    If oNode IsNot Nothing Then
                        Dim xDocF As Xml.XmlDocumentFragment = xFZServerDoc.CreateDocumentFragment

                        xDocF.InnerXml = sNode
                        oNode.AppendChild(xDocF)

                        ' The fragment is appended even after a CreateNodeText failure, but only a
                        ' zero result saves the file.
                        If nRes = 0 Then
                            Try
                                xFZServerDoc.Save(sFileZillaPath & "\" & XML_FILE)
                            Catch ex As Exception
                                nRes = 37
                                setLastCodeError(OBJECTE + 16)
                            End Try
                        End If

                    End If

                End If
            End If

        Catch ex As Exception
            nRes = 26
            setLastCodeError(OBJECTE + 17)
        End Try

        Afegir = nRes
    End Function

    ''' <summary>
    ''' Replaces user sUser with the contents of oFZ, which can also rename it. It returns the same
    ''' codes as Afegir, plus 25 when sUser does not exist. The password in oFZ is written as given;
    ''' no hashing happens here.
    ''' </summary>
    Public Function Modificar(ByVal sUser As String, ByVal oFZ As oFZUser) As Integer
        Dim xFZServerDoc As New Xml.XmlDocument
        Dim nRes, nTmp As Integer
        Dim sNode As String

        nRes = 0
        sNode = ""
        nTmp = 0

        If oFZ.getUser = "" Or sUser = "" Then
            nRes = 27
            setLastCodeError(OBJECTE + 18)
        Else

            ' The duplicate check runs only for a real rename. For example, changing "Bob" to "
            ' bob" compares equal after trimming and lowercasing, so it is skipped.
            If (nRes = 0) And Not (String.Compare(sUser.Trim.ToLower, oFZ.getUser.Trim.ToLower) = 0) Then
                nTmp = Buscar(oFZ.getUser)
                If nTmp = 0 Then
                    nRes = 24
                    setLastCodeError(OBJECTE + 19)
                ElseIf (nTmp = 26) Then
                    nRes = 26
                    setLastCodeError(OBJECTE + 20)
                End If
            End If

            If nRes = 0 Then
                ' Only 25 and 26 stop here. Any other result, including an Init code passed
                ' through by Buscar, goes on to load the file.
                nTmp = Buscar(sUser)
                If nTmp = 25 Then
                    nRes = 25
                    setLastCodeError(OBJECTE + 21)
                ElseIf (nTmp = 26) Then
                    nRes = 26
                    setLastCodeError(OBJECTE + 22)
                Else
                    Try
                        Dim xDoc As Xml.XmlNode
                        Dim xNode As Xml.XmlNode
                        Dim xDocF As Xml.XmlDocumentFragment

                        xFZServerDoc.Load(sFileZillaPath & "\" & XML_FILE)

                        'Recupera el User
                        xNode = xFZServerDoc.SelectSingleNode("/FileZillaServer/Users/User[@Name=" & XPathLiteral(sUser) & "]")
                        xDoc = xFZServerDoc.SelectSingleNode("/FileZillaServer/Users")
                        xDocF = xFZServerDoc.CreateDocumentFragment

                        If xNode IsNot Nothing Then
                            ' The old node is removed and the new one appended, so an edited user
                            ' moves to the end of the Users list.
                            xNode.ParentNode.RemoveChild(xNode)
                        Else
                            nRes = 25
                        End If

                        If xDoc IsNot Nothing Then
                            ' Node text is built only when the old node was found. Otherwise an
                            ' empty fragment is appended, and the 25 prevents saving.
                            If nRes = 0 Then nRes = CreateNodeText(oFZ, sNode)
                            xDocF.InnerXml = sNode
                            xDoc.AppendChild(xDocF)
                        Else
                            nRes = 26
                            setLastCodeError(OBJECTE + 23)
                        End If
                        If nRes = 0 Then
                            Try
                                xFZServerDoc.Save(sFileZillaPath & "\" & XML_FILE)
                            Catch ex As Exception
                                nRes = 37
                                setLastCodeError(OBJECTE + 24)
                            End Try
                        End If

                    Catch ex As Exception
                        nRes = 26
                        setLastCodeError(OBJECTE + 25)
                    End Try
                End If
            End If
        End If

        Modificar = nRes

    End Function

    ''' <summary>
    ''' Returns the MD5 digest of Value as 32 lowercase hex characters; for example, an empty string
    ''' still gives 32 characters.
    ''' </summary>
    Public Function Encrypt(ByVal Value As String) As String

        Dim bytValue() As Byte
        Dim bytHashValue() As Byte
        Dim md5 As System.Security.Cryptography.MD5CryptoServiceProvider
        md5 = New System.Security.Cryptography.MD5CryptoServiceProvider
        ' ASCII encoding turns each non-ASCII character into '?', so passwords that differ only in
        ' those characters hash the same.
        bytValue = System.Text.Encoding.ASCII.GetBytes(Value)
        bytHashValue = md5.ComputeHash(bytValue)

        Dim sTmp As String = ""

        Dim i As Integer = 0
        For i = 0 To bytHashValue.Length - 1

            ' "x2" pads each byte to two digits, so 0x0A becomes "0a" and the result length is
            ' always twice the digest size.
            sTmp &= bytHashValue(i).ToString("x2").ToLower

        Next

        Return sTmp
    End Function

    ' --------------------------------------------------------------------------
    Public Function RestartServer() As Integer
        ' Runs the server executable with /reload-config hidden and waits for it to finish. It
        ' returns 0, -1 on a nonzero exit code, or 38 when a wait throws. A failure inside
        ' Process.Start is not caught here.
        Dim oProcessInfo As New ProcessStartInfo
        Dim oProcess As Process
        Dim FZCompletePath As String

        FZCompletePath = sFileZillaPath & "\" & XML_SERVER

        RestartServer = 0

        oProcessInfo.FileName = FZCompletePath
        oProcessInfo.Arguments = "/reload-config"
        oProcessInfo.WindowStyle = ProcessWindowStyle.Hidden

        ' Must follow an Afegir, Modificar or Eliminar save for the running server to pick up the
        ' edited file.
        oProcess = Process.Start(oProcessInfo)

        Try
            ' WaitForInputIdle throws for a process without a graphical interface. That sets 38
            ' but still goes on to wait for the exit.
            oProcess.WaitForInputIdle()
        Catch ex As Exception
            setLastCodeError(OBJECTE + 26)
            RestartServer = 38
        End Try

        Try
            ' A nonzero exit code sets -1, which replaces a 38 left by the idle wait.
            oProcess.WaitForExit()
            If ( Not oProcess.ExitCode = 0 ) Then
                RestartServer = -1
            End If

        Catch ex As Exception
            setLastCodeError(OBJECTE + 27)
            RestartServer = 38
        End Try

        If oProcess IsNot Nothing Then oProcess.Dispose()
    End Function

#End Region

#End Region

End Module
