''' <summary>
''' Program name, manufacturer and version strings, shared as public writable fields.
''' </summary>
Module Constants
    Public sProgramName As String = "Update plotter software"
    Public sManufacturer As String = "lordator"
    Public sVersion As String = "version 3.3"
End Module
