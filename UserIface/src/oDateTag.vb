''' <summary>
''' Holds a letter code plus year, month and day integers, all zero when created.
''' </summary>
Public Class oDateTag
    Public letter As Integer
    Public year As Integer
    Public month As Integer
    Public day As Integer

    Public Sub New()
        letter = 0
        year = 0
        month = 0
        day = 0
    End Sub
End Class
