' Decodes a fixed-layout byte array into three date tags, option states and service counters, and
' exposes them through get and set methods. A caller passes the raw block to one of the two public
' parsers. Each parser reads fixed offsets through the private decoders (four-byte date tags,
' 32-bit counters, single bits, two-bit pairs) and stores the results through the public setters,
' so a later getter returns the last decoded value. Fields keep their initial values until a
' parser or setter overwrites them: &H3 for options, and zero or False elsewhere. ArrayToArray is
' a separate byte-copy helper that can append zero terminators.
Option Explicit On
Imports System.Runtime.InteropServices

Public Class oAdvancedInfo

#Region " --- ATTRIBUTES --- "
    ' ---
    ' PART I) PRINTER FEATURES:

    ' printer data
    Private FW_version As String = String.Empty

    ' ---
    ' PART II) FINANCING AND WARRANTY DATES:
    '
    Private BlocSize5 As Integer = 0
    Private BlocSize6 As Integer = 0
    Private BlocSize7 As Integer = 0
    Private BlocSize8 As Integer = 0
    Private BlocSize9 As Integer = 0
    Private BlocSize10 As Integer = 0
    Private BlocSize11 As Integer = 0
    Private BlocSize12 As Integer = 0

    ''' <summary>
    ''' Each date tag starts as a zeroed oDateTag. The parsers replace the instance rather than
    ''' filling it in, so a reference taken earlier through a getter keeps the older values.
    ''' </summary>
    Private financeDealer As New oDateTag
    Private financeRENNEREN As New oDateTag
    Private warranty As New oDateTag

    ' ---
    ' PART III) OPTIONS INFO

    Private Opt_GCB As Byte = &H3
    ''' <summary>
    ''' &amp;H3 sets both bits of a two-bit field, which is the highest value Set2BitInfo can
    ''' return; each option keeps it until a parser or setter overwrites it.
    ''' </summary>
    Private Opt_ethernet As Byte = &H3
    Private Opt_PaperEnd As Byte = &H3
    Private Opt_PaperWidth As Byte = &H3
    Private Opt_Batteries As Byte = &H3
    Private Opt_ServiceSaver As Byte = &H3
    Private Opt_GravityBrakeSoft As Byte = &H3
    Private Opt_GravityBrakeMedium As Byte = &H3
    Private Opt_GravityBrakeHard As Byte = &H3
    Private Opt_4PH As Byte = &H3
    Private Opt_CleanZone As Byte = &H3
    Private Opt_AutomaticCutter As Byte = &H3
    Private Opt_HoleCutter As Byte = &H3
    Private Opt_Sticker As Byte = &H3
    Private Opt_Separator As Byte = &H3
    Private Opt_ColorNotch As Byte = &H3
    Private Opt_ClearView1 As Byte = &H3
    Private Opt_ClearView2 As Byte = &H3
    Private Opt_ClearView3 As Byte = &H3
    Private Opt_ClearView4 As Byte = &H3
    Private Opt_dxfFormat As Byte = &H3             ' solo quedan 2 bit para estos dos validos (compartiran entre ambos una celda)
    Private Opt_gerberFormat As Byte = &H3

    Private Opt_20 As Boolean = False
    Private Opt_21 As Boolean = False
    Private Opt_22 As Boolean = False
    Private Opt_23 As Boolean = False
    Private Opt_24 As Boolean = False
    Private Opt_25 As Boolean = False
    Private Opt_26 As Boolean = False
    Private Opt_27 As Boolean = False
    Private Opt_28 As Boolean = False
    Private Opt_29 As Boolean = False
    Private Opt_30 As Boolean = False


    ' ---
    ' PART IX) COUNTERS: SBC (Service Saver Counters)

    Private ServSaver_cmLength As Integer = 0
    ''' <summary>
    ''' Of these counters and flags, only ServSaver_cmLength and ServSaver_hoursPrint are assigned
    ''' in this file: both parsers set them, and setSS_cmLenght also sets the length. The rest are
    ''' read through their getters only.
    ''' </summary>
    Private ServSaver_cycleLength As Integer = 0
    Private ServSaver_cmWidth As Integer = 0
    Private ServSaver_cycleWidth As Integer = 0
    Private ServSaver_hoursPrint As Integer = 0
    Private ServSaver_LittersInk As Integer = 0
    Private ServSaver_LittersRenneren As Integer = 0
    Private ServSaver_cyclesCutter As Integer = 0
    Private ServSaver_Maintenance_MotorPaper As Boolean = False
    Private ServSaver_Maintenance_MotorPrint As Boolean = False
    Private ServSaver_Maintenance_MotorGCB As Boolean = False
    Private ServSaver_Maintenance_FlatCable As Boolean = False
    Private ServSaver_Maintenance_SteelCable As Boolean = False
    Private ServSaver_Maintenance_Cleaners As Boolean = False
    Private ServSaver_Maintenance_Inverter As Boolean = False
    Private ServSaver_Maintenance_ClutchGCB As Boolean = False
    Private ServSaver_Maintenance_Brake As Boolean = False
    Private ServSaver_Maintenance_PaperWheels As Boolean = False
    Private ServSaver_Maintenance_CarriageWheels As Boolean = False
    Private ServSaver_Maintenance_CleanZone As Boolean = False
    Private ServSaver_Maintenance_GrindingTape As Boolean = False
    Private ServSaver_Maintenance_Clutch As Boolean = False
    Private ServSaver_Maintenance_14 As Boolean = False
    Private ServSaver_Maintenance_15 As Boolean = False

    ' error log confirmation
    Private Error_1 As Boolean = False
    Private Error_2 As Boolean = False
    Private Error_3 As Boolean = False
    Private Error_4 As Boolean = False
    Private Error_5 As Boolean = False
#End Region


    ''' <summary>
    ''' Copies maximum bytes from source, starting at initialSource, into destiny, starting at
    ''' initialDestiny. It then appends one zero byte when endString is 1 or two when it is 2; any
    ''' other value appends none. It returns the total bytes written. Example: maximum 4 with
    ''' endString 2 writes destiny(d) through destiny(d+5) and returns 6. A maximum of zero or less
    ''' copies nothing. An index past either array's end raises IndexOutOfRangeException, possibly
    ''' after part of the copy is done, so destiny can be left partly filled.
    ''' </summary>
    Function ArrayToArray(ByVal source() As Byte, ByRef destiny() As Byte, ByVal initialSource As Short, ByVal initialDestiny As Short, ByVal maximum As Integer, Optional ByVal endString As Short = 0) As Integer
        Dim contDestiny As Integer = 0

        While contDestiny < maximum
            destiny(initialDestiny + contDestiny) = source(initialSource + contDestiny)
            contDestiny += 1
        End While

        ' The terminators go right after the copied bytes, so destiny needs room for maximum plus
        ' endString elements from initialDestiny on.
        If endString = 1 Then
            destiny(initialDestiny + contDestiny) = &H0
            contDestiny += 1
        End If
        If endString = 2 Then
            destiny(initialDestiny + contDestiny) = &H0
            destiny(initialDestiny + contDestiny + 1) = &H0
            contDestiny += 2
        End If
        Return (contDestiny)
    End Function

#Region " --- FORMAT TAGS --- "

    ''' <summary>
    ''' Builds a new oDateTag from four consecutive bytes at position: letter, then year, month and
    ''' day, each kept as the raw byte value 0-255 with no range check. Example: bytes 65, 24, 3, 15
    ''' at position 1 give letter 65, year 24, month 3, day 15. The parsers call it at 1, 5 and 9,
    ''' so bytes 1 through 12 hold the three dates and byte 0 is not read.
    ''' </summary>
    Private Function SetDateInfo(ByVal byteInfo() As Byte, ByVal position As Integer) As oDateTag
        Dim finance As New oDateTag

        ' letter
        finance.letter = byteInfo(position)
        ' year using integers
        finance.year = byteInfo(position + 1)
        ' month using integers
        finance.month = byteInfo(position + 2)
        ' day using integers
        finance.day = byteInfo(position + 3)

        Return (finance)
    End Function '___SetDateInfo

    ''' <summary>
    ''' Reads the 32-bit signed integer in the four bytes from position, in the host's byte order,
    ''' because that is how BitConverter reads it. On a little-endian host, bytes 01 00 00 00 give
    ''' 1. It throws if fewer than four bytes remain.
    ''' </summary>
    Private Function SetVariableInfo(ByVal byteInfo() As Byte, ByVal position As Integer) As Integer
        Return (BitConverter.ToInt32(byteInfo, position))
    End Function

    ''' <summary>
    ''' Tests one bit of byteInfo(position), where bit 0 is the least significant. BitNumber selects
    ''' a one-bit mask, and the result is True when that bit is set. Example: byte &amp;H0A with bit
    ''' 1 gives mask &amp;H2 and True; with bit 2 it gives mask &amp;H4 and False. A BitNumber
    ''' outside 0-7 gives a zero mask, so the result is then always False.
    ''' </summary>
    Private Function SetBooleanInfo(ByVal byteInfo() As Byte, ByVal position As Integer, ByVal BitNumber As Short) As Boolean
        Dim byteMask As Byte = 0

        Select Case BitNumber
            Case 0
                byteMask = &H1
            Case 1
                byteMask = &H2
            Case 2
                byteMask = &H4
            Case 3
                byteMask = &H8
            Case 4
                byteMask = &H10
            Case 5
                byteMask = &H20
            Case 6
                byteMask = &H40
            Case 7
                byteMask = &H80
            Case Else
                byteMask = &H0
        End Select

        Return ((byteInfo(position) And byteMask) > 0)
    End Function

    ''' <summary>
    ''' Extracts one two-bit field of byteInfo(position), where pair 0 is bits 0-1 and pair 3 is
    ''' bits 6-7, and shifts it down so the result is 0 to 3. A PairBitNumber outside 0-3 gives a
    ''' zero mask and so returns 0.
    ''' </summary>
    Private Function Set2BitInfo(ByVal byteInfo() As Byte, ByVal position As Integer, ByVal PairBitNumber As Short) As Byte
        Dim byteMask As Byte = 0

        Select Case PairBitNumber
            Case 0
                byteMask = &H3
            Case 1
                byteMask = &HC
            Case 2
                byteMask = &H30
            Case 3
                byteMask = &HC0
            Case Else
                byteMask = &H0
        End Select
        ' Multiplication binds tighter than And, so the shift is PairBitNumber*2 kept within 0-7:
        ' 0, 2, 4 or 6. Example: byte &HB4 with pair 2 masks to &H30 and shifts by 4 to give 3;
        ' with pair 1 it masks to &H4 and shifts by 2 to give 1.
        Return ((byteInfo(position) And byteMask) >> (PairBitNumber * 2 And &H7))

    End Function

    ''' <summary>
    ''' Decodes the block with each option read as a two-bit value 0-3. Dates come from bytes 1-12
    ''' and options from bit pairs of bytes 13-15. The two named counters come from bytes 28-35,
    ''' more counters from bytes 36-59, and flags from bytes 60 and 75. Because byte 75 is read, the
    ''' input needs at least 76 bytes. A shorter array raises an exception at the first out-of-range
    ''' read, after the fields set before that read have already changed. It always returns 0.
    ''' </summary>
    Public Function BytesToAdvancedInfo2(ByVal byteInfo() As Byte) As Integer

        ' Each decode clears the firmware version to an empty string; neither parser sets it from
        ' the block.
        setFwVersion(String.Empty)

        ' ---
        ' impresora
        ' date
        setFinanceDealer(SetDateInfo(byteInfo, 1))
        setFinanceRENNEREN(SetDateInfo(byteInfo, 5))
        setWarrantyDates(SetDateInfo(byteInfo, 9))
        setOpt_GCB(Set2BitInfo(byteInfo, 13, 0))         'info = true .... false
        setOpt_Ethernet(Set2BitInfo(byteInfo, 13, 1))    'computer = true .... ROUTER = false
        setOpt_PaperEnd(Set2BitInfo(byteInfo, 13, 2))
        setOpt_PaperWidth(Set2BitInfo(byteInfo, 13, 3))

        setOpt_Batteries(Set2BitInfo(byteInfo, 14, 0))
        setOpt_ServiceSaver(Set2BitInfo(byteInfo, 14, 1))
        setOpt_GravityBrakeSoft(Set2BitInfo(byteInfo, 14, 2))
        setOpt_GravityBrakeMedium(Set2BitInfo(byteInfo, 14, 3))

        setOpt_GravityBrakeHard(Set2BitInfo(byteInfo, 15, 0))
        setOpt_4PH(Set2BitInfo(byteInfo, 14, 3))
        setOpt_CleanZone(Set2BitInfo(byteInfo, 15, 0))
        setOpt_AutomaticCutter(Set2BitInfo(byteInfo, 15, 1))
        setOpt_HoleCutter(Set2BitInfo(byteInfo, 15, 2))

        ' TIKET
        ' Only these two counters are named in the block; the others are not stored.
        ServSaver_cmLength = SetVariableInfo(byteInfo, 28)   'cm length
        ServSaver_hoursPrint = SetVariableInfo(byteInfo, 32)  'hours  print
        Dim pl_8 As Integer = SetVariableInfo(byteInfo, 36)
        'CONTADORES        
        Dim pl_9 As Integer = SetVariableInfo(byteInfo, 40)
        Dim pl_10 As Integer = SetVariableInfo(byteInfo, 44)
        Dim pl_11 As Integer = SetVariableInfo(byteInfo, 48)
        Dim pl_12 As Integer = SetVariableInfo(byteInfo, 52)
        Dim pl_13 As Integer = SetVariableInfo(byteInfo, 56)

        ' Bits 0-3 of byte 60 and bits 0-4 of byte 75 are read as single flags; bytes 16-27 and
        ' 61-74 are not read at all.
        Dim pl_16 As Boolean = SetBooleanInfo(byteInfo, 60, 0)
        Dim pl_17 As Boolean = SetBooleanInfo(byteInfo, 60, 1)
        Dim pl_18 As Boolean = SetBooleanInfo(byteInfo, 60, 2)
        Dim pl_19 As Boolean = SetBooleanInfo(byteInfo, 60, 3)

        Dim pl_20 As Boolean
        Dim pl_21 As Boolean
        Dim pl_22 As Boolean
        Dim pl_23 As Boolean
        Dim pl_24 As Boolean

        pl_20 = SetBooleanInfo(byteInfo, 75, 0)    '.65
        pl_21 = SetBooleanInfo(byteInfo, 75, 1)    '.65
        pl_22 = SetBooleanInfo(byteInfo, 75, 2)    '.65
        pl_23 = SetBooleanInfo(byteInfo, 75, 3)    '.65
        pl_24 = SetBooleanInfo(byteInfo, 75, 4)    '.65


        Return (0)

    End Function

    ''' <summary>
    ''' Reads the same dates and counters at the same offsets as BytesToAdvancedInfo2, but reads
    ''' each option as a single bit: bits 0-3 of byte 13, bits 0-3 of byte 14 and bit 0 of byte 15.
    ''' The Boolean from SetBooleanInfo is converted implicitly to the setters' Byte argument,
    ''' giving 0 for False and 255 for True rather than the 0-3 of the two-bit decoder. It also
    ''' needs at least 76 bytes and always returns 0.
    ''' </summary>
    Public Function BytesToAdvancedInfo(ByVal byteInfo() As Byte) As Integer

        setFwVersion(String.Empty)

        setFinanceDealer(Me.SetDateInfo(byteInfo, 1))
        setFinanceRENNEREN(Me.SetDateInfo(byteInfo, 5))
        setWarrantyDates(Me.SetDateInfo(byteInfo, 9))
        setOpt_GCB(SetBooleanInfo(byteInfo, 13, 0))         'info = true .... false
        setOpt_Ethernet(SetBooleanInfo(byteInfo, 13, 1))    'computer = true .... ROUTER = false
        setOpt_PaperEnd(SetBooleanInfo(byteInfo, 13, 2))
        setOpt_PaperWidth(SetBooleanInfo(byteInfo, 13, 3))

        setOpt_Batteries(SetBooleanInfo(byteInfo, 14, 0))
        setOpt_ServiceSaver(SetBooleanInfo(byteInfo, 14, 1))
        setOpt_GravityBrakeSoft(SetBooleanInfo(byteInfo, 14, 2))
        setOpt_GravityBrakeMedium(SetBooleanInfo(byteInfo, 14, 3))

        setOpt_GravityBrakeHard(SetBooleanInfo(byteInfo, 15, 0))

        ' TIKET
        ' Only these two counters are named in the block; the others are not stored.
        ServSaver_cmLength = SetVariableInfo(byteInfo, 28)   'cm length
        ServSaver_hoursPrint = SetVariableInfo(byteInfo, 32)  'hours  print
        Dim pl_8 As Integer = SetVariableInfo(byteInfo, 36)
        'CONTADORES        
        Dim pl_9 As Integer = SetVariableInfo(byteInfo, 40)
        Dim pl_10 As Integer = SetVariableInfo(byteInfo, 44)
        Dim pl_11 As Integer = SetVariableInfo(byteInfo, 48)
        Dim pl_12 As Integer = SetVariableInfo(byteInfo, 52)
        Dim pl_13 As Integer = SetVariableInfo(byteInfo, 56)

        Dim pl_16 As Boolean = SetBooleanInfo(byteInfo, 60, 0)
        Dim pl_17 As Boolean = SetBooleanInfo(byteInfo, 60, 1)
        Dim pl_18 As Boolean = SetBooleanInfo(byteInfo, 60, 2)
        Dim pl_19 As Boolean = SetBooleanInfo(byteInfo, 60, 3)

        Dim pl_20 As Boolean
        Dim pl_21 As Boolean
        Dim pl_22 As Boolean
        Dim pl_23 As Boolean
        Dim pl_24 As Boolean

        pl_20 = SetBooleanInfo(byteInfo, 75, 0)
        pl_21 = SetBooleanInfo(byteInfo, 75, 1)
        pl_22 = SetBooleanInfo(byteInfo, 75, 2)
        pl_23 = SetBooleanInfo(byteInfo, 75, 3)
        pl_24 = SetBooleanInfo(byteInfo, 75, 4)

        Return (0)
    End Function

    ' ---
    ' Function name: getSizeAdvancedInfo
    ' Parameters: none
    ' Return: the size needed for this vector
    ' ---
    Public Function getSizeAdvancedInfo() As Integer
        Return (75)
    End Function

    Public Function getFwVersion() As String
        Return (FW_version)
    End Function

    Public Sub setFwVersion(ByVal Value As String)
        FW_version = Value
    End Sub

    ''' <summary>
    ''' Returns the stored instance itself, as getFinanceRENNEREN and getWarranty also do, so a
    ''' caller that edits its fields changes this object's date too.
    ''' </summary>
    Public Function getFinanceDealer() As oDateTag
        Return (financeDealer)
    End Function

    ''' <summary>
    ''' Stores the given reference as is; a Nothing value is kept and later returned by the getter.
    ''' </summary>
    Public Sub setFinanceDealer(ByVal value As oDateTag)
        financeDealer = value
    End Sub

    Public Function getFinanceRENNEREN() As oDateTag
        Return (financeRENNEREN)
    End Function

    Public Sub setFinanceRENNEREN(ByVal value As oDateTag)
        financeRENNEREN = value
    End Sub

    Public Function getWarranty() As oDateTag
        Return (warranty)
    End Function

    Public Sub setWarrantyDates(ByVal value As oDateTag)
        warranty = value
    End Sub

