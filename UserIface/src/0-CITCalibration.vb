''' <summary>
''' Holds plotter calibration values and the calls that exchange them. CameraCalibration offers
''' calls to set, read and restore a PlotterCalibrationParam, print a test, and set or query an axis
''' position, and each of them returns 0. PlotterCalibrationParam keeps twelve 32-bit values. They
''' are filled either one at a time through the setters or all at once by BytesToCalibrationParam
''' from a raw byte buffer, and they are read back through the matching getters.
''' </summary>
Public Class CameraCalibration

    Public Function SetParameters(ByVal version As Integer, ByVal eeprom As Boolean, ByVal parameters As PlotterCalibrationParam) As Integer
        SetParameters = 0
    End Function
    Public Function GetParameters(ByRef parameters As PlotterCalibrationParam) As Integer
        GetParameters = 0
    End Function
    Public Function RestoreParameters() As Integer
        RestoreParameters = 0
    End Function
    Public Function PrintTest(ByVal originMM As Integer, ByVal PH As Byte, ByVal filePath As String, ByVal settings As oInfoUp) As Integer
        PrintTest = 0
    End Function
    Public Function SetPosition(ByVal Axis As String, ByVal DistanceMM As Integer) As Integer
        SetPosition = 0
    End Function
    Public Function GetPosition(ByVal Axis As String, ByRef DistEncoderPoints As Integer) As Integer
        GetPosition = 0
    End Function
End Class

''' <summary>
''' Every field starts at 0, so a new object reads as zeros until a setter or
''' BytesToCalibrationParam changes it.
''' </summary>
Public Class PlotterCalibrationParam
    ''' <summary>
    ''' The field order matches the buffer layout read by BytesToCalibrationParam: angle is at byte
    ''' 4, each following field sits 4 bytes further on, and offsetBid4 ends the list at byte 48.
    ''' </summary>
    Private angle As Int32 = 0
    Private paper As Int32 = 0
    Private offset12 As Int32 = 0
    Private offset23 As Int32 = 0
    Private offset34 As Int32 = 0
    Private overlap12 As Int32 = 0
    Private overlap23 As Int32 = 0
    Private overlap34 As Int32 = 0
    Private offsetBid1 As Int32 = 0
    Private offsetBid2 As Int32 = 0
    Private offsetBid3 As Int32 = 0
    Private offsetBid4 As Int32 = 0

    ''' <summary>
    ''' Decodes each field with BitConverter as a 4-byte integer in the machine's byte order, and
    ''' skips bytes 0 to 3. Field n, counting angle as 0, starts at 4 + 4n, so overlap12, which is
    ''' field 5, comes from bytes 24 to 27. The existing values are overwritten, not merged.
    ''' </summary>
    Function BytesToCalibrationParam(ByVal byteInfo() As Byte) As Integer
        ' The buffer must be at least 52 bytes long, because the last read starts at index 48. A
        ' shorter or null buffer throws before the remaining fields are set, and the fields
        ' already set keep their new values.
        setAngle(BitConverter.ToInt32(byteInfo, 4))
        setPaper(BitConverter.ToInt32(byteInfo, 8))
        setOffset12(BitConverter.ToInt32(byteInfo, 12))
        setOffset23(BitConverter.ToInt32(byteInfo, 16))
        setOffset34(BitConverter.ToInt32(byteInfo, 20))
        setOverlap12(BitConverter.ToInt32(byteInfo, 24))
        setOverlap23(BitConverter.ToInt32(byteInfo, 28))
        setOverlap34(BitConverter.ToInt32(byteInfo, 32))
        setOffsetBid1(BitConverter.ToInt32(byteInfo, 36))
        setOffsetBid2(BitConverter.ToInt32(byteInfo, 40))
        setOffsetBid3(BitConverter.ToInt32(byteInfo, 44))
        setOffsetBid4(BitConverter.ToInt32(byteInfo, 48))
        ' The result is 0 whenever execution reaches this line; a bad buffer is reported as an
        ' exception to the caller instead of a return code.
        Return 0
    End Function
    Public Function getAngle() As Integer
        Return angle
    End Function
    Public Sub setAngle(ByVal value As Integer)
        angle = value
    End Sub
    Public Function getPaper() As Integer
        Return paper
    End Function
    Public Sub setPaper(ByVal value As Integer)
        paper = value
    End Sub
    Public Function getOffset12() As Integer
        Return offset12
    End Function
    Public Sub setOffset12(ByVal value As Integer)
        offset12 = value
    End Sub
    Public Function getOffset23() As Integer
        Return offset23
    End Function
    Public Sub setOffset23(ByVal value As Integer)
        offset23 = value
    End Sub
    Public Function getOffset34() As Integer
        Return offset34
    End Function
    Public Sub setOffset34(ByVal value As Integer)
        offset34 = value
    End Sub
    Public Function getOverlap12() As Integer
        Return overlap12
    End Function
    Public Sub setOverlap12(ByVal value As Integer)
        overlap12 = value
    End Sub
    Public Function getOverlap23() As Integer
        Return overlap23
    End Function
    Public Sub setOverlap23(ByVal value As Integer)
        overlap23 = value
    End Sub
    Public Function getOverlap34() As Integer
        Return overlap34
    End Function
    Public Sub setOverlap34(ByVal value As Integer)
        overlap34 = value
    End Sub
    ''' <summary>
    ''' getOffsetid1 is the getter paired with setOffsetBid1 and returns offsetBid1.
    ''' </summary>
    Public Function getOffsetid1() As Integer
        Return offsetBid1
    End Function
    Public Sub setOffsetBid1(ByVal value As Integer)
        offsetBid1 = value
    End Sub
    Public Function getOffsetBid2() As Integer
        Return offsetBid2
    End Function
    Public Sub setOffsetBid2(ByVal value As Integer)
        offsetBid2 = value
    End Sub
    Public Function getOffsetBid3() As Integer
        Return offsetBid3
    End Function
    Public Sub setOffsetBid3(ByVal value As Integer)
        offsetBid3 = value
    End Sub
    Public Function getOffsetBid4() As Integer
        Return offsetBid4
    End Function
    Public Sub setOffsetBid4(ByVal value As Integer)
        offsetBid4 = value
    End Sub
End Class
