' Decodes a 152-byte job record into the oInfoGeneral fields, plus server state, size and X/Y
' dimensions. Only bytes2info sets these extra fields, since their setters are private.
Option Strict On
Option Explicit On
Imports System.Text
Public Class oInfoDown
    Inherits oInfoGeneral


    ' append header:
    Private iServerState As Integer

    ' Extension de la estructura para cargar el marco:
    Private iSize As Integer
    Private iDimX As Integer
    Private iDimY As Integer

    Public Function getServerState() As Integer
        getServerState = iServerState
    End Function
    Private Function setServerState(ByVal i As Integer) As Integer
        iServerState = i
    End Function
    Public Function getSize() As Integer
        getSize = iSize
    End Function
    Private Function setSize(ByVal i As Integer) As Integer
        iSize = i
    End Function

    Public Function getDimX() As Integer
        Return iDimX
    End Function
    Private Function setDimX(ByVal i As Integer) As Integer
        iDimX = i
    End Function
    Public Function getDimY() As Integer
        getDimY = iDimY
    End Function
    Private Function setDimY(ByVal i As Integer) As Integer
        iDimY = i
    End Function
    ''' <summary>
    ''' Fourteen Int32 values sit at offsets 0 to 52 in steps of 4. The job name follows as 64 bytes
    ''' of UTF-16 at 56, and the user as 32 ASCII bytes at 120, ending at 152 as getSizeInfo
    ''' reports. So b must hold at least 152 bytes.
    ''' </summary>
    Public Function bytes2info(ByVal b() As Byte) As Int16
        Dim jobName(64) As Byte
        Dim user(32) As Byte
        setJob(BitConverter.ToInt32(b, 0))
        setPrio(BitConverter.ToInt32(b, 4))
        setMinX(BitConverter.ToInt32(b, 8))
        setMaxX(BitConverter.ToInt32(b, 12))
        setCopies(BitConverter.ToInt32(b, 16))
        setMirror(BitConverter.ToInt32(b, 20))
        setEscala(BitConverter.ToInt32(b, 24))
        setVelocitat(BitConverter.ToInt32(b, 28))
        setSize(BitConverter.ToInt32(b, 32))
        setDimX(BitConverter.ToInt32(b, 36))
        setDimY(BitConverter.ToInt32(b, 40))
        setServerState(BitConverter.ToInt32(b, 44))
        setGruixEstil(BitConverter.ToInt32(b, 48))
        setSettPrint(BitConverter.ToInt32(b, 52))

        ' nom del treball
        arr2arr_v2(b, jobName, 56, 0, 64, 0, 0)

        ' nom del usuari
        arr2arr_v2(b, user, 120, 0, 32, 0, 0)
        Dim asci As New ASCIIEncoding
        Dim uni As New UnicodeEncoding
        ' The name length stops at the first aligned pair of zero bytes, at most 64; the user
        ' length stops at the first zero byte, at most 31.
        setName(Trim(uni.GetString(jobName, 0, LenUni(jobName, 64))))
        setUser(asci.GetString(user, 0, LenUTF8(user, 32)))
        Return 0
    End Function
    Public Function getSizeInfo() As Integer
        Return 152
    End Function
End Class
