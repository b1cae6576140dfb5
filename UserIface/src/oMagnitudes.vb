''' <summary>
''' Keeps a table of unit labels. Init puts "mm" and "inch" at the cte.TYPE_MM and cte.TYPE_INCS
''' slots and sets the count to 2. getPos and setPos refuse indexes at or above the count and return
''' "" or -1. incPos appends at the count, and the array has indexes 0 to 10.
''' </summary>
Public Class oMagnitudes

    Private aMag(10) As String
    Private iQuants As Integer

    Public Function Init() As Integer
        iQuants = 2
        aMag(cte.TYPE_MM) = "mm"
        aMag(cte.TYPE_INCS) = "inch"
        Init = 0
    End Function

    Public Function Quants() As Integer
        Quants = iQuants
    End Function

    Public Function getPos(ByVal i As Integer) As String
        If i < iQuants Then
            getPos = aMag(i)
        Else
            getPos = ""
        End If
    End Function

    Public Function setPos(ByVal i As Integer, ByVal s As String) As Long
        If i < iQuants Then
            aMag(i) = s
            setPos = 0
        Else
            setPos = -1
        End If
    End Function

    Public Function incPos(ByVal s As String) As Integer
        aMag(iQuants) = s
        iQuants += 1
        incPos = 0
    End Function

End Class
