' Holds the settings of one upload job on top of oInfoGeneral and converts them to and from a
' fixed byte record. Init fills the print settings from an oDefaultPars object and marks the data
' as source. info2bytes writes fourteen values 4 bytes apart from offset 0, then the name, user
' and password, and the path for print marking, each at a fixed offset. bytes2info reads the same
' integer offsets and the name and user back, and empties the path and password. The setDataType
' methods record which TYPE_OF_DATA stage the data has reached, and getDataType reports it.
Option Strict On
Option Explicit On

Imports System.Text

Public Class oInfoUp
    Inherits oInfoGeneral
    ''' <summary>
    ''' These three values are the only ones the setters here store in iTypeOfData.
    ''' </summary>
    Public Const TYPE_OF_DATA_SOURCE As Integer = 0
    Public Const TYPE_OF_DATA_TMP As Integer = 1
    Public Const TYPE_OF_DATA_RASTER As Integer = 2
    Public Const EXTENSION_DATA_TMP As String = ".TMP"

    Private sPreRasterName As String
    Private sLocalPath As String
    Private iTypeOfData As Integer = TYPE_OF_DATA_SOURCE
    Private iServerState As Integer
    Private iUnitat As Integer
    Private iDivisor As Integer
    Private iExtensio As Integer
    Private sPath As String
    Private sPass As String

    ''' <summary>
    ''' Only the inherited print settings get defaults here; unit, divisor, extension, paths,
    ''' password and server state keep whatever they held before.
    ''' </summary>
    Public Sub Init(ByVal oDP As oDefaultPars)
        Me.setPrio(oDP.getDefPrio)
        Me.setEscala(oDP.getDefEscala)
        Me.setGruixEstil(oDP.getDefGruixEstalvi)
        Me.setVelocitat(oDP.getDefVelo)
        Me.setCopies(oDP.getDefCopy)
        Me.setPiquets(oDP.getPiquets)
        Me.setSplit(oDP.getSplit)
        Me.setDireccioUnica(oDP.getDirect)
        Me.setInkBalance(oDP.getInkBalance)
        Me.setSeparate(oDP.getDefSeparation)
        Me.setMirror(oDP.getRotate)
        iTypeOfData = TYPE_OF_DATA_SOURCE
    End Sub

    Public Function getServerState() As Integer
        getServerState = iServerState
    End Function

    Public Sub setServerState(ByVal i As Integer)
        iServerState = i
    End Sub

    Public Sub setUnitat(ByVal i As Integer)
        iUnitat = i
    End Sub

    Public Function getUnitat() As Integer
        getUnitat = iUnitat
    End Function

    Public Sub setDivisor(ByVal liDivisor As Integer)
        iDivisor = liDivisor
    End Sub

    Public Function getDivisor() As Integer
        getDivisor = iDivisor
    End Function

    Public Sub setExtensio(ByVal liExtensio As Integer)
        iExtensio = liExtensio
    End Sub

    Public Function getExtensio() As Integer
        getExtensio = iExtensio
    End Function

    Public Sub setPath(ByVal lsPath As String)
        sPath = lsPath
    End Sub

    Public Function getPath() As String
        getPath = sPath
    End Function

    Public Function getPreRasterName() As String
        ' Only the value returned is trimmed, and the stored one keeps any padding; getLocalPath
        ' does the same, while getPass returns its value untrimmed.
        getPreRasterName = Trim(sPreRasterName)
    End Function

    Public Sub setPreRasterName(ByVal lsPreRasterName As String)
        sPreRasterName = lsPreRasterName
    End Sub

    Public Function getLocalPath() As String
        Dim s As String

        s = Trim(sLocalPath)
        getLocalPath = s
    End Function

    Public Sub setLocalPath(ByVal s As String)
        sLocalPath = s
    End Sub

    Public Function getPass() As String
        Dim s As String

        s = sPass
        getPass = s
    End Function

    Public Sub setPass(ByVal s As String)
        sPass = s
    End Sub

    ''' <summary>
    ''' Builds a 513-byte record whose unwritten bytes stay zero, e.g. 56 to 115 between the integer
    ''' block and the name. The name is written as UTF-16, so its length argument is two bytes per
    ''' character: a 10-character name gives 20. Byte counts pass through CShort, so a string over
    ''' 32767 characters throws, and GetByteCount throws on Nothing, so user and password must be
    ''' set, even to "", before this call.
    ''' </summary>
    Public Function info2bytes() As Byte()
        Dim b() As Byte
        Dim lAsc As New ASCIIEncoding
        Dim lUni As New UnicodeEncoding

        ReDim b(513 - 1)

        arr2arr_v2(BitConverter.GetBytes(getJob), b, 0, 0, 4, 5, 0)
        arr2arr_v2(BitConverter.GetBytes(getPrio), b, 0, 4, 4, 5, 0)
        arr2arr_v2(BitConverter.GetBytes(getMinX), b, 0, 8, 4, 5, 0)
        arr2arr_v2(BitConverter.GetBytes(getMaxX), b, 0, 12, 4, 5, 0)
        arr2arr_v2(BitConverter.GetBytes(getCopies), b, 0, 16, 4, 5, 0)
        arr2arr_v2(BitConverter.GetBytes(getMirror), b, 0, 20, 4, 5, 0)
        arr2arr_v2(BitConverter.GetBytes(getScale), b, 0, 24, 4, 5, 0)
        arr2arr_v2(BitConverter.GetBytes(getLineWidth), b, 0, 28, 4, 5, 0)
        arr2arr_v2(BitConverter.GetBytes(getSpeed), b, 0, 32, 4, 5, 0)
        arr2arr_v2(BitConverter.GetBytes(getSettPrint), b, 0, 36, 4, 5, 0)
        arr2arr_v2(BitConverter.GetBytes(getExtensio), b, 0, 40, 4, 5, 0)
        arr2arr_v2(BitConverter.GetBytes(getUnitat), b, 0, 44, 4, 5, 0)
        arr2arr_v2(BitConverter.GetBytes(getDivisor), b, 0, 48, 4, 5, 0)
        arr2arr_v2(BitConverter.GetBytes(getSeparate()), b, 0, 52, 4, 5, 0)

        arr2arr_v2(lUni.GetBytes(getName), b, 0, 116, 2 * CShort(lAsc.GetByteCount(getName)), 64, 2)
        arr2arr_v2(lAsc.GetBytes(getUser), b, 0, 308, CShort(lAsc.GetByteCount(getUser)), 32, 1)
        arr2arr_v2(lAsc.GetBytes(getPass), b, 0, 340, CShort(lAsc.GetByteCount(getPass)), 32, 1)

        ' The path at offset 180 is written only for print marking; otherwise those bytes stay
        ' zero.
        If getTipusMarcada() = cte.TIPUS_MARCADA_PRINT Then
            arr2arr_v2(lAsc.GetBytes(getPath), b, 0, 180, CShort(lAsc.GetByteCount(getPath)), 32, 1)
        End If
        info2bytes = b
    End Function

    ''' <summary>
    ''' Needs at least 340 bytes, since the user is taken from the 32 bytes at 308 and the name from
    ''' the 64 bytes at 116, the same places info2bytes uses. Always returns 0.
    ''' </summary>
    Public Function bytes2info(ByVal b() As Byte) As Short
        Dim bname() As Byte
        Dim tecnic() As Byte
        Dim lAsc As New ASCIIEncoding
        Dim lUni As New UnicodeEncoding

        ' ReDim takes upper bounds, so these hold 65 and 33 bytes, one more than is copied into
        ' them.
        ReDim bname(64)
        ReDim tecnic(32)

        setJob(BitConverter.ToInt32(b, 0))
        setPrio(BitConverter.ToInt32(b, 4))
        setMinX(BitConverter.ToInt32(b, 8))
        setMaxX(BitConverter.ToInt32(b, 12))
        setCopies(BitConverter.ToInt32(b, 16))
        setMirror(BitConverter.ToInt32(b, 20))
        setEscala(BitConverter.ToInt32(b, 24))
        setGruixEstil(BitConverter.ToInt32(b, 28))
        setVelocitat(BitConverter.ToInt32(b, 32))
        setSettPrint(BitConverter.ToInt32(b, 36))
        setExtensio(BitConverter.ToInt32(b, 40))
        setUnitat(BitConverter.ToInt32(b, 44))
        setDivisor(BitConverter.ToInt32(b, 48))
        setSeparate(BitConverter.ToInt32(b, 52))

        arr2arr(b, bname, 116, 0, 64, 0)
        arr2arr(b, tecnic, 308, 0, 32, 0)

        setName(Trim(lUni.GetString(bname, 0, LenUni(bname, 64))))
        setUser(lAsc.GetString(tecnic, 0, LenUTF8(tecnic, 32)))
        ' Path and password are not read from the record, so they are cleared rather than left
        ' over from earlier.
        setPath("")
        setPass("")
        bytes2info = 0
    End Function

    ''' <summary>
    ''' 372 is the password offset 340 plus its 32 bytes in the info2bytes layout, not the 513 bytes
    ''' that info2bytes allocates.
    ''' </summary>
    Public Function getSizeInfo() As Integer
        getSizeInfo = 372
    End Function

    Public Sub setDataTypeSource()
        iTypeOfData = TYPE_OF_DATA_SOURCE
    End Sub

    Public Sub setDataTypePreraster()
        iTypeOfData = TYPE_OF_DATA_TMP
    End Sub

    Public Sub setDataTypeRaster()
        iTypeOfData = TYPE_OF_DATA_RASTER
    End Sub

    Public Function getDataType() As Integer
        getDataType = iTypeOfData
    End Function

End Class
