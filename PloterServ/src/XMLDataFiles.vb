' Stores the server's settings in one XML file whose RENNEREN root holds three sections: CONFIG,
' TIMERS and RESTRICTIONS. It reads them back into oPars, oTimers and lists of oRange. Each public
' writer loads the file into a fresh XmlDocument, finds or creates its own section, rewrites that
' section and saves the whole document, so the other sections are carried through. When there is
' no usable RENNEREN root, makeTreeStructure writes an empty skeleton that the caller reloads.
' carrega does this for any load failure, while saveFilters and updateTimers do it only when a
' loaded file lacks the root. recoveryConfig, loadFilters and loadTimers never create or rewrite
' the file.
Imports System.Xml
Imports System.Xml.XPath
Module XMLDataFiles

    ''' <summary>
    ''' These names are also spelled out as literal XPath strings further down, such as
    ''' "RENNEREN/CONFIG/PORT" and "RENNEREN/RESTRICTIONS/IP_ALLOW". Renaming a constant means changing those
    ''' strings too, or files written under the new name will no longer be read.
    ''' </summary>
    Public Const XML_ROOT As String = "RENNEREN"
    Public Const XML_CAT_CONFIG As String = "CONFIG"
    Public Const XML_CAT_TIMERS As String = "TIMERS"
    Public Const XML_CAT_RESTRIC As String = "RESTRICTIONS"
    ''' <summary>
    ''' The plot identifier is stored under an element named KEY, and recoveryConfig reads it back
    ''' through the literal path "RENNEREN/CONFIG/KEY".
    ''' </summary>
    Public Const XML_CONFIG_PLOTID As String = "KEY"
    Public Const XML_CONFIG_PORT As String = "PORT"
    Public Const XML_CONFIG_FLAGS As String = "FLAGS"
    Public Const XML_CONFIG_ADMINUSER As String = "ADMIN_USER"
    Public Const XML_CONFIG_ADMINPASS As String = "ADMIN_PASS"
    Public Const XML_CONFIG_WIDTH As String = "WIDTH"
    Public Const XML_CONFIG_MULTIPLOTTER As String = "MULTIPLOTTER_ALLOW"
    Public Const XML_CONFIG_CONNECTION As String = "CONNECTION_TYPE"
    Public Const XML_CONFIG_PLOTTER_IP As String = "PLOTTER_IPADDRESS"
    Public Const XML_CONFIG_PLOTTER_IPMASK As String = "PLOTTER_IPMASK"
    Public Const XML_CONFIG_PLOTTER_UDPPORT As String = "PLOTTER_UDPPORT"

    Public Const XML_RESTRIC_IP_ALLOW As String = "IP_ALLOW"
    ''' <summary>
    ''' loadFilters and saveFilters both use the literal "IP_DENNY", so existing files depend on
    ''' this exact spelling.
    ''' </summary>
    Public Const XML_RESTRIC_IP_DENNY As String = "IP_DENNY"
    ''' <summary>
    ''' Each entry under IP_ALLOW or IP_DENNY is an IP_FILTER element holding one IP child and one
    ''' MASK child.
    ''' </summary>
    Public Const XML_RESTRIC_IP_FILTER As String = "IP_FILTER"
    Public Const XML_RESTRIC_IP_ADDRESS As String = "IP"
    Public Const XML_RESTRIC_IP_MASK As String = "MASK"

    Public Const XML_TIMERS_SNDTIME As String = "SND_TIME"
    Public Const XML_TIMERS_SNDCHK As String = "SND_CHK"
    Public Const XML_TIMERS_UPLE2PROM As String = "UPL_E2PROM"


    ''' <summary>
    ''' Builds a RENNEREN root with empty CONFIG, TIMERS and RESTRICTIONS sections in a new document and
    ''' saves it to sFileName, replacing whatever file is there.
    ''' </summary>
    Public Function makeTreeStructure(ByVal sFileName As String) As Integer
        Dim XmlElement As XmlNode
        Dim XmlDocument As New Xml.XmlDocument
        ' A new XmlDocument has no nodes, so this lookup finds nothing and the skeleton is always
        ' built and saved.
        XmlElement = XmlDocument.SelectSingleNode(XML_ROOT)
        If XmlElement Is Nothing Then
            XmlElement = XmlDocument.CreateElement(XML_ROOT)
            XmlDocument.AppendChild(XmlElement)

            XmlElement = XmlDocument.CreateElement(XML_CAT_CONFIG)
            XmlDocument.DocumentElement.AppendChild(XmlElement)

            XmlElement = XmlDocument.CreateElement(XML_CAT_TIMERS)
            XmlDocument.DocumentElement.AppendChild(XmlElement)

            XmlElement = XmlDocument.CreateElement(XML_CAT_RESTRIC)
            XmlDocument.DocumentElement.AppendChild(XmlElement)

            ' Save overwrites any existing file at sFileName, discarding its content; callers
            ' reload the file afterwards to work on the skeleton.
            XmlDocument.Save(sFileName)

        End If
    End Function

    ''' <summary>
    ''' Creates an unattached element named sProp with sValue as its text, for the caller to append.
    ''' If CreateElement throws, for example for a name that is not a valid XML name, the exception
    ''' is swallowed and Nothing is returned.
    ''' </summary>
    Private Function addProperite(ByVal XmlDocument As Xml.XmlDocument, ByVal sProp As String, ByVal sValue As String) As XmlNode
        Try
            addProperite = XmlDocument.CreateElement(sProp)
            addProperite.InnerText = sValue
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Loads sFileName into the caller's XMLTree, passed ByRef, and returns its RENNEREN root. If
    ''' the file is missing, fails to parse or has a different root, makeTreeStructure replaces it
    ''' with the empty skeleton and it is loaded again, so its previous contents are lost. An
    ''' exception from the reload inside the Catch reaches the caller.
    ''' </summary>
    Private Function carrega(ByRef XMLTree As XmlDocument, ByVal sFileName As String) As XmlNode
        Try
            XMLTree.Load(sFileName)
            carrega = XMLTree.SelectSingleNode(XML_ROOT)
            If carrega Is Nothing Then
                makeTreeStructure(sFileName)
                XMLTree.Load(sFileName)
                carrega = XMLTree.SelectSingleNode(XML_ROOT)
            End If
        Catch ex As Exception
            makeTreeStructure(sFileName)
            XMLTree.Load(sFileName)
            carrega = XMLTree.SelectSingleNode(XML_ROOT)
        End Try
    End Function

