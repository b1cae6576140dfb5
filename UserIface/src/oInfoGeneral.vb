' Holds the fields shared by job records: job number, priority, copies, mirror, X range, scale,
' speed, line width, name, user, separation and a settings bit field. The copies value doubles as
' the mark type, with negative codes selecting special marks. The class also provides byte-copy
' and length helpers used to unpack fixed-size text fields.
Option Strict On
Option Explicit On
Public Class oInfoGeneral
    Private iJob As Integer
    Private iPrio As Integer
    Private iCopies As Integer
	Private iMirror As Integer
	Private iMinX As Integer
	Private iMaxX As Integer
    Private iScale As Integer
    Private iSpeed As Integer
    Private iLineWidth As Integer
    Private sName As String ' nom
    Private sUser As String ' user
	Private iSeparate As Integer ' separation

	''' <summary>
	''' Bit 1 is notches, bit 2 single direction, bit 4 split and bit 8 ink balance. The getters
	''' convert the field with Convert.ToByte, which throws OverflowException outside 0 to 255, so
	''' values given to setSettPrint must stay in that range.
	''' </summary>
	Private iSettings As Integer
	Sub setSeparate(ByVal i As Integer)
		iSeparate = i
	End Sub
	Function getSeparate() As Integer
		getSeparate = iSeparate
	End Function
	Sub setJob(ByVal liJob As Integer)
        iJob = liJob
    End Sub
    Function getJob() As Integer
        getJob = iJob
    End Function
    ''' <summary>
    ''' Copy counts -1 to -4 map to TIPUS_MARCADA_STOP, _TALL, _TALL_PLUS and _CLEAN in that order;
    ''' any other value, including 0, yields TIPUS_MARCADA_PRINT.
    ''' </summary>
    Public Function getTipusMarcada() As Integer
        Select Case iCopies
            Case -1
                Return TIPUS_MARCADA_STOP
            Case -2
                Return TIPUS_MARCADA_TALL
            Case -3
                Return TIPUS_MARCADA_TALL_PLUS
            Case -4
                Return TIPUS_MARCADA_CLEAN
            Case Else
                Return TIPUS_MARCADA_PRINT
        End Select
    End Function
    ''' <summary>
    ''' Writes the same field as setCopies, so setting a mark type replaces the copy count.
    ''' </summary>
    Public Function setTipusMarcada(ByVal li As Integer) As Integer
        iCopies = li
    End Function
	Public Sub setPrio(ByVal liPrio As Integer)
		iPrio = liPrio
	End Sub
	Public Function getPrio() As Integer
		getPrio = iPrio
	End Function
	Sub setCopies(ByVal i As Integer)
        iCopies = i
    End Sub
    Function getCopies() As Integer
        getCopies = iCopies
    End Function
    Sub setVelocitat(ByVal i As Integer)
        iSpeed = i
    End Sub
    Function getSpeed() As Integer
        getSpeed = iSpeed
    End Function
    Sub setMirror(ByVal liMirror As Integer)
        iMirror = liMirror
    End Sub
    Public Function getMirror() As Integer
        getMirror = iMirror
    End Function
    Sub setMinX(ByVal val As Integer)
		iMinX = val
	End Sub
	Function getMinX() As Integer
		getMinX = iMinX
	End Function
	Sub setMaxX(ByVal val As Integer)
		iMaxX = val
	End Sub
	Function getMaxX() As Integer
		getMaxX = iMaxX
	End Function
	Sub setEscala(ByVal i As Integer)
        iScale = i
    End Sub
    Function getScale() As Integer
        getScale = iScale
    End Function
    Public Sub setName(ByVal lsName As String)
        sName = lsName
    End Sub
    Public Function getName() As String
        getName = Trim(sName)
    End Function
    Public Function getUser() As String
        getUser = sUser
    End Function
    Sub setUser(ByVal s As String)
        sUser = s
    End Sub

    Sub setGruixEstil(ByVal i As Integer)
        iLineWidth = i
    End Sub
    Function getLineWidth() As Integer
        getLineWidth = iLineWidth
    End Function
    Sub setPiquets(ByVal i As Boolean)
        If i Then
            iSettings = iSettings Or 1
        Else
            ' Clearing with mask 254 also drops any bits above 7, so 271 becomes 14.
            iSettings = iSettings And 254
        End If
    End Sub
    Function getPiquets() As Boolean
        Dim ib As Byte
        ib = Convert.ToByte(iSettings)
        If (ib And 1) <> 0 Then Return True Else Return False
    End Function
    Sub setDireccioUnica(ByVal i As Boolean)
        If i Then
            iSettings = iSettings Or 2
        Else
            iSettings = iSettings And 253
        End If
    End Sub
    Function getDireccioUnica() As Boolean
        Dim ib As Byte
        ib = Convert.ToByte(iSettings)
        If (ib And 2) <> 0 Then Return True Else Return False
    End Function
    Sub setSplit(ByVal bSplit As Boolean)
        If bSplit Then
            iSettings = iSettings Or 4
		Else
			iSettings = iSettings And 251
		End If
    End Sub
    Function getSplit() As Boolean
        Dim ib As Byte
        ib = Convert.ToByte(getSettPrint())
        If (ib And 4) <> 0 Then Return True Else Return False
    End Function
    Sub setInkBalance(ByVal bInkBalance As Boolean)
        If bInkBalance Then
            iSettings = iSettings Or 8
        Else
            iSettings = iSettings And 247
        End If
    End Sub
    Function getInkBalance() As Boolean
        Dim ib As Byte
        ib = Convert.ToByte(getSettPrint())
        If (ib And 8) <> 0 Then Return True Else Return False
    End Function
    ' and functions needed to manipulate [BYTE + CHAR] strings:
    Protected Function getSettPrint() As Integer
        getSettPrint = iSettings
    End Function
    Protected Function setSettPrint(ByVal i As Integer) As Integer
        iSettings = i
    End Function
    'does not check whether the array is big enough or not
    Public Function arr2arr(ByVal src() As Byte, ByRef dst() As Byte, ByVal ini_src As Short, ByVal ini_dst As Short, ByVal max As Integer, Optional ByVal endStr As Short = 0) As Integer
        ' Copies max bytes, then appends one zero byte when endStr is 1 or two when it is 2, and
        ' returns the bytes written; max 4 with endStr 2 returns 6.
        Dim i As Integer = 0
        While i < max
            dst(ini_dst + i) = src(ini_src + i)
            i += 1
        End While
        If endStr = 1 Then
            dst(ini_dst + i) = CByte(0)
            i += 1
        ElseIf endStr = 2 Then
            dst(ini_dst + i) = CByte(0)
            dst(ini_dst + i + 1) = CByte(0)
            i += 2
        End If
        Return i

    End Function 'arr2arr
	''' <summary>
	''' Copies informationSize bytes and appends one zero byte (endUnicodeAscii 1) or two (2). When
	''' the size exceeds arraySizeLimit, the copy is shortened to leave room for the zeros: size 12,
	''' limit 10, ending 2 copies 8 and returns 10. A size equal to the limit returns limit + 1.
	''' Ending 0 copies the full size with no zeros.
	''' </summary>
	Public Function arr2arr_v2(ByVal source() As Byte, ByRef destiny() As Byte, ByVal initSource As Short, ByVal initDestiny As Short, ByVal informationSize As Integer, Optional ByVal arraySizeLimit As Integer = 5, Optional ByVal endUnicodeAscii As Short = 0) As Integer
		Dim i As Integer = 0
		If informationSize > arraySizeLimit Then
			If endUnicodeAscii = 0 Then
				informationSize = informationSize
			ElseIf endUnicodeAscii = 1 Then
				informationSize = arraySizeLimit - 1
			ElseIf endUnicodeAscii = 2 Then
				informationSize = arraySizeLimit - 2
			Else
				informationSize = informationSize
			End If
		ElseIf informationSize = arraySizeLimit Then
			If endUnicodeAscii = 0 Then
				informationSize = informationSize
			ElseIf endUnicodeAscii = 1 Then
				informationSize = arraySizeLimit
			ElseIf endUnicodeAscii = 2 Then
				informationSize = arraySizeLimit - 1
			Else
				informationSize = informationSize
			End If
		End If
		While i < informationSize
			destiny(initDestiny + i) = source(initSource + i)
			i += 1
		End While
		If endUnicodeAscii = 1 Then
			destiny(initDestiny + i) = CByte(0)
			i += 1
		ElseIf endUnicodeAscii = 2 Then
			destiny(initDestiny + i) = CByte(0)
			destiny(initDestiny + i + 1) = CByte(0)
			i += 2
		End If
		Return i

	End Function 'arr2arr_v2
	'used only from bytes2info() of derived class.
	Public Function LenUTF8(ByVal src() As Byte, ByVal max As Integer) As Integer
        ' Counts bytes before the first zero, checking at most max - 1 positions; with max 32 and
        ' no zero it returns 31.
        Dim i As Integer = 0
        While Not (src(i) = 0) And i < max - 1
            i += 1
        End While
        Return i
    End Function 'lenUTF8

    'used only from bytes2info() of derived class
    Public Function LenUni(ByVal src() As Byte, ByVal max As Integer) As Integer
        ' Steps two bytes at a time and stops at the first pair of zeros starting at an even
        ' offset; with max 64 and no such pair it returns 64.
        Dim i As Integer = 0
        While i < max - 1 AndAlso Not (src(i) = 0 And src(i + 1) = 0)
            i += 2
        End While
        Return i
    End Function 'LenUni


End Class
