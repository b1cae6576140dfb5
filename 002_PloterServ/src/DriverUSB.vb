''' <summary>
''' Comprovació del driver USB del plotter. El plotter és simulat pel servidor pltserver,
''' de manera que el driver sempre consta com a instal·lat.
''' </summary>
Module DriverUSB
    ''' <returns>0: driver instal·lat</returns>
    Public Function driverInstalled() As Integer
        Return NOERROR
    End Function
End Module
