''' <summary>
''' Eight integer codes numbered 0 through 7, in two groups of four (NO and SI), each group paired
''' with 0, 90, 180 and 270.
''' </summary>
Module constants

    Public Const EF_NO_0 As Integer = 0
    Public Const EF_NO_90 As Integer = 1
    Public Const EF_NO_180 As Integer = 2
    Public Const EF_NO_270 As Integer = 3
    Public Const EF_SI_0 As Integer = 4
    Public Const EF_SI_90 As Integer = 5
    Public Const EF_SI_180 As Integer = 6
    Public Const EF_SI_270 As Integer = 7

End Module
