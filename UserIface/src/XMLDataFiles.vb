' Persists the user-interface configuration in one XML file whose root holds five sections:
' PROGRAM, EXTENSIONS, DEFAULT, SERVERS and COMPOSITION. Each save function loads the file and
' rebuilds a blank skeleton through makeTreeStructure when the file cannot be parsed or lacks the
' root. It then removes its own section, rebuilds it from the passed settings object and writes
' the whole file back, so sections written by other functions stay as they were unless the file
' had to be recreated. Each read function fills the passed object from its section and uses a
' fallback for every missing element. Read functions return 0 on success and -1 when loading or a
' conversion throws; most also return -2 when their section is absent.
Imports ADODB
Imports System.Xml

Module XMLDataFiles
    ''' <summary>
    ''' Root element name. The XPath strings in the read and save functions spell this name out
    ''' literally instead of using the constant, so changing it means changing those paths too.
    ''' </summary>
    Private Const XML_ROOT As String = "RENNEREN_UIFACE"
    Private Const XML_CAT_SERVERS As String = "SERVERS"
    Private Const XML_CAT_COMPOSITION As String = "COMPOSITION"
    Private Const XML_CAT_EXTENSIONS As String = "EXTENSIONS"
    Private Const XML_CAT_CONFIG As String = "DEFAULT"
    Private Const XML_CAT_PROGRAM As String = "PROGRAM"
    ''' <summary>
    ''' Child element names of each SERVER entry, shared by addServer for writing and NEWreadServers
    ''' for reading. Renaming one makes files written earlier read back with that element's fallback
    ''' value.
    ''' </summary>
    Private Const XML_SERVERS_SERVER As String = "SERVER"
    Private Const XML_SERVER_NAME As String = "NAME"
    Private Const XML_SERVER_HOST As String = "HOST"
    Private Const XML_SERVER_PORT As String = "PORT"
    Private Const XML_SERVER_FTPUSER As String = "FTP_USER"
    Private Const XML_SERVER_FTPPASS As String = "FTP_PASS"
    Private Const XML_SERVER_FTPPORT As String = "FTP_PORT"
    Private Const XML_SERVER_FTPROOT As String = "FTP_ROOT"
    ''' <summary>
    ''' KEY holds the value of getCodePlotter; NEWreadServers reads it back into keyPlotter with the
    ''' fallback 11111.
    ''' </summary>
    Private Const XML_SERVER_FTPKEY As String = "KEY"
    Private Const XML_SERVER_QUEUE As String = "QUEUE"
    Private Const XML_SERVER_FOLDER_TIMER As String = "FOLDER_TIMER"
    Private Const XML_SERVER_FILE_TRANSFER As String = "FILE_TRANSFER_SYSTEM"
    Private Const XML_SERVER_FOLDER_STATUS As String = "FOLDER_STATUS"
    Private Const XML_SERVER_MULTIPLE_HPGL_SEPARATION As String = "MULTIPLE_HPGL_SEPARATION"

    Private Const XML_SERVER_AUTOCOMPOSITION_PATTERNRECOG As String = "PATTERN_RECOG"
    Private Const XML_SERVER_AUTOCOMPOSITION_TIMER As String = "PATTERN_TIMER"
    Private Const XML_SERVER_AUTOCOMPOSITION_DIMENSIONS As String = "PATTERN_DIMENSION"
    Private Const XML_SERVER_AUTOCOMPOSITION_SIZE As String = "PATTERN_SIZE"
    Private Const XML_SERVER_PATTERN_FOLDER As String = "PATTERN_FOLDER"

    Private Const XML_SERVER_AUTOCOMPOSITION_MODE As String = "COMPOSITION_MODE"
    Private Const XML_SERVER_AUTOCOMPOSITION_NAME As String = "AUTOCOMPOSITION_NAME"

    Private Const XML_COMPOSITION_DEF_WIDTH As String = "DEF_WIDTH"
    Private Const XML_COMPOSITION_SEPARATION As String = "SEPARATION"
    Private Const XML_COMPOSITION_CROP As String = "CROP"


    ''' <summary>
    ''' Each extension format is a TYPE element under the EXTENSIONS section. Its own list of file
    ''' extensions is again an element named EXTENSIONS, holding one EXTENSION child per entry.
    ''' Lookups are relative to the TYPE node, so the two uses of the name do not collide.
    ''' </summary>
    Private Const XML_EXTENSIONS_EXTENSION As String = "TYPE"
    Private Const XML_EXTENSION_NAME As String = "NAME"
    Private Const XML_EXTENSION_TYPEID As String = "TYPEID"
    Private Const XML_EXTENSION_UNIT As String = "UNIT"
    Private Const XML_EXTENSION_DIVISOR As String = "DIVISOR"
    Private Const XML_EXTENSION_EXT As String = "EXTENSIONS"
    Private Const XML_EXTENSION_1EXT As String = "EXTENSION"
    ''' <summary>
    ''' Element names inside DEFAULT. The first six carry min and max attributes written by
    ''' addProperiteMinMax; the rest are plain values.
    ''' </summary>
    Private Const XML_CONFIG_PRIO As String = "PRIO"
    Private Const XML_CONFIG_SCALE As String = "SCALE"
    Private Const XML_CONFIG_WIDTH As String = "WIDTH"
    Private Const XML_CONFIG_SPEED As String = "SPEED"
    Private Const XML_CONFIG_COPIES As String = "COPIES"
    Private Const XML_CONFIG_SPACE As String = "SPACE"
    Private Const XML_CONFIG_MIRROR As String = "MIRROR"
    Private Const XML_CONFIG_PICS As String = "PICS"
    Private Const XML_CONFIG_SPLIT As String = "SPLIT"
    Private Const XML_CONFIG_DIRECTION As String = "DIRECTION"
    Private Const XML_CONFIG_ROTATE As String = "ROTATE"
    Private Const XML_CONFIG_AUTOROTATE As String = "AUTOROTATE"
    Private Const XML_CONFIG_INKBALANCE As String = "INKBALANCE"
    Private Const XML_CONFIG_SAVEINK As String = "SAVEINK"
    ''' <summary>
    ''' Attribute names holding the lower and upper bound on each ranged DEFAULT element.
    ''' </summary>
    Private Const XML_CONFIG_ATTR_MIN As String = "min"
    Private Const XML_CONFIG_ATTR_MAX As String = "max"
    ''' <summary>
    ''' Element names inside PROGRAM. CAD and DEBUG are read by readProgramSettings but are never
    ''' written from a settings object.
    ''' </summary>
    Private Const XML_PROGRAM_UNITS As String = "UNITS"
    Private Const XML_PROGRAM_LANGUAGE As String = "LANGUAGE"
    Private Const XML_PROGRAM_DEALERNAME As String = "DEALERNAME"
    Private Const XML_PROGRAM_DEALEREMAIL As String = "EMAIL"
    Private Const XML_PROGRAM_DEALERWEB As String = "WEB"
    Private Const XML_DEBUG_PW As String = "DEBUG"
    Private Const XML_PROGRAM_CAD As String = "CAD"


    ''' <summary>
    ''' Creates a fresh document with the root and the five empty sections and saves it to
    ''' sFileName, replacing any existing file. Always returns 0; a failing Save throws to the
    ''' caller. The save functions call it and then reload the file, so this is the section order a
    ''' new file starts with.
    ''' </summary>
    Public Function makeTreeStructure(ByVal sFileName As String) As Integer
        Dim objXmlRoot As XmlNode
        Dim objXmlTemp As XmlNode
        Dim objXmlDocument As New XmlDocument

        objXmlRoot = objXmlDocument.CreateElement(XML_ROOT)
        objXmlDocument.AppendChild(objXmlRoot)
        objXmlTemp = objXmlDocument.CreateElement(XML_CAT_PROGRAM)
        objXmlDocument.DocumentElement.AppendChild(objXmlTemp)
        objXmlTemp = objXmlDocument.CreateElement(XML_CAT_EXTENSIONS)
        objXmlDocument.DocumentElement.AppendChild(objXmlTemp)
        objXmlTemp = objXmlDocument.CreateElement(XML_CAT_CONFIG)
        objXmlDocument.DocumentElement.AppendChild(objXmlTemp)
        objXmlTemp = objXmlDocument.CreateElement(XML_CAT_SERVERS)
        objXmlDocument.DocumentElement.AppendChild(objXmlTemp)
        objXmlTemp = objXmlDocument.CreateElement(XML_CAT_COMPOSITION)
        objXmlDocument.DocumentElement.AppendChild(objXmlTemp)

        objXmlDocument.Save(sFileName)
        Return 0
    End Function
    ''' <summary>
    ''' Builds a detached element named sProp whose text is sValue, and the caller must append it.
    ''' The element belongs to XmlDocument, so it can only be appended inside that same document.
    ''' </summary>
    Private Function addProperite(ByVal XmlDocument As XmlDocument, ByVal sProp As String, ByVal sValue As String) As XmlNode
        Dim XmlNode As XmlNode

        XmlNode = XmlDocument.CreateElement(sProp)
        XmlNode.InnerText = sValue
        Return XmlNode
    End Function
    ''' <summary>
    ''' Works like addProperite but also attaches min and max attributes. For example, PRIO with
    ''' value 6, min 1 and max 9 gives a PRIO element with min="1" max="9" and text 6.
    ''' getMinMaxPropertie reads this shape back.
    ''' </summary>
    Private Function addProperiteMinMax(ByVal XmlDocument As XmlDocument, ByVal sProp As String, ByVal sValue As String, ByVal sMin As String, ByVal sMax As String) As XmlNode
        Dim XmlNode As XmlNode
        Dim objMinAttribute, objMaxAttribute As XmlAttribute

        XmlNode = XmlDocument.CreateElement(sProp)
        XmlNode.InnerText = sValue

        objMinAttribute = XmlDocument.CreateAttribute(XML_CONFIG_ATTR_MIN)
        objMinAttribute.InnerText = sMin
        XmlNode.Attributes.Append(objMinAttribute)

        objMaxAttribute = XmlDocument.CreateAttribute(XML_CONFIG_ATTR_MAX)
        objMaxAttribute.InnerText = sMax
        XmlNode.Attributes.Append(objMaxAttribute)

        Return XmlNode
    End Function

    ''' <summary>
    ''' Serializes one connection as a SERVER element with one child per field, converting numbers
    ''' and booleans with CStr. NEWreadServers reads the same child names back, so a new field needs
    ''' a matching read with a fallback for files written before it existed.
    ''' </summary>
    Private Function addServer(ByVal XmlDocument As XmlDocument, ByVal c As oConnection) As XmlNode
        Dim vXMLNode As XmlNode

        vXMLNode = XmlDocument.CreateElement(XML_SERVERS_SERVER)
        vXMLNode.AppendChild(addProperite(XmlDocument, XML_SERVER_NAME, c.getNom()))
        vXMLNode.AppendChild(addProperite(XmlDocument, XML_SERVER_HOST, c.getHost()))
        vXMLNode.AppendChild(addProperite(XmlDocument, XML_SERVER_PORT, CStr(c.getPort())))
        vXMLNode.AppendChild(addProperite(XmlDocument, XML_SERVER_FTPUSER, c.getFTPUser()))
        vXMLNode.AppendChild(addProperite(XmlDocument, XML_SERVER_FTPPASS, c.getFTPPass()))
        vXMLNode.AppendChild(addProperite(XmlDocument, XML_SERVER_FTPPORT, CStr(c.getFTPPort())))
        vXMLNode.AppendChild(addProperite(XmlDocument, XML_SERVER_FTPROOT, c.getFTPRoot()))
        vXMLNode.AppendChild(addProperite(XmlDocument, XML_SERVER_FTPKEY, c.getCodePlotter()))
        vXMLNode.AppendChild(addProperite(XmlDocument, XML_SERVER_QUEUE, c.getQueuePath()))
        vXMLNode.AppendChild(addProperite(XmlDocument, XML_SERVER_FOLDER_TIMER, CStr(c.getTimerQueue())))
        vXMLNode.AppendChild(addProperite(XmlDocument, XML_SERVER_FOLDER_STATUS, CStr(c.getFolderStatus())))
        ' Side effect while serializing: the incoming timer on FRM0600 takes this connection's
        ' queue timer value. With several connections, the value from the last one written stays.
        FRM0600.TMR_Incoming.Interval = c.getTimerQueue()
        vXMLNode.AppendChild(addProperite(XmlDocument, XML_SERVER_FILE_TRANSFER, c.getFTPSystem()))
        vXMLNode.AppendChild(addProperite(XmlDocument, XML_SERVER_MULTIPLE_HPGL_SEPARATION, CStr(c.getHPGLseparation())))
        vXMLNode.AppendChild(addProperite(XmlDocument, XML_SERVER_PATTERN_FOLDER, c.getPatternFolder()))
        vXMLNode.AppendChild(addProperite(XmlDocument, XML_SERVER_AUTOCOMPOSITION_PATTERNRECOG, CStr(c.getPatternRecog())))
        vXMLNode.AppendChild(addProperite(XmlDocument, XML_SERVER_AUTOCOMPOSITION_SIZE, CStr(c.getPatternMaxSize())))
        vXMLNode.AppendChild(addProperite(XmlDocument, XML_SERVER_AUTOCOMPOSITION_DIMENSIONS, CStr(c.getPatternMaxDimension())))
        vXMLNode.AppendChild(addProperite(XmlDocument, XML_SERVER_AUTOCOMPOSITION_MODE, c.getCompMode()))
        vXMLNode.AppendChild(addProperite(XmlDocument, XML_SERVER_AUTOCOMPOSITION_TIMER, CStr(c.getPatternTimer())))
        vXMLNode.AppendChild(addProperite(XmlDocument, XML_SERVER_AUTOCOMPOSITION_NAME, c.getAutocomposeName()))
        Return vXMLNode
    End Function
    ''' <summary>
    ''' Returns the text of the first child matching the relative path sProperyName, or
    ''' sDefaultValue when no such child exists. An exception, for example from a Nothing Node,
    ''' yields the number -1 converted to the string "-1", which callers then pass to CInt or CBool.
    ''' </summary>
    Private Function getPropertie(ByVal sProperyName As String, ByVal Node As XmlNode, ByVal sDefaultValue As String) As String
        Dim vXMLNode As XmlNode
        Try
            vXMLNode = Node.SelectSingleNode(sProperyName)
            If vXMLNode Is Nothing Then Return sDefaultValue

            Return vXMLNode.InnerText
        Catch ex As Exception
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Joins the text of every sProperyName/sSubProperyName match, each followed by ", ". EXTENSION
    ''' children PLT and HPG give "PLT, HPG, ", and no matches give "". The trailing separator is
    ''' harmless because addExtItem drops blank pieces when the string is saved again.
    ''' </summary>
    Private Function getMPropertie(ByVal sProperyName As String, ByVal sSubProperyName As String, ByVal Node As XmlNode, ByVal sDefaultValue As String) As String
        Dim VXMLNodes As XmlNodeList
        Dim vXMLNode As XmlNode

        VXMLNodes = Node.SelectNodes(sProperyName + "/" + sSubProperyName)
        Dim aux = ""
        For Each vXMLNode In VXMLNodes
            aux = aux + vXMLNode.InnerText + ", "
        Next
        Return aux
    End Function
    ''' <summary>
    ''' Returns the element text and passes its min and max attributes out through the ByRef sMin
    ''' and sMax. A Nothing Node returns sDefaultValue. A missing attribute leaves that ByRef
    ''' argument exactly as the caller passed it, not cleared.
    ''' </summary>
    Private Function getMinMaxPropertie(ByVal Node As XmlNode, ByVal sDefaultValue As String, ByRef sMin As String, ByRef sMax As String) As String
        Dim vAttribute As XmlAttribute
        Dim val As String = ""

        If Node Is Nothing Then Return sDefaultValue

        vAttribute = Node.Attributes(XML_CONFIG_ATTR_MIN)
        If Not vAttribute Is Nothing Then
            sMin = vAttribute.InnerText
        End If

        vAttribute = Node.Attributes(XML_CONFIG_ATTR_MAX)
        If Not vAttribute Is Nothing Then
            sMax = vAttribute.InnerText
        End If

        Return Node.InnerText
    End Function


    ''' <summary>
    ''' Builds the per-format EXTENSIONS list from a comma-separated string: each piece is trimmed
    ''' and upper-cased, and blank pieces are skipped. For " plt, hpg, " the result holds only the
    ''' EXTENSION elements PLT and HPG.
    ''' </summary>
    Private Function addExtItem(ByVal XmlDocument As XmlDocument, ByVal s As String) As XmlNode
        Dim XmlNode As XmlNode
        Dim st As String
        Dim c() As String

        XmlNode = XmlDocument.CreateElement(XML_CAT_EXTENSIONS)
        For Each st In s.Split(",")
            If st.Trim().Length() <> 0 Then
                XmlNode.AppendChild(addProperite(XmlDocument, XML_EXTENSION_1EXT, st.ToUpper().Trim()))
            End If
        Next
        Return XmlNode
    End Function


    ''' <summary>
    ''' Serializes one extension format as a TYPE element, with TYPEID storing the format's position
    ''' in the collection. Str adds a leading space for non-negative numbers, so position 3 is
    ''' written as " 3", which CInt in NEWreadExtensions still parses as 3.
    ''' </summary>
    Private Function addExtension(ByVal XmlDocument As XmlDocument, ByVal f As oExtFormat, ByVal index As Integer) As XmlNode
        Dim XmlNode As XmlNode

        XmlNode = XmlDocument.CreateElement(XML_EXTENSIONS_EXTENSION)

        XmlNode.AppendChild(addProperite(XmlDocument, XML_EXTENSION_NAME, f.getNom()))
        XmlNode.AppendChild(addProperite(XmlDocument, XML_EXTENSION_TYPEID, Str(index)))
        XmlNode.AppendChild(addProperite(XmlDocument, XML_EXTENSION_DIVISOR, CStr(f.getMagnitud())))
        XmlNode.AppendChild(addProperite(XmlDocument, XML_EXTENSION_UNIT, CStr(f.getUnitat())))
        XmlNode.AppendChild(addExtItem(XmlDocument, f.getPoss()))
        Return XmlNode
    End Function

    ''' <summary>
    ''' Rewrites the SERVERS section from c, one SERVER per connection in index order from 0 to
    ''' Quants()-1, and keeps the rest of the file. An empty collection leaves an empty SERVERS
    ''' element. Returns 0; errors after the load step, such as a failing Save, propagate to the
    ''' caller.
    ''' </summary>
    Public Function NEWsaveServers(ByVal c As oConnections, ByVal sFileName As String) As Integer
        Dim vXMLnode As XmlNode
        Dim XmlRoot As XmlNode
        Dim vXMLFile As XmlDocument
        Dim i As Integer

        vXMLFile = New XmlDocument()
        ' Setting the resolver to Nothing stops Load from fetching external DTDs or entities
        ' referenced by the file. Every loader in this module does the same.
        vXMLFile.XmlResolver = Nothing
        Try
            vXMLFile.Load(sFileName)
            XmlRoot = vXMLFile.SelectSingleNode(XML_ROOT)
            ' A parseable file without the expected root is overwritten with the blank skeleton
            ' and reloaded, as is one that fails to load at all (the Catch below). Any other
            ' content of that file is lost. If the skeleton cannot be written either, the
            ' exception escapes.
            If XmlRoot Is Nothing Then
                makeTreeStructure(sFileName)
                vXMLFile.Load(sFileName)
                XmlRoot = vXMLFile.SelectSingleNode(XML_ROOT)
            End If
        Catch ex As Exception
            makeTreeStructure(sFileName)
            vXMLFile.Load(sFileName)
            XmlRoot = vXMLFile.SelectSingleNode(XML_ROOT)
        End Try

        vXMLnode = vXMLFile.SelectSingleNode("RENNEREN_UIFACE/SERVERS")
        ' Removing the old section and appending a new one moves SERVERS to the end of the root,
        ' so section order in the file changes with each save. Readers find sections by path, not
        ' by position.
        If Not vXMLnode Is Nothing Then XmlRoot.RemoveChild(vXMLnode)

        vXMLnode = vXMLFile.CreateElement(XML_CAT_SERVERS)
        XmlRoot.AppendChild(vXMLnode)

        For i = 0 To c.Quants() - 1
            vXMLnode.AppendChild(addServer(vXMLFile, c.GetThisConnection(i)))
        Next

        vXMLFile.Save(sFileName)
        Return 0
    End Function

    ''' <summary>
    ''' Appends one connection to c for each SERVER element. Numeric and boolean fields go through
    ''' CInt and CBool, so text such as "abc" for PORT throws and the method returns -1, keeping any
    ''' connections already added. Returns -2 when SERVERS is absent or holds no SERVER. Returns 0
    ''' with nothing loaded when the root is missing.
    ''' </summary>
    Public Function NEWreadServers(ByVal c As oConnections, ByVal sFileName As String) As Integer
        Dim i As Integer = 0
        Dim vXMLnode As XmlNode
        Dim XmlRoot As XmlNode
        Dim vXMLFile As XmlDocument
        Dim vXMLNodes As XmlNodeList
        Dim vxmlnode1 As XmlNode
        Dim vConnection As oConnection

        vXMLFile = New XmlDocument()
        vXMLFile.XmlResolver = Nothing
        vConnection = New oConnection

        Try
            vXMLFile.Load(sFileName)
            XmlRoot = vXMLFile.SelectSingleNode(XML_ROOT)
            ' Exit Try skips to the Return 0 after the block, so a file with a different root
            ' reports success without adding anything.
            If XmlRoot Is Nothing Then Exit Try

            vXMLnode = vXMLFile.SelectSingleNode("RENNEREN_UIFACE/SERVERS")
            If vXMLnode Is Nothing Then Return -2

            vXMLNodes = vXMLFile.SelectNodes("RENNEREN_UIFACE/SERVERS/SERVER")
            If (vXMLNodes Is Nothing) Or (vXMLNodes.Count = 0) Then Return -2

            For Each vxmlnode1 In vXMLNodes
                Dim ExtName As String
                Dim ExtVal As String
                Dim ftpUser As String
                Dim ftpPass As String
                Dim ftpPort As String
                Dim ftpRoot As String
                Dim sName As String
                Dim HPGLSeparation As String
                Dim HPGLFolderStatus As String
                Dim sHost As String
                Dim sPort As String
                Dim keyPlotter As String
                Dim queueTimer As String
                Dim queue As String
                Dim ftpSystemTransform As String
                Dim compoMode As String
                Dim PatternTimer As String
                Dim PatternMaxDimension As String
                Dim PatternMaxSize As String
                Dim patternFolder As String
                Dim patternRecog As String
                Dim autocomposeName As String

                sName = getPropertie(XML_SERVER_NAME, vxmlnode1, "UWP-DEFAULT")
                sHost = getPropertie(XML_SERVER_HOST, vxmlnode1, "127.0.0.1")
                sPort = getPropertie(XML_SERVER_PORT, vxmlnode1, CStr(9999))
                ftpUser = getPropertie(XML_SERVER_FTPUSER, vxmlnode1, "user")
                ftpPass = getPropertie(XML_SERVER_FTPPASS, vxmlnode1, "user")
                ftpPort = getPropertie(XML_SERVER_FTPPORT, vxmlnode1, "21")
                ftpRoot = getPropertie(XML_SERVER_FTPROOT, vxmlnode1, "/")
                keyPlotter = getPropertie(XML_SERVER_FTPKEY, vxmlnode1, "11111")
                queue = getPropertie(XML_SERVER_QUEUE, vxmlnode1, "")
                queueTimer = getPropertie(XML_SERVER_FOLDER_TIMER, vxmlnode1, CStr(1500))
                ftpSystemTransform = getPropertie(XML_SERVER_FILE_TRANSFER, vxmlnode1, "SIMPLE_TRANSFER")
                HPGLSeparation = getPropertie(XML_SERVER_MULTIPLE_HPGL_SEPARATION, vxmlnode1, "FALSE")
                HPGLFolderStatus = getPropertie(XML_SERVER_FOLDER_STATUS, vxmlnode1, "false")
                patternRecog = getPropertie(XML_SERVER_AUTOCOMPOSITION_PATTERNRECOG, vxmlnode1, "false")
                PatternTimer = getPropertie(XML_SERVER_AUTOCOMPOSITION_TIMER, vxmlnode1, "1000")
                PatternMaxDimension = getPropertie(XML_SERVER_AUTOCOMPOSITION_DIMENSIONS, vxmlnode1, "500")
                PatternMaxSize = getPropertie(XML_SERVER_AUTOCOMPOSITION_SIZE, vxmlnode1, "10000")
                patternFolder = getPropertie(XML_SERVER_PATTERN_FOLDER, vxmlnode1, "")
                compoMode = getPropertie(XML_SERVER_AUTOCOMPOSITION_MODE, vxmlnode1, "MANUAL")
                autocomposeName = getPropertie(XML_SERVER_AUTOCOMPOSITION_NAME, vxmlnode1, "Automatic composition")

                ' sName is passed twice, as the first argument and again right after queue. A
                ' nonzero result from Add stops the loop with -1, and connections added in earlier
                ' iterations stay in c.
                i = vConnection.Add(sName, sHost, CInt(sPort), ftpUser, ftpPass, CInt(ftpPort), ftpRoot, keyPlotter, queue, sName, CInt(queueTimer), ftpSystemTransform, CBool(patternRecog), CInt(PatternTimer), CInt(PatternMaxSize), CInt(PatternMaxDimension), patternFolder, compoMode, autocomposeName, CBool(HPGLSeparation), CBool(HPGLFolderStatus))
                If i <> 0 Then
                    Return -1
                End If
                c.Add(vConnection)
            Next

        Catch ex As Exception
            Return -1
        End Try

        Return 0
    End Function

    ''' <summary>
    ''' Rewrites the EXTENSIONS section from e with one TYPE per format, passing each format's index
    ''' so it is stored as TYPEID. Loading, skeleton creation and section replacement follow the
    ''' same steps as NEWsaveServers.
    ''' </summary>
    Public Function NEWsaveExtensions(ByVal e As oExtensions, ByVal sFileName As String) As Integer
        Dim vXMLnode As XmlNode
        Dim XmlRoot As XmlNode
        Dim vXMLFile As XmlDocument
        Dim i As Integer

        vXMLFile = New XmlDocument()
        vXMLFile.XmlResolver = Nothing
        Try
            vXMLFile.Load(sFileName)
            XmlRoot = vXMLFile.SelectSingleNode(XML_ROOT)
            If XmlRoot Is Nothing Then
                makeTreeStructure(sFileName)
                vXMLFile.Load(sFileName)
                XmlRoot = vXMLFile.SelectSingleNode(XML_ROOT)
            End If
        Catch ex As Exception
            makeTreeStructure(sFileName)
            vXMLFile.Load(sFileName)
            XmlRoot = vXMLFile.SelectSingleNode(XML_ROOT)
        End Try

        vXMLnode = vXMLFile.SelectSingleNode("RENNEREN_UIFACE/EXTENSIONS")
        If Not vXMLnode Is Nothing Then
            XmlRoot.RemoveChild(vXMLnode)
        End If
        vXMLnode = vXMLFile.CreateElement(XML_CAT_EXTENSIONS)
        XmlRoot.AppendChild(vXMLnode)
        For i = 0 To e.Quants() - 1
            vXMLnode.AppendChild(addExtension(vXMLFile, e.Consulta(i), i))
        Next
        vXMLFile.Save(sFileName)
    End Function

    ''' <summary>
    ''' Adds format entries to ff from each TYPE element. UNIT and DIVISOR fall back to "", which
    ''' CInt cannot convert, so a TYPE lacking either makes the method return -1; a missing TYPEID
    ''' falls back to 0. Returns -2 when EXTENSIONS is absent or empty, and 0 when the root is
    ''' missing.
    ''' </summary>
    Public Function NEWreadExtensions(ByVal ff As oExtensions, ByVal sFileName As String) As Integer
        Dim eExtension As oExtFormat
        Dim vXMLnode As XmlNode
        Dim vXMLnode1 As XmlNode
        Dim XmlRoot As XmlNode
        Dim vXMLFile As XmlDocument
        Dim vXMLNodes As XmlNodeList

        vXMLFile = New XmlDocument()
        vXMLFile.XmlResolver = Nothing
        eExtension = New oExtFormat

        Try
            vXMLFile.Load(sFileName)

            XmlRoot = vXMLFile.SelectSingleNode(XML_ROOT)
            If XmlRoot Is Nothing Then Exit Try

            vXMLnode = vXMLFile.SelectSingleNode("RENNEREN_UIFACE/EXTENSIONS")
            If vXMLnode Is Nothing Then Return -2

            vXMLNodes = vXMLFile.SelectNodes("RENNEREN_UIFACE/EXTENSIONS/TYPE")
            If (vXMLNodes Is Nothing) Or (vXMLNodes.Count = 0) Then
                Return -2
            End If

            For Each vXMLnode1 In vXMLNodes
                Dim sName As String
                Dim sUnit As String
                Dim sMagnitud As String
                Dim istrMagnitud As Integer = 0
                Dim lExtensions As String

                sName = getPropertie(XML_EXTENSION_NAME, vXMLnode1, "")
                sUnit = getPropertie(XML_EXTENSION_UNIT, vXMLnode1, "")
                sMagnitud = getPropertie(XML_EXTENSION_DIVISOR, vXMLnode1, "")
                ' The TYPEID written by addExtension, for example " 3" read back as 3, is passed
                ' as the first argument of afegir along with the format.
                istrMagnitud = CInt(getPropertie(XML_EXTENSION_TYPEID, vXMLnode1, "0"))
                ' Produces a string such as "PLT, HPG, ", which Init receives as the format's
                ' extension list.
                lExtensions = getMPropertie(XML_EXTENSION_EXT, XML_EXTENSION_1EXT, vXMLnode1, "")

                eExtension.Init(sName, lExtensions, CInt(sUnit), CInt(sMagnitud))
                ff.afegir(istrMagnitud, eExtension)
            Next
        Catch ex As Exception
            Return -1
        End Try

        Return 0
    End Function


    ''' <summary>
    ''' Rewrites DEFAULT from o: six ranged values through addProperiteMinMax, then seven plain
    ''' values. readDefaults reads the same element names back, and the section moves to the end of
    ''' the root as with SERVERS.
    ''' </summary>
    Public Function NEWsaveDefaults(ByVal o As oDefaultPars, ByVal sFileName As String) As Integer
        Dim vXMLnode1 As XmlNode
        Dim XmlRoot As XmlNode
        Dim vXMLFile As XmlDocument

        vXMLFile = New XmlDocument()
        vXMLFile.XmlResolver = Nothing
        Try
            vXMLFile.Load(sFileName)
            XmlRoot = vXMLFile.SelectSingleNode(XML_ROOT)
            If XmlRoot Is Nothing Then
                makeTreeStructure(sFileName)
                vXMLFile.Load(sFileName)
                XmlRoot = vXMLFile.SelectSingleNode(XML_ROOT)
            End If
        Catch ex As Exception
            makeTreeStructure(sFileName)
            vXMLFile.Load(sFileName)
            XmlRoot = vXMLFile.SelectSingleNode(XML_ROOT)
        End Try

        vXMLnode1 = vXMLFile.SelectSingleNode("RENNEREN_UIFACE/DEFAULT")
        If Not vXMLnode1 Is Nothing Then XmlRoot.RemoveChild(vXMLnode1)

        vXMLnode1 = vXMLFile.CreateElement(XML_CAT_CONFIG)
        XmlRoot.AppendChild(vXMLnode1)

        vXMLnode1.AppendChild(addProperiteMinMax(vXMLFile, XML_CONFIG_PRIO, CStr(o.getDefPrio()), CStr(o.getMinPrio()), CStr(o.getMaxPrio())))
        vXMLnode1.AppendChild(addProperiteMinMax(vXMLFile, XML_CONFIG_SCALE, CStr(o.getDefEscala()), CStr(o.getMinEscala()), CStr(o.getMaxEscala())))
        vXMLnode1.AppendChild(addProperiteMinMax(vXMLFile, XML_CONFIG_WIDTH, CStr(o.getDefGruixEstalvi()), CStr(o.getMinGruixEstalvi()), CStr(o.getMaxGruixEstalvi())))
        vXMLnode1.AppendChild(addProperiteMinMax(vXMLFile, XML_CONFIG_SPEED, CStr(o.getDefVelo()), CStr(o.getMinVelo()), CStr(o.getMaxVelo())))
        vXMLnode1.AppendChild(addProperiteMinMax(vXMLFile, XML_CONFIG_COPIES, CStr(o.getDefCopy()), CStr(o.getMinCopy()), CStr(o.getMaxCopy())))
        vXMLnode1.AppendChild(addProperiteMinMax(vXMLFile, XML_CONFIG_SPACE, CStr(o.getDefSeparation()), CStr(o.getMinSeparation()), CStr(o.getMaxSeparation())))
        vXMLnode1.AppendChild(addProperite(vXMLFile, XML_CONFIG_ROTATE, CStr(o.getRotate())))
        vXMLnode1.AppendChild(addProperite(vXMLFile, XML_CONFIG_AUTOROTATE, CStr(o.getAutoRotate())))
        vXMLnode1.AppendChild(addProperite(vXMLFile, XML_CONFIG_PICS, CStr(o.getPiquets())))
        vXMLnode1.AppendChild(addProperite(vXMLFile, XML_CONFIG_SPLIT, CStr(o.getSplit())))
        vXMLnode1.AppendChild(addProperite(vXMLFile, XML_CONFIG_DIRECTION, CStr(o.getDirect())))
        vXMLnode1.AppendChild(addProperite(vXMLFile, XML_CONFIG_INKBALANCE, CStr(o.getInkBalance())))
        vXMLnode1.AppendChild(addProperite(vXMLFile, XML_CONFIG_SAVEINK, CStr(o.getSaveInk())))

        vXMLFile.Save(sFileName)

    End Function

    ''' <summary>
    ''' Fills o from DEFAULT, setting min, then max, then the default for each ranged value. Returns
    ''' 0 without touching o when the root is missing. Returns -1 on any conversion error, and any
    ''' setters already called stay applied.
    ''' </summary>
    Public Function readDefaults(ByVal o As oDefaultPars, ByVal sFileName As String) As Integer
        Dim vXMLnode As XmlNode
        Dim XmlRoot As XmlNode
        Dim vXMLFile As XmlDocument

        vXMLFile = New XmlDocument()
        vXMLFile.XmlResolver = Nothing
        Try
            vXMLFile.Load(sFileName)
            XmlRoot = vXMLFile.SelectSingleNode(XML_ROOT)
            If XmlRoot Is Nothing Then
                Exit Try
            End If
            ' XmlRoot is reused to point at DEFAULT for the plain-value lookups further down.
            XmlRoot = vXMLFile.SelectSingleNode("RENNEREN_UIFACE/DEFAULT")
            Dim sVal As String
            ' sMin and sMax are shared by all six ranged reads and only overwritten when an
            ' attribute exists, so a value without bounds reuses those left by the previous read.
            ' When the first read, PRIO, finds no node or no attributes, both stay "" and CInt("")
            ' throws. A file with no DEFAULT section therefore returns -1 here.
            Dim sMax As String = ""
            Dim sMin As String = ""
            sVal = ""

            vXMLnode = vXMLFile.SelectSingleNode("RENNEREN_UIFACE/DEFAULT/PRIO")
            sVal = getMinMaxPropertie(vXMLnode, "6", sMin, sMax)

            o.setMinPrio(CInt(sMin))
            o.setMaxPrio(CInt(sMax))
            o.setDefPrio(CInt(sVal))
            vXMLnode = vXMLFile.SelectSingleNode("RENNEREN_UIFACE/DEFAULT/SCALE")
            sVal = getMinMaxPropertie(vXMLnode, "100", sMin, sMax)
            o.setMinEscala(CInt(sMin))
            o.setMaxEscala(CInt(sMax))
            o.setDefEscala(CInt(sVal))

            vXMLnode = vXMLFile.SelectSingleNode("RENNEREN_UIFACE/DEFAULT/WIDTH")
            sVal = getMinMaxPropertie(vXMLnode, "3", sMin, sMax)
            o.setMinGruixEstalvi(CInt(sMin))
            o.setMaxGruixEstalvi(CInt(sMax))
            o.setDefGruixEstalvi(CInt(sVal))

            vXMLnode = vXMLFile.SelectSingleNode("RENNEREN_UIFACE/DEFAULT/SPEED")
            sVal = getMinMaxPropertie(vXMLnode, "4", sMin, sMax)
            o.setMinVelo(CInt(sMin))
            o.setMaxVelo(CInt(sMax))
            o.setDefVelo(CInt(sVal))

            vXMLnode = vXMLFile.SelectSingleNode("RENNEREN_UIFACE/DEFAULT/COPIES")
            sVal = getMinMaxPropertie(vXMLnode, "1", sMin, sMax)
            o.setMinCopy(CInt(sMin))
            o.setMaxCopy(CInt(sMax))
            o.setDefCopy(CInt(sVal))

            vXMLnode = vXMLFile.SelectSingleNode("RENNEREN_UIFACE/DEFAULT/SPACE")
            sVal = getMinMaxPropertie(vXMLnode, "20", sMin, sMax)
            o.setMinSeparation(CInt(sMin))
            o.setMaxSeparation(CInt(sMax))
            o.setDefSeparation(CInt(sVal))

            ' The plain values are looked up relative to DEFAULT. Booleans go through CBool, which
            ' accepts "True" and "False" in any letter case; rotate falls back to 2.
            o.setRotate(CInt(getPropertie(XML_CONFIG_ROTATE, XmlRoot, "2")))
            o.setAutoRotate(CBool(getPropertie(XML_CONFIG_AUTOROTATE, XmlRoot, "False")))
            o.setPiquets(CBool(getPropertie(XML_CONFIG_PICS, XmlRoot, "False")))
            o.setSplit(CBool(getPropertie(XML_CONFIG_SPLIT, XmlRoot, "False")))
            o.setDirect(CBool(getPropertie(XML_CONFIG_DIRECTION, XmlRoot, "False")))
            o.setInkBalance(CBool(getPropertie(XML_CONFIG_INKBALANCE, XmlRoot, "False")))
            o.setSaveInk(CBool(getPropertie(XML_CONFIG_SAVEINK, XmlRoot, "False")))
        Catch ex As Exception
            Return -1
        End Try

        Return 0
    End Function
    ''' <summary>
    ''' Replaces PROGRAM with five values. CAD and DEBUG, which readProgramSettings reads, are not
    ''' taken from o; they are carried over from the previous PROGRAM when present.
    ''' </summary>
    Public Function saveProgramSettings(ByVal o As oProgSettings, ByVal sFileName As String) As Integer
        Dim vXMLProgram As XmlNode
        Dim XmlRoot As XmlNode
        Dim vXMLFile As XmlDocument

        vXMLFile = New XmlDocument()
        vXMLFile.XmlResolver = Nothing
        Try
            vXMLFile.Load(sFileName)
            XmlRoot = vXMLFile.SelectSingleNode(XML_ROOT)
            If XmlRoot Is Nothing Then
                makeTreeStructure(sFileName)
                vXMLFile.Load(sFileName)
                XmlRoot = vXMLFile.SelectSingleNode(XML_ROOT)
            End If
        Catch ex As Exception
            makeTreeStructure(sFileName)
            vXMLFile.Load(sFileName)
            XmlRoot = vXMLFile.SelectSingleNode(XML_ROOT)
        End Try

        ' RemoveChild only unlinks the old PROGRAM, and the node still belongs to vXMLFile. Its
        ' CAD and DEBUG children can therefore be moved into the new PROGRAM below with
        ' AppendChild, without importing them.
        vXMLProgram = vXMLFile.SelectSingleNode("RENNEREN_UIFACE/PROGRAM")
        If Not vXMLProgram Is Nothing Then XmlRoot.RemoveChild(vXMLProgram)
        Dim vXMLOldProgram As XmlNode = vXMLProgram

        Try
            vXMLProgram = vXMLFile.CreateElement(XML_CAT_PROGRAM)
            XmlRoot.AppendChild(vXMLProgram)
            vXMLProgram.AppendChild(addProperite(vXMLFile, XML_PROGRAM_DEALERNAME, o.getDealerName()))
            vXMLProgram.AppendChild(addProperite(vXMLFile, XML_PROGRAM_DEALEREMAIL, o.getDealerEmail()))
            vXMLProgram.AppendChild(addProperite(vXMLFile, XML_PROGRAM_DEALERWEB, o.getDealerWeb()))
            vXMLProgram.AppendChild(addProperite(vXMLFile, XML_PROGRAM_LANGUAGE, o.getLanguage()))
            vXMLProgram.AppendChild(addProperite(vXMLFile, XML_PROGRAM_UNITS, o.getUnits()))
            If Not vXMLOldProgram Is Nothing Then
                ' AppendChild moves each kept node out of the detached old section. When the old
                ' PROGRAM had neither element, the new one ends up with only the five written
                ' values.
                For Each sKeep As String In New String() {XML_PROGRAM_CAD, XML_DEBUG_PW}
                    Dim vXMLKeep As XmlNode = vXMLOldProgram.SelectSingleNode(sKeep)
                    If Not vXMLKeep Is Nothing Then vXMLProgram.AppendChild(vXMLKeep)
                Next
            End If

            ' Only errors while building and saving the new section are reported as -1; load and
            ' skeleton failures above throw to the caller.
            vXMLFile.Save(sFileName)
            Return 0

        Catch ex As Exception
            Return -1
        End Try
    End Function
    ''' <summary>
    ''' Fills o from PROGRAM, using the given fallback for each missing element. Returns -2 when the
    ''' root or the section is absent, and -1 on a load or conversion error. DEBUG text that CBool
    ''' cannot convert fails only after the earlier setters have run.
    ''' </summary>
    Public Function readProgramSettings(ByVal o As oProgSettings, ByVal sFileName As String) As Integer
        Dim vXMLProgram As XmlNode
        Dim XmlRoot As XmlNode
        Dim vXMLFile As XmlDocument

        vXMLFile = New XmlDocument()
        vXMLFile.XmlResolver = Nothing
        Try
            vXMLFile.Load(sFileName)
            XmlRoot = vXMLFile.SelectSingleNode(XML_ROOT)
            If XmlRoot Is Nothing Then
                Return -2
            End If
            vXMLProgram = vXMLFile.SelectSingleNode("RENNEREN_UIFACE/PROGRAM")
            If Not vXMLProgram Is Nothing Then

                o.setDealerName(getPropertie(XML_PROGRAM_DEALERNAME, vXMLProgram, "lordator"))
                o.setDealerEmail(getPropertie(XML_PROGRAM_DEALEREMAIL, vXMLProgram, "info@lordator.com"))
                o.setDealerWeb(getPropertie(XML_PROGRAM_DEALERWEB, vXMLProgram, "www.lordator.com"))
                o.setLanguage(getPropertie(XML_PROGRAM_LANGUAGE, vXMLProgram, "English.lang"))
                o.setUnits(getPropertie(XML_PROGRAM_UNITS, vXMLProgram, "mm"))

                ' CAD and DEBUG come only from what saveProgramSettings carried over from an
                ' earlier file; when they are absent, an empty CAD and a false debug flag are
                ' used.
                o.setCAD(getPropertie(XML_PROGRAM_CAD, vXMLProgram, ""))
                o.setDebug(CBool(getPropertie(XML_DEBUG_PW, vXMLProgram, "false")))

            Else
                Return -2
            End If
            Return 0

        Catch ex As Exception
            Return -1
        End Try
    End Function
    ''' <summary>
    ''' Rewrites COMPOSITION with the default width, separation and crop, following the same load,
    ''' skeleton and replace steps as saveProgramSettings. Returns 0, or -1 if building or saving
    ''' the section fails.
    ''' </summary>
    Public Function saveCompositionSettings(ByVal o As oCompositionSettings, ByVal sFileName As String) As Integer
        Dim vXMLcomposition As XmlNode
        Dim XmlRoot As XmlNode
        Dim vXMLFile As XmlDocument

        vXMLFile = New XmlDocument()
        vXMLFile.XmlResolver = Nothing
        Try
            vXMLFile.Load(sFileName)
            XmlRoot = vXMLFile.SelectSingleNode(XML_ROOT)
            If XmlRoot Is Nothing Then
                makeTreeStructure(sFileName)
                vXMLFile.Load(sFileName)
                XmlRoot = vXMLFile.SelectSingleNode(XML_ROOT)
            End If
        Catch ex As Exception
            makeTreeStructure(sFileName)
            vXMLFile.Load(sFileName)
            XmlRoot = vXMLFile.SelectSingleNode(XML_ROOT)
        End Try

        vXMLcomposition = vXMLFile.SelectSingleNode("RENNEREN_UIFACE/COMPOSITION")
        If Not vXMLcomposition Is Nothing Then XmlRoot.RemoveChild(vXMLcomposition)

        Try
            vXMLcomposition = vXMLFile.CreateElement(XML_CAT_COMPOSITION)
            XmlRoot.AppendChild(vXMLcomposition)
            vXMLcomposition.AppendChild(addProperite(vXMLFile, XML_COMPOSITION_DEF_WIDTH, CStr(o.getDefaultWidth())))
            vXMLcomposition.AppendChild(addProperite(vXMLFile, XML_COMPOSITION_SEPARATION, CStr(o.getSeparation())))
            vXMLcomposition.AppendChild(addProperite(vXMLFile, XML_COMPOSITION_CROP, CStr(o.getcrop())))
            vXMLFile.Save(sFileName)
            Return 0

        Catch ex As Exception
            Return -1
        End Try

    End Function

    ''' <summary>
    ''' Fills o from COMPOSITION with the fallbacks 1700, 10 and False. Returns -2 when the root or
    ''' the section is absent, and -1 on load or conversion errors, such as non-numeric DEF_WIDTH
    ''' text.
    ''' </summary>
    Public Function readCompositionSettings(ByVal o As oCompositionSettings, ByVal sFileName As String) As Integer
        Dim vXMLcomposition As XmlNode
        Dim XmlRoot As XmlNode
        Dim vXMLFile As XmlDocument

        vXMLFile = New XmlDocument()
        vXMLFile.XmlResolver = Nothing
        Try
            vXMLFile.Load(sFileName)
            XmlRoot = vXMLFile.SelectSingleNode(XML_ROOT)
            If XmlRoot Is Nothing Then
                Return -2
            End If
            vXMLcomposition = vXMLFile.SelectSingleNode("RENNEREN_UIFACE/COMPOSITION")
            If Not vXMLcomposition Is Nothing Then

                o.setDefaultWidth(CInt(getPropertie(XML_COMPOSITION_DEF_WIDTH, vXMLcomposition, "1700")))
                o.setSeparation(CInt(getPropertie(XML_COMPOSITION_SEPARATION, vXMLcomposition, "10")))
                o.setCrop(CBool(getPropertie(XML_COMPOSITION_CROP, vXMLcomposition, "False")))
            Else
                Return -2
            End If
            Return 0

        Catch ex As Exception
            Return -1
        End Try
    End Function
End Module