#End Region

#Region " --- TAGS --- "
    ''' <summary>
    ''' Each option getter returns the last stored byte. That is 3 before any decode, 0-3 after
    ''' BytesToAdvancedInfo2, and 0 or 255 after BytesToAdvancedInfo for the options that parser
    ''' sets.
    ''' </summary>
    Public Function getOpt_GCB() As Byte
        Return (Opt_GCB)
    End Function

    ''' <summary>
    ''' Setters take any byte without a range check, so they can store values that neither decoder
    ''' produces.
    ''' </summary>
    Public Sub setOpt_GCB(ByVal value As Byte)
        Opt_GCB = value
    End Sub

    Public Function getOpt_Ethernet() As Byte
        Return (Opt_ethernet)
    End Function

    Public Sub setOpt_Ethernet(ByVal value As Byte)
        Opt_ethernet = value
    End Sub

    Public Function getOpt_PaperEnd() As Byte
        Return (Opt_PaperEnd)
    End Function

    Public Sub setOpt_PaperEnd(ByVal value As Byte)
        Opt_PaperEnd = value
    End Sub

    Public Function getOpt_PaperWidth() As Byte
        Return (Opt_PaperWidth)
    End Function

    Public Sub setOpt_PaperWidth(ByVal value As Byte)
        Opt_PaperWidth = value
    End Sub

    Public Function getOpt_Batteries() As Byte
        Return (Opt_Batteries)
    End Function

    Public Sub setOpt_Batteries(ByVal value As Byte)
        Opt_Batteries = value
    End Sub

    Public Function getOpt_ServiceSaver() As Byte
        Return (Opt_ServiceSaver)
    End Function

    Public Sub setOpt_ServiceSaver(ByVal value As Byte)
        Opt_ServiceSaver = value
    End Sub

    Public Function getOpt_GravityBrakeSoft() As Byte
        Return (Opt_GravityBrakeSoft)
    End Function

    Public Sub setOpt_GravityBrakeSoft(ByVal value As Byte)
        Opt_GravityBrakeSoft = value
    End Sub

    Public Function getOpt_GravityBrakeMedium() As Byte
        Return (Opt_GravityBrakeMedium)
    End Function

    Public Sub setOpt_GravityBrakeMedium(ByVal value As Byte)
        Opt_GravityBrakeMedium = value
    End Sub

    Public Function getOpt_GravityBrakeHard() As Byte
        Return (Opt_GravityBrakeHard)
    End Function

    Public Sub setOpt_GravityBrakeHard(ByVal value As Byte)
        Opt_GravityBrakeHard = value
    End Sub

    ''' <summary>
    ''' Among the parsers, only BytesToAdvancedInfo2 sets Opt_4PH, Opt_CleanZone,
    ''' Opt_AutomaticCutter and Opt_HoleCutter. After BytesToAdvancedInfo alone, these keep whatever
    ''' value they held before.
    ''' </summary>
    Public Function getOpt_4PH() As Byte
        Return (Opt_4PH)
    End Function

    Public Sub setOpt_4PH(ByVal value As Byte)
        Opt_4PH = value
    End Sub

    Public Function getOpt_CleanZone() As Byte
        Return (Opt_CleanZone)
    End Function

    Public Sub setOpt_CleanZone(ByVal value As Byte)
        Opt_CleanZone = value
    End Sub

    Public Function getOpt_AutomaticCutter() As Byte
        Return (Opt_AutomaticCutter)
    End Function

    Public Sub setOpt_AutomaticCutter(ByVal value As Byte)
        Opt_AutomaticCutter = value
    End Sub

    Public Function getOpt_HoleCutter() As Byte
        Return (Opt_HoleCutter)
    End Function

    Public Sub setOpt_HoleCutter(ByVal value As Byte)
        Opt_HoleCutter = value
    End Sub

