' Reads and writes program settings as an XML file. saveProgramSettings copies the getters of an
' oProgSettings into the PROGRAM element and saves the file. readProgramSettings pushes each
' element's text back through the setters, and falls back to a default when an element is absent.
' makeTreeStructure writes the bare RENNEREN/VERSIONS/PROGRAM skeleton, which saveProgramSettings
' uses to recover from a missing or unreadable file. Each public call loads the file anew, so no
' document is held between calls.
Imports System.Xml
''' <summary>
''' Settings file layout: a root RENNEREN with VERSIONS and PROGRAM children. Each setting is a
''' child element of PROGRAM with its value as text.
''' </summary>
Friend Module XMLConfigFile
    Const XML_ROOT = "RENNEREN"

    'CATEGORY NODE
    Const XML_CAT_PROGRAM = "PROGRAM"
    Const XML_CAT_VERSIONS = "VERSIONS"

    'VERSION VALUES
    Const XML_VERSION_PLTSERVER = "PLTSERVER"
    Const XML_VERSION_RASTER = "RASTER"


    Const XML_CONFIG_FIRMWARE = "FIRMWARE"

    Const XML_LAST_VERSION = "LAST VERSION"
    Const XML_ACTUAL_VERSION = "VERSION"

    Const XML_PROGRAM_UNITS = "UNITS"
    Const XML_PROGRAM_LANGUAGE = "LANGUAGE"
    Const XML_PROGRAM_DEALERNAME = "DEALERNAME"
    Const XML_PROGRAM_DEALEREMAIL = "EMAIL"
    Const XML_PROGRAM_DEALERWEB = "WEB"
    Const XML_FILEZILLA_PATH = "FILEZILLAPATH"
    Const XML_TEST_PW = "TEST"


    ''' <summary>
    ''' xmlConfig is a fresh, empty document, so the root lookup always finds nothing. Every call
    ''' therefore builds the skeleton and saves it over sFileName, replacing any content, and the
    ''' result is always 0.
    ''' </summary>
    Public Function makeTreeStructure(ByVal sFileName As String) As Integer
        Dim xmlConfig As New XmlDocument
        Dim oNodeGlobal As XmlNode
        Dim oNode As XmlNode

        oNodeGlobal = xmlConfig.SelectSingleNode(XML_ROOT)
        If (oNodeGlobal Is Nothing) Then

            'tokens
            oNode = xmlConfig.CreateElement(XML_ROOT)
            xmlConfig.AppendChild(oNode)

            'categories
            oNode = xmlConfig.CreateElement(XML_CAT_VERSIONS)
            xmlConfig.DocumentElement.AppendChild(oNode)
            oNode = xmlConfig.CreateElement(XML_CAT_PROGRAM)
            xmlConfig.DocumentElement.AppendChild(oNode)

            ' save the XmlDocument
            xmlConfig.Save(sFileName)

        End If
        Return 0
    End Function

    ''' <summary>
    ''' Only builds a detached element owned by XmlDocument, with sValue as its text; the caller
    ''' must append it where it belongs.
    ''' </summary>
    Private Function addProperite(ByVal XmlDocument As XmlDocument, ByVal sProp As String, ByVal sValue As String) As XmlNode
        Dim oNode As XmlNode
        oNode = XmlDocument.CreateElement(sProp)
        oNode.InnerText = sValue
        Return oNode
    End Function

    ''' <summary>
    ''' The lookup is an XPath query relative to Node, so sProperyName must be a valid XPath step. A
    ''' missing element yields sDefaultValue, but an element that exists with empty text yields an
    ''' empty string, not the default. A Nothing Node throws.
    ''' </summary>
    Private Function getPropertie(ByVal sProperyName As String, ByVal Node As XmlNode, ByVal sDefaultValue As String) As String
        Dim xmlNode As XmlNode
        xmlNode = Node.SelectSingleNode(sProperyName)
        If (xmlNode Is Nothing) Then
            Return sDefaultValue
        Else
            Return xmlNode.InnerText
        End If
    End Function

    Public Function saveProgramSettings(ByVal o As oProgSettings, ByVal sFileName As String) As Integer
        Dim xmlConfig As New XmlDocument
        Dim oNodeGlobal As XmlNode
        Dim oNode As XmlNode
        Dim iRes As Integer

        ' A failed load (missing file or malformed XML) or a file without a RENNEREN root both end
        ' with the skeleton rewritten and reloaded, so oNodeGlobal is set once the Try ends. An
        ' exception raised by the recovery inside the Catch goes to the caller.
        Try
            xmlConfig.Load(sFileName)

            oNodeGlobal = xmlConfig.SelectSingleNode(XML_ROOT)
            If (oNodeGlobal Is Nothing) Then
                makeTreeStructure(sFileName)
                ' Reading the XML file 
                xmlConfig.Load(sFileName)
                oNodeGlobal = xmlConfig.SelectSingleNode(XML_ROOT)
            End If
        Catch ex As Exception
            makeTreeStructure(sFileName)
            ' Reading the XML file 
            xmlConfig.Load(sFileName)
            oNodeGlobal = xmlConfig.SelectSingleNode(XML_ROOT)
        End Try

        'Si existe borramos el nodo completo
        oNode = xmlConfig.SelectSingleNode(XML_ROOT & "/" & XML_CAT_PROGRAM)
        If Not oNode Is Nothing Then
            oNodeGlobal.RemoveChild(oNode)
        End If

        oNode = xmlConfig.CreateElement(XML_CAT_PROGRAM)
        oNodeGlobal.AppendChild(oNode)

        oNode.AppendChild(addProperite(xmlConfig, XML_PROGRAM_DEALERNAME, o.getDealerName()))
        oNode.AppendChild(addProperite(xmlConfig, XML_PROGRAM_DEALEREMAIL, o.getDealerEmail()))
        oNode.AppendChild(addProperite(xmlConfig, XML_PROGRAM_DEALERWEB, o.getDealerWeb()))
        oNode.AppendChild(addProperite(xmlConfig, XML_PROGRAM_LANGUAGE, o.getLanguage()))
        oNode.AppendChild(addProperite(xmlConfig, XML_PROGRAM_UNITS, o.getUnits()))
        oNode.AppendChild(addProperite(xmlConfig, XML_FILEZILLA_PATH, o.getFilezillaPath()))
        oNode.AppendChild(addProperite(xmlConfig, XML_TEST_PW, o.getDebugPassword()))


        ' save the XmlDocument
        xmlConfig.Save(sFileName)
        'Fin Guardar

        Return iRes
    End Function

    Public Function readProgramSettings(ByVal o As oProgSettings, ByVal sFileName As String) As Integer
        Dim xmlConfig As New XmlDocument
        Dim oNodeGlobal As XmlNode
        Dim oNode As XmlNode
        Dim iRes As Integer


        ' Every exception is swallowed and 0 is returned, so a missing or malformed file leaves o
        ' unchanged. If the root exists but PROGRAM does not, oNode is Nothing and the first
        ' getPropertie call throws, so again no setter runs.
        Try
            xmlConfig.Load(sFileName)
            oNodeGlobal = xmlConfig.SelectSingleNode(XML_ROOT)
            If Not (oNodeGlobal Is Nothing) Then
                oNode = xmlConfig.SelectSingleNode(XML_ROOT & "/" & XML_CAT_PROGRAM)

                o.setDealerName(getPropertie(XML_PROGRAM_DEALERNAME, oNode, "Example Dealer"))
                o.setDealerEmail(getPropertie(XML_PROGRAM_DEALEREMAIL, oNode, "info@dealer.example"))
                o.setDealerWeb(getPropertie(XML_PROGRAM_DEALERWEB, oNode, "www.dealer.example"))

                o.setLanguage(getPropertie(XML_PROGRAM_LANGUAGE, oNode, "ENGLISH.LANG"))
                o.setUnits(getPropertie(XML_PROGRAM_UNITS, oNode, "mm"))
                o.setDebugPassword(getPropertie(XML_TEST_PW, oNode, "CHANGE_ME"))
                ' The path detected by FZCom.GetFilezillaPath is used only as the fallback for a
                ' missing FILEZILLAPATH element. When that call reports an error code other than 0
                ' or 1, setFilezillaPath is skipped, even if the file holds a path.
                Dim sFzPath As String = ""
                Dim iError As Integer = 0
                FZCom.GetFilezillaPath(sFzPath, iError)
                If iError = 0 Or iError = 1 Then
                    o.setFilezillaPath(getPropertie(XML_FILEZILLA_PATH, oNode, sFzPath))
                End If
            End If
        Catch ex As Exception
        End Try

        Return iRes
    End Function
End Module
