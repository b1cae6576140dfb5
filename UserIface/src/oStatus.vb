' Decodes a plotter status record into a private structure and exposes it through getters, ink
' totals and a cursor over 32 incident slots. Init parses the bytes into cartridge counters,
' types, dimensions and state bytes. It then unpacks 2-bit priorities into miss and counts the
' non-zero ones in iNum. The navigation methods share iAct as the cursor and iNumMiss as its
' 1-based ordinal among the set slots, and NUM_MIS marks the end. Init keeps the cursor on its
' slot when that slot is still set; otherwise the cursor moves forward to the next set slot or
' wraps to the first.
Option Strict On
Option Explicit On
Public Class oStatus

    ''' <summary>
    ''' Decoded copy of the status record; Init fills every field from fixed offsets and the getters
    ''' read it back.
    ''' </summary>
    Private Structure plotterParam
        Public CapPH1 As Integer 'capacitat nominal del cartutx
        Public CapPH2 As Integer
        Public CapPH3 As Integer
        Public CapPH4 As Integer
        Public ConPH1 As Integer 'consum de nominal realitzat
        Public ConPH2 As Integer
        Public ConPH3 As Integer
        Public ConPH4 As Integer
        Public gotesXm2 As Integer
        Public TypePH1 As Byte
        Public TypePH2 As Byte
        Public TypePH3 As Byte
        Public TypePH4 As Byte
        Public Width As Integer
        Public Ident As Integer

        Public dpix As Short
        Public dpiy As Short
        Public estat As Byte
        Public substat As Byte
        Public percent As Byte
        Public num_cpy As Byte
        Public order_next As Byte
        Public num_cpy_ok As Byte
        Public timesLost As Byte
        Public aux As Byte

        ''' <summary>
        ''' Array fields of a structure start as Nothing and VBFixedArray does not allocate, so
        ''' Initialize must run before miss is indexed.
        ''' </summary>
        <VBFixedArray(31)> Dim miss() As Byte

        Public Sub Initialize()
            ReDim Me.miss(NUM_MIS - 1)
        End Sub
    End Structure

    ''' <summary>
    ''' Serves both as the number of incident slots and as the cursor value that isEOF reports as
    ''' past the end.
    ''' </summary>
    Const NUM_MIS As Integer = 32
    Private iNum As Integer
    ''' <summary>
    ''' 1-based position of the cursor's slot among the non-zero slots, 0 when none is set.
    ''' </summary>
    Private iNumMiss As Integer
    ''' <summary>
    ''' Cursor over miss shared by the navigation methods; NUM_MIS means past the end and -1 is what
    ''' isBOF tests.
    ''' </summary>
    Private iAct As Integer
    Private ttPlot As plotterParam
    Private iPaper As Integer
    Private iInk As Integer
    Private iTime As Integer

    Public Function getMisBase() As Long
        getMisBase = 160
    End Function

    Public Function getTypeBase() As Long
        getTypeBase = 150
    End Function

    ''' <summary>
    ''' Gives False outside the incident state. Otherwise bit iNum of substat is tested, e.g. iNum 2
    ''' gives mask 4, and substat &amp;H06 gives True. iNum must be 0 to 7, because 2^8 is 256,
    ''' which CByte cannot hold, so it throws.
    ''' </summary>
    Public Function isInciNumActive(ByVal iNum As Byte) As Boolean
        If ttPlot.estat <> cte.ST_PLOTT_INCI Then
            isInciNumActive = False
            Exit Function
        End If
        isInciNumActive = ((ttPlot.substat And CByte(2 ^ iNum)) <> 0)
    End Function

    ''' <summary>
    ''' Measures a fresh local structure that shadows the field, so the result never depends on
    ''' decoded data.
    ''' </summary>
    Public Function getSizeState() As Integer
        Dim ttPlot As plotterParam

        getSizeState = Len(ttPlot)

    End Function

    Public Sub InitZero()
        iAct = 0
    End Sub

    ''' <summary>
    ''' The buffer must hold at least 68 bytes: timesLost and aux sit at NUM_MIS + 26 and + 27, that
    ''' is 58 and 59, and the incident bytes follow them at 60 to 67, where the struct keeps miss.
    ''' </summary>
    Public Sub Init(ByVal b() As Byte)
        Dim i As Integer
        Dim bb As Byte, liBit As Integer

        ' Reallocates miss on every call, so slots from the previous record are dropped before the
        ' loop fills all 32.
        ttPlot.Initialize()

        ttPlot.CapPH1 = BitConverter.ToInt32(b, 0)
        ttPlot.CapPH2 = BitConverter.ToInt32(b, 4)
        ttPlot.CapPH3 = BitConverter.ToInt32(b, 8)
        ttPlot.CapPH4 = BitConverter.ToInt32(b, 12)
        ttPlot.ConPH1 = BitConverter.ToInt32(b, 16)
        ttPlot.ConPH2 = BitConverter.ToInt32(b, 20)
        ttPlot.ConPH3 = BitConverter.ToInt32(b, 24)
        ttPlot.ConPH4 = BitConverter.ToInt32(b, 28)
        ttPlot.gotesXm2 = BitConverter.ToInt32(b, 32)
        ttPlot.TypePH1 = b(36)
        ttPlot.TypePH2 = b(37)
        ttPlot.TypePH3 = b(38)
        ttPlot.TypePH4 = b(39)
        ttPlot.Width = BitConverter.ToInt32(b, 40)
        ttPlot.Ident = BitConverter.ToInt32(b, 44)
        ttPlot.dpix = BitConverter.ToInt16(b, 48)
        ttPlot.dpiy = BitConverter.ToInt16(b, 50)
        ttPlot.estat = b(52)
        ttPlot.substat = b(53)
        ttPlot.percent = b(54)
        ttPlot.num_cpy = b(55)
        ttPlot.order_next = b(56)
        ' Stored one above the received byte, so 0 reads back as 1; Byte plus 1 widens to Integer,
        ' and a received 255 makes CByte throw on 256.
        ttPlot.num_cpy_ok = CByte(b(57) + 1)
        ttPlot.timesLost = b(NUM_MIS + 26)
        ttPlot.aux = b(NUM_MIS + 27)

        ' Eight bytes of four 2-bit priorities, from byte 60, fill all 32 slots. The low pair goes
        ' to the last slot of each group of four: &HE4 for i = 0 gives miss(3)=0, miss(2)=1,
        ' miss(1)=2, miss(0)=3. iNum counts the non-zero slots.
        i = 0
        iNum = 0
        While i < 8
            bb = b(i + 60)
            For liBit = 0 To 3
                ttPlot.miss(4 * (i + 1) - liBit - 1) = CByte(bb And 3)
                If (bb And 3) <> 0 Then iNum += 1
                bb >>= 2
            Next
            i += 1
        End While

        ' Keeps the cursor on its old slot when that slot is still set; otherwise moves it forward
        ' to the next set one, wrapping to the first.
        Actualitza()
        If iAct = NUM_MIS Then iAct = missPrimer()

    End Sub

    Public Function Quants() As Integer
        Quants = iNum
    End Function

    ''' <summary>
    ''' Scans from slot 0 to the first non-zero slot and sets the ordinal to 1. And evaluates both
    ''' operands, so the scan relies on iNum &gt; 0 to guarantee a set slot stops it before
    ''' miss(NUM_MIS) is read. With iNum 0 the cursor goes to NUM_MIS and the ordinal to 0.
    ''' </summary>
    Public Function missPrimer() As Integer
        iNumMiss = 0
        If iNum = 0 Then
            iAct = NUM_MIS
        Else
            iAct = 0
            While iAct < NUM_MIS And ttPlot.miss(iAct) = 0
                iAct += 1
            End While
            iNumMiss = 1
        End If
        missPrimer = iAct
    End Function

    ''' <summary>
    ''' Mirror of missPrimer from slot 31 downward; the ordinal becomes iNum because the last set
    ''' slot is the iNum-th.
    ''' </summary>
    Public Function missUltim() As Integer
        iNumMiss = 0
        If iNum = 0 Then
            iAct = NUM_MIS
        Else
            iAct = NUM_MIS - 1
            While iAct >= 0 And ttPlot.miss(iAct) = 0
                iAct -= 1
            End While
            iNumMiss = iNum
        End If
        missUltim = iAct
    End Function

    ''' <summary>
    ''' Steps past the current slot to the next non-zero one and raises the ordinal by one; running
    ''' off the end wraps through missPrimer. With slots 3 and 9 set and the cursor on 9, the result
    ''' is 3 with ordinal 1.
    ''' </summary>
    Public Function missSeguent() As Integer
        Dim lbCont As Boolean

        lbCont = True
        If iNum = 0 Then
            iNumMiss = 0
            iAct = NUM_MIS
        Else
            iAct += 1
            ' The nested Ifs test the bound before reading miss, so the scan stops at NUM_MIS
            ' without indexing it.
            While lbCont
                If iAct < NUM_MIS Then
                    If ttPlot.miss(iAct) = 0 Then
                        iAct += 1
                    Else
                        lbCont = False
                    End If
                Else
                    lbCont = False
                End If
            End While
            If iAct >= NUM_MIS Then
                iAct = missPrimer()
            Else
                iNumMiss += 1
            End If
        End If
        missSeguent = iAct
    End Function

    ''' <summary>
    ''' Backward counterpart of missSeguent: the ordinal drops by one, and going below 0 wraps
    ''' through missUltim to the last set slot with ordinal iNum.
    ''' </summary>
    Public Function missAnterior() As Integer
        Dim lbCont As Boolean

        lbCont = True
        If iNum = 0 Then
            iNumMiss = 0
            iAct = NUM_MIS
        Else
            iAct -= 1
            While lbCont
                If iAct >= 0 Then
                    If ttPlot.miss(iAct) = 0 Then
                        iAct -= 1
                    Else
                        lbCont = False
                    End If
                Else
                    lbCont = False
                End If
            End While
            If iAct < 0 Then
                iAct = missUltim()
            Else
                iNumMiss -= 1
            End If
        End If
        missAnterior = iAct
    End Function

    ''' <summary>
    ''' Stays on the current slot if it is set; otherwise moves forward to the next set slot or
    ''' wraps to the first. The ordinal is then recounted over slots 0 to iAct: with slots 1, 4 and
    ''' 7 set and iAct 5, the cursor moves to 7 and the ordinal becomes 3. iAct must not be negative
    ''' here, since miss(iAct) is read directly.
    ''' </summary>
    Public Sub Actualitza()
        Dim i As Integer, lbCont As Boolean

        i = 0
        lbCont = True
        While lbCont
            If iAct < NUM_MIS Then
                If ttPlot.miss(iAct) = 0 Then
                    iAct += 1
                Else
                    lbCont = False
                End If
            Else
                lbCont = False
            End If
        End While
        If iAct >= NUM_MIS Then
            iAct = missPrimer()
        Else
            iNumMiss = 0
            While i <= iAct
                If ttPlot.miss(i) <> 0 Then iNumMiss += 1
                i += 1
            End While
        End If
    End Sub

    Public Function Actual() As Integer
        Actual = iAct
    End Function

    Public Function numMiss() As Integer
        numMiss = iNumMiss
    End Function

    Public Function isBOF() As Boolean
        isBOF = (iAct = -1)
    End Function

    Public Function isEOF() As Boolean
        isEOF = (iAct = NUM_MIS)
    End Function

    ''' <summary>
    ''' Returns the 2-bit priority 0 to 3 of a slot, 0 for an unset one, and -1 for an index outside
    ''' 0 to 31.
    ''' </summary>
    Public Function getPrio(ByVal ind As Integer) As Integer
        If (ind < 0 Or ind >= NUM_MIS) Then
            getPrio = -1
        Else
            getPrio = ttPlot.miss(ind)
        End If
    End Function

    ''' <summary>
    ''' Same for the cursor's slot, so the result is -1 at either end of the cursor range.
    ''' </summary>
    Public Function getPrio() As Integer
        If (iAct < 0 Or iAct >= NUM_MIS) Then
            getPrio = -1
        Else
            getPrio = ttPlot.miss(iAct)
        End If
    End Function

    Public Function getCapPH1() As Integer
        getCapPH1 = ttPlot.CapPH1
    End Function

    Public Function getCapPH2() As Integer
        getCapPH2 = ttPlot.CapPH2
    End Function

    Public Function getCapPH3() As Integer
        getCapPH3 = ttPlot.CapPH3
    End Function

    Public Function getCapPH4() As Integer
        getCapPH4 = ttPlot.CapPH4
    End Function

    Public Function getTypePH1() As Integer
        getTypePH1 = ttPlot.TypePH1
    End Function
    Public Function getTypePH2() As Integer
        getTypePH2 = ttPlot.TypePH2
    End Function
    Public Function getTypePH3() As Integer
        getTypePH3 = ttPlot.TypePH3
    End Function
    Public Function getTypePH4() As Integer
        getTypePH4 = ttPlot.TypePH4
    End Function

    Public Function getConPH1() As Integer
        getConPH1 = ttPlot.ConPH1
    End Function

    Public Function getConPH2() As Integer
        getConPH2 = ttPlot.ConPH2
    End Function

    Public Function getConPH3() As Integer
        getConPH3 = ttPlot.ConPH3
    End Function

    Public Function getConPH4() As Integer
        getConPH4 = ttPlot.ConPH4
    End Function

    ''' <summary>
    ''' Counts heads with a non-zero type; a plotter that is off reports 0 whatever the type bytes
    ''' hold.
    ''' </summary>
    Public Function getNumCartridge() As Integer
        Dim lNum As Integer
        lNum = 0
        If ttPlot.estat <> cte.ST_PLOTT_OFF Then
            If (ttPlot.TypePH1 <> 0) Then lNum += 1
            If (ttPlot.TypePH2 <> 0) Then lNum += 1
            If (ttPlot.TypePH3 <> 0) Then lNum += 1
            If (ttPlot.TypePH4 <> 0) Then lNum += 1
        End If
        getNumCartridge = lNum

    End Function

    ''' <summary>
    ''' Sums capacity minus consumption over the heads of type 2 for "BLACK" and of type 3 for
    ''' "RED". The match is exact and case-sensitive, and any other name gives 0. E.g. head 1 of
    ''' type 2 with 1000 and 400, and head 3 of type 2 with 500 and 100, give 1000 for "BLACK". Any
    ''' exception returns -1, such as an overflow of the Integer sums, which VB checks by default.
    ''' </summary>
    Public Function getAllInk(ByVal color As String) As Integer
        Dim aux1 As Integer
        Dim aux2 As Integer
        Dim llResultat As Integer

        Try
            aux1 = 0
            aux2 = 0
            llResultat = 0
            If ttPlot.estat <> cte.ST_PLOTT_OFF Then
                If (ttPlot.TypePH1 = 2) Then aux1 = ttPlot.CapPH1 - ttPlot.ConPH1
                If (ttPlot.TypePH2 = 2) Then aux1 += ttPlot.CapPH2 - ttPlot.ConPH2
                If (ttPlot.TypePH3 = 2) Then aux1 += ttPlot.CapPH3 - ttPlot.ConPH3
                If (ttPlot.TypePH4 = 2) Then aux1 += ttPlot.CapPH4 - ttPlot.ConPH4

                If (ttPlot.TypePH1 = 3) Then aux2 = ttPlot.CapPH1 - ttPlot.ConPH1
                If (ttPlot.TypePH2 = 3) Then aux2 += ttPlot.CapPH2 - ttPlot.ConPH2
                If (ttPlot.TypePH3 = 3) Then aux2 += ttPlot.CapPH3 - ttPlot.ConPH3
                If (ttPlot.TypePH4 = 3) Then aux2 += ttPlot.CapPH4 - ttPlot.ConPH4

                If (String.Compare(color, "BLACK") = 0) Then
                    llResultat = aux1
                ElseIf (String.Compare(color, "RED") = 0) Then
                    llResultat = aux2
                Else
                    llResultat = 0
                End If

            Else
                llResultat = 0
            End If
            getAllInk = llResultat
        Catch ex As Exception
            getAllInk = -1
        End Try
    End Function

    ''' <summary>
    ''' Type 1 on any head makes the result False at once; every other type, including 0, lets the
    ''' check go on. The final line also gives False when no head has a non-zero type or the plotter
    ''' is off, since getNumCartridge then returns 0.
    ''' </summary>
    Public Function AllRennerenCartridge() As Boolean
        'comprova el cartutx, sempre que hi hagi algun cartutx que no permeti imprimir, retornem fals.
        AllRennerenCartridge = False
        If (ttPlot.TypePH1 = 2 Or ttPlot.TypePH1 = 3) Then
            AllRennerenCartridge = True
        Else
            If (ttPlot.TypePH1 = 1) Then
                AllRennerenCartridge = False
                Exit Function
            Else
                AllRennerenCartridge = True
            End If
        End If
        If (ttPlot.TypePH2 = 2 Or ttPlot.TypePH2 = 3) Then
            AllRennerenCartridge = True
        Else
            If (ttPlot.TypePH2 = 1) Then
                AllRennerenCartridge = False
                Exit Function
            Else
                AllRennerenCartridge = True
            End If
        End If
        If (ttPlot.TypePH3 = 2 Or ttPlot.TypePH3 = 3) Then
            AllRennerenCartridge = True
        Else
            If (ttPlot.TypePH3 = 1) Then
                AllRennerenCartridge = False
                Exit Function
            Else
                AllRennerenCartridge = True
            End If
        End If
        If (ttPlot.TypePH4 = 2 Or ttPlot.TypePH4 = 3) Then
            AllRennerenCartridge = True
        Else
            If (ttPlot.TypePH4 = 1) Then
                AllRennerenCartridge = False
                Exit Function
            Else
                AllRennerenCartridge = True
            End If
        End If
        If (getNumCartridge() = 0) Then AllRennerenCartridge = False

    End Function

    Public Function getWidth() As Integer
        getWidth = ttPlot.Width
    End Function

    Public Function getProgressPrint() As Byte
        getProgressPrint = ttPlot.percent
    End Function

    Public Function estat() As Byte
        estat = ttPlot.estat
    End Function

    Public Function SubEstat() As Byte
        SubEstat = ttPlot.substat
    End Function

    Public Function getCopies() As Byte
        getCopies = ttPlot.num_cpy
    End Function

    Public Function getCopiesOk() As Byte
        getCopiesOk = ttPlot.num_cpy_ok
    End Function

    Public Function getCalibrationState() As Integer
        ' Low two bits of the aux byte, so always 0 to 3.
        getCalibrationState = ttPlot.aux And 3
    End Function

    ''' <summary>
    ''' Time, ink and paper are set by callers and are not touched by Init.
    ''' </summary>
    Public Sub SetTime(ByVal i As Integer)
        iTime = i
    End Sub

    Public Function getTime() As Integer
        getTime = iTime
    End Function

    Public Sub SetInk(ByVal i As Integer)
        iInk = i
    End Sub

    Public Function getInk() As Integer
        getInk = iInk
    End Function

    Public Sub SetPaper(ByVal i As Integer)
        iPaper = i
    End Sub

    Public Function getPaper() As Integer
        getPaper = iPaper
    End Function

    ''' <summary>
    ''' Computes black ink / (cte.GOTESM2 * getDefGruixEstalvi) * 10, e.g. 6000 ink against a
    ''' product of 400 gives 150. A result of -1 or 0 from getAllInk gives 0. CInt rounds to
    ''' nearest, with halves going to even, and getAllInk is called up to three times on unchanged
    ''' data.
    ''' </summary>
    Public Function getM2ToPrint() As Integer
        Dim dM2 As Double = 0.0
        If getAllInk("BLACK") = -1 Then
            dM2 = 0.0

        ElseIf getAllInk("BLACK") = 0 Then
            dM2 = 0.0
        Else
            dM2 = getAllInk("BLACK") / (cte.GOTESM2 * getDefPars.getDefGruixEstalvi) * 10
        End If
        getM2ToPrint = CInt(dM2)
    End Function

    ''' <summary>
    ''' Raw byte 58 of the last record, as stored by Init.
    ''' </summary>
    Public Function getTimesLostConnection() As Byte
        getTimesLostConnection = ttPlot.timesLost
    End Function

End Class