#End Region

#Region " --- SERVICE SAVER --- "

    ' ---
    ' METHODS

    Public Function getSS_cmLenght() As Integer
        Return (ServSaver_cmLength)
    End Function

    ''' <summary>
    ''' This is the only Service Saver setter here. It overwrites the length that the parsers read
    ''' from bytes 28-31, and the next parse overwrites it again.
    ''' </summary>
    Public Sub setSS_cmLenght(ByVal value As Integer)
        ServSaver_cmLength = value
    End Sub

    ''' <summary>
    ''' From here on, the getters return fields that are assigned nowhere in this file, so they give
    ''' their initial 0 or False.
    ''' </summary>
    Public Function getSS_cycleLenght() As Integer
        Return (ServSaver_cycleLength)
    End Function

    Public Function getSS_cmWidth() As Integer
        Return (ServSaver_cmWidth)
    End Function

    Public Function getSS_cycleWidth() As Integer
        Return (ServSaver_cycleWidth)
    End Function

    ''' <summary>
    ''' hoursPrint holds the 32-bit value from bytes 32-35 of the last decoded block.
    ''' </summary>
    Public Function getSS_hoursPrint() As Integer
        Return (ServSaver_hoursPrint)
    End Function

    Public Function getSS_LittersInk() As Integer
        Return (ServSaver_LittersInk)
    End Function

    Public Function getSS_LittersRenneren() As Integer
        Return (ServSaver_LittersRenneren)
    End Function

    Public Function getSS_cyclesCutter() As Integer
        Return (ServSaver_cyclesCutter)
    End Function

    Public Function getSS_Maint_MotorPaper() As Boolean
        Return (ServSaver_Maintenance_MotorPaper)
    End Function

    Public Function getSS_Maint_MotorPrint() As Boolean
        Return (ServSaver_Maintenance_MotorPrint)
    End Function

    Public Function getSS_Maint_MotorGCB() As Boolean
        Return (ServSaver_Maintenance_MotorGCB)
    End Function

    Public Function getSS_Maint_FlatCable() As Boolean
        Return (ServSaver_Maintenance_FlatCable)
    End Function

    Public Function getSS_Maint_SteelCable() As Boolean
        Return (ServSaver_Maintenance_SteelCable)
    End Function

    Public Function getSS_Maint_Cleaners() As Boolean
        Return (ServSaver_Maintenance_Cleaners)
    End Function

    Public Function getSS_Maint_Inverter() As Boolean
        Return (ServSaver_Maintenance_Inverter)
    End Function

    Public Function getSS_Maint_ClutchGCB() As Boolean
        Return (ServSaver_Maintenance_ClutchGCB)
    End Function

    Public Function getSS_Maint_Brake() As Boolean
        Return (ServSaver_Maintenance_Brake)
    End Function

    Public Function getSS_Maint_PaperWheels() As Boolean
        Return (ServSaver_Maintenance_PaperWheels)
    End Function

    Public Function getSS_Maint_CarriageWheels() As Boolean
        Return (ServSaver_Maintenance_CarriageWheels)
    End Function

    Public Function getSS_Maint_CleanZone() As Boolean
        Return (ServSaver_Maintenance_CleanZone)
    End Function

    Public Function getSS_Maint_GrindingTape() As Boolean
        Return (ServSaver_Maintenance_GrindingTape)
    End Function

    Public Function getSS_Maint_Clutch() As Boolean
        Return (ServSaver_Maintenance_Clutch)
    End Function

#End Region

End Class