#Region "Configuration"
    ''' <summary>
    ''' Writes every field of o into the CONFIG section, creating the parameter file through carrega
    ''' when needed. The old CONFIG element is removed and a new one appended, so any element not
    ''' written here is dropped and CONFIG ends up after the other sections. Any exception,
    ''' including one from carrega or Save, is swallowed and nothing further is saved.
    ''' </summary>
    Public Function completeConfig(ByVal o As oPars, ByVal sServerPath As String) As Integer
        Dim nRoot, nConfig As XmlNode
        Dim XmlDocument As New Xml.XmlDocument
        Try
            nRoot = carrega(XmlDocument, sServerPath + ctePath.__SUFIX_FILENAME_PARS)

            nConfig = XmlDocument.SelectSingleNode("RENNEREN/" + XML_CAT_CONFIG)
            If Not nConfig Is Nothing Then nRoot.RemoveChild(nConfig)

            nConfig = XmlDocument.CreateElement(XML_CAT_CONFIG)
            nRoot.AppendChild(nConfig)

            ' FLAGS holds only REUSE or NOREUSE. recoveryConfig compares it to "REUSE" ignoring
            ' case, so any other text reads back as False.
            Dim sReuse As String = ""
            If o.getReuse = True Then
                sReuse = "REUSE"
            Else
                sReuse = "NOREUSE"
            End If
            ' Whatever each getter returns is converted to the String that addProperite takes as
            ' sValue, and the elements are written in this fixed order.
            nConfig.AppendChild(addProperite(XmlDocument, XML_CONFIG_PLOTID, o.getIdPlot))
            nConfig.AppendChild(addProperite(XmlDocument, XML_CONFIG_PORT, o.getPort))
            nConfig.AppendChild(addProperite(XmlDocument, XML_CONFIG_ADMINUSER, o.getUserAdmin))
            ' The admin password is stored as the text returned by secur.Encripta. recoveryConfig
            ' trims that text and passes it to secur.DesEncripta to get it back.
            nConfig.AppendChild(addProperite(XmlDocument, XML_CONFIG_ADMINPASS, secur.Encripta(o.getPassAdmin)))
            nConfig.AppendChild(addProperite(XmlDocument, XML_CONFIG_FLAGS, sReuse))
            nConfig.AppendChild(addProperite(XmlDocument, XML_CONFIG_WIDTH, o.getWidth))
            nConfig.AppendChild(addProperite(XmlDocument, XML_CONFIG_MULTIPLOTTER, o.getMultiPlotter))
            nConfig.AppendChild(addProperite(XmlDocument, XML_CONFIG_CONNECTION, o.getConnectionType))
            nConfig.AppendChild(addProperite(XmlDocument, XML_CONFIG_PLOTTER_IP, o.getIpAddress))
            nConfig.AppendChild(addProperite(XmlDocument, XML_CONFIG_PLOTTER_IPMASK, o.getIpMask))
            nConfig.AppendChild(addProperite(XmlDocument, XML_CONFIG_PLOTTER_UDPPORT, o.getUdpPort))


            XmlDocument.Save(sServerPath + ctePath.__SUFIX_FILENAME_PARS)
        Catch ex As Exception
        End Try
    End Function


    ''' <summary>
    ''' sServerPath is loaded as given, with no suffix appended, so it must be the full file path.
    ''' Returns -1 if the file can't be read, if RENNEREN or CONFIG is absent, or if FLAGS is absent. Any
    ''' other missing or unconvertible field takes its default.
    ''' </summary>
    Public Function recoveryConfig(ByRef o As oPars, ByVal sServerPath As String) As Integer
        Dim XMLDocument As New System.Xml.XmlDocument
        Dim nRoot As XmlNode
        Dim sConfig As String = ""
        Try
            XMLDocument.Load(sServerPath)

            nRoot = XMLDocument.SelectSingleNode(XML_ROOT)
            If nRoot Is Nothing Then
                Return -1
            End If

            nRoot = XMLDocument.SelectSingleNode("RENNEREN/" + XML_CAT_CONFIG)
            If nRoot Is Nothing Then
                Return -1
            End If

            sConfig = XMLDocument.SelectSingleNode("RENNEREN/CONFIG/FLAGS").InnerText
            ' Example: REUSE, reuse or Reuse all give True, while NOREUSE or an empty FLAGS
            ' element gives False.
            If StrComp(sConfig, "REUSE", CompareMethod.Text) = 0 Then
                o.setReuse(True)
            Else
                o.setReuse(False)
            End If

            ' Each remaining field has its own Try, so a missing element (InnerText on Nothing) or
            ' a failed conversion sets only that field's default and the rest still load. Example:
            ' PORT text 70000 is outside the Short range, CShort throws, and the port becomes
            ' 9999.
            Try
                o.setPort(CShort(XMLDocument.SelectSingleNode("RENNEREN/CONFIG/PORT").InnerText))
            Catch ex As Exception
                o.setPort(9999)
            End Try

            Try
                o.setIdPlot(XMLDocument.SelectSingleNode("RENNEREN/CONFIG/KEY").InnerText)
            Catch ex As Exception
                o.setIdPlot("11111")
            End Try
            Try
                o.setUserAdmin(XMLDocument.SelectSingleNode("RENNEREN/CONFIG/ADMIN_USER").InnerText)
            Catch ex As Exception
                o.setUserAdmin("admin")
            End Try
            Try
                ' Surrounding whitespace is trimmed before DesEncripta, so whitespace added around
                ' the stored text in the file does not change the result.
                o.setPassAdmin(secur.DesEncripta(Trim(XMLDocument.SelectSingleNode("RENNEREN/CONFIG/ADMIN_PASS").InnerText)))
            Catch ex As Exception
                o.setPassAdmin("admin")
            End Try
            Try
                o.setWidth(XMLDocument.SelectSingleNode("RENNEREN/CONFIG/WIDTH").InnerText)
            Catch ex As Exception
                o.setWidth(2000)
            End Try

            Try
                ' CBool accepts True or False in any case, and numeric text where 0 gives False
                ' and any other number gives True. Other text throws and leaves the default False.
                o.setMultiplotter(CBool(XMLDocument.SelectSingleNode("RENNEREN/CONFIG/MULTIPLOTTER_ALLOW").InnerText))
            Catch ex As Exception
                o.setMultiplotter(False)
            End Try

            Try
                o.setConnectionType(XMLDocument.SelectSingleNode("RENNEREN/CONFIG/CONNECTION_TYPE").InnerText)
            Catch ex As Exception
                o.setConnectionType("USB")
            End Try
            Try
                o.setIpAddress(XMLDocument.SelectSingleNode("RENNEREN/CONFIG/PLOTTER_IPADDRESS").InnerText)
            Catch ex As Exception
                o.setIpAddress("192.168.0.105")
            End Try
            Try
                o.setIpMask(XMLDocument.SelectSingleNode("RENNEREN/CONFIG/PLOTTER_IPMASK").InnerText)
            Catch ex As Exception
                o.setIpMask("255.255.255.0")
            End Try
            Try
                o.setUdpPort(XMLDocument.SelectSingleNode("RENNEREN/CONFIG/PLOTTER_UDPPORT").InnerText)
            Catch ex As Exception
                o.setUdpPort("8095")
            End Try
        Catch ex As Exception
            Return -1
        End Try
        Return 0
    End Function

#End Region

#Region "Filters Ip"
    ''' <summary>
    ''' Turns every child of XMLRootFilter into an oRange built from its IP and MASK children and
    ''' appends it to l. The list is never cleared, so loading twice into the same list duplicates
    ''' entries. A child lacking either element throws out of the loop, leaving the ranges added
    ''' before it in the list. Example: two IP_FILTER children add two ranges, in document order.
    ''' </summary>
    Private Function loadFilterData(ByRef l As List(Of oRange), ByVal XMLRootFilter As XmlNode) As Integer
        Dim [oR] As oRange
        Dim sNet, sMask As String
        For Each Chld As XmlNode In XMLRootFilter.ChildNodes
            [oR] = New oRange
            sNet = Chld.SelectSingleNode(XML_RESTRIC_IP_ADDRESS).InnerText
            [oR].setNet(sNet)
            sMask = Chld.SelectSingleNode(XML_RESTRIC_IP_MASK).InnerText
            [oR].setMask(sMask)
            l.Add([oR])
        Next
    End Function

    ''' <summary>
    ''' No error handling here: a missing or malformed file throws to the caller. A missing RENNEREN or
    ''' RESTRICTIONS section returns 0 and leaves both lists unchanged.
    ''' </summary>
    Public Function loadFilters(ByRef l_allow As List(Of oRange), ByRef l_deny As List(Of oRange), ByVal sServerPath As String) As Integer
        Dim nRoot As XmlNode
        Dim xDocument As New XmlDocument
        xDocument.Load(sServerPath & ctePath.__SUFIX_FILENAME_PARS)
        nRoot = xDocument.SelectSingleNode(XML_ROOT)
        If nRoot Is Nothing Then
            Return 0
        End If
        nRoot = xDocument.SelectSingleNode("RENNEREN/" + XML_CAT_RESTRIC)
        If nRoot Is Nothing Then
            Return 0
        End If
        Dim ierr As Integer = 0

        ' Allow entries load before deny entries. Either section may be absent, and its list is
        ' then left untouched.
        nRoot = xDocument.SelectSingleNode("RENNEREN/" + XML_CAT_RESTRIC + "/IP_ALLOW")
        If Not nRoot Is Nothing Then
            ierr = loadFilterData(l_allow, nRoot)
        End If

        nRoot = xDocument.SelectSingleNode("RENNEREN/" + XML_CAT_RESTRIC + "/IP_DENNY")
        If Not nRoot Is Nothing Then
            ierr = loadFilterData(l_deny, nRoot)
        End If
    End Function

    ''' <summary>
    ''' Appends one IP_FILTER element per range, in list order, each holding IP then MASK with the
    ''' range's getNet and getMask text. Example: a list of three ranges yields three IP_FILTER
    ''' elements under nRoot. An empty list leaves nRoot with no children.
    ''' </summary>
    Private Function addFilterNode(ByRef l As List(Of oRange), ByVal XmlDocument As Xml.XmlDocument, ByVal nRoot As XmlNode) As Integer
        Dim nFilter, nIp, nMask As XmlNode
        For Each o As oRange In l
            nFilter = XmlDocument.CreateElement(XML_RESTRIC_IP_FILTER)
            nRoot.AppendChild(nFilter)
            nIp = XmlDocument.CreateElement(XML_RESTRIC_IP_ADDRESS)
            nIp.InnerText = o.getNet
            nMask = XmlDocument.CreateElement(XML_RESTRIC_IP_MASK)
            nMask.InnerText = o.getMask
            nFilter.AppendChild(nIp)
            nFilter.AppendChild(nMask)
        Next
        Return 0
    End Function


    ''' <summary>
    ''' Replaces the stored allow and deny lists with l_allow and l_deny and saves the file. Load
    ''' throws if the file is missing or malformed. If it loads but has no RENNEREN root, it is
    ''' overwritten by the skeleton and reloaded, so its old content is lost.
    ''' </summary>
    Public Function saveFilters(ByRef l_allow As List(Of oRange), ByRef l_deny As List(Of oRange), ByVal sServerPath As String) As Integer
        Dim i As Integer = 0
        Dim nRoot, nRest, nFilter As XmlNode
        Dim xDocument As New XmlDocument
        xDocument.Load(sServerPath & ctePath.__SUFIX_FILENAME_PARS)
        nRoot = xDocument.SelectSingleNode(XML_ROOT)
        If nRoot Is Nothing Then
            makeTreeStructure(sServerPath + ctePath.__SUFIX_FILENAME_PARS)
            xDocument.Load(sServerPath + ctePath.__SUFIX_FILENAME_PARS)
        End If

        nRest = xDocument.SelectSingleNode("RENNEREN/" + XML_CAT_RESTRIC)
        If nRest Is Nothing Then
            nRest = xDocument.CreateElement(XML_CAT_RESTRIC)
            xDocument.DocumentElement.AppendChild(nRest)
        End If

        ' IP_ALLOW here, and IP_DENNY below, are removed and recreated, so the saved lists replace
        ' rather than merge with what was stored. Other children of RESTRICTIONS are kept, and the
        ' recreated elements go to its end.
        nFilter = xDocument.SelectSingleNode("RENNEREN/" + XML_CAT_RESTRIC + "/IP_ALLOW")
        If Not nFilter Is Nothing Then
            nRest.RemoveChild(nFilter)
        End If
        nFilter = xDocument.CreateElement(XML_RESTRIC_IP_ALLOW)
        nRest.AppendChild(nFilter)
        i = addFilterNode(l_allow, xDocument, nFilter)

        nFilter = xDocument.SelectSingleNode("RENNEREN/" + XML_CAT_RESTRIC + "/IP_DENNY")
        If Not nFilter Is Nothing Then
            nRest.RemoveChild(nFilter)
        End If
        nFilter = xDocument.CreateElement(XML_RESTRIC_IP_DENNY)
        nRest.AppendChild(nFilter)
        i = addFilterNode(l_deny, xDocument, nFilter)

        xDocument.Save(sServerPath + ctePath.__SUFIX_FILENAME_PARS)
    End Function

#End Region

#Region "TIMERS"
    ''' <summary>
    ''' Updates one timer element in place, or appends it when absent, so existing siblings and
    ''' their order inside TIMERS are preserved. The lookup is relative to nRoot, so sElemeName must
    ''' be the name of a direct child, such as SND_TIME.
    ''' </summary>
    Private Function updateTimerPropertie(ByVal sElemeName As String, ByVal sValue As String, _
                                         ByVal XmlDocument As Xml.XmlDocument, ByVal nRoot As XmlNode) As Integer
        Dim nTimer As XmlNode = nRoot.SelectSingleNode(sElemeName)
        If (nTimer Is Nothing) Then
            nRoot.AppendChild(addProperite(XmlDocument, sElemeName, sValue))
        Else
            nTimer.InnerText = sValue
        End If
    End Function

    ''' <summary>
    ''' Copies each timer value found in TIMERS into _oTimers; for an absent element the setter is
    ''' not called and _oTimers keeps its current value. CInt throws on non-numeric text, and the
    ''' exception reaches the caller. Fractional text is rounded to even, so 2.5 gives 2 and 3.5
    ''' gives 4. Returns 0 without touching _oTimers when RENNEREN or TIMERS is missing.
    ''' </summary>
    Public Function loadTimers(ByRef _oTimers As oTimers, ByVal sServerPath As String) As Integer
        Dim nRoot As XmlNode
        Dim xDocument As New XmlDocument
        xDocument.Load(sServerPath & ctePath.__SUFIX_FILENAME_PARS)
        nRoot = xDocument.SelectSingleNode(XML_ROOT)
        If nRoot Is Nothing Then
            Return 0
        End If
        nRoot = xDocument.SelectSingleNode("RENNEREN/" + XML_CAT_TIMERS)
        If nRoot Is Nothing Then
            Return 0
        End If

        Dim ierr As Integer = 0

        nRoot = xDocument.SelectSingleNode("RENNEREN/" + XML_CAT_TIMERS + "/SND_TIME")
        If Not nRoot Is Nothing Then
            _oTimers.setTIME_SEND(CInt(nRoot.InnerText))
        End If

        nRoot = xDocument.SelectSingleNode("RENNEREN/" + XML_CAT_TIMERS + "/SND_CHK")
        If Not nRoot Is Nothing Then
            _oTimers.setTIME_CHK(CInt(nRoot.InnerText))
        End If
        nRoot = xDocument.SelectSingleNode("RENNEREN/" + XML_CAT_TIMERS + "/UPL_E2PROM")
        If Not nRoot Is Nothing Then
            _oTimers.setTIME_UPDATE_E2PROM(CInt(nRoot.InnerText))
        End If

    End Function

    ''' <summary>
    ''' Writes the three timer values into TIMERS and saves, with the same missing-root handling as
    ''' saveFilters; Load throws if the file is absent. Unlike completeConfig and saveFilters, the
    ''' section is not rebuilt, so other elements inside TIMERS survive.
    ''' </summary>
    Public Function updateTimers(ByVal sServerPath As String, ByVal _oTimers As oTimers) As Integer
        Dim nRoot, nTimers As XmlNode
        Dim xDocument As New XmlDocument
        xDocument.Load(sServerPath & ctePath.__SUFIX_FILENAME_PARS)
        nRoot = xDocument.SelectSingleNode(XML_ROOT)
        If nRoot Is Nothing Then
            makeTreeStructure(sServerPath + ctePath.__SUFIX_FILENAME_PARS)
            xDocument.Load(sServerPath + ctePath.__SUFIX_FILENAME_PARS)
        End If

        nTimers = xDocument.SelectSingleNode("RENNEREN/" + XML_CAT_TIMERS)
        If nTimers Is Nothing Then
            nTimers = xDocument.CreateElement(XML_CAT_TIMERS)
            xDocument.DocumentElement.AppendChild(nTimers)
        End If
        updateTimerPropertie(XML_TIMERS_SNDTIME, _oTimers.getTIME_SEND(), xDocument, nTimers)
        updateTimerPropertie(XML_TIMERS_SNDCHK, _oTimers.getTIME_CHK, xDocument, nTimers)
        updateTimerPropertie(XML_TIMERS_UPLE2PROM, _oTimers.getTIME_UPDATE_E2PROM, xDocument, nTimers)


        xDocument.Save(sServerPath + ctePath.__SUFIX_FILENAME_PARS)
    End Function

#End Region


End Module
